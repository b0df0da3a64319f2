' Lets the user choose one of four user levels, each a row made of a radio button, an image button
' and a description label. The constructor fills the three control arrays, attaches images and
' sets the texts. CallShow lays out only the rows gAccess allows to be shown and preselects a
' level when exactly one is allowed. It then hands the form to gfrmFrame.ShowWithCmdGen, and once
' that call returns it acts on meintResult, which the OK or Cancel path has set. CurUserLevel
' reads and writes the selection through the radio buttons, and ShowControls keeps OK enabled only
' while a level is selected.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmUserLevel
	Inherits System.Windows.Forms.Form
	Private Const meintForm As genuForm = genuForm.UserLevel
	Private mblnInitializeDone As Boolean
	''' <summary>
	''' Each array has four slots, 0 to 3, and the slot index is the value cast to clsShow.menuLevel
	''' when asking gAccess about that level.
	''' </summary>
	Private optUserLevel(3) As RadioButton
    Private cmdUserLevel(3) As Button
    Private lblUserLevel(3) As Label
	Private mImageButton(3) As clsImageButton
	
	Friend Sub CallShow()
		Dim i, intTop As Integer
		
        ' Rows stack from the first radio button's designer position, and intTop grows only for
        ' shown rows, so hidden rows leave no gap. If rows 0 and 2 are shown and rows 1 and 3
        ' hidden, row 2 lands at Top+Pix(82) and the height becomes Top+Pix(164)+Pix(132).
        intTop = optUserLevel(0).Top

        For i = 0 To 3
            Dim blnAllow As Boolean
            blnAllow = gAccess.UserLevel_Allow(CType(i, clsShow.menuLevel))

            Dim blnShow As Boolean
            blnShow = gAccess.UserLevel_Show(CType(i, clsShow.menuLevel))

            optUserLevel(i).Top = intTop
            cmdUserLevel(i).Top = intTop + Pix(29)
            lblUserLevel(i).Top = intTop + Pix(24)
            optUserLevel(i).Visible = blnShow
            cmdUserLevel(i).Visible = blnShow
            lblUserLevel(i).Visible = blnShow

            ' A row can be visible but not allowed; then its radio and image buttons are disabled,
            ' while its label stays enabled and is filtered in ctrMisc_Click.
            optUserLevel(i).Enabled = blnAllow
            cmdUserLevel(i).Enabled = blnAllow

            If blnShow Then intTop = intTop + Pix(82)
        Next i

        Me.Height = intTop + Pix(132)

        ' With a single allowed level the choice is made in advance. Otherwise every radio button
        ' is cleared, so OK stays disabled until the user picks a level.
        If gAccess.UserLevel_AllowCount = 1 Then
            CurUserLevel = CInt(gAccess.HighestAvailableUserLevel(3))

        Else
            CurUserLevel = -1
        End If

        OptionsSet()
        ShowControls()
        gfrmFrame.ShowWithCmdGen(Me, genuForm.UserLevel)

        ' cmdOK_Click sets MenuStep_1, and cmdCancel_Click sets EndProgram; the Escape key and a
        ' user close both lead to cmdCancel_Click.
        Select Case meintResult
            Case menuResult.MenuStep_1
                gfrmFrame.SetProgramLevel(gUser.meintProgramLevel)
                gfrmFrame.SetMenuStep(True, 1, False)
            Case menuResult.EndProgram
                ' Ending the program reuses the frame's Exit menu handler rather than closing the
                ' frame separately.
                gfrmFrame.mmuExit_Click(gfrmFrame.mmuExit, New System.EventArgs())
            Case Else
                UnexpectedCase("")
        End Select
	End Sub
	''' <summary>
	''' Size assignments first pass through SetAutoScaleModeOfSize together with the initialization
	''' flag, then reach the base form.
	''' </summary>
	Shadows Property Size() As System.Drawing.Size
		Get
			Size = MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.Size = Value
		End Set
	End Property
	''' <summary>
	''' Same interception as Size, applied to the client area.
	''' </summary>
	Shadows Property ClientSize() As System.Drawing.Size
		Get
			ClientSize = MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.ClientSize = Value
		End Set
	End Property
	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		BTFActivated(Me, genuForm.UserLevel)
	End Sub
	Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		BTFShown(Me, genuForm.UserLevel)
		MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
	End Sub

	Private Sub Form_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		' Escape behaves exactly like the Cancel button.
		If eventArgs.KeyChar = Chr(27) Then
			cmdCancel_Click(cmdCancel, New System.EventArgs())
			eventArgs.Handled = True
		End If
	End Sub
    Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        eventArgs.Cancel = True
    End Sub
	Private Sub Form_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' A close started by the user is cancelled here and sent through the Cancel path instead,
		' which sets EndProgram and calls FormClose itself.
		If UserIsClosing(Me, eventArgs) Then
			cmdCancel_Click(Nothing, Nothing)
			eventArgs.Cancel = True
		End If
	End Sub
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		ValidateControls(Me)

		meintResult = menuResult.EndProgram
		HideForm()
		FormClose(Me)
	End Sub

	Private Property CurUserLevel() As Integer
		Get
			Dim lngResult As Integer
			Dim i As Integer
			
			' The getter returns the index of the first checked radio button, or -1 when none is
			' checked.
			lngResult = - 1
			
			For i = 0 To 3
				If BlnOfOpt(optUserLevel(i)) Then
					lngResult = i
					Exit For
				End If
			Next i
			
			CurUserLevel = lngResult
		End Get
		Set(ByVal Value As Integer)
			Dim i As Integer
			
			' -1 clears every radio button. Any other value outside 0..3 is reported through
			' UnexpectedCase and changes no radio button.
			If (Value = - 1) Then
                For i = 0 To 3
					SetOpt(optUserLevel(i), False)
				Next i
			ElseIf (Value < 0) Or (Value >= 4) Then
				UnexpectedCase("")
			Else
				SetOpt(optUserLevel(Value), True)
			End If
			
			ShowControls()
		End Set
	End Property
	
	Private Sub ShowControls()
		cmdOK.Enabled = (CurUserLevel <> -1)
	End Sub
	
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' Kept as a guard even though ShowControls disables OK while nothing is selected.
        If CurUserLevel = -1 Then
            MsgBoxWithProgramTitle(Ty("Bitte wählen Sie einen Anwendermodus aus!§07484§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' The chosen level goes through clsUser.AllowedUserLevel before it is stored as the
        ' program level.
        gUser.meintProgramLevel = clsUser.AllowedUserLevel(CType(CurUserLevel, clsShow.menuLevel))
        meintResult = menuResult.MenuStep_1
        gHelp.ShowHintForFirstLogin()
        OptionsGet()


        ' Unlike Cancel, OK only hides the form, and CallShow then reads meintResult.
        HideForm()
    End Sub
	
	Private Sub HideForm()
		FormHide(Me, meintForm)
	End Sub
	
	Private Sub OptionsSet()
    End Sub

	Private Sub OptionsGet()
	End Sub
	
	Private Sub ctrMisc_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lblUserLevel_0.Click, lblUserLevel_1.Click, lblUserLevel_2.Click, lblUserLevel_3.Click, cmdUserLevel_0.Click, cmdUserLevel_1.Click, cmdUserLevel_2.Click, cmdUserLevel_3.Click
        ' The row index comes from the clicked control's Name through IndexOfName. Clicks on a row
        ' whose level is not allowed leave the selection unchanged.
        Dim i As Integer = IndexOfName(CType(eventSender, System.Windows.Forms.Control).Name)

        If gAccess.UserLevel_Allow(CType(i, clsShow.menuLevel)) Then CurUserLevel = i

        ShowControls()
    End Sub

    ''' <summary>
    ''' Any check change refreshes whether OK is enabled.
    ''' </summary>
    Private Sub optUserLevel_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optUserLevel_0.CheckedChanged, optUserLevel_1.CheckedChanged, optUserLevel_2.CheckedChanged, optUserLevel_3.CheckedChanged
        ShowControls()
    End Sub

    Friend Enum menuResult
        MenuStep_1
        EndProgram
    End Enum

    Private meintResult As menuResult

    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' The flag stays at the EarlyInitializeDone value while the designer code and the setup
        ' below run, and it is passed on to the Size and ClientSize setters.
        mblnInitializeDone = EarlyInitializeDone()

        optUserLevel(0) = optUserLevel_0
        optUserLevel(1) = optUserLevel_1
        optUserLevel(2) = optUserLevel_2
        optUserLevel(3) = optUserLevel_3

        cmdUserLevel(0) = cmdUserLevel_0
        cmdUserLevel(1) = cmdUserLevel_1
        cmdUserLevel(2) = cmdUserLevel_2
        cmdUserLevel(3) = cmdUserLevel_3

        lblUserLevel(0) = lblUserLevel_0
        lblUserLevel(1) = lblUserLevel_1
        lblUserLevel(2) = lblUserLevel_2
        lblUserLevel(3) = lblUserLevel_3

        Dim i As Integer

        For i = 0 To 3
            ' The arrays must be filled before CallShow or the click handlers use them; only the
            ' button and radio arrays are checked.
            If cmdUserLevel(i) Is Nothing Then
                UnexpectedCase("")

            ElseIf optUserLevel(i) Is Nothing Then
                UnexpectedCase("")
            End If
        Next i

        For i = 0 To 3
            Dim strImageFile As String
            ' Level 0 uses a fixed image name; the other levels build theirs with Tx from a
            ' template and DataStr(i).
            If i = 0 Then
                strImageFile = "UserLevelA.bmp"
            Else
                strImageFile = Tx("UserLevel~1.bmp", DataStr(i))
            End If

            mImageButton(i) = New clsImageButton(gfrmFrame.imlGen, cmdUserLevel(i), Nothing, Nothing, strImageFile, False)
        Next i

        ' When only one level is allowed, the texts describe the choice as a feature of the full
        ' version.
        If gAccess.UserLevel_AllowCount = 1 Then
            lblInfo.Text = Ty("Anwendermodi in der Vollversion§07975§")
            lblInfo1.Text = Ty("Hinweis: In der Vollversion können Sie zwischen verschiedenen Anwendermodi wählen, um den Funktionsumfang des+V+trainers optimal an Ihre Bedürfnisse anzupassen:§07976§")
            lblInfo2.Text = Ty("In der Vollversion können Sie den Anwendermodus auch nachträglich jederzeit umschalten, indem Sie auf das 3-Stufen-Symbol unten rechts in der Symbolleiste klicken.§07977§")

        Else
            lblInfo.Text = Ty("Bitte wählen Sie einen Anwendermodus!§07480§")
            lblInfo1.Text = Ty("Mit dem Anwendermodus können Sie den Funktionsumfang des+V+trainers optimal an Ihre Bedürfnisse anpassen:§07482§")
            lblInfo2.Text = Ty("Sie können den Anwendermodus auch nachträglich jederzeit umschalten, indem Sie auf das 3-Stufen-Symbol unten rechts in der Symbolleiste klicken.§07481§")
        End If


        lblUserLevel_3.Text = Ty("Fortgeschrittene Funktionen zum Erstellen eigener V+dateien und sämtliche Optionen und Einstellungen, mit denen Sie den+V+trainer genau an Ihre Bedürfnisse anpassen können.§07479§")

        Ty(Me, Me.ToolTip1, genuForm.UserLevel, Ty("Anwendermodus (Funktionsumfang) einstellen§07483§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.UserLevel, clsColors.menuResolveMode.FirstTime)

        ' From here on, the Size and ClientSize setters receive True.
        mblnInitializeDone = True
    End Sub

End Class
