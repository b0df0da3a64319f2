' Lets the user edit the currently selected speaking sequence of mSeqs in the CheckedListBox
' lstSeq. CallShow attaches lstSeq to mSeqs and has the selected sequence fill it, and cmdOK_Click
' detaches it again before hiding. Key presses on the list are passed to mSeqs.KeyDown while
' mblnChangingLstItemChecked is set, so check changes made there are not handled as user edits. A
' check change made by the user is written to the selected element's mblnUsed, unless unchecking
' is not allowed for that element.
Option Strict On

Partial Friend Class frmSmartAudioSeq
    Inherits System.Windows.Forms.Form

#Region "Private Constants"
    Private Const meintForm As genuForm = genuForm.SmartAudioSeq
#End Region

#Region "Private Member Variables"
    Private mblnInitializeDone As Boolean
    Private mAct As clsAct
    Private mVF As clsVF

    Private mSeqs As clsSmartAudioSeqs

    ''' <summary>
    ''' While this is True, lstSeq_ItemCheck ignores every check change, so changes made by code are
    ''' not written back as user choices.
    ''' </summary>
    Friend mblnChangingLstItemChecked As Boolean
#End Region

#Region "Initialize / Terminate"
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        Call clsMonoProblem.InitializeComponent2(Me)
        mblnInitializeDone = EarlyInitializeDone()
        Call Ty(Me, Me.ToolTip1, genuForm.SmartAudioSeq, Ty("Sprech-Abfolge§03156§"), clsUserInterface.menuResolveMode.FirstTime)
        Call gColors.NewColors(Me, genuForm.SmartAudioSeq, clsColors.menuResolveMode.FirstTime)
        mblnInitializeDone = True
    End Sub

#End Region

#Region "Public Methods"
    Friend Overloads Sub CallShow(ByVal vAct As clsAct, _
                ByVal vSeqs As clsSmartAudioSeqs)
        mAct = vAct
        mVF = vAct.mVF
        mSeqs = vSeqs

        ' Tx replaces ~1 and ~2 in the second sentence with the captions of mVF.Lang(1) and
        ' mVF.Lang(2). The result is joined to the first sentence with a single space.
        Me.lblInfoLst.Text = Ty("Verwenden Sie die Tasten + und -, um die Dauer der Pausen zu ändern.§03157§") & " " & _
                Tx(Ty("Sie können auch die Lautstärke, in der ein Element vorgesprochen wird, reduzieren, um z.B. in der Abfolge '~1 - ~1 - ~2', beim zweiten '~1' mitsprechen zu können.§03158§"), _
                {mVF.Lang(1).Caption, _
                mVF.Lang(2).Caption})

        ' The list box is attached before FillLst is called on the selected sequence.
        mSeqs.LstControl = Me.lstSeq
        mSeqs.SelectedSeq(False).FillLst()

        Call gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.SmartAudioSeq)
    End Sub

#End Region

#Region "User Interface Events"
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.SmartAudioSeq, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.SmartAudioSeq, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Call BTFActivated(Me, genuForm.SmartAudioSeq)
    End Sub

    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Call BTFShown(Me, genuForm.SmartAudioSeq)
        Call MousePointerDefault()

        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
        ' Focus goes to the list so that the + and - keys work at once.
        Call SecureSetFocus(Me.lstSeq)
    End Sub

    Private Sub frmSmartAudioSeq_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape acts like OK, so mSeqs is detached here as well.
            Call cmdOK_Click(Me.cmdOK, New System.EventArgs())
            e.Handled = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        Call gHelp.ShowHint(False, gWinOpt)
        ' Cancel suppresses the standard help mode that follows the help button, so only the hint
        ' is shown.
        e.Cancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The reference to lstSeq is cleared before hiding, undoing the attachment made in
        ' CallShow.
        mSeqs.LstControl = Nothing
        Call HideForm()
    End Sub

    Private Sub HideForm()
        Call FormHide(Me, genuForm.SmartAudioSeq)
    End Sub

    Private Sub lstSeq_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstSeq.ItemCheck
        Dim vSeqElem As clsSmartAudioSeqElem
        Dim vLst As CheckedListBox

        ' Check events raised during construction or filling, before the flag is True, are not
        ' treated as edits.
        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingLstItemChecked Then Exit Sub
        vLst = CType(sender, System.Windows.Forms.CheckedListBox)
        ' The element changed is the selected item, not the item at e.Index. When nothing is
        ' selected, the change is allowed, but no element is updated.
        If vLst.SelectedItem IsNot Nothing Then
            vSeqElem = CType(vLst.SelectedItem, clsSmartAudioSeqElem)

            ' Checking is always accepted. Unchecking is accepted only when CanBeUnSelected
            ' returns True; otherwise a message is shown and NewValue is forced back to Checked,
            ' so mblnUsed stays unchanged. Because Or is used, CanBeUnSelected is called in every
            ' case.
            If vSeqElem.CanBeUnSelected() Or e.NewValue = CheckState.Checked Then
                vSeqElem.mblnUsed = (e.NewValue = CheckState.Checked)
            Else
                Call MsgBoxWithProgramTitle(Ty("Dieses Element der Abfolge kann nicht deaktiviert werden; bei Bedarf schließen Sie bitte dieses Fenster und wählen Sie eine andere Abfolge aus!§03159§"), MsgBoxStyle.OkOnly)
                e.NewValue = CheckState.Checked
            End If
        End If
    End Sub

    Private Sub lstSeq_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstSeq.KeyDown
        If Not mblnInitializeDone Then Exit Sub
        ' The flag is set around KeyDown so that check changes made by mSeqs while handling the
        ' key are skipped by lstSeq_ItemCheck.
        mblnChangingLstItemChecked = True
        mSeqs.KeyDown(e)
        mblnChangingLstItemChecked = False
    End Sub

    Private Sub lst_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstSeq.KeyPress
        ' Space, plus and minus are marked as handled, so the list box takes no default action for
        ' them; their effect comes only from mSeqs.KeyDown.
        Select Case e.KeyChar
            Case " "c, "+"c, "-"c
                e.Handled = True
        End Select
    End Sub

    Private Sub cmdStandardSeqWrd_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStandardSeq.Click
        ' The selected sequence is reset with SetPrefs and the list is then refilled, so it shows
        ' the reset state.
        If mSeqs.SelectedSeq(False) IsNot Nothing Then
            Call mSeqs.SelectedSeq(False).SetPrefs()
            Call mSeqs.SelectedSeq(False).FillLst()
        End If
    End Sub

#End Region

End Class
