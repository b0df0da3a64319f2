''' <summary>
''' Holds one media file of a new entry, as queued by clsDictNewEntry.AddMed.
''' </summary>
Friend Class clsDictNewEntryMed
    'clsDictNewEntry benötigt diesen Typ, der als Feldvariable eine MedInfo zu einer Vokabel bereithält.

    Friend mintLang As Integer
    'VF-Sprache, wird als Verweis auf die Media-Zuordnung zu dieser Sprache verwendet

    Friend meintMedType As genuMT
    'Media-Typ

    Friend mSources As clsMediaTypeSources
    'Quellen-Auswahl

    Friend mstrSourceKey As String
    'Key der Quelle (ggf. ohne Quell-Namen, also nicht DATA\Sounds\A0001.MP3,
    'sondern nur A0001.MP3). Hieraus wird die mstrDestPathFile erzeugt.

    Friend mblnIsLKGName As Boolean
    'Der Key wird unverändert als Dateiname verwendet (nicht nach der Konvention nummeriert).

    Friend mstrSuffix As String
    'Suffix der Datei

    Friend mbytChar As Byte
    'Lfnr des Chars, das als siebtes Zeichen vor dem Suffix bei der Datei-
    'Benennung verwendet wird

    Friend mstrAutoText As String
    'Text des üblichen Anzeige-Textes

    Friend mblnBelongsToVLin As Boolean
    'Wenn True, gehört die Media-Datei nur zur mVLin, deshalb wird ggf. als
    'Ziel string.empty notiert.

    Friend mstrDestPathFile As String
    'Gültig nur bei Dateien (nicht bei Media-Colls), die neu angelegt
    'worden sind; wird z. B. im Falle einer fehlgeschlagenen Übertragung
    'einer späteren Media-Datei benötigt, um die bereits kopierte Datei wieder zu löschen.

    Friend Sub New(ByVal vintLang As Integer, ByVal veintMedType As genuMT, ByVal vSources As clsMediaTypeSources, ByVal vstrSourceKey As String, ByVal vblnIsLKGName As Boolean, ByVal vstrSuffix As String, ByVal vbytChar As Byte, ByVal vstrAutoText As String, ByVal vblnBelongsToVLin As Boolean)
        mintLang = vintLang
        meintMedType = veintMedType
        mstrSuffix = vstrSuffix
        mblnIsLKGName = vblnIsLKGName
        mSources = vSources
        mstrSourceKey = vstrSourceKey
        ' This is set only when a copy into a folder is attempted. It is used to delete that copy
        ' if a later media item fails.
        mstrDestPathFile = vbNullString
        ' This is a character code passed to ChrW. It gives the seventh file name character, after
        ' the six digits of the Nr.
        mbytChar = vbytChar
        mstrAutoText = vstrAutoText
        mblnBelongsToVLin = vblnBelongsToVLin

    End Sub

End Class
