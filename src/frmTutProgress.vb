' Shows a tutorial's learning-progress graph in a dialog. CallShow stores the clsTutorial, fills
' the caption box from it and builds the graph before the frame shows the form. RefreshGraph and
' picBox_Paint both read mTutorial, so CallShow must run before either. RefreshGraph lays out
' mGraphData for the current picBox size, copies the counts from the tutorial's graph state into
' this form's own mGraphState, and invalidates picBox so its Paint handler draws them. A layout
' pass reruns RefreshGraph once construction is done and the window is not minimized; OK and
' Escape only hide the form.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing

Partial Friend Class frmTutProgress
	Inherits System.Windows.Forms.Form

	Private Const meintForm As genuForm = genuForm.TutProgress
	''' <summary>
	''' False until the constructor finishes; ExitLayout reads it and the shadowed size setters pass
	''' it on, so layout work during construction is skipped.
	''' </summary>
	Private mblnInitializeDone As Boolean

	Private mTutorial As clsTutorial
	Private mGraphData As clsGraphData
	''' <summary>
	''' A separate instance from mTutorial.GraphState; RefreshGraph fills it through CopyVocCount
	''' and Paint draws from it.
	''' </summary>
	Private mGraphState As New clsGraphState
	Friend Overloads Sub CallShow(ByVal vTutorial As clsTutorial)

		mTutorial = vTutorial
		txtBoxCapt.Text = vTutorial.mstrTutProgressBoxText

		Call RefreshGraph()

		gfrmFrame.ShowWithCmdGen(Me, genuForm.TutProgress)

	End Sub

	Public Shadows Property Size() As System.Drawing.Size
		Set(ByVal Value As System.Drawing.Size)
			' Hands the new size and the init flag to the shared auto-scale helper before the base
			' form is resized.
			SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.TutProgress, False)
			MyBase.Size = Value
		End Set
		Get
			Size = MyBase.Size
		End Get
	End Property

	Public Shadows Property ClientSize() As System.Drawing.Size
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.TutProgress, False)
			MyBase.ClientSize = Value
		End Set
		Get
			ClientSize = MyBase.ClientSize
		End Get
	End Property

	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		BTFActivated(Me, meintForm)
	End Sub

	Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

		BTFShown(Me, meintForm)
		Call MousePointerDefault()
		gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
		Call SecureSetFocus(cmdOK)

	End Sub

	Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
		gHelp.ShowHint(False, gWinOpt)
		e.Cancel = True
	End Sub

	Public Sub New()
		' This call is required by the Windows Form Designer.
		InitializeComponent()

		Call clsMonoProblem.InitializeComponent2(Me)

		' Add any initialization after the InitializeComponent() call.
		mblnInitializeDone = EarlyInitializeDone()

		' Graph data gets the system highlight colour here; its layout for the picture box is
		' computed later by RefreshGraph.
		mGraphData = New clsGraphData(gColors.Item(clsColors.menuType.SystemHighlight))

		Ty(Me, ToolTip1, genuForm.TutProgress, Ty("Tutorium - Lernfortschritt§03617§"), clsUserInterface.menuResolveMode.FirstTime)
		gColors.NewColors(Me, genuForm.TutProgress, clsColors.menuResolveMode.FirstTime)

		With cboTutUnitCont
			.Items.Clear()
			.Items.Add(Ty("Die anstehenden V+einträge aller Flächen gemeinsam abfragen (ohne Unterlektionen)§03618§"))
			.Items.Add(Ty("Unterlektion a) für V+einträge vom Vorrat;  b) für alle anderen V+einträge§03619§"))
			.Items.Add(Ty("Unterlektion a) für V+einträge von Vorrat und Fläche 1;  b) für alle anderen Flächen§03620§"))
			.Items.Add(Ty("Eigene Unterlektion für jede einzelne Fläche§03621§"))
		End With
		' Selects the first of the four options added just above.
		SetCbo(cboTutUnitCont, 0)

		mblnInitializeDone = True

	End Sub

	Private Sub frmTutProgress_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

		If ExitLayout() Then Exit Sub

		' Only layouts that affect the form itself trigger a redraw, so layout passes of child
		' controls don't recompute the graph.
		If Not LayoutAffectsControl(e, Me) Then Exit Sub

		Call RefreshGraph()

	End Sub

	Private Sub RefreshGraph()

		' Hidden while the graph is recalculated and the counts recopied; it becomes visible again
		' only after the reset below.
		mGraphState.mblnVisible = False
		mGraphData.Calc(gGraphStyleTut, mTutorial.TutSys.mintNBox, True, True, picBox.ClientRectangle.Width, picBox.ClientRectangle.Height, picBox.BackColor, 3)

		mGraphState.CopyVocCount(mTutorial.GraphState, mTutorial.TutSys)
		With mGraphState
			' Each refresh starts with highlight index -1 and the jump state disposed, whatever
			' the copied state held.
			.mintHighlightBox = -1
			.DisposeJump()
			.mblnVisible = True
		End With

		' Invalidate only queues a repaint; picBox_Paint then does the drawing from mGraphState.
		Call picBox.Invalidate()

		ToolTip1.SetToolTip(picBox, mTutorial.TutSys.NameTranslated)

	End Sub
	Private Sub picBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picBox.Paint

		Call mGraphState.Paint(e.Graphics, mGraphData, gGraphStyleTut, mTutorial.TutSys, True, False)

	End Sub

	Private Function ExitLayout() As Boolean

		If Not mblnInitializeDone Then Return True
		' A minimized window skips the graph recalculation.
		If Me.WindowState = FormWindowState.Minimized Then Return True

		Return False

	End Function

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

		FormHide(Me, genuForm.TutProgress)

	End Sub

	Private Sub Form_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

		Select Case e.KeyChar
			' Escape acts as OK and is marked handled so it goes no further.
			Case Chr(Keys.Escape)
				Call cmdOK_Click(cmdOK, Nothing)
				e.Handled = True
			Case Else
		End Select

	End Sub

End Class
