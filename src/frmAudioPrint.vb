' Prints the lists selected in the audio main window and shows progress while it does. The print
' button saves the control values, fills the shared option object from the form and starts a
' PrintDocument. The BeginPrint, QueryPageSettings, PrintPage and EndPrint events each pass that
' option object to one shared print object, which keeps the position in the job. While the job
' runs, the normal buttons give way to a progress panel and a cancel-print button. DoEvents calls
' inside the events let a click on that button set the print object's cancel flag between pages.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class frmAudioPrint
	Inherits System.Windows.Forms.Form

	Private Const meintForm As genuForm = genuForm.AudioPrint
	''' <summary>
	''' Holds the result of EarlyInitializeDone until the end of the constructor, then True; the
	''' Size and ClientSize setters pass it on, and they run during InitializeComponent as well as
	''' afterwards.
	''' </summary>
	Private mblnInitializeDone As Boolean
	Friend mTxtColumns As clsTxtNum
	Friend mTxtFontSizeTitle As clsTxtFontSize
	Friend mTxtFontSizeText As clsTxtFontSize
	Friend mTxtParAddText As clsTxtNum
	Friend mProgressAll As clsProgress
	Friend mProgressCur As clsProgress
	''' <summary>
	''' Filled from this form and the main window at each print, then passed to every print event
	''' handler.
	''' </summary>
	Friend mOpt As New clsPrintAudioListOpt
	''' <summary>
	''' Keeps the job state that PrintPage reads for the status lines: list index, item index, page
	''' counters, the current list and the cancel flag.
	''' </summary>
	Friend mPrintAudioList As New clsPrintAudioList

	'**************************************************************
	'***  Grundgerüst                                           ***
	'**************************************************************

	Public Sub New()
		MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
        'Ist notwendig um mit dem Mono-Framework die Controls richtig anzuzeigen.
		clsMonoProblem.InitializeComponent2(Me)
        'Sicherung, dass alle Ressourcen(-Klassen) initialisiert sind.
		mblnInitializeDone = EarlyInitializeDone()
		mTxtColumns = New clsTxtNum(txtColumns, True, True, True, 1, 4, 1, 1, 2, "", "", False, -1, False)
		mTxtFontSizeTitle = New clsTxtFontSize(txtFontSizeTitle, True, True, True, 6, 36, 1, 6, 12, "", "", False, -1, False)
		mTxtFontSizeText = New clsTxtFontSize(txtFontSizeText, True, True, True, 6, 36, 1, 6, 13, "", "", False, -1, False)
		mTxtParAddText = New clsTxtNum(txtParAddText, True, True, True, 0, 1, 0.01, 0.1, 0.3, "", "", False, -1, False)
		mProgressAll = New clsProgress(picProgressAll, True, ToolTip1, gColors(clsColors.menuType.SystemControlText), True, False)
		mProgressCur = New clsProgress(picProgressCur, True, ToolTip1, gColors(clsColors.menuType.SystemControlText), True, False)
		Ty(Me, ToolTip1, meintForm, Ty("Sprecherlisten drucken§06279§"), clsUserInterface.menuResolveMode.FirstTime)
		gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)
		' Set only after the tooltips and colors are applied, so the setters treat everything
		' before this as part of construction.
		mblnInitializeDone = True
    End Sub

	Friend Sub CallShow()
		' Writes the stored options into the controls before showing, so the form opens with the
		' last saved settings.
		OptionsSet()
		gfrmFrame.ShowWithCmdGen(Me, meintForm)
    End Sub

	Public Overloads Property Size() As Drawing.Size
		Get
			Return MyBase.Size
		End Get
		Set(ByVal Value As Drawing.Size)
			' The scaling helper runs before the base size changes, so it can see the requested
			' value.
			SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.Size = Value
		End Set
    End Property

	Public Overloads Property ClientSize() As Drawing.Size
		Get
			Return MyBase.ClientSize
		End Get
		Set(ByVal Value As Drawing.Size)
			SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.ClientSize = Value
		End Set
    End Property

	'**************************************************************
	'***  Formularframe                                         ***
	'**************************************************************

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		HideForm()
    End Sub

	Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		BTFActivated(Me, meintForm)
    End Sub

	Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
		BTFShown(Me, meintForm)
		MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
		SecureSetFocus(cmdPrint)
    End Sub

	Private Sub Form_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Character 27 is Escape, which acts as the Cancel button; Handled stops any further
        ' processing of the key.
        If eventArgs.KeyChar = ChrW(27) Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            eventArgs.Handled = True
        End If
    End Sub

	Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
		gHelp.ShowHint(False, gWinOpt)
		' Cancelling stops the standard help cursor mode, so only the program's own hint is shown.
		eventArgs.Cancel = True
    End Sub

	Private Sub HideForm()
		FormHide(Me, meintForm)
    End Sub

	Private Sub OptionsSet()
		gWinOpt.SetToFrm(Me)
    End Sub

	Private Sub OptionsGet()
		gWinOpt.GetFromFrm(Me)
    End Sub

	'**************************************************************
	'***  Formular                                         ***
	'**************************************************************

	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		' With nothing selected in the main list there is nothing to print, so the click is
		' ignored without a message.
		If frmAudioMain.lvwList.SelectedIndices.Count <= 0 Then
			Exit Sub
		End If
		' Saves the current control values to the window options before the print options are read
		' from the form.
		OptionsGet()
		mProgressAll.Value = 0
		mProgressCur.Value = 0
		lblStatusAll.Text = ""
		lblStatusCur.Text = ""
		EnableControls(False)
		mOpt.GetFromFrm(Me, frmAudioMain)
		' The standard controller shows no printing dialog of its own, so this form's progress
		' panel is the only feedback.
		pdocAudioList.PrintController = New System.Drawing.Printing.StandardPrintController
		pdocAudioList.DocumentName = mPrintAudioList.DocumentName(mOpt)
		' Print blocks while the events below run for every page, so controls are re-enabled only
		' after the job ends or is cancelled.
		pdocAudioList.Print()
		EnableControls(True)
	End Sub

	Private Sub EnableControls(ByVal vblnEnabled As Boolean)
		pnlProgress.Visible = Not vblnEnabled
		cmdPrint.Enabled = vblnEnabled
        cmdCancelPrint.Visible = Not vblnEnabled
        cmdPreview.Visible = vblnEnabled
        cmdPrefs.Visible = vblnEnabled
		cmdCancel.Enabled = vblnEnabled
		' Repaints now, because Print keeps control before the next paint would happen.
		Refresh()
	End Sub

	Private Sub pdocAudioList_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdocAudioList.BeginPrint
		mProgressCur.Value = 0
		' Processes pending clicks, including the cancel-print button, before the print object
		' prepares the job.
		DoEvents(genuDoEventsReason.LongLoopGetCancel)
		mPrintAudioList.BeginPrint(sender, e, mOpt)
		If e.Cancel Then
		End If
	End Sub

	Private Sub pdocAudioList_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles pdocAudioList.QueryPageSettings
		DoEvents(genuDoEventsReason.LongLoopGetCancel)
		mPrintAudioList.QueryPageSettings(sender, e, mOpt)
		If e.Cancel Then
		End If
	End Sub

	Private Sub pdocAudioList_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocAudioList.PrintPage
		Dim intSL As Integer
		Dim intISL As Integer
		Dim intICur As Integer
		Dim intNx As Integer
		Dim blnCancel As Boolean
		intISL = CType(mPrintAudioList.mintIAudioList, Integer)
		intSL = CType(mOpt.mstrAudioListPathFile.Length, Integer)
		lblStatusAll.Text = Tx(Ty("Liste ~1 von ~2 drucken ... (insgesamt ~3 Seiten) {{Statusanzeige}}§06280§"), New String() {CultStr(intISL, True), CultStr(intSL, True), CultStr(mPrintAudioList.mintPageOfDoc)})
		lblStatusAll.Refresh()
		' The list index counts from 1, so only finished lists count: at list 2 of 4 the bar shows
		' (1/4)*100 = 25.
		mProgressAll.Value = ((intISL-1) / intSL) * 100
		intICur = CType(mPrintAudioList.mintIItem, Integer)
		intNx = CType(mPrintAudioList.mAudioList.mintNItem, Integer)
		lblStatusCur.Text = Tx(Ty("Seite ~1 (Text ~2 von ~3) ... {{Statusanzeige}}§06281§"), New String() {CultStr(mPrintAudioList.mintPageOfFile+1), CultStr(intICur+1, True), CultStr(intNx, True)})
		lblStatusCur.Refresh()
		' The item index counts from 0 and is shown plus one: when the label reads text 6 of 20,
		' the bar shows (5/20)*100 = 25.
		mProgressCur.Value = (intICur / intNx) * 100
		DoEvents(genuDoEventsReason.LongLoopGetCancel)
		' PrintPage reports a stop with a negative result; no more pages are requested and the job
		' is cancelled.
		blnCancel = mPrintAudioList.PrintPage(sender, e, mOpt, gPrinter, False, mProgressCur) < 0
		If blnCancel Then
			e.HasMorePages = False
			e.Cancel = True
		End If
		If e.Cancel Then
		End If
	End Sub

	Private Sub pdocAudioList_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdocAudioList.EndPrint
		mPrintAudioList.EndPrint(sender, e, mOpt)
    End Sub

    Private Sub cmdCancelPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelPrint.Click
        ' Only sets the flag; the print object acts on it when the DoEvents calls in the page
        ' events let this click run.
        mPrintAudioList.mblnCancel = True
    End Sub

	Private Sub cmdPrefs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrefs.Click
		Dim enuAns As MsgBoxResult
		enuAns = MsgBoxNormal(Ty("Möchten Sie alle Einstellungen in diesem Menü auf die Voreinstellungen zurücksetzen?§06282§"), MsgBoxStyle.YesNoCancel, Ty("Voreinstellungen§06283§"))
		' Only an explicit Yes resets; No and Cancel both keep the current settings.
		If enuAns <> MsgBoxResult.Yes Then Exit Sub
		gWinOpt.SetPrefsAudioPrint()
		' The defaults go into the window options first and are then pushed into the controls.
		gWinOpt.SetToFrm(Me)
	End Sub

	Private Sub cmdPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPreview.Click
		' The preview is opened for the audio list task with no options passed from this form.
		frmPreview.CallShow(Nothing, Nothing, frmPreview.menuTask.AudioList, Nothing, Nothing)
	End Sub
End Class
