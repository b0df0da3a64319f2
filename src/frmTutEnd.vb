' Shows the end-of-tutorial summary: whether the tutorial was completed or at what percentage it
' was abandoned, the points collected, and how many vocabulary items were asked and learned. After
' construction, CallShow must be called; it stores the activity and its mVF object, fills the
' labels from mAct.mTutorial and displays the form through gfrmFrame. The OK button, Escape, Enter
' and a close by the user all end in cmdOK_Click. mblnInitializeDone records how far construction
' has got and is handed to the Size and ClientSize setters.
Option Strict On
Option Explicit On

Friend Class frmTutEnd
    Inherits System.Windows.Forms.Form

    Const meintForm As genuForm = genuForm.TutEnd

    ''' <summary>
    ''' Stays False while InitializeComponent runs, then takes the result of EarlyInitializeDone
    ''' during the Ty and colour setup, and becomes True once the constructor finishes.
    ''' </summary>
    Dim mblnInitializeDone As Boolean
    Dim mAct As clsAct
    Dim mVF As clsVF

    Public Sub New()
        MyBase.New()

        Call InitializeComponent()
        Call clsMonoProblem.InitializeComponent2(Me)

        mblnInitializeDone = EarlyInitializeDone()

        Call Ty(Me, ToolTip1, genuForm.TutEnd, Ty("Tutorium beenden§03556§"), clsUserInterface.menuResolveMode.FirstTime)
        Call gColors.NewColors(Me, genuForm.TutEnd, clsColors.menuResolveMode.FirstTime)

        mblnInitializeDone = True
    End Sub

    Friend Sub CallShow _
                    (ByVal vAct As clsAct)

        Dim fltProgress As Single

        mAct = vAct
        mVF = vAct.mVF

        Call SetFrmTitle(Me, genuForm.TutEnd, Tx(Ty("Tutorium ~1§03557§"), mAct(True)))
        With mAct.mTutorial
            fltProgress = .Progress
            ' This is an exact comparison with 100, so any other value, such as 99.5, shows the
            ' abandon message with the percentage passed through CultStr with 3.
            If fltProgress = 100 Then
                lblFinished.Text = Ty("Sie haben das Tutorium erfolgreich beendet!§03558§")
            Else
                lblFinished.Text = Tx(Ty("Sie haben das Tutorium bei ~1% abgebrochen.§03559§"), CultStr(fltProgress, 3, False))
            End If

            lblPoints.Text = Tx(Ty("Sie haben in diesem Tutorium ~1 Punkte{{points}} gesammelt.§03560§"), CultStr(.Points, True))
        End With

        Call mVF.CalcVocIDMax()

        ' A trailing space is appended to each formatted count.
        lblAsked.Text = CultStr(mAct.mTutorial.VocsAsked, True) & " "
        lblLearned.Text = CultStr(mAct.mTutorial.VocsLearned, True) & " "

        gfrmFrame.ShowWithCmdGen(Me, genuForm.TutEnd)
    End Sub

    'UPGRADE_NOTE: Size wurde aktualisiert. Benutzerdefinierter Codes beheben möglicherweise einen Fehler
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As Size)
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.TutEnd, False)

            MyBase.Size = Value
        End Set
    End Property

    'UPGRADE_NOTE: ClientSize wurde aktualisiert. Benutzerdefinierter Codes beheben möglicherweise einen Fehler
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As Size)
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.TutEnd, False)

            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated _
                    (ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles MyBase.Activated

        Call BTFActivated(Me, genuForm.TutEnd)
    End Sub

    Private Sub Form_Shown _
                    (ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles MyBase.Shown

        Call BTFShown(Me, genuForm.TutEnd)

        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        Call SecureSetFocus(cmdOK)
    End Sub

    Private Sub frmTutEnd_KeyPress _
                    (ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                Handles MyBase.KeyPress

        With e
            Select Case .KeyChar

                ' Escape and Enter both act as OK; setting Handled stops further processing of the
                ' key.
                Case Microsoft.VisualBasic.ChrW(Keys.Escape), Microsoft.VisualBasic.ChrW(Keys.Enter)
                    Call cmdOK_Click(Nothing, Nothing)

                    .Handled = True

            End Select
        End With
    End Sub

    Private Sub frmTutEnd_FormClosing _
                    (ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                Handles MyBase.FormClosing

        ' A user close is sent through the same steps as OK, and this event's own close is
        ' cancelled.
        If UserIsClosing(Me, e) Then
            Call cmdOK_Click(Nothing, Nothing)

            e.Cancel = True
        End If
    End Sub

    Private Sub cmdOK_Click _
                    (ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles cmdOK.Click

        ' Controls are validated before the form is hidden and then closed.
        Call ValidateControls(Me)
        Call FormHide(Me, genuForm.TutEnd)

        Call FormClose(Me)
    End Sub

    Private Sub Form_HelpButtonClicked _
                    (ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                Handles MyBase.HelpButtonClicked

        Call gHelp.ShowHint(False, gWinOpt)

        ' Cancelling stops the default help-button handling, so only the hint shown by
        ' gHelp.ShowHint appears.
        e.Cancel = True
    End Sub
End Class
