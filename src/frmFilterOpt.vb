' Dialog for the chapter-selection options. The constructor fills the combo boxes with localized
' item lists, and CallShow copies the stored settings from modMain.gWinOpt into the controls
' before showing the form. OK writes the controls back through gWinOpt.GetFromFrm and hides the
' form, while Cancel and Escape only hide it. A picture box draws a color scale from the current
' scroll-bar value. mblnInitializeDone stays False during construction so that resize and scroll
' handlers can tell the form is still being built.
Option Strict On
Option Explicit On

Friend Class frmFilterOpt
    Inherits System.Windows.Forms.Form
    ' ----------------------------
    ' Konstanten
    ' ----------------------------
    Private Const meintForm As modForms.genuForm = modForms.genuForm.FilterOpt
    ' ----------------------------
    ' Membervariablen
    ' ----------------------------
    Private mblnInitializeDone As Boolean
    ' ----------------------------
    ' Eigene Prozeduren
    ' ----------------------------
    Public Sub New()
        MyBase.New()
        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)
        ' Starts from the application's early-init state and only becomes True after every combo
        ' box has been filled, so ValueChanged repaints and size handling triggered during setup
        ' see the form as incomplete.
        mblnInitializeDone = modMain.EarlyInitializeDone
        ' Text setzen
        modMain.Ty(Me, ToolTip1, modForms.genuForm.FilterOpt, modMain.Ty("Optionen für die Kapitelauswahl§01644§"), clsUserInterface.menuResolveMode.FirstTime)
        ' Farben setzen
        modMain.gColors.NewColors(Me, modForms.genuForm.FilterOpt, clsColors.menuResolveMode.FirstTime)
        modCommonControl.CboFill(cboStats_0, modMain.Ty("Nicht anzeigen#Anzeigen§01645§"), -2)
        Dim strHead As String
        ' The same item list is used for all five statistics combo boxes below, so they all offer
        ' identical choices; cboStats_0 gets its own shorter two-item list.
        strHead = modMain.Ty("Nicht anzeigen#Als Zahl anzeigen#Als Farbe anzeigen#Als Zahl und Farbe anzeigen§01646§")
        modCommonControl.CboFill(cboStats_1, strHead, -2)
        modCommonControl.CboFill(cboStats_2, strHead, -2)
        modCommonControl.CboFill(cboStats_3, strHead, -2)
        modCommonControl.CboFill(cboStats_4, strHead, -2)
        modCommonControl.CboFill(cboStats_5, strHead, -2)
        modCommonControl.CboFill(cboFurtherFilter, modMain.Ty("Grob einstellbar (Auswahlliste)#Genau einstellbar (Zahlen)§01647§"), -2)
        modCommonControl.CboFill(cboDirStyleSizeAdd, modMain.Ty("Kleine Schrift#Große Schrift§01648§"), 0)
        mblnInitializeDone = True
    End Sub
    Friend Sub CallShow()
        ' Settings are loaded before the form is shown, so every CallShow discards edits left over
        ' from an earlier cancelled visit.
        Me.OptionsSet()
        modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.FilterOpt)
    End Sub
    Public Overloads Property Size() As System.Drawing.Size
        Set(ByVal Value As System.Drawing.Size)
            ' The initialization flag is handed on so scaling logic can treat designer-time sizing
            ' differently from later resizes; the base size is set only afterwards.
            modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, modForms.genuForm.FilterOpt, False)
            MyBase.Size = Value
        End Set
        Get
            Return MyBase.Size
        End Get
    End Property
    Public Overloads Property ClientSize() As System.Drawing.Size
        Set(ByVal Value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, modForms.genuForm.FilterOpt, False)
            MyBase.ClientSize = Value
        End Set
        Get
            Return MyBase.ClientSize
        End Get
    End Property
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' User-Interface aktivieren
        modForms.BTFActivated(Me, modForms.genuForm.FilterOpt)
    End Sub
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        modForms.BTFShown(Me, modForms.genuForm.FilterOpt)
        modCommonControl.MousePointerDefault()
        ' Startseite
        modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
    End Sub
    Private Sub OptionsSet()
        ' Allgemeine Controls setzen
        modMain.gWinOpt.SetToFrm(Me)
        ' Zuletzt PictureBox
        Me.picColSc.Invalidate()
    End Sub
    Private Sub OptionsGet()
        modMain.gWinOpt.GetFromFrm(Me)
    End Sub
    Private Sub picColSc_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picColSc.Paint
        ' The scale is drawn from the scroll bar's current value, so every Invalidate of picColSc
        ' reflects the latest slider position.
        modMain.gDirStyles.PaintColorScale(e.Graphics, picColSc, hsbColorScale.Value)
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Control values are stored before hiding; cmdCancel_Click skips this step, which is what
        ' makes Cancel discard changes.
        OptionsGet()
        modForms.FormHide(Me, modForms.genuForm.FilterOpt)
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        modForms.FormHide(Me, modForms.genuForm.FilterOpt)
    End Sub
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        modMain.gHelp.ShowHint(False, modMain.gWinOpt)
        ' Cancelling the event suppresses the standard help-cursor mode, so only the hint shown
        ' above appears.
        e.Cancel = True
    End Sub
    Private Sub hsbColorScale_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbColorScale.ValueChanged
        ' Scroll changes made while the constructor is still running do not trigger a repaint.
        If Not mblnInitializeDone Then Exit Sub
        Me.picColSc.Invalidate()
    End Sub
    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Return, Backspace and Tab fall through with no action and stay unhandled; only Escape
        ' acts, behaving like the Cancel button.
        Select Case e.KeyChar
            Case ControlChars.Cr
                ' Return
            Case ControlChars.Back
                ' Backspace
            Case ControlChars.Tab
                ' Tab
            Case ChrW(27)
                ' Escape
                cmdCancel_Click(Nothing, Nothing)
                ' Marking the key as handled stops the Escape character from being processed any
                ' further.
                e.Handled = True
        End Select
    End Sub
End Class
