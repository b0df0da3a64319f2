''' <summary>
''' Runs and monitors the printing of a crossword field and of its question list. CallShow takes the
''' activity, vocabulary and entry references and the current settings of frmPrintCross before the
''' form is shown. Each print button first disables the controls through BeforePrint and then calls
''' Print on one of the two PrintDocuments. Their BeginPrint, QueryPageSettings, PrintPage and
''' EndPrint events hand the work to mField or mQuestions, passing frmPrintCross.mOpt and the field
''' and entries of frmCrossword. EndPrintField or EndPrintQuestions restores the controls. For
''' search puzzles the field print temporarily redraws the bridges in frmCrossword.mField and
''' redraws them again afterwards.
''' </summary>
Friend Class frmPrintCrossInfo
	
	Inherits System.Windows.Forms.Form
	
	Private Const meintForm As genuForm = genuForm.PrintCrossInfo 'für Übersetzungen
	''' <summary>
	''' Set from EarlyInitializeDone early in the constructor and to True at its end; the Size and
	''' ClientSize setters pass it on, so scaling calls made during construction can be told apart
	''' from later ones.
	''' </summary>
	Private mblnInitializeDone As Boolean
	
	Private mAct As clsAct
	Private mVF As clsVF
	Private mUnitOpt As clsUnitOpt
	Private mAbfs As clsAbfs
	
	''' <summary>
	''' mField and mQuestions are created once and reused for every print run; cmdCancelPrint_Click
	''' sets their mblnCancel flags.
	''' </summary>
	Private mField As New clsPrintCrossField
	Private mQuestions As New clsPrintCrossQuestions
	Private mProgress As clsProgress
	
	Public Sub New()
		
		' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
		
		'Neues Monoproblem
		Call clsMonoProblem.InitializeComponent2(Me)
		
		'For Translation:
		mblnInitializeDone = EarlyInitializeDone
		
		'Create objects:
		mProgress = New clsProgress(picStatus, True, ToolTip1, gColors(clsColors.menuType.SystemControlText), True, False)
		
		'Text des Formulars
		Call Ty(Me, Me.ToolTip1, genuForm.PrintCrossInfo, Ty("Rätsel / Fragen drucken§02936§"), clsUserInterface.menuResolveMode.FirstTime)
		
		'Set the colors of the menues and controls:
		Call gColors.NewColors(Me, genuForm.PrintCrossInfo, clsColors.menuResolveMode.FirstTime)
		
		' The hint uses warning colours; it stays hidden until a field print ends, is hidden again
		' when any print starts, and a click dismisses it.
		lblDataTransfer.BackColor = gColors.Item(clsColors.menuType.Warning)
		lblDataTransfer.ForeColor = gColors.Item(clsColors.menuType.WarningText)
		lblDataTransfer.Text = Ty("Hinweis: Da zum Drucken des Rätselfeldes sehr viele Daten an den Drucker übertragen werden müssen, kann es einige Sekunden dauern, bis der Drucker anspringt.§02937§")
		
		'MonoProblem
		pdocField.PrintController = New System.Drawing.Printing.StandardPrintController
		' StandardPrintController prints without the default printing status dialog, so progress
		' appears only through mProgress on picStatus.
		pdocQuestions.PrintController = New System.Drawing.Printing.StandardPrintController
		
		'Done
		mblnInitializeDone = True
	End Sub

	
	''' <summary>
	''' Must run before any printing, because every print handler uses mAct, mVF, mUnitOpt and mAbfs
	''' filled here.
	''' </summary>
	Friend Sub CallShow(ByVal vAct As clsAct, ByVal vUnitOpt As clsUnitOpt)
		mAct = vAct
		mVF = vAct.mVF
		mUnitOpt = vUnitOpt
		mAbfs = vUnitOpt.mAbfs
		
		Call OptionsSet()
		
		mProgress.Value = 0
		
		lblDataTransfer.Visible = False
		
		'Get current options of frmPrintCross
		Call frmPrintCross.mOpt.GetFromFrm(frmPrintCross)
		
		Call ResetControls()
		Call gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.PrintCrossInfo)
	End Sub
	
	Public Overloads Property Size() As System.Drawing.Size
		Get
			Size = MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			' Scaling is adjusted before the base size changes, so it sees the new value.
			Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.PrintCrossInfo, False)
			MyBase.Size = Value
		End Set
	End Property
	
	Public Overloads Property ClientSize() As System.Drawing.Size
		Get
			ClientSize = MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.PrintCrossInfo, False)
			MyBase.ClientSize = Value
		End Set
	End Property

	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		Call BTFActivated(Me, genuForm.PrintCrossInfo)
	End Sub
	
	Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		Call BTFShown(Me, genuForm.PrintCrossInfo)

		'Setzt Mauszeiger in den Defaultstatus
		Call MousePointerDefault()
		'Hilfetext aufbereiten
		Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

		' The field print button gets the initial focus.
		Call SecureSetFocus(cmdPrintField)
	End Sub
	
	''' <summary>
	''' Has no Handles clause; it is reached only from Escape in Form_KeyPress and from a user
	''' close.
	''' </summary>
	Private Sub cmdBack_Click()
		Call CloseForm()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Call HideForm()
	End Sub
	
	Private Sub OptionsSet()
		'Options-Objekte bereitstellen und einstellen
		Call mQuestions.Initialize(mVF, gOptionsOpt, gColors, gUser)
	End Sub
	
	Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		If e.KeyChar = Microsoft.VisualBasic.ChrW(System.Windows.Forms.Keys.Escape) Then
			' The cancel button is visible only between BeforePrint and ResetControls, so Escape
			' cancels a running print and otherwise hides the form.
			If cmdCancelPrint.Visible Then
				Call cmdCancelPrint_Click(cmdCancelPrint, New System.EventArgs())
			Else
				Call cmdBack_Click()
			End If
        End If
	End Sub
	
	Private Sub frmPrintCrossInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' A user close becomes a cancel or a hide, and the close itself is always suppressed, so
		' the form instance survives.
		If UserIsClosing(Me, e) Then
			If cmdCancelPrint.Visible Then
				Call cmdCancelPrint_Click(cmdCancelPrint, New System.EventArgs())
			Else
				Call cmdBack_Click()
			End If
            ' Unterdrücken des AUS-Vorganges:
            e.Cancel = True
        End If
	End Sub

	Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
		Call gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
	End Sub
	
	Private Sub HideForm()
		' Sets both cancel flags before hiding, so any print still running is asked to stop.
		Call cmdCancelPrint_Click(cmdCancelPrint, New System.EventArgs())
		Call FormHide(Me, genuForm.PrintCrossInfo)
	End Sub
	
	Private Sub CloseForm()
		Call HideForm()
	End Sub
	
	Private Sub lblDataTransfer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblDataTransfer.Click
		lblDataTransfer.Visible = False
	End Sub

    Private Sub cmdPrintField_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintField.Click
        Dim lngJ As Integer
        Dim CAbf As clsCrossAbf

        Try


        lblDataTransfer.Visible = False

        ' For search puzzles the bridges are cleared and redrawn according to cboSearchMarks:
        ' index 0 leaves no marks, 1 draws only entries whose position equals the correct one, 2
        ' only entries without placed coordinates, and 3 all entries.
        If mUnitOpt.meintTrainType = genuTT.Search Then

            'restore fields which has to be entered:
            Call frmCrossword.mField.ClearBridges()

            If Not frmPrintCross.cboSearchMarks.SelectedIndex = 0 Then

                ' Only entries after mintToEnter are considered; with mintToEnter 5 and 12
                ' entries, entries 6 to 12 are drawn, and if mintToEnter is not below the count
                ' the loop does not run.
                For lngJ = frmCrossword.mCAbfs.mintToEnter + 1 To mAbfs.Count
                    CAbf = frmCrossword.mCAbfs.mCAbf(lngJ)

                    Select Case frmPrintCross.cboSearchMarks.SelectedIndex
                        Case 1 'nur eingezeichnete
                            If CAbf.PosEqualsCPos Then
                                'Eintrag war eingezeichnet:
                                Call frmCrossword.mField.WriteBridge(CAbf, True)
                            Else
                                'Eintrag war nicht eingezeichnet
                            End If
                        Case 2 'nur nicht eingezeichnete
                            ' A zero in either coordinate counts as not placed, e.g. CPosX 3 and
                            ' CPosY 0 leads to WriteBridge with False.
                            If CAbf.mintCPosX <> 0 And CAbf.mintCPosY <> 0 Then
                                'Eintrag war eingezeichnet:
                            Else
                                'Eintrag war nicht eingezeichnet
                                Call frmCrossword.mField.WriteBridge(CAbf, False)
                            End If
                        Case 3 'alle
                            Call frmCrossword.mField.WriteBridge(CAbf, False)
                    End Select
                Next lngJ
            End If
        End If

        ' BeforePrint must precede Print so the print buttons are already disabled while the
        ' document events run.
        Call BeforePrint()
        pdocField.Print()
        Catch ex As Exception
            Call ErrorMsg(genuErrorLevel.Medium, ex, "", "")
            ' On an exception the bridges and controls are restored here, since EndPrint may not
            ' be reached.
            Call EndPrintField()
        End Try
    End Sub

	Private Sub cmdPrintQuestions_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintQuestions.Click
        Try

            lblDataTransfer.Visible = False

            'Optionen aktualisieren:

            frmPrintCross.mOpt.GetFromFrm(frmPrintCross)
            ' The options are also stored as a string in the activity's print preference.
            mAct.mOpt.mstrCrossPrintPref = frmPrintCross.mOpt.ToStringV

            'Und anzeigen:
            Call frmPrintCross.OptionsGet()

            ' The label is cleared and passed to mQuestions.PrintPage for its page and vocabulary
            ' counts; EndPrintQuestions hides it again.
            lblPagesVocsPrinted.Text = ""
            lblPagesVocsPrinted.Visible = True
            Call BeforePrint()
            pdocQuestions.Print()

        Catch ex As Exception
            Call ErrorMsg(genuErrorLevel.Medium, ex, "", "")
            Call EndPrintQuestions()
        End Try
    End Sub

	Private Sub pdocField_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdocField.BeginPrint
		' The document name comes from mField's default member, called with the activity, training
		' type and both entry collections.
		pdocField.DocumentName = mField(mAct, mUnitOpt.meintTrainType, frmCrossword.mCAbfs, mAbfs)
		Call mField.BeginPrint(sender, e, frmPrintCross.mOpt)
		' Each handler checks e.Cancel after the helper has run and restores the controls at once
		' when printing was cancelled.
		If e.Cancel Then
			Call EndPrintField()
		End If
	End Sub
	
	Private Sub pdocField_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles pdocField.QueryPageSettings
		Call mField.QueryPageSettings(sender, e, frmPrintCross.mOpt)
		If e.Cancel Then
			Call EndPrintField()
		End If
	End Sub

	Private Sub pdocField_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocField.PrintPage
		gPrinter.OriginAtPrintableArea(e)
		Call mField.PrintPage(sender, e, frmPrintCross.mOpt, mUnitOpt, mVF, frmCrossword.mField, frmCrossword.mCAbfs, mAbfs, gPrinter, False, mProgress)
		If e.Cancel Then
			Call EndPrintField()
		End If
	End Sub

	''' <summary>
	''' EndPrint always ends in EndPrintField, so the bridges and controls are restored after a
	''' normal finish as well.
	''' </summary>
	Private Sub pdocField_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdocField.EndPrint
		Call mField.EndPrint(sender, e, frmPrintCross.mOpt)
		Call EndPrintField()
	End Sub
	
	Private Sub pdocQuestions_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdocQuestions.BeginPrint
		pdocQuestions.DocumentName = mQuestions(mAct, mUnitOpt.meintTrainType, frmCrossword.mCAbfs, mAbfs)
		Call mQuestions.BeginPrint(sender, e, frmPrintCross.mOpt, mUnitOpt, frmCrossword.mField, frmCrossword.mCAbfs, mAbfs)
		If e.Cancel Then
			Call EndPrintQuestions()
		End If
	End Sub
	
	Private Sub pdocQuestions_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles pdocQuestions.QueryPageSettings
		Call mQuestions.QueryPageSettings(sender, e, frmPrintCross.mOpt)
		If e.Cancel Then
			Call EndPrintQuestions()
		End If
	End Sub

	Private Sub pdocQuestions_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocQuestions.PrintPage
		gPrinter.OriginAtPrintableArea(e)
		Call mQuestions.PrintPage(sender, e, frmPrintCross.mOpt, mUnitOpt, gOptionsOpt, mVF, frmCrossword.mField, frmCrossword.mCAbfs, mAbfs, gPrinter, False, lblPagesVocsPrinted, mProgress, gColors)
		If e.Cancel Then
			Call EndPrintQuestions()
		End If
	End Sub

	Private Sub pdocQuestions_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdocQuestions.EndPrint
		Call mQuestions.EndPrint(sender, e, frmPrintCross.mOpt)
		Call EndPrintQuestions()
	End Sub

	''' <summary>
	''' Hides OK and disables both print buttons, so a second print cannot start while one is
	''' running, and brings the cancel button to the front.
	''' </summary>
	Private Sub BeforePrint()
		'PICTURE FOR PROGRESSBAR
		'Reset Progress Information:
		mProgress.Value = 0
		picStatus.Visible = True
		
		'Disable print-Buttons (perhaps the user presses them twice or more without waiting for the end of the print
		cmdCancelPrint.Visible = True
		cmdCancelPrint.BringToFront()
		cmdPrintField.Enabled = False
		cmdPrintQuestions.Enabled = False
		cmdOK.Visible = False
	End Sub

	Private Sub EndPrintField()
		' The marks drawn for printing are replaced by the on-screen state: bridges are cleared
		' and every entry after mintToEnter with both coordinates nonzero is rewritten with True,
		' whichever marks were printed.
		If mUnitOpt.meintTrainType = genuTT.Search Then
			Call frmCrossword.mField.ClearBridges()
			Dim lngJ As Integer
			Dim CAbf As clsCrossAbf
			For lngJ = frmCrossword.mCAbfs.mintToEnter + 1 To mAbfs.Count
				CAbf = frmCrossword.mCAbfs.mCAbf(lngJ)
				If CAbf.mintCPosX <> 0 And CAbf.mintCPosY <> 0 Then
					Call frmCrossword.mField.WriteBridge(CAbf, True)
				End If
			Next lngJ
		End If
		' The data transfer hint appears only after a field print, not after a questions print.
		lblDataTransfer.Visible = True
		
		Call ResetControls()
	End Sub

	Private Sub EndPrintQuestions()
		lblPagesVocsPrinted.Visible = False
		Call ResetControls()
	End Sub

	''' <summary>
	''' Reverses BeforePrint and is shared by both print kinds and by every cancel and error path.
	''' </summary>
	Private Sub ResetControls()
		picStatus.Visible = False
		cmdCancelPrint.Visible = False
		cmdPrintField.Enabled = True
		cmdPrintQuestions.Enabled = True
		cmdOK.Visible = True

		Call MousePointerDefault()
	End Sub

	
	''' <summary>
	''' Only sets the flags on both print helpers, whichever one is running; it does not end the
	''' print here.
	''' </summary>
	Private Sub cmdCancelPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelPrint.Click
		mField.mblnCancel = True
		mQuestions.mblnCancel = True
	End Sub
	
End Class
