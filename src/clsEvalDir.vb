Option Strict Off
Option Explicit On

Friend Class clsEvalDir
    'Dient zur Sammlung der Statistikdaten aller Vokabeln in Path
    '=> Sammelt: Lernkurve, VocID, Anzahl der Prüfungen, ausgelassene Prüfungen wegen Bedingungen und
    '            Zeit nach der letzten Prüfung und den LeitnerKasten vor der letzten Prüfung
    Friend mintVocID As Integer

    ''' <summary>
    ''' Three slots, 0 to 2. The constructor fills only the Lang1 and Lang2 slots, so any other slot
    ''' stays Nothing.
    ''' </summary>
    Friend mCapt(2) As clsEvalDirCapt
    Friend mblnBookmark As Boolean

    'Daten der Lernkurve:
    Friend mintMis As Integer
    Friend mintTime As Integer
    Friend mintCurValue As Integer
    Friend mintOldValue As Integer
    Friend mintNewValue As Integer

    'Daten der letzten Prüfung
    Friend mintOldAge As Integer
    Friend mblnIsLearned As Boolean
    Friend mshoOldTutBox As Short
    Friend mshoNewTutBox As Short

    Friend mblnVisib As Boolean 'Soll angezeigt werden (auch wenn nicht sichtbar)
    'Dient der Zeilenverwaltung beim Anzeigen
    Friend mintTop As Integer 'Zeilenposition im Statistikfeld in den Daten
    Friend mintCurX As Integer 'Zeilenposition im Statistikfeld beim Strecken/Schrumpfen
    Friend mintCurY As Integer
    Friend mintLastInd As Integer 'Werte für vorher, Index darin

    ''' <summary>
    ''' Each instance gets its own two caption objects, so changing the text or cut length of one
    ''' row never affects another.
    ''' </summary>
    Friend Sub New()
        'Erzeugt die Spaltentexte beider Sprachen
        MyBase.New()
        mCapt(clsDBVoc.genuCapt.Lang1) = New clsEvalDirCapt
        mCapt(clsDBVoc.genuCapt.Lang2) = New clsEvalDirCapt
    End Sub
End Class
