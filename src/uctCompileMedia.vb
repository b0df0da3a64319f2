' Lets the user set up the compiling of a media collection from the current act's files: media
' type, languages, source files, appending to an existing collection or creating a new one under a
' suggested name, and which collections to ignore. The constructor builds the form and loads
' preference defaults into mOpt. CallShow binds the act, fills the source list, applies the act's
' stored option string and shows the control in the output frame. ShowControls is the central
' refresh that almost every change handler calls; its flag decides whether both collection lists
' are rebuilt through FillLstMedColl over the installed, common and personal locations. Options
' move between the form, mOpt and the act's preference string, and Start checks them before
' handing off to the info form.
Option Strict On

Friend Class uctCompileMedia
	Inherits UserControl
	
Private Const meintForm As genuForm = genuForm.CompileMedia
''' <summary>
''' False until the constructor ends, so ShowControls ignores control events raised while the form
''' is still being built; it is also passed to the Size and ClientSize setters.
''' </summary>
Private mblnInitializeDone As Boolean
	
	Friend mUctInfo As clsUctInfo
	
	Private mAct As clsAct
	Private mVF As clsVF
	
	''' <summary>
	''' While True, ShowControls returns at once; nothing in this class sets it.
	''' </summary>
	Friend mblnChanging As Boolean
	
  ''' <summary>
  ''' Last name ShowControls suggested, compared with the text box to tell whether the user has
  ''' typed a name of their own; empty until the first refresh.
  ''' </summary>
  Private mstrSuggestedFileBase As String = ""
	
  Friend mOpt As New clsCompileMediaOpt
  
  Public Sub New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()
    clsMonoProblem.InitializeComponent2(Me)

    ' Hidden, but still filled here, set in CallShow and read by Start.
    cboAuthorType.Visible = False

    mUctInfo = New clsUctInfo(Me, genuForm.CompileMedia, _
        clsUctInfo.menuParentForm.OutputFrame, _
        Ty("Media-Sammlung herstellen§00122§"), _
        Nothing)

    'User interface
    Ty(Me, ToolTip1, genuForm.CompileMedia, clsUserInterface.menuResolveMode.FirstTime)

    gColors.NewColors(Me, genuForm.CompileMedia, clsColors.menuResolveMode.FirstTime)

    ' The two entries take indices 0 and 1, which MedType maps to Aud and Pho, so their order must
    ' match that property.
    CboFill(cboMedType, _
        Ty("Audio#Lautschrift§00123§"), _
        0)

    gAccess.FillCboAuthorType(cboAuthorType)

    ' Preferences are applied next; their control events reach ShowControls only if
    ' EarlyInitializeDone returned True, and the flag is forced True afterwards in any case.
    mblnInitializeDone = EarlyInitializeDone()

    mOpt.SetPrefs()

    mblnInitializeDone = True

  End Sub

  ''' <summary>
  ''' Binds the act and its file, resets the author type to the default, fills the source list and
  ''' captions, applies stored options and shows the control in the output frame.
  ''' </summary>
  Friend Sub CallShow(ByVal vAct As clsAct)

    mAct = vAct
    mVF = vAct.mVF

    gAccess.CboAuthorType(cboAuthorType) = gAccess.NewVFAuthorType

    lstSourceVF.Items.Clear()
    ' The source list is rebuilt on every show, so checks from an earlier show are lost.
    gfrmFrame.mFileDir.FilesToLst( _
            lstSourceVF, _
            mAct, _
            clsFileDirEntry.menuFileType.Voc, _
            True, _
            gInstallInfo)

    If Not String.IsNullOrEmpty(mAct.mstrFolder) Then
      chkSourceVFOther.Text = Tx("Weitere ~1-V+dateien:§00124§", _
          mAct.mstrFolder)
    Else
      chkSourceVFOther.Text = Ty("Weitere V+dateien:§00125§")
    End If

    If Not mAct Is Nothing Then
      ' These captions are read back by ShowControls as language names for the collection filter
      ' and the name suggestion, so they must be names that gLangInfos.ISOLang can resolve.
      chkMedOfLang1.Text = mVF.Lang(1).Caption
      chkMedOfLang2.Text = mVF.Lang(2).Caption
    Else
      chkMedOfLang1.Text = Ty("Sprache 1§00126§")
      chkMedOfLang2.Text = Ty("Sprache 2§00127§")
    End If

    If gNotify.CompileMedia_mblnLoadStandard Then
      ' The notification is cleared before loading, so the standard settings load only once per
      ' request.
      gNotify.CompileMedia_mblnLoadStandard = False
      StandardLoadOrSet()
    End If

    ' Runs after the standard load, so a stored option string on the act takes precedence.
    OptionsSet()

        gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.CompileMedia)

  End Sub

  Public Shadows Property Size() As System.Drawing.Size
    Get
      Return MyBase.Size
    End Get
    Set(ByVal Value As System.Drawing.Size)
      ' The init flag and the new size go to the autoscale helper before the base size is changed.
      SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.CompileMedia)
      MyBase.Size = Value
    End Set
  End Property

  Public Shadows Property ClientSize() As System.Drawing.Size
    Get
      Return MyBase.ClientSize
    End Get
    Set(ByVal Value As System.Drawing.Size)
      SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.CompileMedia)
      MyBase.ClientSize = Value
    End Set
  End Property

  Friend Sub FormShown()

    BTFShown(Me, genuForm.CompileMedia)

    MousePointerDefault()

    gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

  End Sub

  ''' <summary>Holt die gespeicherten Medienkollektionen</summary>
  Private Sub FillLstMedColl( _
      ByVal lst As ListBox, _
      ByVal veintLocation As clsFile.menuLocation, _
      ByVal vUser As clsUser, _
      ByVal vblnAddIfKnown As Boolean, _
      ByVal veintMedType As genuMT, _
      Optional ByVal vstrLang1 As String = "", _
      Optional ByVal vstrLang2 As String = "")

    ' Adds to lst the names of the media info files found in the Media folder of the given
    ' location and user, filtered by known state, media type and languages; the list is not
    ' cleared here, so the caller calls this once per location into the same list.
    Dim strPath As String
    Dim blnAddMediaColl As Boolean
    Dim blnLangDefinedOnlyValid As Boolean

    Dim objLang1 As clsISOLang
    Dim objLang2 As clsISOLang

    Dim strMedColl As String
    Dim strFile As String

    Dim aryFile() As String

    strPath = _
        gInstallInfo.Path( _
            veintLocation, _
            clsFile.menuFolder.Media, _
            vUser)

    ' An empty or missing folder adds nothing, which is not an error.
    If String.IsNullOrEmpty(strPath) Then Exit Sub

    If Not PathExists(strPath) Then Exit Sub

    ' Stays True only if each language name given resolves; one unknown name drops language
    ' filtering for the whole call.
    blnLangDefinedOnlyValid = True
    If Not String.IsNullOrEmpty(vstrLang1) Then
      objLang1 = _
          gLangInfos.ISOLang(vstrLang1)
      If objLang1 Is Nothing Then blnLangDefinedOnlyValid = False
    Else
      objLang1 = Nothing
    End If

    If Not String.IsNullOrEmpty(vstrLang2) Then
      objLang2 = _
          gLangInfos.ISOLang(vstrLang2)
      If objLang2 Is Nothing Then blnLangDefinedOnlyValid = False
    Else
      objLang2 = Nothing
    End If

        aryFile = SecureGetFiles(strPath, _
            "*" & gstrSUFFIX_MI(genuVersion.V5))

    If aryFile Is Nothing Then Exit Sub

    If aryFile.Length = 0 Then Exit Sub

    With aryFile
      Dim objMediaCollInfo As clsMediaCollInfo
      Dim objMediaCollInfoIfKnown As clsMediaCollInfo
      Dim objISOLang As clsISOLang

      For Each strFile In aryFile

        ' The location prefix keeps names from the three locations apart, e.g. file base "x"
        ' becomes the prefix of that location followed by "x".
        strMedColl = NoSuffix(FileOf(strFile), _
            gstrSUFFIX_MI(genuVersion.V5), _
            False)

            strMedColl = clsFile.Prefix(veintLocation) & strMedColl

        ' Only installed collections are looked up in the install info; others have type and
        ' language taken from a new info object built from the name alone.
        If veintLocation = clsFile.menuLocation.Installed Then
            objMediaCollInfo = _
                gInstallInfo.MediaColl(strMedColl)
        Else
          objMediaCollInfo = Nothing
        End If

        objISOLang = Nothing
        Dim intMedType As genuMT
        If Not objMediaCollInfo Is Nothing Then
          objISOLang = objMediaCollInfo.mISOLang
          intMedType = objMediaCollInfo.meintMedType
        Else
          objMediaCollInfoIfKnown = New clsMediaCollInfo( _
              genuVersion.V5, "", clsFile.NoLocationPrefix(strMedColl), _
              veintLocation)
          intMedType = objMediaCollInfoIfKnown.meintMedType
          objISOLang = objMediaCollInfoIfKnown.mISOLang
        End If

        ' Decision order: a known installed collection is skipped unless vblnAddIfKnown; a known
        ' type that differs from veintMedType is skipped; with an unresolved language every
        ' remaining file is added; otherwise a collection without language, or matching either
        ' language, is added. E.g. asking for Aud skips a Pho collection but keeps one of Unknown
        ' type.
        If Not (objMediaCollInfo Is Nothing) And Not vblnAddIfKnown Then
          blnAddMediaColl = False

        ElseIf Not (intMedType = genuMT.Unknown) And Not (intMedType = veintMedType) Then
          blnAddMediaColl = False

        ElseIf Not blnLangDefinedOnlyValid Then
          blnAddMediaColl = True

        ElseIf (objISOLang Is Nothing) OrElse _
            ((objISOLang.IsEqual(objLang1, True)) Or _
            (objISOLang.IsEqual(objLang2, True))) Then
          blnAddMediaColl = True

        Else
          blnAddMediaColl = False

        End If

        If blnAddMediaColl Then
          lst.Items.Add(strMedColl)
        End If
      Next
    End With ' aryFile

  End Sub

  Private Sub Form_Load( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles MyBase.Load

    ' Resets mOpt to preference defaults when the control loads; OptionsSet later overwrites them
    ' if the act holds a stored string.
    mOpt.SetPrefs()

  End Sub

  Friend Sub Form_KeyPress( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

    ' Key presses are handed to the output frame for its common key handling.
    gfrmOutputFrame.GenKeyPress(e, False)

  End Sub

  Friend Sub Form_KeyDown( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

  End Sub

  Friend Sub Form_KeyUp( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

  End Sub

  Private Sub OptionsSet()

    ' With no stored string, neither mOpt nor the form is changed, but the controls are still
    ' refreshed with a list rebuild.
    If Not String.IsNullOrEmpty(mAct.mOpt.mstrCompileMediaPref) Then
      mOpt.FromStringV( _
          genuVersion.V5, _
          mAct.mOpt.mstrCompileMediaPref)

      mOpt.SetToFrm(Me)
    End If

    ShowControls(True)
  End Sub

  Friend Sub OptionsGet()

    ' Reverse of OptionsSet: the form state goes into mOpt and then into the act's preference
    ' string.
    mOpt.GetFromFrm(Me)

    mAct.mOpt.mstrCompileMediaPref = mOpt.ToStringV()

  End Sub

  ''' <summary>
  ''' Recomputes list contents (when vblnRefreshLst), enabled and visible states, the hint text and
  ''' the suggested file name from the current control values.
  ''' </summary>
  Friend Sub ShowControls( _
      ByVal vblnRefreshLst As Boolean)

    If Not mblnInitializeDone Then Exit Sub

    If mblnChanging Then Exit Sub

    Dim blnEnable As Boolean
    Dim blnAddIfKnown As Boolean
    Dim blnIsDefaultName As Boolean

    Dim intMedType As genuMT
    Dim intMedTypeDef As genuMT

    Dim objLang As clsISOLang
    Dim strFolderCur As String
    Dim strFolder As String
    Dim strLangOfFolder As String

    Dim strLang1 As String
    Dim strLang2 As String

    intMedType = MedType

    ' A language takes part only if its box is checked; otherwise it is passed as an empty string,
    ' i.e. no filter.
    strLang1 = _
        IIfStr(BlnOfChk(chkMedOfLang1), _
            chkMedOfLang1.Text, "")

    strLang2 = _
        IIfStr(BlnOfChk(chkMedOfLang2), _
            chkMedOfLang2.Text, "")

    If vblnRefreshLst Then

      Dim strFirstSelected As String
      Dim strAllSelected As String

      strFirstSelected = ""
      ' False keeps known installed collections out of the append list; the ignore list below
      ' passes True and shows them.
      blnAddIfKnown = False

      ' Selections are saved before clearing and restored by SetLst after refilling, so a rebuild
      ' keeps what the user picked when the name still appears.
      strFirstSelected = StrOfLst(lstMedCollAppend)
      lstMedCollAppend.Items.Clear()

      FillLstMedColl(lstMedCollAppend, _
          clsFile.menuLocation.Installed, _
          gUser, _
          blnAddIfKnown, _
          intMedType, _
          strLang1, strLang2)

      ' Common and personal locations receive no language names.
      FillLstMedColl(lstMedCollAppend, _
          clsFile.menuLocation.Common, _
          gUser, _
          blnAddIfKnown, _
          intMedType)

      FillLstMedColl(lstMedCollAppend, _
          clsFile.menuLocation.Personal, _
          gUser, _
          blnAddIfKnown, _
          intMedType)

      If Not String.IsNullOrEmpty(strFirstSelected) Then
        SetLst(lstMedCollAppend, _
            strFirstSelected)
      End If

      strAllSelected = ""

      ' An empty list, as on the first refresh, has no selection to keep, so nothing is restored.
      If lstIgnore.Items.Count > 0 Then
        strAllSelected = StrOfLst(lstIgnore, mOpt.mstrIgnore)
      End If
      lstIgnore.Items.Clear()
            FillLstMedColl(lstIgnore, _
                clsFile.menuLocation.Installed, _
                gUser, _
                True, _
                intMedType, strLang1, strLang2)

            FillLstMedColl(lstIgnore, _
                clsFile.menuLocation.Common, _
                gUser, _
                True, _
                intMedType)

            FillLstMedColl(lstIgnore, _
                clsFile.menuLocation.Personal, _
                gUser, _
                True, _
                intMedType)

            If Not String.IsNullOrEmpty(strAllSelected) Then
                SetLst(lstIgnore, strAllSelected)
            End If

        End If

    ' The source list and its buttons work only when other source files are chosen.
    lstSourceVF.Enabled = BlnOfChk(chkSourceVFOther)
    cmdSourceVFAll.Enabled = BlnOfChk(chkSourceVFOther)
    cmdSourceVFNone.Enabled = BlnOfChk(chkSourceVFOther)

    ' The language hint shows only for two checked languages with audio or phonetic type.
    lblLangInfo.Visible = _
        BlnOfChk(chkMedOfLang1) And BlnOfChk(chkMedOfLang2) And _
        ((intMedType = genuMT.Aud) Or _
            (intMedType = genuMT.Pho))

    pnlAudio.Visible = (intMedType = genuMT.Aud)

    ' True only if a suggestion exists and the box still holds it; then the new suggestion
    ' replaces it below. E.g. suggestion "A" with box "A" gets updated, box "B" is kept.
    blnIsDefaultName = True
    If String.IsNullOrEmpty(mstrSuggestedFileBase) Then
      blnIsDefaultName = False
    ElseIf Not (mstrSuggestedFileBase = txtMedCollNewFileBase.Text) Then
      blnIsDefaultName = False
    End If

    intMedTypeDef = MedType
    ' One checked language names the collection; with both checked the act's folder is used; with
    ' neither, the empty string is looked up, and any unresolved name falls back to Undetermined.
    If String.IsNullOrEmpty(strLang2) Then
      strLangOfFolder = strLang1
    ElseIf String.IsNullOrEmpty(strLang1) Then
      strLangOfFolder = strLang2
    Else
      strLangOfFolder = mAct.mstrFolder
    End If

    objLang = gLangInfos.ISOLang(strLangOfFolder)
    If objLang Is Nothing Then
      objLang = clsISOLang.Undetermined()
    End If

    ' Folder names go into the suggestion only when the current files alone are the source.
    If BlnOfChk(chkSourceVFCur) And Not BlnOfChk(chkSourceVFOther) Then
      strFolderCur = mAct.mstrFolder
      strFolder = mAct(False)
    Else
      strFolderCur = ""
      strFolder = ""
    End If

    ' For audio the word and phrase choices also shape the suggested name.
    If MedType = genuMT.Aud Then
      mstrSuggestedFileBase = _
          clsMediaCollInfo.SuggestName(intMedTypeDef, objLang, _
              strFolderCur, strFolder, _
              BlnOfChk(chkMedOfWrd), BlnOfChk(chkMedOfPhr), False)
    Else
      mstrSuggestedFileBase = _
          clsMediaCollInfo.SuggestName(intMedTypeDef, objLang, _
              strFolderCur, strFolder)
    End If

    If BlnOfChk(chkMedOfLang1) And BlnOfChk(chkMedOfLang2) Then
      lblMedCollNewInfo.Text = Tx("Hinweis: Der Media-Typ sollte aus dem Dateinamen hervorgehen, z.B. '~1'!§00128§", mstrSuggestedFileBase)
    Else
      lblMedCollNewInfo.Text = Tx("Hinweis: Media-Typ und Sprache sollten aus dem Dateinamen hervorgehen, z.B. '~1'!§00129§", mstrSuggestedFileBase)
    End If
    If blnIsDefaultName Then
      txtMedCollNewFileBase.Text = mstrSuggestedFileBase
    End If

    ' Appending needs at least one collection; with none, New is forced and the append option
    ' disabled.
    blnEnable = (lstMedCollAppend.Items.Count > 0)

    If Not blnEnable Then
      SetOpt(optMedCollNew, True)
    End If

    optMedCollAppend.Enabled = blnEnable
    lstMedCollAppend.Enabled = blnEnable And BlnOfOpt(optMedCollAppend)

    Static blnWarning As Boolean

    blnWarning = False

    If lstMedCollAppend.SelectedIndex >= 0 Then

    End If
    lblMedCollAppendWarning.Visible = blnWarning And BlnOfOpt(optMedCollAppend)

    txtMedCollNewFileBase.Enabled = BlnOfOpt(optMedCollNew)
    txtVFNewSuffix.Enabled = BlnOfChk(chkVFNewSuffix)

    lstIgnore.Enabled = BlnOfChk(chkIgnore)

    cmdIgnoreAll.Enabled = BlnOfChk(chkIgnore)
    cmdIgnoreNone.Enabled = BlnOfChk(chkIgnore)
    
  End Sub

  Friend Sub CloseForm()

    ValidateControls(Me)

        FormHide(Me, genuForm.CompileMedia)

  End Sub

    Private Sub HideForm()

        FormHide(Me, genuForm.CompileMedia)

    End Sub

    ''' <summary>
    ''' Stops without feedback beyond CheckIntegrity when the options fail; otherwise shows the
    ''' hourglass and opens the info form with the act, selection and author type.
    ''' </summary>
    Friend Sub Start(ByVal vSelection As clsSelection)

        ValidateControls(Me)

        mOpt.GetFromFrm(Me)

        If Not mOpt.CheckIntegrity(Me) Then Exit Sub

        MousePointerHourglass()
        My.Forms.frmCompileMediaInfo.CallShow(mAct, vSelection, gAccess.CboAuthorType(cboAuthorType))

    End Sub

    ''' <summary>
    ''' Any other index, including -1 for no selection, reads as Unknown, and setting Unknown clears
    ''' the selection; with Unknown the list filter keeps only collections whose own type is
    ''' Unknown.
    ''' </summary>
    Friend Property MedType() As genuMT
        Get
            Select Case cboMedType.SelectedIndex
                Case 0
                    Return genuMT.Aud

                Case 1
                    Return genuMT.Pho

                Case Else
                    Return genuMT.Unknown

            End Select
        End Get
        Set(ByVal veintMedType As genuMT)
            Select Case veintMedType
                Case genuMT.Aud
                    cboMedType.SelectedIndex = 0

                Case genuMT.Pho
                    cboMedType.SelectedIndex = 1

                Case Else
                    cboMedType.SelectedIndex = -1

            End Select
        End Set
    End Property

    Private Sub lstMedCollAppend_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMedCollAppend.SelectedIndexChanged

        ' No list rebuild here, since rebuilding clears and reselects this same list.
        ShowControls(False)

    End Sub

    Private Sub chkMedOfLang1OR2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMedOfLang2.CheckedChanged, chkMedOfLang1.CheckedChanged

        ' Languages change the filter, so both lists are rebuilt.
        ShowControls(True)

    End Sub

    Private Sub ctlVARIOUS_CheckedChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles chkMedOfAdds.CheckedChanged, _
        chkMedOfPhr.CheckedChanged, _
        chkMedOfWrd.CheckedChanged, _
        optMedCollAppend.CheckedChanged, _
        optMedCollNew.CheckedChanged, _
        chkVFNewSuffix.CheckedChanged, _
        chkIgnore.CheckedChanged, _
        chkSourceVFOther.CheckedChanged, _
        chkUseRigForEndings.CheckedChanged

        ShowControls(False)

    End Sub

    Private Sub cboMedType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMedType.SelectedIndexChanged

        ' Media type changes the filter, so both lists are rebuilt.
        ShowControls(True)

    End Sub

    Private Sub cmdIgnoreAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIgnoreAll.Click

        LstCheck(lstIgnore, True)

    End Sub

    Private Sub cmdIgnoreNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIgnoreNone.Click

        LstCheck(lstIgnore, False)

    End Sub

    Private Sub cmdSourceVFAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSourceVFAll.Click

        LstCheck(lstSourceVF, True)

    End Sub

    Private Sub cmdSourceVFNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSourceVFNone.Click

        LstCheck(lstSourceVF, False)

    End Sub

    Private Sub lblMedCollNewInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMedCollNewInfo.Click

        ' Copies the suggested name into the box and puts the caret after it.
        If Not String.IsNullOrEmpty(mstrSuggestedFileBase) Then
            txtMedCollNewFileBase.Text = mstrSuggestedFileBase
            SecureSetFocus(txtMedCollNewFileBase)
            txtMedCollNewFileBase.SelectionStart = mstrSuggestedFileBase.Length
        End If

    End Sub

    Private Sub StandardLoadOrSet()

        ' Stops when the file list exists and LoadStandard returns 0; without a file list, or on
        ' any other result, preference defaults are applied to the form.
        If Not gfrmOutputFrame.mFileList Is Nothing Then
            If gfrmOutputFrame.mFileList.LoadStandard() = 0 Then Exit Sub
        End If

        mOpt.SetPrefs()
        mOpt.SetToFrm(Me)
        ShowControls(True)

    End Sub

    Friend Function LoadSettings( _
        ByVal veintVersion As genuVersion, _
        ByVal vstrPathFile As String, _
        ByRef rstrSettingsDescription As String) As Integer

        ' Settings of V1 and V2 are not supported here; later versions are loaded into mOpt and
        ' then shown on the form.
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                mOpt.Load(veintVersion, vstrPathFile)
                rstrSettingsDescription = mOpt.mstrFileDescription
                mOpt.SetToFrm(Me)
                ShowControls(True)
        End Select

    End Function

    Friend Function SaveSettings( _
        ByVal vstrPathFile As String) As Integer

        ' The form is read into mOpt first, so unsaved control changes are included in the file.
        mOpt.GetFromFrm(Me)

        Return mOpt.Save(vstrPathFile)

    End Function

    Friend Sub FormClosing()

        CloseForm()

    End Sub

End Class
