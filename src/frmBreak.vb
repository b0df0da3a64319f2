' A relaxation-break window. CallShow builds the recommendation text, stacks the controls, ticks
' the "more breaks" box and shows the form through the frame. When the form is shown, a 100 ms
' timer and the break music start. Each tick waits until the configured seconds have passed and,
' if the music must finish, until the music-done flag is set. Cancel, Escape and a user close only
' set mblnCancelled, which lets the next tick end at once. The tick then switches to training
' music, plays the gong only on a natural end, and hides the form.
#Region "Imports"
Imports System.Windows.Forms

Imports VB = Microsoft.VisualBasic
#End Region

Friend Class frmBreak
	Inherits System.Windows.Forms.Form
	
	Private Const meintForm As modForms.genuForm = modForms.genuForm.Break
	
	''' <summary>
	''' While this is False, the Layout and checkbox handlers do nothing, which keeps them inactive
	''' during construction.
	''' </summary>
	Private mblnInitializeDone As Boolean
	Private mUnitOpt As clsUnitOpt
	Private mdtmStartDate As Date
	Private mblnCancelled As Boolean
	''' <summary>
	''' This is raised while CallShow sets the checkbox, so that setting is not saved as a user
	''' choice.
	''' </summary>
	Private mblnChangingChk As Boolean
	
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' The flag is True only from here on if early initialization is done, and it is always
        ' True after the constructor ends.
        mblnInitializeDone = modMain.EarlyInitializeDone
        
        modMain.Ty(Me, ToolTip1, modForms.genuForm.Break, modMain.Ty("Entspannungspause§00082§"), clsUserInterface.menuResolveMode.FirstTime)
        lblMoreBreaksInfo.Text = modMain.Ty("Nach dieser Pause werden keine weiteren Pausen mehr automatisch vorgeschlagen.§00083§") & " " & modMain.Ty("Um die Lernpausen wieder zu aktivieren, verwenden Sie bitte das Menü 'Einstellungen / Optionen', Registerkarte 'Funktionen'.§00084§")

        gColors.NewColors(Me, genuForm.Break, clsColors.menuResolveMode.FirstTime)

        mblnInitializeDone = True
    End Sub

	Friend Sub CallShow(ByVal vUnitOpt As clsUnitOpt)
		Dim strText As String
		
		mUnitOpt = vUnitOpt
		
		strText = Tx(modMain.Ty("Der Trainer empfiehlt Ihnen eine Entspannungspause von ~1 Sekunden.§00085§"), CultStr(gOptionsOpt.msngBreakSec, 0, False)) & " "
		If gOptionsOpt.mblnBreakGong Then
			strText = strText & modMain.Ty("Schließen Sie Ihre Augen und entspannen Sie sich. Mit dem Gong geht es weiter.§00086§")
		ElseIf gOptionsOpt.mblnMusicBreak Then 
			strText = strText & modMain.Ty("Schließen Sie Ihre Augen und entspannen Sie sich, während die Musik spielt.§00087§")
		End If
		lblHaveABreak.Text = strText
		
		' The label is filled first so its Bottom reflects the text, then each control below is
		' placed from the previous one's Bottom.
		chkMoreBreaks.Top = lblHaveABreak.Bottom + Pix(16)
		lblMoreBreaksInfo.Top = chkMoreBreaks.Bottom + Pix(16)
		pnlCenter.Height = lblMoreBreaksInfo.Bottom + Pix(8)
		
		mblnChangingChk = True
		SetChk(chkMoreBreaks, True)
		mblnChangingChk = False
		' The box starts ticked, so the info about switching breaks back on stays hidden until the
		' user unticks it.
		lblMoreBreaksInfo.Visible = Not BlnOfChk(chkMoreBreaks)
		
		PanelPosCenter(Me, pnlCenter)
		pnlCenter.Visible = True
		
		gfrmFrame.ShowWithCmdGen(Me, genuForm.Break)
	End Sub
	
	Public Overloads Property Size() As System.Drawing.Size
		Get 
			Size = MyBase.Size
		End Get 
		Set
			' The scaling helper runs before the base size is set and receives mblnInitializeDone
			' so it can tell designer sizing from later sizing.
			SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Break, False)
			MyBase.Size = Value
		End Set
	End Property
	Public Overloads Property ClientSize() As System.Drawing.Size
		Get 
			ClientSize = MyBase.ClientSize
		End Get 
		Set
			SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Break, False)
			MyBase.ClientSize = Value
		End Set
	End Property
	
    Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        BTFActivated(Me, genuForm.Break)

    End Sub

    Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown

        BTFShown(Me, genuForm.Break)

        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        ' The flag and start time are reset on every showing, so a form reused for a later break
        ' starts a fresh countdown.
        mblnCancelled = False
        mdtmStartDate = VB.Now
        tmrBreak.Interval = 100
        tmrBreak.Enabled = True

        ' Seeds the flag the tick waits on when the music must finish, after the break music
        ' starts; it is True only when no music plays.
        gMusic.Play(clsMusic.menuEvent.Break, gOptionsOpt, gUser, genuTT.None)
        gNotify.Break_mblnMusicDone = gMusic.Done

        SecureSetFocus(cmdCancel)

    End Sub

    Private Sub chkMoreBreaks_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkMoreBreaks.CheckStateChanged

        If Not mblnInitializeDone Then
            Exit Sub
        End If

        If mblnChangingChk Then
            Exit Sub
        End If

        ' Unticking switches automatic breaks off and saves the options immediately.
        gOptionsOpt.mblnBreakOn = BlnOfChk(chkMoreBreaks)
        lblMoreBreaksInfo.Visible = Not BlnOfChk(chkMoreBreaks)
        gOptionsOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)

    End Sub

    Private Sub frmBreak_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Chr(27) is Escape, which is handled like the Cancel button.
        If eventArgs.KeyChar = Chr(27) Then
            cmdCancel_Click(Nothing, Nothing)
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub frmBreak_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A user close is turned into a cancel and stopped, so the form leaves only through the
        ' timer's FormHide.
        If UserIsClosing(Me, eventArgs) Then
            cmdCancel_Click(Nothing, Nothing)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub frmBreak_Layout(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If Not mblnInitializeDone Then
            Exit Sub
        End If

        If Not LayoutAffectsControl(eventArgs, Me) Then
            Exit Sub
        End If

        PanelPosCenter(Me, pnlCenter)
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Only the flag is set; the timer ends the break within the next 100 ms tick.
        mblnCancelled = True
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling stops Windows Forms from entering its help-cursor mode, so only the hint
        ' appears.
        eventArgs.Cancel = True
    End Sub

    Private Sub tmrBreak_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrBreak.Tick

        ' Cancelling skips both waits. With 30 break seconds, a tick at 29.95 s keeps waiting and
        ' a tick at 30.05 s continues. If the music has to finish and is not done, waiting goes on
        ' past 30 s.
        If Not mblnCancelled Then
            If VB.Now.Subtract(mdtmStartDate).TotalSeconds <= gOptionsOpt.msngBreakSec Then
                Exit Sub
            End If
            If gOptionsOpt.mblnMusicBreak And gOptionsOpt.mblnMusicBreakFinish And Not gNotify.Break_mblnMusicDone Then
                Exit Sub
            End If
        End If

        ' The timer is stopped before anything else so the ending steps run only once.
        tmrBreak.Enabled = False

        gMusic.Play(clsMusic.menuEvent.Train, gOptionsOpt, gUser, mUnitOpt.meintTrainType)

        ' The gong marks only a natural end; a cancelled break ends silently.
        If gOptionsOpt.mblnBreakGong And Not mblnCancelled Then
            clsAudio.PlayBreakGong()
        End If

        FormHide(Me, genuForm.Break)

    End Sub
End Class
