Option Strict On
Option Explicit On

''' <summary>
''' Dialog shown when a media file is missing. It edits working copies of both languages' media
''' sources, and only OK writes them back to the V+datei.
''' </summary>
Friend Class frmMedNotFound
	Inherits System.Windows.Forms.Form
	
	'Eigenschaften des Formulars:
	
	Private Const meintForm As modForms.genuForm = modForms.genuForm.MedNotFound
	
	'Deklarationen:
	
	Private mblnInitializeDone As Boolean
	
	Private mAct As clsAct
	Private mVF As clsVF
	Private mblnChanging As Boolean
	Private mMediaSources(2) As clsMediaSources ' 1 und 2; 0 nicht verwendet
	Private mMediaSourceControls(2) As clsMediaSourceControls ' 1 und 2; 0 nicht verwendet
	Private mstrMediaSourcePath(2) As String ' 1 und 2; 0 nicht verwendet
	
	Public Sub New()
		
		MyBase.New()
		
		'Initialisierungscode (jedes neue Formular):
		
		'Abrufen von InitializeComponent
		InitializeComponent()
		clsMonoProblem.InitializeComponent2(Me)
		'Endabruf
		
		mblnInitializeDone = modMain.EarlyInitializeDone()
		
		Dim intLang As Integer
		For intLang = 1 To 2
			' Placeholders only. CallShow replaces them and hands them to the controls through
			' SetSources, so list and button events expect CallShow to have run first.
			mMediaSources(intLang) = New clsMediaSources()
		Next intLang
		
		' One wrapper per language, at the same index as the language. Both share ToolTip1.
		mMediaSourceControls(1) = New clsMediaSourceControls(lstMediaSource_1, cmdMediaSourceUp_1, cmdMediaSourceDown_1, cmdMediaSourceAddFolder_1, cmdMediaSourceAddColl_1, cmdMediaSourceEdit_1, cmdMediaSourceDelete_1, cmdMediaSourceDestForNew_1, ToolTip1)
		mMediaSourceControls(2) = New clsMediaSourceControls(lstMediaSource_2, cmdMediaSourceUp_2, cmdMediaSourceDown_2, cmdMediaSourceAddFolder_2, cmdMediaSourceAddColl_2, cmdMediaSourceEdit_2, cmdMediaSourceDelete_2, cmdMediaSourceDestForNew_2, ToolTip1)
		
		modMain.Ty(Me, Me.ToolTip1, modForms.genuForm.MedNotFound, modMain.Ty("Media-Datei nicht gefunden§02156§"), clsUserInterface.menuResolveMode.FirstTime)
		
		lblMsg.Text = modMain.Ty("Die Media-Datei konnte nicht gefunden werden.§02157§") & " " & modMain.Ty("Wenn es sich hierbei um einen Einzelfall handelt, klicken Sie bitte auf 'Ignorieren'; wenn auch andere Media-Dateien nicht gefunden werden, prüfen Sie bitte:§02158§")
		lblCheckPath.Text = "*  " & modMain.Ty("Ob die Verweise auf Sammlungen und Ordner mit den Media-Dateien der V+datei richtig eingestellt sind:§02140§")
		lblCheckCD.Text = "*  " & modMain.Ty("Ob die richtige CD eingelegt ist§02141§")
		lblCheckCD.Visible = False
		
		modMain.gColors.NewColors(Me, modForms.genuForm.MedNotFound, clsColors.menuResolveMode.FirstTime)
		
		lblFound.BackColor = modMain.gColors.Item(clsColors.menuType.Warning)
		lblFound.ForeColor = modMain.gColors.Item(clsColors.menuType.WarningText)
		
		' Set last, so Size and ClientSize changes made during construction are passed on with the
		' earlier flag value.
		mblnInitializeDone = True
		
	End Sub
	
	''' <summary>
	''' Prepares the dialog for each showing. It resets the checkbox and the message and takes fresh
	''' copies of the sources, so edits from an earlier cancelled showing are dropped.
	''' </summary>
	Friend Sub CallShow(ByVal vAct As clsAct, ByVal vintLang As Integer, ByVal veintType As modMain.genuMT, ByVal vstrPath As String, ByVal vstrFile As String)
		
		mAct = vAct
		mVF = vAct.mVF
		
		' Cleared on every showing, so the choice to hide the dialog has to be made again each
		' time.
		modCommonControl.SetChk(chkMedNotFoundDisabled, False)
		
		txtPath.Text = modMain.gInstallInfo.AbsolutePath(modMain.genuVersion.V5, vstrPath, True, mAct, modMain.gUser)
		txtFile.Text = vstrFile
		lblFound.Visible = False
		
		lblMediaSourceLang_1.Text = modCommonVar.Tx("~1:", New String() {mVF.Lang(1).Caption})
		lblMediaSourceLang_2.Text = modCommonVar.Tx("~1:", New String() {mVF.Lang(2).Caption})
		
		Dim intLang As Integer ' Sprache, 1 oder 2
		For intLang = 1 To 2
			
			mMediaSources(intLang) = New clsMediaSources()
			' Fresh copy per call, so Cancel can simply hide the form and leave mVF.mMediaSources
			' untouched.
			mMediaSources(intLang).CopyFrom(mVF.mMediaSources(intLang), False)
			
			With mMediaSourceControls(intLang)
				.SetSources(mMediaSources(intLang))
				.FillLst()
				' Called once after filling, so the button state matches the new list even if
				' filling raises no selection event.
				.Lst_SelectedIndexChanged()
			End With
		Next intLang
		
		Dim strPathAndFile As String = modCommonFile.PathAndFile(vstrPath, vstrFile)
		
		Dim eintType As modMain.genuMT
		For eintType = CType(0, modMain.genuMT) To genuMT.Vid
			If (eintType = veintType Or veintType = genuMT.Unknown) AndAlso eintType = veintType Then
				' Reads the first folder from mVF's own sources, not the working copy, so it
				' reflects the state before any edit in this dialog.
				mstrMediaSourcePath(vintLang) = modMain.gInstallInfo.AbsolutePath(modMain.genuVersion.V5, mVF.mMediaSources(vintLang).Item(eintType).FirstFolder(), True, mAct, modMain.gUser)
			End If
		Next eintType
		
		modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.MedNotFound)
		
    End Sub

    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The helper sees the new value before the base size changes.
            modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, modForms.genuForm.MedNotFound, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, modForms.genuForm.MedNotFound, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        modForms.BTFActivated(Me, meintForm)

    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        modForms.BTFShown(Me, meintForm)

        modCommonControl.MousePointerDefault()

        modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)

        ' Focus starts on Cancel, so pressing Enter straight away ignores the problem rather than
        ' accepting source changes.
        modCommonControl.SecureSetFocus(cmdCancel)

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        modMain.gNotify.MedNotFound_mblnDisabled = modCommonControl.BlnOfChk(chkMedNotFoundDisabled)

        modForms.FormHide(Me, meintForm)

    End Sub

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		
		' OK and Cancel both store the checkbox, so hiding the dialog for the session works
		' whichever way it is left.
		modMain.gNotify.MedNotFound_mblnDisabled = modCommonControl.BlnOfChk(chkMedNotFoundDisabled)
		
		Dim intLang As Integer ' Sprache, 1 oder 2
		For intLang = 1 To 2
			' Only a language whose sources differ is written back, so mblnMediaSourcesChanged
			' stays False when nothing was edited.
			If mVF.mMediaSources(intLang).IsEqualTo(mMediaSources(intLang), False) = False Then
				mVF.mMediaSources(intLang).CopyFrom(mMediaSources(intLang), False)
				' Runs after CopyFrom so the dynamic sources are added to the accepted list.
				mVF.mMediaSources(intLang).AddDynamicSources(mVF, intLang, modMain.gInstallInfo)
				mVF.mblnMediaSourcesChanged = True
			End If
		Next intLang
		
		modForms.FormHide(Me, meintForm)
		
	End Sub
	
	Private Sub frmMedNotFound_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		
		' KeyPreview lets the form see Escape before the focused control. Escape then takes the
		' Cancel path.
		If e.KeyChar = Chr(27) Then ' Escape-Taste
			cmdCancel_Click(cmdCancel, New System.EventArgs())
			e.Handled = True
		End If
		
    End Sub

    Private Sub frmMedNotFound_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If modCommonControl.UserIsClosing(Me, e) Then
            ' A user close is turned into Cancel and the close is stopped, so the form is only
            ' hidden and can be shown again.
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Cancel = True
        End If

    End Sub

    'UPGRADE_WARNING: Ereignis Form.HelpButtonClicked hat eine neue Verhaltensweise. Klicken Sie hier, um weitere Informationen zu erhalten.
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked

        modMain.gHelp.ShowHint(False, modMain.gWinOpt)
		' Cancelling stops the built-in question-mark help cursor. The program's own hint is shown
		' instead.
		e.Cancel = True
		
	End Sub

    Private Sub lblCheckCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCheckCD.Click

    End Sub

    Private Sub cmdMediaSourceEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Function lstMediaSource(ByVal vintIndex As Integer) As System.Windows.Forms.ListBox

        ' Any index other than 1, including 0, gives the list of language 2.
        If vintIndex = 1 Then
            Return lstMediaSource_1
        Else
            Return lstMediaSource_2
        End If

    End Function

    Private Sub lstMediaSource_1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMediaSource_1.SelectedIndexChanged

        mMediaSourceControls(1).Lst_SelectedIndexChanged()

    End Sub

    Private Sub lstMediaSource_2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMediaSource_2.SelectedIndexChanged

        mMediaSourceControls(2).Lst_SelectedIndexChanged()

    End Sub

    Private Sub cmdMediaSourceUp_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceUp_1.Click

        mMediaSourceControls(1).CmdMoveUp_Click()

    End Sub

    Private Sub cmdMediaSourceUp_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceUp_2.Click

        mMediaSourceControls(2).CmdMoveUp_Click()

    End Sub

    Private Sub cmdMediaSourceDown_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceDown_1.Click

        mMediaSourceControls(1).CmdMoveDown_Click()

    End Sub

    Private Sub cmdMediaSourceDown_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceDown_2.Click

        mMediaSourceControls(2).CmdMoveDown_Click()

    End Sub

    Private Sub cmdMediaSourceDelete_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceDelete_1.Click

        mMediaSourceControls(1).CmdDelete_Click()

    End Sub

    Private Sub cmdMediaSourceDelete_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceDelete_2.Click

        mMediaSourceControls(2).CmdDelete_Click()

    End Sub

    Private Sub cmdMediaSourceAddFolder_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceAddFolder_1.Click

        mMediaSourceControls(1).CmdAddFolder_Click(modMain.gUser)

    End Sub

    Private Sub cmdMediaSourceAddFolder_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceAddFolder_2.Click

        mMediaSourceControls(2).CmdAddFolder_Click(modMain.gUser)

    End Sub

    Private Sub cmdMediaSourceAddColl_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceAddColl_1.Click

        mMediaSourceControls(1).CmdAddColl_Click(mVF.Lang(1).ISOLang, True, False)

    End Sub

    Private Sub cmdMediaSourceAddColl_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceAddColl_2.Click

        mMediaSourceControls(2).CmdAddColl_Click(mVF.Lang(2).ISOLang, True, False)

    End Sub

    Private Sub cmdMediaSourceEdit_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceEdit_1.Click

        mMediaSourceControls(1).CmdEdit_Click(mVF.Lang(1).ISOLang, True, False)

    End Sub

    Private Sub cmdMediaSourceEdit_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceEdit_2.Click

        mMediaSourceControls(2).CmdEdit_Click(mVF.Lang(2).ISOLang, True, False)

    End Sub

    Private Sub cmdMediaSourceDestForNew_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceDestForNew_1.Click

        mMediaSourceControls(1).CmdDestForNew_Click()

    End Sub

    Private Sub cmdMediaSourceDestForNew_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceDestForNew_2.Click

        mMediaSourceControls(2).CmdDestForNew_Click()

    End Sub

End Class
