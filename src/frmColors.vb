#Region "Option"
Option Explicit On
Option Strict On
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmColors
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Signatur des Formulars
    Private Const meintForm As modForms.genuForm = modForms.genuForm.Colors

    'Ändern von InitializeDone und FrmBoundsSet steuert, ob Routine aus Forms-Ereignis
    'frmColors_Load(), frmColors_Activated() u. frmColors_Resize() Routine durchgeführt
    Private mblnInitializeDone, mblnFrmBoundsSet As Boolean

    'Standardgröße des Formulars
    Private Const mintSTART_WIDTH_px As Integer = 1024
    ''' <summary>
    ''' The start size is 1024 x 728 pixels. Layout code that works from these constants has to cope
    ''' with the form being resized away from them.
    ''' </summary>
    Private Const mintSTART_HEIGHT_px As Integer = 728

    'Breite der RGB- und HSB-Spalten
    Private Const mintWIDTH_RGB_px As Integer = 80
    ''' <summary>
    ''' The RGB and HSB columns share one width of 80 pixels. Changing only one of the two constants
    ''' makes the columns unequal.
    ''' </summary>
    Private Const mintWIDTH_HSB_px As Integer = 80

    'Breite des Vokabelsymbols
    Private Const mintWIDTH_SAMPLE_px As Integer = 40

    'Breite der vertikalen Bildlaufleisten
    Private Const mintWIDTH_VSB_px As Integer = 24

    'Relative Breite Fenster Kreuzworträtsel : Eingabefeld als Zeichenausgaberelative
    'Breite der Beispielionenkreuzwörter als normale Kreuzwörter
    Private Const msngHAPI_RESULT_RATIO As Single = 0.2!

    'Kleinstes Kreuzwort
    Private Const minCROSS_FIELD_SIZE_X As Integer = 20

    'Anzahl der Versuche, ein Kreuzwort zu erzeugen
    Private Const mintCROSS_CREATE_ATTEMPTS As Integer = 20

    'Maximale Anzahl der Karten auf dem Formular
    'für das Memory
    Private Const mintMEMO_CARDS_X As Integer = 6
    ''' <summary>
    ''' Together with mintMEMO_CARDS_X this sets the largest memory grid at 6 x 4 = 24 cards, the
    ''' bound the comment on mMemoCard refers to.
    ''' </summary>
    Private Const mintMEMO_CARDS_Y As Integer = 4

    'Farbwerte Listview
    Private mintNItem As Integer

    'Farbobjekt, aus dem die Farben gelesen werden
    Private mColorsPref As clsColors

    'Objekte zur Sicherung früherer Farbeinstellungen
    '(um sie bei Modus "Vorschau" wiederherzustellen)
    Private mUndo() As clsColorsUndo
    Private mintNUndo As Integer

    'mintNUndo = Letzter verfügbarer Sicherungspeicher
    '           mintIUndo = Nächster verfügbarer Sicherungspeicher
    '           mintMUndo = Aktueller Sicherungspeicher (bei Vorschau)
    Private mintIUndo, mintMUndo As Integer

    'Flag, das verhindert, dass unmittelbar wiederholt
    'MsgBox "Datei wurde geändert. Änderungen vorher speichern ?" kommt,
    'nachdem der User sich für Änderung ausgeschlossen hat
    '(da ja auch verschiedene Ereignisse KillFocus und LostFocus ausgelöst)
    Private mblnCurFileChanged As Boolean

    'Icons in diesem Formular
    Private mimgGenCopy() As System.Drawing.Image

    'Flag, das anzeigt, ob die Listen gerade durch Programm eingestellt werden
    Friend mblnChangingCboFile As Boolean
    ''' <summary>
    ''' These flags are Friend, not Private, so other code in the assembly can set them while it
    ''' fills the lists. Only mblnChangingLvwColors stays private to this form.
    ''' </summary>
    Friend mblnChangingChkShow As Boolean
    Friend mblnChangingChkIgnoreBlack As Boolean
    Friend mblnChangingChkSortByHue As Boolean
    Friend mblnChangingLstCategory As Boolean
    Private mblnChangingLvwColors As Boolean

    'Flag, das anzeigt, ob der Vergleich RGB-Werte anzeigen soll
    Private mblnShowingRGB, mblnShowingHSB As Boolean

    'Diverse Lernmodule
    'Objekte, die je diverse Unterobjekte referenzieren:
    '       Systeminfo
    Private mSysLearn As clsSys

    'Grafikzustände (für Undo)
    Private mGraphStateLearn As clsGraphState

    'Rohdaten vieler Grafikzustände: Aktien, Urlaubsstaaten
    'Je Grafiktyp ein Objekt
    Private mGraphDataLearn As clsGraphData
    Private mSysTut As clsSys
    Private mGraphStateTut As clsGraphState
    Private mGraphDataTut As clsGraphData

    'Objekt mit entweder gewünschten Neu- oder Alt-Vokabeln / Vokabeleigenschaften
    Private mExam As clsExam

    'Styles der Buttons u. a.
    'Beleuchten aktiver Buttons
    Private mStys As clsStys

    'Variable Property-Objekte 6.3
    'Variable Property, bereit im aktuellen Formular zur dynamischen Erzeugung weiterer Controls
    'Darin Referenzobjekt -> ermöglicht, die gleiche Variable Property auch andern Formularen zu übergeben
    Private mVP As clsVP

    'Nimmt die Felder für Lösungseingaben und Rechenanfragen auf
    'IV 6.1: Variable Axes Intervall: Da das Objekt eine Feldstruktur aufweist,
    'können in ihm zusätzlich noch weitere, frei definierbare Eingabefelder abgelegt werden.
    'Dies z. B. für die Kernlänge bei der Potenzrechnung (opt20 An)
    Private mFillIns As clsFillIns

    Private mHAPIResult As clsHAPIResult

    'Objekt mit den Koordinatenachsen
    Private mAbfs As clsAbfs

    Private mCAbfs As clsCrossAbfs


    'Objekt mit den Kreuzworten
    Private mCrossField As clsCrossField

    'Objekt, das Zustand des Kreuzworts sichert
    Private mCrossState As clsCrossState

    'Wird verwandt zur einheitlichen Anzeige von Feldern (Kreuzworten, Rechtecke: P2 L2, diverse weitere)
    Private mCrossDisplay As clsCrossDisplay

    'Enthält die Memo-Karten (Memory) (max. bisher 4 x 6 = 24 Karten, IV 8.3)
    Private mMemoCard() As clsMemoCard

    'User-Fenster
    'Vokabeln, Progamm Sonstiges
    Private mDiaMis As clsDia  '5.2.4: For the Debug-Window

    'Editieren Lernzeiten
    Private mDiaTime As clsDia

    'Kartenoptionen für Notizkarten
    Private mPrintCardOpt As clsPrintCardOpt

    'ListenOptionen
    Private mPrintListOpt As clsPrintListOpt

    '5.2.4: Opions for units
    Private mUnitOpt As clsUnitOpt

    '6.1: Settings for variable axes intervalls

    'Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects must
            ' not be touched then. components is Nothing when no component was ever added to the
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so that the base form always releases its window handle and
            ' child controls, even if disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
