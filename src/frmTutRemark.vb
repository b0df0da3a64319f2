' Shows one tutorial remark as text, optionally beside a picture named by the tutorial. CallShow
' clears the previous text and image, loads the picture named by mTutorial.TutPic, moves and sizes
' the text box by whether a picture appeared, then formats the remark and shows the form. The
' constructor records the designer positions of the picture and text box, and CallShow relies on
' them to switch between the two text layouts. Return, Escape, the Cancel button and a user close
' all end in cmdCancel_Click, which hides and then closes the form.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing

Partial Friend Class frmTutRemark

	Inherits System.Windows.Forms.Form

	Private Const meintForm As genuForm = genuForm.TutRemark
	Private mblnInitializeDone As Boolean

	Private mTutorial As clsTutorial
	''' <summary>
	''' Designer left edges: with a picture the text keeps its own position, without one it moves to
	''' where the picture sits.
	''' </summary>
	Private mintTextLeftWithPic_Px As Integer
	Private mintTextLeftWithoutPic_Px As Integer
	''' <summary>
	''' Designer bounds of picTutPic, passed to both picture loaders.
	''' </summary>
	Private mrecPicTutPicBounds As Rectangle

	Friend Sub CallShow(ByVal vTutorial As clsTutorial, ByVal vstrRemark As String)

		mTutorial = vTutorial

		Dim lblnNoPicTutPic As Boolean
		Dim lintResult As Integer

		Try

			txtTutRemark.Text = ""
			' The old image is detached before it is disposed, so the control never holds a
			' disposed image.
			Dim imgOld As System.Drawing.Image = picTutPic.Image
			picTutPic.Image = Nothing
			If imgOld IsNot Nothing Then imgOld.Dispose()

			' Stays True unless a loader reports success; an exception below also leaves it True
			' and so gives the no-picture layout.
			lblnNoPicTutPic = True

			With mTutorial
				Dim lstrPic As String = .TutPic
				Dim lowner As String
				If Not String.IsNullOrEmpty(lstrPic) Then
					' A leading $ marks an own picture, and the rest of the string goes to
					' TutOwnPicShow as the owner. Any other name goes to the tutorial picture
					' collection, where a result of 0 or more counts as shown.
					If StrBeginsWith(lstrPic, "$", True) Then
						lowner = Mid(lstrPic, 2)
						If clsTutor.TutOwnPicShow(gInstallInfo, gUser, lowner, picTutPic, mrecPicTutPicBounds) Then lblnNoPicTutPic = False
					Else
						lintResult = gPicColls.mPicCollTut.ShowPicFile(lstrPic, "", gUser.MergeTempPathFile, picTutPic, mrecPicTutPicBounds)
						If lintResult >= 0 Then lblnNoPicTutPic = False
					End If
				End If

			End With

		Catch ex As Exception
		End Try

		' Width is client width minus the text's left edge minus Pix(15), but never below Pix(8),
		' so a very narrow form still gets a positive width.
		If lblnNoPicTutPic Then
			With txtTutRemark
				.SetBounds(mintTextLeftWithoutPic_Px, .Top, MaxInt(Me.ClientRectangle.Width - mintTextLeftWithoutPic_Px - Pix(15), Pix(8)), .Height)
			End With
		Else
			With txtTutRemark
				.SetBounds(mintTextLeftWithPic_Px, .Top, MaxInt(Me.ClientRectangle.Width - mintTextLeftWithPic_Px - Pix(15), Pix(8)), .Height)
			End With
		End If

		' Only remarks containing ":: " are shown; otherwise the text box stays empty from the
		' clear above.
		Dim lintPos As Integer = InStr(vstrRemark, ":: ", CompareMethod.Binary)

		If lintPos > 0 Then
			' The length of the whole remark picks the font size: over 250 characters gives 12,
			' otherwise 14.
			If Len(vstrRemark) > 250 Then
				txtTutRemark.Font = NewSecureFont(txtTutRemark.Font.Name, 12, txtTutRemark.Font.Style)
			Else
				txtTutRemark.Font = NewSecureFont(txtTutRemark.Font.Name, 14, txtTutRemark.Font.Style)
			End If
			' Splits at the first separator: "Tip:: Use keys" has lintPos 4, giving "Tip", then
			' ":" and two line breaks, then Mid from 7, "Use keys".
			txtTutRemark.Text = VB.Left(vstrRemark, lintPos - 1) & ":" & vbCrLf & vbCrLf & Mid(vstrRemark, lintPos + Len(":: "))
		End If
		gfrmFrame.ShowWithCmdGen(Me, genuForm.TutRemark)

	End Sub

	Public Shadows Property Size() As System.Drawing.Size
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.TutRemark, False)
			MyBase.Size = Value
		End Set
		Get
			Size = MyBase.Size
		End Get
	End Property

	Public Shadows Property ClientSize() As System.Drawing.Size
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.TutRemark, False)
			MyBase.ClientSize = Value
		End Set
		Get
			ClientSize = MyBase.ClientSize
		End Get
	End Property

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

		' Hides through the shared helper first, then closes.
		FormHide(Me, genuForm.TutRemark)
		Call FormClose(Me)

	End Sub

	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		BTFActivated(Me, meintForm)
	End Sub

	Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		BTFShown(Me, meintForm)
		Call MousePointerDefault()
		gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
		Call SecureSetFocus(cmdCancel)
	End Sub

	Private Sub frmTutRemark_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Select Case e.KeyChar
			Case Chr(Keys.Return), Chr(Keys.Escape)
				cmdCancel_Click(cmdCancel, New System.EventArgs())
				e.Handled = True
		End Select
	End Sub

	Private Sub frmTutRemark_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' A user close is routed through cmdCancel_Click, and this close event itself is
		' cancelled.
		If UserIsClosing(Me, e) Then
			cmdCancel_Click(cmdCancel, New System.EventArgs())
			e.Cancel = True
		End If
	End Sub

	Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
		gHelp.ShowHint(False, gWinOpt)
		e.Cancel = True
	End Sub

	Public Sub New()
		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		Call clsMonoProblem.InitializeComponent2(Me)

		mblnInitializeDone = EarlyInitializeDone()

		Ty(Me, ToolTip1, genuForm.TutRemark, "", clsUserInterface.menuResolveMode.FirstTime)
		gColors.NewColors(Me, genuForm.TutRemark, clsColors.menuResolveMode.FirstTime)

		' Captured after InitializeComponent2, so these hold the designer layout that every
		' CallShow starts from.
		mrecPicTutPicBounds = picTutPic.Bounds
		mintTextLeftWithPic_Px = txtTutRemark.Left
		mintTextLeftWithoutPic_Px = picTutPic.Left

		mblnInitializeDone = True

	End Sub

	Private Sub txtTutRemark_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTutRemark.Enter
		' Focus never stays in the remark box; it moves straight to the Cancel button.
		Call SecureSetFocus(cmdCancel)
	End Sub

End Class
