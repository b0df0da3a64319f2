' A dialog that lets the user choose a folder and then either an existing V-file in it or a new
' file, and returns that choice as a clsAct. The function form of CallShow stores its arguments
' and clears the result, then the parameterless CallShow fills the folder combo and shows the
' form. A folder change refills the file list, and a file selection enables the existing-file
' button. The existing-file and new-file handlers store mAct before hiding, while Cancel and
' Escape hide with mAct left as Nothing.
Option Strict Off
Option Explicit On

Friend Class frmVFileSelect
	
	Private Const meintForm As genuForm = genuForm.VFileSelect
	'IMPORT
	Private mblnInitializeDone As Boolean
	Private mstrCall_Folder As String
	Private mblnCall_AllowInstalled As Boolean
	'EXPORT
	Private mVFList As clsVFList
    ''' <summary>
    ''' Result of the current call, which stays Nothing when the user cancels.
    ''' </summary>
    Private mAct As clsAct
    Public Sub New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)
        mblnInitializeDone = EarlyInitializeDone()
        Ty(Me, ToolTip1, genuForm.VFileSelect, Ty("V+datei auswählen§08174§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.VFileSelect, clsColors.menuResolveMode.FirstTime) '
        ' The flag is set only after tooltips and colors are applied, so folder events raised
        ' earlier do not fill the file list.
        mblnInitializeDone = True
    End Sub
    Friend Sub CallShow()
        cboFolder.Items.Clear()
        lstVFile.Items.Clear()
        ' A new clsVFList is built on every show and replaces any list from an earlier call.
        mVFList = New clsVFList(gInstallInfo, gLangInfos, gUser, genuVersion.V5, Nothing, "", False, clsVFList.menuCaptionStyle.PrefixFile, "")
        mVFList.FillCboFolder(cboFolder)
        ' If this changes the combo selection, cboFolder_SelectedIndexChanged fills lstVFile for
        ' the requested folder.
        SetCbo(cboFolder, mstrCall_Folder, True)
        OptionsSet()
        gfrmFrame.ShowWithCmdGen(Me, genuForm.VFileSelect)
    End Sub
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.VFileSelect, False)
            MyBase.Size = Value
        End Set
    End Property
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.VFileSelect, False)
            MyBase.ClientSize = Value
        End Set
    End Property
    Friend Function CallShow(ByVal vstrTitle As String, ByVal vstrFolder As String, ByVal vblnAllowInstalled As Boolean) As clsAct
        lblTitle.Text = vstrTitle
        mstrCall_Folder = vstrFolder
        mblnCall_AllowInstalled = vblnAllowInstalled
        ' Cleared so that a result from an earlier call is not returned when this call is
        ' cancelled.
        mAct = Nothing
        CallShow()
        Return mAct
    End Function

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.VFileSelect)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, genuForm.VFileSelect)
        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub
    Private Sub Form_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character 27 is Escape, and it acts like Cancel only while that button can be clicked;
        ' Handled stops further key processing.
        If (e.KeyChar = ChrW(27)) And cmdCancel.Visible And cmdCancel.Enabled Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Handled = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling the event suppresses the standard help-cursor mode after the hint is shown.
        e.Cancel = True
    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		HideForm()
	End Sub
	
	Private Sub HideForm()
		FormHide(Me, genuForm.VFileSelect)
	End Sub
	
	Private Sub OptionsSet()
    End Sub

    Private Sub OptionsGet()
    End Sub

    Private Sub cboFolder_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cboFolder.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        lstVFile.Items.Clear()
        If mVFList Is Nothing = False Then mVFList.FillLstVFile(lstVFile, cboFolder.Text, False)
        ' The new list usually has no selection, so the existing-file button stays disabled until
        ' the user picks an entry.
        cmdExistingFile.Enabled = lstVFile.SelectedIndex >= 0
    End Sub

    Private Sub lstVFile_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lstVFile.DoubleClick
        ' The handler ignores its arguments, and with no selection it exits without closing the
        ' form.
        cmdExistingFile_Click(Nothing, Nothing)
    End Sub
	
	Private Sub cmdNewVFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewVFile.Click
		' The file-info dialog's result becomes this form's result as returned, including Nothing.
		mAct = My.Forms.frmFileInfo.CallShowNewFile(clsFile.menuLocation.Personal, cboFolder.Text, False, False)
        OptionsGet()
        HideForm()
    End Sub

    Private Sub cmdExistingFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExistingFile.Click
        Dim mVFListItem As clsVFListItem
        If lstVFile.SelectedItem Is Nothing Then Exit Sub
        ' Option Strict Off allows this implicit cast from Object, so every list entry must be a
        ' clsVFListItem.
        mVFListItem = lstVFile.SelectedItem
        mAct = New clsAct(gUser, mVFListItem, False, gWinOpt)
        OptionsGet()
        HideForm()
    End Sub

    Private Sub lstVFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstVFile.SelectedIndexChanged
        cmdExistingFile.Enabled = lstVFile.SelectedIndex >= 0
    End Sub
End Class
