Friend Class frmAudioList

  ' ##################################################
  ' #####           Constants & Variables        #####
  ' ##################################################

  Private Const meintForm As genuForm = genuForm.AudioList
  Private mblnInitializeDone As Boolean

  Friend meintCall_Location As clsFile.menuLocation
  Friend mstrCall_DatabasePath As String

  Friend mVFList As clsVFList

  Friend mTxtWrdsPerList As clsTxtNum
  Friend mTxtPhrsPerList As clsTxtNum

  Friend mblnChangingCboLang As Boolean
  Friend mblnChangingLstVFile As Boolean


  ' ##################################################
  ' #####         Initialize & Terminate         #####
  ' ##################################################

  Public Sub New()
    MyBase.New()
    InitializeComponent()
    clsMonoProblem.InitializeComponent2(Me)
    mblnInitializeDone = EarlyInitializeDone()

    mTxtWrdsPerList = New clsTxtNum(txtWrdsPerList, True, True, True, 10, 10000, 10, 100, 1000)
    mTxtPhrsPerList = New clsTxtNum(txtPhrsPerList, True, True, True, 10, 10000, 10, 100, 250)

    Ty(Me, ToolTip1, genuForm.AudioList, Ty("Neue Sprecherlisten erstellen§06224§"))
    gColors.NewColors(Me, meintForm)

    mblnInitializeDone = True
  End Sub


  Friend Sub CallShow(ByVal veintCall_Location As clsFile.menuLocation, ByVal vstrDatabasePath As String)
    meintCall_Location = veintCall_Location
    mstrCall_DatabasePath = vstrDatabasePath

    cboLang.Items.Clear()
    lstVFile.Items.Clear()
    ShowControls()

    gfrmFrame.ShowWithCmdGen(Me, meintForm)
  End Sub

  
#Region "AutoScaleMode..."

  Public Shadows Property Size() As System.Drawing.Size
    Get
      Size = MyBase.Size
    End Get
    Set(ByVal Value As System.Drawing.Size)
      SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm)
      MyBase.Size = Value
    End Set
  End Property

  Public Shadows Property ClientSize() As System.Drawing.Size
    Get
      ClientSize = MyBase.ClientSize
    End Get
    Set(ByVal Value As System.Drawing.Size)
      SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm)
      MyBase.ClientSize = Value
    End Set
  End Property

