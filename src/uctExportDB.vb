''' <summary>
''' Collects the options for exporting selected entries into a new file or into checked existing
''' files, then hands the export to frmExportDBInfo. The constructor builds the controls while
''' mblnInitializeDone is kept from being forced true, so change handlers ignore the filling of the
''' controls. CallShow binds the action, refills the file list, applies defaults when asked,
''' restores options from the string in mAct.mOpt and shows the control in the output frame.
''' StartExport checks the destination, stores the options and starts the export. The options object
''' mOpt is shared by the form-option string, settings files and CloseForm, which persists the
''' current choices.
''' </summary>
Friend Class uctExportDB
	''' <summary>
	''' Passed to the size setters below so that auto scaling is applied for this particular form.
	''' </summary>
	Private Const meintForm As genuForm = genuForm.ExportDB

	''' <summary>
	''' Handlers for cboCat, chkNewFile, chkVFile and lstVFile return at once while this is false.
	''' It also tells the size setters whether construction has finished.
	''' </summary>
	Private mblnInitializeDone As Boolean
    Friend mUctInfo As clsUctInfo
    Private mAct As clsAct
    Private mVF As clsVF
    Friend mOpt As New clsExportDBOpt
	Friend mblnChanging As Boolean
	
	''' <summary>
	''' Shadowed so that every resize first goes through SetAutoScaleModeOfSize before the base size
	''' is applied.
	''' </summary>
	Public Shadows Property Size() As Size
		Get
			Size = MyBase.Size
		End Get
		Set(ByVal Value As Size)
			SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm)
			MyBase.Size = Value
		End Set
	End Property
	Public Shadows Property ClientSize() As Size
		Get
			ClientSize = MyBase.ClientSize
		End Get
		Set(ByVal Value As Size)
			SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm)
			MyBase.ClientSize = Value
		End Set
	End Property
	
    Public Sub New()

        MyBase.New()

        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)
        mblnInitializeDone = EarlyInitializeDone()

        mUctInfo = New clsUctInfo(Me, genuForm.ExportDB, clsUctInfo.menuParentForm.OutputFrame, Ty("V+einträge in andere V+datei exportieren§07085§"), Nothing)
        Ty(Me, ToolTip1, genuForm.ExportDB, clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.ExportDB, clsColors.menuResolveMode.FirstTime)

        CboFill(cboStyle, Ty("Von Quelldatei nehmen#Von Zieldatei nehmen#Quelldatei und Zieldatei abgleichen§01228§"), 2)
        CboFill(cboCat, Ty("Komplett übertragen#Nur verwendete Einträge übertragen#Nicht übertragen§01229§"), 0)


        ' This checkbox is hidden here, and no code in this file makes it visible again.
        chkSplitSentences.Visible = False


        mblnInitializeDone = True

    End Sub

    Friend Sub CallShow(ByVal vAct As clsAct)

        mAct = vAct
        mVF = vAct.mVF

        ' Half the client width gives two columns. For example, a list 400 pixels wide gets
        ' 200-pixel columns.
        lstVFile.ColumnWidth = _
                lstVFile.ClientRectangle.Width \ 2 'Zweispaltige Anordnung in Liste ErfVFile

        FillLstVFile()

        ' The request is reset before it is used, so the defaults are applied only once for each
        ' request.
        If gNotify.ExportDB_mblnLoadStandard Then

            gNotify.ExportDB_mblnLoadStandard = False
            StandardLoadOrSet()

        End If

        ' This runs after StandardLoadOrSet, so a non-empty stored preference string overrides the
        ' defaults just applied.
        OptionsSet()
        SetTab(tabExport, tpgDest)

        gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.ExportDB)

    End Sub

    Friend Sub FormShown()

        BTFShown(Me, genuForm.ExportDB)
        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    End Sub

    Private Sub cboCat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCat.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        ShowControls()
    End Sub

    Private Sub chkNewFile_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNewFile.CheckStateChanged
        If Not mblnInitializeDone Then Exit Sub
        ShowControls()
    End Sub

    Private Sub chkVFile_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVFile.CheckStateChanged
        If Not mblnInitializeDone Then Exit Sub
        ShowControls()
    End Sub

    Friend Sub StartExport(ByVal vSelection As clsSelection)

        ' The options are stored in mAct before validation, so they are kept even when a check
        ' below aborts the export.
        OptionsGet()

        ' Both destination checkboxes are unchecked, which leaves no target. The user is sent back
        ' to the destination tab.
        If Not BlnOfChk(chkNewFile) And Not BlnOfChk(chkVFile) Then
            SetTab(tabExport, tpgDest)
            SecureSetFocus(txtNewFile)
            MsgBoxWithProgramTitle(Ty("Bitte geben Sie an, ob Sie die ausgewählten V+einträge in eine neue V+datei oder in eine der vorhandenen V+dateien exportieren möchten!§01230§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If BlnOfChk(chkNewFile) AndAlso txtNewFile.Text = "" Then
            SetTab(tabExport, tpgDest)
            SecureSetFocus(txtNewFile)
            MsgBoxWithProgramTitle(Ty("Bitte geben Sie den Namen der neuen V+datei ein, in die Sie die ausgewählten V+einträge exportieren möchten!§01231§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' When existing files are the target, at least one list item must be checked. Zero checked
        ' items gives a message and aborts.
        If BlnOfChk(chkVFile) Then

            Dim i As Integer
            Dim intCountVFChecked As Integer = 0
            If lstVFile.Items.Count > 0 Then
                For i = 0 To lstVFile.Items.Count - 1
                    If lstVFile.GetItemChecked(i) Then intCountVFChecked = intCountVFChecked + 1
                Next
            End If
            If intCountVFChecked = 0 Then
                SetTab(tabExport, tpgDest)
                SecureSetFocus(lstVFile)
                MsgBoxWithProgramTitle(Ty("Bitte wählen Sie eine oder mehrere vorhandene V+dateien aus der Liste aus, in die Sie die ausgewählten V+einträge exportieren möchten!§01232§"), MsgBoxStyle.OkOnly)
                Exit Sub
            End If

        End If

        ' When export access is refused, the method returns here without starting the export.
        If gAccess.AllowsExportVF(True) = False Then Exit Sub

        frmExportDBInfo.CallShow(mAct, vSelection)

        ' Refilling after the export adds any newly created file to the list and clears all check
        ' marks.
        FillLstVFile()

    End Sub

    Friend Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        gfrmOutputFrame.GenKeyPress(e, True)

    End Sub

    Friend Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    Friend Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    End Sub


    Private Sub Form_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Friend Sub FormClosing()
        CloseForm()
    End Sub

    Private Sub lstVFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstVFile.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        ShowCmdStart()
    End Sub

    Private Sub txtNewFile_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewFile.Enter
        TxtEnter(sender, e)
    End Sub

    Private Sub txtNewFile_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewFile.KeyPress
        ' Keystrokes that IsInvalidFileNameChar rejects are swallowed. Text pasted into the box is
        ' not filtered by this handler.
        If IsInvalidFileNameChar(e.KeyChar, True, True) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each control group follows its checkbox. chkNoDoubleCat is hidden when the third cboCat
    ''' entry (index 2) is selected. The start command is refreshed last.
    ''' </summary>
    Private Sub ShowControls()
        Dim blnShowPrivLib As Boolean

        blnShowPrivLib = BlnOfChk(chkNewFile)
        optPublic.Visible = blnShowPrivLib
        optPrivate.Visible = blnShowPrivLib
        lblNewFile.Visible = blnShowPrivLib
        txtNewFile.Visible = blnShowPrivLib

        blnShowPrivLib = BlnOfChk(chkVFile)
        lstVFile.Visible = blnShowPrivLib
        cmdVFAll.Visible = blnShowPrivLib
        cmdVFNone.Visible = blnShowPrivLib

        chkNoDoubleCat.Visible = (cboCat.SelectedIndex <> 2)

        lblExportTutResultsInfo.Visible = BlnOfChk(chkExportTutResults)

        ShowCmdStart()

    End Sub

    ''' <summary>
    ''' Refreshes the output frame's export command and is called after every change to the
    ''' destination controls or the file list selection.
    ''' </summary>
    Private Sub ShowCmdStart()
        Dim b As Boolean

        b = (BlnOfChk(chkVFile) And LstCheckedCount(lstVFile) > 0) _
          Or (BlnOfChk(chkNewFile) And Not String.IsNullOrEmpty(txtNewFile.Text))
        gfrmOutputFrame.ShowCmdGenExportDB(True)

    End Sub

    ''' <summary>
    ''' The stored preference string is parsed in the V5 format. An empty or missing string leaves
    ''' the form unchanged.
    ''' </summary>
    Private Sub OptionsSet()

        If Not String.IsNullOrEmpty(mAct.mOpt.mstrExportDBPref) Then
            mOpt.FromStringV(genuVersion.V5, mAct.mOpt.mstrExportDBPref)
            mOpt.SetToFrm(Me)
        End If

    End Sub

	Private Sub OptionsGet()

		mOpt.GetFromFrm(Me)
		mAct.mOpt.mstrExportDBPref = mOpt.ToStringV
		
	End Sub

	''' <summary>
	''' When no file is listed, chkVFile is disabled and unchecked, so existing files cannot be
	''' chosen as the target.
	''' </summary>
	Private Sub FillLstVFile()
		Dim i As Integer
		'----------------------------------------------------------------------------------
		'Erfassungsdatei(en) in Liste einfügen
		'---------------------------------------
		lstVFile.Items.Clear()
		gfrmFrame.mFileDir.FilesToLst(lstVFile, mAct, clsFileDirEntry.menuFileType.Voc, False, gInstallInfo)

		If lstVFile.Items.Count > 0 Then
			For i = 0 To lstVFile.Items.Count - 1
				lstVFile.SetItemChecked(i, False)
			Next 
			chkVFile.Enabled = True
		Else
			chkVFile.Enabled = False
			SetChk(chkVFile, False)
		End If

		ShowControls()
		
	End Sub
	
	''' <summary>
	''' Validation runs first so that pending edits are committed. Then OptionsGet saves them before
	''' the form is hidden and closed.
	''' </summary>
	Friend Sub CloseForm()

		ValidateControls(Me)
		OptionsGet()
		FormHide(Me, genuForm.ExportDB)
		FormClose(Me)
    End Sub

    Private Sub HideForm()

        FormHide(Me, genuForm.ExportDB)

    End Sub

	''' <summary>
	''' Defaults are skipped only when the output frame has a file list whose LoadStandard returns
	''' 0. Without a file list they are always applied.
	''' </summary>
	Private Sub StandardLoadOrSet()

		If gfrmOutputFrame.mFileList IsNot Nothing Then
			If gfrmOutputFrame.mFileList.LoadStandard = 0 Then
				Exit Sub
			End If
		End If

        ' mOpt Standardeinstellung zuordnen
        mOpt.SetPrefs()
        ' mOpt an frm zuordnen
        mOpt.SetToFrm(Me)

    End Sub

    Friend Function LoadSettings(ByVal veintVersion As genuVersion, _
            ByVal vstrPathFile As String, ByRef rstrSettingsDescription As String) As Integer

        ' Settings from versions V1 and V2 are reported as an unexpected case and not loaded. Any
        ' later version is loaded into mOpt, which then sets the form.
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                mOpt.Load(veintVersion, vstrPathFile)
                rstrSettingsDescription = mOpt.mstrFileDescription
                mOpt.SetToFrm(Me)
        End Select

    End Function

    Friend Function SaveSettings(ByVal vstrPathFile As String) As Integer

        ' The controls are read into mOpt first, so the saved file reflects the current screen.
        ' The result of mOpt.Save is returned.
        mOpt.GetFromFrm(Me)
        Return mOpt.Save(vstrPathFile)

    End Function

    ''' <summary>
    ''' Checking or unchecking all items through LstCheck goes through no handler in this file.
    ''' </summary>
    Private Sub cmdVFAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVFAll.Click
        LstCheck(lstVFile, True)
    End Sub

    Private Sub cmdVFNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVFNone.Click
        LstCheck(lstVFile, False)
    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one does not check mblnInitializeDone.
    ''' </summary>
    Private Sub chkExportTutResults_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExportTutResults.CheckedChanged
        ShowControls()
    End Sub

End Class
