' Shows the result of an exam: CallShow fills the labels from the passed clsUnitOpt and exam
' percentage, turns that percentage into a school mark, and then shows the form through the main
' frame. Escape, the close box and cmdCancel all end in cmdCancel_Click, which hides and closes
' the form. The Size and ClientSize overrides pass mblnInitializeDone to the scaling helpers, so
' the constructor sets that flag before it resizes anything.
Option Strict Off
Option Explicit On
Partial Friend Class frmExamResult
	Inherits System.Windows.Forms.Form
	'+++VB+++
	'Name: frmExamResult
	'
	'10. Programmbeschreibung:
	'   Zeigt Auswertung einer Prüfung
	'+++VB+++
	
	Private Const meintForm As modForms.genuForm = modForms.genuForm.ExamResult
	Private mblnInitializeDone As Boolean
	
	Private mAct As clsAct
	Private mVF As clsVF
	Private mUnitOpt As clsUnitOpt
	
	Friend Sub CallShow(ByVal vAct As clsAct, ByVal vUnitOpt As clsUnitOpt, ByVal vintExamMark As Integer)
        'Zeigt das Formular an.
        mAct = vAct
        mVF = vAct.mVF
        mUnitOpt = vUnitOpt

        Dim lintMarksCount As Integer
        Dim lintCount As Integer
        Dim mintMarksCount As Integer
        Dim lstrMark As String = ""
        ' The translated marks form a slash-separated list, ordered from best to worst.
        Dim mstrMarks As String = Ty("1/1-/1-2/2+/2/2-/2-3/3+/3/3-/3-4/4+/4/4-/4-5/5+/5/5-/6/§01210§")

        lblProgress.Text = CultStr(mUnitOpt.msngProgress, 0, False) & "%"
        lblMarkAvg.Text = CultStr(vintExamMark, False) & "%"
        lblPoints.Text = CultStr(mUnitOpt.mintPoints, True)

        ' Which value counts as a task depends on the training type; other types leave lblTasks
        ' unchanged.
        Select Case mUnitOpt.meintTrainType
            Case genuTT.Train, genuTT.Dictation, genuTT.Speak
                lblTasks.Text = CultStr(mUnitOpt.mAbfs.Count, True)
            Case genuTT.View, genuTT.Connect, genuTT.MChoice
                lblTasks.Text = CultStr(modForms.frmConnect.ConnScrCount(), True)
        End Select

        'Note berechnen:
        '45% = ungenügend 6
        '95% = sehr gut 1
        'Dazwischen gleichmäßig
        mintMarksCount = 0
        ' Counts the marks by taking tokens off a copy until NextStr returns an empty string, so
        ' an empty entry ends the count early.
        Dim lstrTemp As String = mstrMarks
        Do While NextStr(lstrTemp, "/") <> ""
            mintMarksCount = mintMarksCount + 1
        Loop

        'Note auswählen
        Select Case vintExamMark
            ' 95% and above always gets the first mark, and 45% and below the last. Scores in
            ' between are scaled onto marks 2 to count-1, so the extremes stay reserved. With 20
            ' marks, 70% gives 20 - Int(25/50*18) - 1 = 20 - 9 - 1 = 10, so the tenth entry.
            Case Is >= 95 : lintMarksCount = 1
            Case Is <= 45 : lintMarksCount = mintMarksCount
            Case Else : lintMarksCount = MinMaxInt(CInt(mintMarksCount - Int((vintExamMark - 45) / 50 * (mintMarksCount - 2)) - 1), 2, mintMarksCount - 1)
        End Select

        'Note heraussuchen
        lstrTemp = mstrMarks
        ' Takes tokens from a fresh copy, so lstrMark ends as the lintMarksCount-th entry.
        For lintCount = 1 To lintMarksCount
            lstrMark = NextStr(lstrTemp, "/")
        Next lintCount
        lblResult.Text = lstrMark

        'ToolTipText
        ToolTip1.SetToolTip(lblResult, Ty("Notenschlüssel: 1 = sehr gut; 2 = gut; 3 = befriedigend; 4 = ausreichend; 5 = mangelhaft; 6 = ungenügend§01211§"))

        'Formular anzeigen
        gfrmFrame.ShowWithCmdGen(Me, genuForm.ExamResult)
    End Sub
	
	Public Overloads Property Size() As System.Drawing.Size
		Get
			Size = MyBase.Size
		End Get
		Set(ByVal value As System.Drawing.Size)
			' The helper gets mblnInitializeDone, so it can tell resizes made during early
			' initialization from later ones.
			SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, genuForm.ExamResult, False)
			MyBase.Size = value
		End Set
	End Property
	
	Public Overloads Property ClientSize() As System.Drawing.Size
		Get
			ClientSize = MyBase.ClientSize
		End Get
		Set(ByVal value As System.Drawing.Size)
			SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, genuForm.ExamResult, False)
			MyBase.ClientSize = value
		End Set
	End Property
	
	Public Sub New()
		MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

		' Set early from EarlyInitializeDone, since translation and colouring below may already
		' resize the form.
		mblnInitializeDone = EarlyInitializeDone()

        Ty(Me, ToolTip1, meintForm, Ty("Prüfungsergebnis§01209§"), clsUserInterface.menuResolveMode.FirstTime)
		'Farben einstellen
		gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)

		' From here on, Size and ClientSize changes count as done after initialization.
		mblnInitializeDone = True
	End Sub
	
	'*** Form-Ereignisprozeduren ******************************************************************
	
	Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Activated
		BTFActivated(Me, meintForm)
	End Sub
	
	Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Shown
		BTFShown(Me, meintForm)
		'Mauspfeil zurücksetzen, der evtl. auf Sanduhr steht
		MousePointerDefault()
		gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
		SecureSetFocus(cmdCancel)
	End Sub
	
	Private Sub frmExamResult_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Select Case e.KeyChar
			' Escape takes the same path as the cancel button, and marking the key as handled
			' stops it from being processed further.
			Case Chr(27) 'Escape
                'Key absorbieren und mit ESCAPE äquivalente Aktion durchführen
                cmdCancel_Click(cmdCancel, New System.EventArgs())
				e.Handled = True
		End Select
	End Sub
	
	Private Sub frmExamResult_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' A close started by the user goes through the cancel path. The default close is cancelled
		' because FormClose in cmdCancel_Click does the closing.
		If UserIsClosing(Me, eventArgs) Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
			eventArgs.Cancel = True
		End If
	End Sub
	
	'*** Control-Ereignisprozeduren ***************************************************************

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		FormHide(Me, meintForm)
		FormClose(Me)
	End Sub
	
	Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
		gHelp.ShowHint(False, gWinOpt)
		' Cancelling the event suppresses the default help behaviour, so only the program's own
		' hint is shown.
		eventArgs.Cancel = True
	End Sub
End Class