#End Region


  ' ##################################################
  ' #####              Form - General            #####
  ' ##################################################

  Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    BTFActivated(Me, meintForm)
  End Sub


  Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    BTFShown(Me, meintForm)
    MousePointerHourglass()
    pnlVFile.Visible = False
    Refresh()

    mVFList = New clsVFList(gInstallInfo, gLangInfos, gUser, genuVersion.V5, lblStatus)
    mVFList.FillCboLang(cboLang)
    lblStatus.Text = mVFList.Summary
    SetCbo(cboLang, 0)

    pnlVFile.Visible = True
    Me.OptionsSet()

    SecureSetFocus(cboLang)
    MousePointerDefault()

    gHelp.SetTopic(Me, gUser, gWinOpt, Nothing)
  End Sub


  Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    If e.KeyChar = ChrW(Keys.Escape) Then
      cmdCancel_Click(cmdCancel, New System.EventArgs)
      e.Handled = True
    End If
  End Sub


  Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
    '  User clicked on question mark -> Show hint
    gHelp.ShowHint(False, gWinOpt)
    e.Cancel = True
  End Sub


  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    Call HideForm()
  End Sub


  Private Sub HideForm()
    FormHide(Me, meintForm)
  End Sub


  Private Sub OptionsSet()
    '  Initialize the controls

    gWinOpt.SetToFrm(Me)
  End Sub


  Private Sub OptionsGet()
    '  Copy the control values to variables

    gWinOpt.GetFromFrm(Me)
  End Sub


  Private Sub ShowControls(Optional ByVal vintAddToCheckedCount As Integer = 0)
    Dim vblnAnyVFileChecked As Boolean
    Dim vblnWrdTypeChecked As Boolean
    Dim vblnPhrTypeChecked As Boolean


    vblnAnyVFileChecked = ((LstCheckedCount(lstVFile) + vintAddToCheckedCount) > 0)
    pnlLinType.Visible = vblnAnyVFileChecked
    pnlSettings.Visible = vblnAnyVFileChecked
    pnlAvoidTwins.Visible = vblnAnyVFileChecked

    chkUseAudioLists.Visible = False
    chkUseAudioPCM.Visible = False
    lblWarning.Visible = False

    vblnWrdTypeChecked = (BlnOfChk(chkWrdLinNormal) Or BlnOfChk(chkWrdGap) Or BlnOfChk(chkWrdLinForm) Or BlnOfChk(chkWrdLinComment) Or BlnOfChk(chkWrdAddInfo))
    vblnPhrTypeChecked = (BlnOfChk(chkPhrLinNormal) Or BlnOfChk(chkPhrGap) Or BlnOfChk(chkPhrLinForm) Or BlnOfChk(chkPhrLinComment) Or BlnOfChk(chkPhrAddInfo))

    cmdStart.Enabled = ((vblnAnyVFileChecked) And (vblnWrdTypeChecked Or vblnPhrTypeChecked))
  End Sub


  Private Sub cboLang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLang.SelectedIndexChanged
    If mblnChangingCboLang Then Exit Sub
    If mVFList Is Nothing Then Exit Sub

    mVFList.RefreshLstVFile(lstVFile, cboLang)

    Call ShowControls()
  End Sub


  Private Sub lstVFile_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstVFile.ItemCheck
    If mblnChangingLstVFile Then Exit Sub

    Call ShowControls(IIfInt(e.NewValue = CheckState.Checked, 1, -1))
  End Sub


  Private Sub cmdCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckAll.Click
    LstCheck(lstVFile, True)
    '  Set all checkmarks in the listbox "lstVFile".
  End Sub


  Private Sub cmdCheckNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckNone.Click
    LstCheck(lstVFile, False)
    '  Remove all checkmarks in the listbox "lstVFile".
  End Sub


  ' ##################################################
  ' #####             Create AudioLists          #####
  ' ##################################################

  Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
    Dim vblnWrdPhrSeparate As Boolean
    Dim vblnMaleFemaleSeparate As Boolean

    Dim vdblCurPercent As Double

    Dim vintTxtNumsPerListWrds As Integer
    Dim vintTxtNumsPerListPhrs As Integer

    Dim vobjCurAudioListInstance As clsAudioListInstance

    Dim vintTotalWrdFound As Integer
    Dim vintTotalPhrFound As Integer
    Dim vintTotalFoundInMediaColl As Integer
    Dim vintTotalFoundInAudioLists As Integer
    Dim vintTotalFoundInAudioPCM As Integer
    Dim vintTotalFoundInDatabase As Integer
    Dim objVFItem As clsVFListItem
    Dim objVF As clsVF
    Dim vobjCurLanguage As clsLanguage
    Dim vobjLinType As clsAudioListLinType
    Dim vobjVFItems() As clsVFListItem

    Dim objAudioList As clsAudioList
    Dim vintIndex_VF As Integer

    Dim vintMediaSource As Integer
    Dim vobjMedia As clsMediaTypeSources

    Dim vstrPath_Search As String
    Dim vstrPathFile_AudPCM As String
    Dim vobjAudioPCM As clsMediaColl

    Dim vstrPathFile_ListExcl As String
    Dim vobjAudioListExcl As clsAudioList

    Dim vobjDatabaseExcl As clsZAudioTable
    Dim vstrPathFile_DatabaseExcl As String
    Dim vstrTotalWrdFoundInDatabase As String

    Dim vintAudioListFoundCounter As Integer
    Dim vobjNewAudioList As clsAudioList
    Dim vstrFileName As String
    Dim vstrPathFile_Full As String
    Dim vobjCurAudioListItem As clsAudioListItem
    Dim vobjCurAudioListSrc As clsAudioListInstance
    Dim vstrSortKey As String
    Dim vintAbsolutePosition As Integer
    Dim vintEqualPosition As Integer

    Dim vstrMaleFemaleFileInfo As String
    Dim vstrPhrWrdFileInfo As String
    Dim vstrBaseFilename As String
    Dim vobjTitles() As String

    Dim vintSex As Integer
    Dim vintType As Integer ' 1=Word, 2=Phrase
    Dim vintSpeakerKey As Integer
    Dim vintSaveSex As Integer
    Dim vintSaveType As Integer ' 1=Word, 2=Phrase
    Dim vstrOtherMsg As String
    Dim vstrAudioListCreated As String
    Dim vstrShortMessage As String


    OptionsGet()
    MousePointerHourglass()
    EnableControls(False)

    vblnWrdPhrSeparate = BlnOfChk(chkSeparateWrdAndPhr)
    vblnMaleFemaleSeparate = BlnOfChk(chkSeparateMaleAndFemale)

    vintTxtNumsPerListWrds = mTxtWrdsPerList.ToInt
    vintTxtNumsPerListPhrs = mTxtPhrsPerList.ToInt

    vobjLinType = New clsAudioListLinType
    vobjLinType.GetFromFrm(Me)

    vobjCurLanguage = CurLanguage()
    vobjVFItems = clsVFList.GetSelectedItems(lstVFile)
    If vobjVFItems Is Nothing Then
      MousePointerDefault()
      EnableControls(True)
      Exit Sub
    End If

    vobjCurAudioListInstance = New clsAudioListInstance()
    vintTotalFoundInMediaColl = 0
    objAudioList = New clsAudioList(vobjCurLanguage)

    For vintIndex_VF = 0 To vobjVFItems.Length - 1
      objVFItem = vobjVFItems(vintIndex_VF)
      objVF = New clsVF
      If objVF.LoadFile(objVFItem.mstrPathFile, True, False, gUser) = genuVFOpenError.None Then
        vintMediaSource = objVFItem.LangIndex(vobjCurLanguage.ISOLang)

        vobjMedia = objVF.mMediaSources(vintMediaSource)(genuMT.Aud)
        If Not BlnOfChk(chkUseMedCollInstalled) Then
          vobjMedia.RemoveSourcesOfLocation(clsFile.menuLocation.Installed, gInstallInfo)
        End If
        If Not BlnOfChk(chkUseMedCollCommon) Then
          vobjMedia.RemoveSourcesOfLocation(clsFile.menuLocation.Common, gInstallInfo)
        End If
        If Not BlnOfChk(chkUseMedCollPrivate) Then
          vobjMedia.RemoveSourcesOfLocation(clsFile.menuLocation.Personal, gInstallInfo)
        End If

        vobjCurAudioListInstance.mintFile = objAudioList.AddSourceVF(objVFItem)
        vobjCurAudioListInstance.mintLang = vintMediaSource

        lblStatus.Text = Tx(Ty("V+datei: ~1§06228§"), New String() {objVFItem.ToString})
        lblStatus.Refresh()
        vintTotalFoundInMediaColl += objAudioList.AddVF(True, objVF, objVFItem.ToString, objVFItem.ShortCaption, vintMediaSource, vobjCurAudioListInstance, vobjLinType, vobjMedia, Nothing, lblStatus)

        objVF.Clear()
        objVF.Dispose()
        DoEvents(genuDoEventsReason.LongLoopGetCancel)
      End If
    Next vintIndex_VF
    vobjTitles = Nothing
    vstrShortMessage = ""
    vstrOtherMsg = ""
    vstrTotalWrdFoundInDatabase = ""
    vintTotalFoundInAudioPCM = 0
    vintTotalFoundInAudioLists = 0
    vintTotalFoundInDatabase = 0

    If BlnOfChk(chkUseAudioPCM) Then
      '  Duplicates in any existing .mi file should be avoided
      '  Look for tokens already present in Audio subfolder
      vstrPath_Search = frmAudioMain.PathOfLang(meintCall_Location, vobjCurLanguage)

      vobjTitles = SecureGetFiles(vstrPath_Search, frmAudioMain.AudioPCMFileBase(vobjCurLanguage) & "*" & gstrSUFFIX_MI(genuVersion.V5))
      If Not vobjTitles Is Nothing Then
        If vobjTitles.Length > 0 Then
          For Each vstrPathFile_AudPCM In vobjTitles
            lblStatus.Text = Tx(Ty("Doppelte entfernen: ~1{{Statusanzeige}}§06229§"), New String() {NoSuffix(FileOf(vstrPathFile_AudPCM), gstrSUFFIX_MI(genuVersion.V5), False)})
            lblStatus.Refresh()
            vobjAudioPCM = New clsMediaColl(clsVF.menuAuthorType.Unknown, genuVersion.V5, NoSuffix(vstrPathFile_AudPCM, gstrSUFFIX_MI(genuVersion.V5), False), True)
            vintTotalFoundInAudioPCM += objAudioList.RemoveItems(vobjAudioPCM)
            vobjAudioPCM.Close()
            vobjAudioPCM.Dispose()
          Next
        End If
      End If
    End If

    If BlnOfChk(chkUseAudioLists) Then

      vstrPath_Search = frmAudioMain.PathMain(meintCall_Location)
      vobjTitles = SecureGetFiles(vstrPath_Search, frmAudioMain.AudioListFileBase(vobjCurLanguage) & "*" & gstrSUFFIX_DT(genuVersion.V5))

      If Not vobjTitles Is Nothing Then
        If vobjTitles.Length > 0 Then
          For Each vstrPathFile_ListExcl In vobjTitles
            lblStatus.Text = Tx(Ty("Doppelte entfernen: ~1{{Statusanzeige}}§06230§"), New String() {NoSuffix(FileOf(vstrPathFile_ListExcl), gstrSUFFIX_DT(genuVersion.V5), False)})
            lblStatus.Refresh()
            vobjAudioListExcl = New clsAudioList
            vobjAudioListExcl.Load(genuVersion.V5, vstrPathFile_ListExcl, False)
            If vobjAudioListExcl.mdtmDateCut = DtmMinValue() Then
              vintTotalFoundInAudioLists += objAudioList.RemoveItems(vobjAudioListExcl)
            End If
            vobjAudioListExcl.Dispose()
          Next
        End If
      End If
    End If

    If BlnOfChk(chkUseDatabase) Then
      vobjDatabaseExcl = New clsZAudioTable(mstrCall_DatabasePath, vobjCurLanguage.ISOLang, False, False, genuVersion.V5)
      vstrPathFile_DatabaseExcl = vobjDatabaseExcl.DataPathFile
      If FileExists(vstrPathFile_DatabaseExcl) Then
        vobjDatabaseExcl.LoadData(genuVersion.V5, False, False)
        vintTotalFoundInDatabase += objAudioList.RemoveItems(vobjDatabaseExcl, clsZAudioTableFile.menuStatusCondition.MustBeOK)
      Else
        vstrTotalWrdFoundInDatabase &= vbCrLf & vbCrLf & Tx(Ty("Datei '~1' nicht gefunden: Die Vertonungs-Datenbank enthält bisher keine ~2-Vertonungen oder der Hauptordner der Datenbank wurde falsch eingestellt.§07945§"), New String() {vstrPathFile_DatabaseExcl, vobjCurLanguage.Caption})
      End If
      vobjDatabaseExcl.Dispose()
    End If

    If vintTotalFoundInMediaColl > 0 Then vstrOtherMsg &= vbCrLf & vbCrLf & Tx(Ty("~1 Textteile (Mehrfachzählung) wurden in bestehenden Media-Sammlungen gefunden.§07946§"), New String() {CultStr(vintTotalFoundInMediaColl)})

    If vintTotalFoundInAudioLists > 0 Then vstrOtherMsg &= vbCrLf & vbCrLf & Tx(Ty("~1 Textteile wurden in bestehenden Sprecherlisten gefunden, die noch nicht vertont bzw. noch nicht geschnitten wurden.§06231§"), New String() {CultStr(vintTotalFoundInAudioLists)})

    If vintTotalFoundInAudioPCM > 0 Then vstrOtherMsg &= vbCrLf & vbCrLf & Tx(Ty("~1 Textteile wurden bereits vertont und geschnitten.§06232§"), New String() {CultStr(vintTotalFoundInAudioPCM)})

    If vintTotalFoundInDatabase > 0 Then vstrOtherMsg &= vbCrLf & vbCrLf & Tx(Ty("~1 Textteile wurden in der Vertonungs-Datenbank gefunden.§07947§"), New String() {CultStr(vintTotalFoundInDatabase)})

    If objAudioList.mintNItem = 0 Then
      lblStatus.Text = ""
      If (vintTotalFoundInAudioLists > 0) Or (vintTotalFoundInAudioPCM > 0) Then
        vstrShortMessage = Ty("Alle ausgewählten Textteile wurden bereits bearbeitet:§06233§")
      Else
        vstrShortMessage = Ty("Keine unvertonten Textteile gefunden.§06234§")
      End If
      MsgBoxWithProgramTitle(vstrShortMessage & vstrOtherMsg & vstrTotalWrdFoundInDatabase, MsgBoxStyle.OkOnly)
      MousePointerDefault()
      EnableControls(True)
      Exit Sub
    End If

    objAudioList.SortByItemInstanceSortKey()
    vobjNewAudioList = Nothing
    vintTotalWrdFound = 0
    vintTotalPhrFound = 0
    For vintSex = 1 To IIfInt(vblnMaleFemaleSeparate, 2, 1)
      For vintType = 1 To IIfInt(vblnWrdPhrSeparate, 2, 1)
        vstrMaleFemaleFileInfo = ""
        vstrPhrWrdFileInfo = ""
        If vblnMaleFemaleSeparate Then vstrMaleFemaleFileInfo = IIfStr(vintSex = 1, "male", "female") & "_"
        If vblnWrdPhrSeparate Then vstrPhrWrdFileInfo = IIfStr(vintType = 1, "words", "phrases") & "_"
        vstrBaseFilename = frmAudioMain.AudioListFileBase(vobjCurLanguage) & vstrMaleFemaleFileInfo & vstrPhrWrdFileInfo
        vintAudioListFoundCounter = 0
        For vintAbsolutePosition = 1 To objAudioList.mintNItem
          vobjCurAudioListItem = objAudioList.mItem(objAudioList.mintSort(vintAbsolutePosition))
          vobjCurAudioListSrc = vobjCurAudioListItem.mInstance(0)
          vstrSortKey = vobjCurAudioListSrc.mstrSortKey
          vintSpeakerKey = DataInt(Microsoft.VisualBasic.Left(vstrSortKey, InStr(vstrSortKey, ".") - 1))
          vintSaveSex = IIfInt(vintSpeakerKey Mod 2 = 0, 1, 2)
          vintSaveType = IIfInt(InStr(vstrSortKey, ".1A.") > 0 Or InStr(vstrSortKey, ".2A.") > 0, 1, 2)
          If vblnMaleFemaleSeparate And vintSaveSex <> vintSex Then Continue For
          If vblnWrdPhrSeparate And vintSaveType <> vintType Then Continue For
          If vintSpeakerKey <= 0 Then
            UnexpectedCase()
          Else
            If vintSaveType = 1 Then
              vdblCurPercent += 1 / vintTxtNumsPerListWrds
              vintTotalWrdFound = vintTotalWrdFound + 1
            Else
              vdblCurPercent += 1 / vintTxtNumsPerListPhrs
              vintTotalPhrFound = vintTotalPhrFound + 1
            End If
            If vobjNewAudioList Is Nothing OrElse (vdblCurPercent >= 1 And vintSpeakerKey <> vintEqualPosition) Then
              If Not vobjNewAudioList Is Nothing Then
                vobjNewAudioList.Save()
                vobjNewAudioList.Dispose()
              End If
              Do
                vintAudioListFoundCounter = vintAudioListFoundCounter + 1
                vstrFileName = vstrBaseFilename & DataStrDigits(vintAudioListFoundCounter, 4) & gstrSUFFIX_DT(genuVersion.V5)
                lblStatus.Text = Tx(Ty("Erstelle ~1{{Statusanzeige}}§06235§"), New String() {vstrFileName})
                lblStatus.Refresh()
                vstrPathFile_Full = PathAndFile(frmAudioMain.PathMain(meintCall_Location), vstrFileName)
              Loop While FileExists(vstrPathFile_Full)
              vdblCurPercent = 0
              vintEqualPosition = -1
              vobjNewAudioList = New clsAudioList(objAudioList, vstrPathFile_Full)
            End If
            vobjNewAudioList.AddItem(vobjCurAudioListItem, vintSaveType = 2)
            vintEqualPosition = vintSpeakerKey
          End If
        Next vintAbsolutePosition

        If Not vobjNewAudioList Is Nothing Then
          vobjNewAudioList.Save()
          vobjNewAudioList.Dispose()
        End If
        vobjNewAudioList = Nothing
      Next vintType
    Next vintSex

    lblStatus.Text = Tx(Ty("~1: ~2 Wörter{{keywords}} + ~3 Sätze gefunden§06236§"), New String() {vobjCurLanguage.Caption, CultStr(vintTotalWrdFound), CultStr(vintTotalPhrFound)})


    vstrAudioListCreated = Tx(Ty("~1 unvertonte Wörter{{keywords}} und ~2 unvertonte Sätze wurden gefunden und in neue Sprecherlisten gespeichert.§06237§"), New String() {CultStr(vintTotalWrdFound), CultStr(vintTotalPhrFound)})


    If Not String.IsNullOrEmpty(vstrOtherMsg) Then
      vstrAudioListCreated &= vbCrLf & vbCrLf & Ty("Einige Textteile wurden nicht verzeichnet, da sie früher bereits bearbeitet wurden:§06238§")
    End If
    MsgBoxWithProgramTitle(vstrAudioListCreated & vstrOtherMsg & vstrTotalWrdFoundInDatabase, MsgBoxStyle.OkOnly)
    MousePointerDefault()
    EnableControls(True)
  End Sub


  Friend Sub EnableControls(ByVal vblnEnabled As Boolean)
    cboLang.Enabled = vblnEnabled
    lstVFile.Enabled = vblnEnabled
    cmdCheckAll.Enabled = vblnEnabled
    cmdCheckNone.Enabled = vblnEnabled

    cmdPrefs.Visible = vblnEnabled
    cmdStart.Enabled = vblnEnabled

    cmdCancel.Enabled = vblnEnabled
  End Sub


  Private Sub chkUseAudioLists_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseAudioLists.CheckedChanged
    ShowControls()
  End Sub


  Private Sub chkUseAudioPCM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseAudioPCM.CheckedChanged
    ShowControls()
  End Sub


  ' ##################################################
  ' #####                Command            #####
  ' ##################################################

  Private Sub cmdPrefs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrefs.Click
    If MsgBoxNormal(Ty("Möchten Sie alle Einstellungen in diesem Menü auf die Voreinstellungen zurücksetzen?§06240§"), MsgBoxStyle.YesNoCancel, Ty("Voreinstellungen§06241§")) <> MsgBoxResult.Yes Then Exit Sub

    gWinOpt.SetPrefsAudioList()
    gWinOpt.SetToFrm(Me)
  End Sub


  ' ##################################################
  ' #####                Misc. (Function, Set)   #####
  ' ##################################################

  Private Function CurLanguage() As clsLanguage
    If cboLang.SelectedItem Is Nothing Then Return Nothing
    Return CType(cboLang.SelectedItem, clsLanguage)
  End Function

End Class
