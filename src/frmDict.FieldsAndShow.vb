' A dictionary form where the user searches dictionaries in a chosen folder, reads entries in rich
' text boxes and copies chosen words into a vocabulary file. The constructor builds the helper
' objects and styles the controls. It sets mblnInitializeDone to True only at its end, and the
' handlers return early while that flag is False. CallShow must run before each display: it stores
' the caller's act, folder and flags, fills and selects the folder combo, resets the form and
' shows it. The mintChanging counter lets handlers tell a programmatic list change from a user
' action.
Partial Friend Class frmDict
    Inherits System.Windows.Forms.Form

#Region "Redeklaration und Initialisierung der WithEvents-Variablen"

    Public WithEvents cmdDictSelAll As System.Windows.Forms.Button

    Public WithEvents cmdDictSelNone As System.Windows.Forms.Button

    Public WithEvents cmdOptions As System.Windows.Forms.Button

    Public WithEvents cmdChoiceNone As System.Windows.Forms.Button

    Public WithEvents cmdChoiceAll As System.Windows.Forms.Button

    Public WithEvents cboDestVFile As System.Windows.Forms.ComboBox

    Public WithEvents lblEnterLang2 As System.Windows.Forms.Label

    Public WithEvents lblEnterLang1 As System.Windows.Forms.Label

    Public WithEvents cboChapter As System.Windows.Forms.ComboBox

    Public WithEvents lblChapter As System.Windows.Forms.Label

    Public WithEvents lblChoiceCapt As System.Windows.Forms.Label

    Public WithEvents lblEnterID As System.Windows.Forms.Label

    Public WithEvents lblChoiceAdd As System.Windows.Forms.Label

    Public WithEvents lblNoDict As System.Windows.Forms.Label

    Public WithEvents lblDestVFile As System.Windows.Forms.Label

    Public WithEvents chkTextSource As System.Windows.Forms.CheckBox

#End Region

    ''' <summary>
    ''' Each separator is 127 copies of one line-drawing character; being Shared, the strings are
    ''' common to every instance of the form.
    ''' </summary>
    Friend Shared mstrCHOICE_WRD_SEP As String = New String("—"c, 127)
    Friend Shared mstrCHOICE_PHR_SEP As String = New String("═"c, 127)

    ''' <summary>
    ''' This '#'-separated list holds the same 14 sizes, in the same order, as msngRtfFontSize, so
    ''' positions match: index 0 is 8 and index 5 is 14. Change both together.
    ''' </summary>
    Friend Shared mstrRTF_FONT_SIZE As String = "8#9#10#11#12#14#16#18#20#22#24#26#28#36"
    Private msngRtfFontSize() As Single = {8, 9, 10, 11, 12, 14, 16, 18, 20, 22, 24, 26, 28, 36}
    Private mDicts As New clsDicts
    Private mRTF As New clsRTF
    Private mIndex As New clsIndex
    Private mVFTemp As New clsVF
    Private mDictResults As New clsDictResults
    Private mDictScrolls As New clsDictScrolls
    Private mDictEntrySGML As New clsDictEntrySGML
    Private mDictEntryVF As New clsDictEntryVF
    ''' <summary>
    ''' Arrays declared with bound 2 have indices 0 to 2, but only 1 and 2 are filled here, so index
    ''' 0 stays Nothing.
    ''' </summary>
    Private mDictMedSymbols(2) As clsDictMedSymbols
    Private mDictOpt As New clsDictOpt
    Private mRtfSearch As New clsDictRtfSearch
    ''' <summary>
    ''' Off-screen box used by cmdClipText_Click to turn clipboard RTF into plain text.
    ''' </summary>
    Private mrtfClip As New System.Windows.Forms.RichTextBox
    Private mChoiceLang(2) As clsLanguage
    Private mstrLastTextRTF(2) As String
    Private mLangInfoSpChar(2) As clsLangInfo
    Private mStysSearch As New clsStys
    ''' <summary>
    ''' Filled at indices 1 to 3 in the constructor from the designer boxes; index 0 is left empty.
    ''' </summary>
    Private rtfText(3) As System.Windows.Forms.RichTextBox
    Private mIndexMediaSources(2) As clsMediaSources

    ''' <summary>
    ''' InitializeComponent must run first because the later lines use designer controls such as
    ''' rtfText_1, picSpecialChar and lvwResult.
    ''' </summary>
    Public Sub New()
        Dim sty As clsSty

        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)
        mfntTextSource = modCommonVar.NewSecureFont("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        ' Starts from the early-initialization state; handlers that test this flag may still run
        ' during the setup below until it is forced True at the end.
        mblnInitializeDone = modMain.EarlyInitializeDone()

        rtfText(1) = rtfText_1
        rtfText(2) = rtfText_2
        rtfText(3) = rtfText_3
        mDictMedSymbols(1) = New clsDictMedSymbols
        mDictMedSymbols(2) = New clsDictMedSymbols
        mChoiceLang(1) = Nothing
        mChoiceLang(2) = Nothing
        mstrLastTextRTF(1) = ""
        mstrLastTextRTF(2) = ""
        mSpecialChar = New clsSpecialChar(picSpecialChar)
        mStysSearch.Clear()
        ' Clears the search styles and adds one empty style before Style1Set runs.
        sty = mStysSearch.NewSty(Nothing, "", "", False)
        Style1Set()

        modMain.Ty(Me, ToolTip1, modForms.genuForm.Dict, modMain.Ty("Wörterbuch§00952§"), clsUserInterface.menuResolveMode.FirstTime)
        modMain.gColors.NewColors(Me, modForms.genuForm.Dict, clsColors.menuResolveMode.FirstTime)
        Icon = modForms.gfrmFrame.Icon
        clsHelp.SetHintImg(Me, picHint)
        lblURLDownloadDict.ForeColor = modMain.gColors(clsColors.menuType.URL)

        modCommonControl.SetTab(tabDict, 0)
        mstrLastTextRTF(1) = ""
        mstrLastTextRTF(2) = ""
        meintLastTextDataType = clsDicts.menuDataType.None

        With lvwResult.Columns
            .Clear()
            ' Keyword and dictionary columns split the client width 40/60, so a 500 px list gives
            ' columns of 200 and 300 px.
            .Add(modMain.Ty("Stichwort§00957§"), CInt(lvwResult.ClientRectangle.Width * 0.4), System.Windows.Forms.HorizontalAlignment.Left)
            .Add(modMain.Ty("Wörterbuch§00958§"), CInt(lvwResult.ClientRectangle.Width * 0.6), System.Windows.Forms.HorizontalAlignment.Left)
        End With

        modForms.SetFrmBounds(Me, mintSTART_WIDTH_px, mintSTART_HEIGHT_px, New System.Windows.Forms.Control() {cmdEnterToVocAll, cboChapter, cmdEnterToVocAllCancel, lblNoDict, lblURLDownloadDict, pnlEnterToVoc, chkTextSource})
        mDictScrolls.CalcScrollLines(lstScroll)
        lblURLDownloadDict.Visible = modMain.gShow.DictDownloadLink
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' vAct may be Nothing, in which case write access is recorded as False. Write access is read
    ''' once, at call time. Every call resets the search state, allows one wiki refresh on the next
    ''' entry and clears the upload request.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vstrStartFolder As String, ByVal vblnFromDBEdit As Boolean, Optional ByVal vblnAllowEnterToVoc As Boolean = True, Optional ByVal vblnForZErgane As Boolean = False)
        mCall_Act = vAct
        mstrCall_Folder = vstrStartFolder
        If vAct IsNot Nothing Then
            mblnCall_KeepActWriteAccess = mCall_Act.mVF.HasWriteAccess()
        Else
            mblnCall_KeepActWriteAccess = False
        End If
        mblnCall_FromDBEdit = vblnFromDBEdit
        mblnCall_AllowEnterToVoc = vblnAllowEnterToVoc
        mblnHasSearched = False
        mblnCallWikiDownload = True
        mblnCallWikiUpload = False

        mstrTABLE_NAME_CHAPTER = modMain.Ty("Kapitel§08067§")
        LblChapterSet(mstrTABLE_NAME_CHAPTER)
        OptionsSet()
        mstrIndexFileSum = ""

        ' Item 0 is the dictionaries-only entry (value -2), and FoldersToCbo appends the folders
        ' after it.
        modCommonControl.CboFill(cboFolder, modMain.Ty("* nur Wörterbücher *§00959§"), -2)
        Dim intIndex As Integer = 0
        modForms.gfrmFrame.mFileDir.FoldersToCbo(cboFolder)
        ' Index 0 (dictionaries only) is the default. A folder matching vstrStartFolder wins.
        ' Otherwise, when the installed dictionary folder has no .sgml, .lfg or .xml file and no
        ' EDicts exist, index 1 (the first folder) is chosen instead.
        If cboFolder.Items.Count > 1 Then
            If Not String.IsNullOrEmpty(mstrCall_Folder) Then
                Dim intFound As Integer = modCommonControl.CboIndexOf(cboFolder, mstrCall_Folder, False)
                If intFound >= 0 Then
                    intIndex = intFound
                End If
            End If
            If intIndex = 0 And cboFolder.Items.Count > 1 Then
                If Not modCommonFile.FileExists(modMain.gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), "*.sgml") AndAlso
                   Not modCommonFile.FileExists(modMain.gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), "*.lfg") AndAlso
                   Not modCommonFile.FileExists(modMain.gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), "*.xml") Then
                    If clsEDicts.EDictCount <= 0 Then
                        intIndex = 1
                    End If
                End If
            End If
        End If
        ' With mblnChangingDict set, the selection handler rebuilds language and search settings
        ' but skips OptionsGet and ResetForm; ResetForm is called directly just below.
        mblnChangingDict = True
        modCommonControl.SetCbo(cboFolder, intIndex)
        mblnChangingDict = False

        ResetForm()
        ' Calls the layout handler directly so controls fit the current bounds before the form
        ' appears.
        frmDict_Layout(Me, New System.Windows.Forms.LayoutEventArgs(Me, "Bounds"))
        ' With vblnForZErgane the form is prepared but not shown through the frame.
        If Not vblnForZErgane Then
            modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.Dict)
        End If
    End Sub

    ''' <summary>
    ''' Shadows only applies when the form is used through a frmDict reference. The setter passes
    ''' the size and the init flag to SetAutoScaleModeOfSize before applying it.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, modForms.genuForm.Dict, False)
            MyBase.Size = value
        End Set
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, modForms.genuForm.Dict, False)
            MyBase.ClientSize = value
        End Set
    End Property

    Friend Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        modForms.BTFActivated(Me, modForms.genuForm.Dict)
        ' Every activation sends focus back to the search input.
        SecureSetFocusSearch(True)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        modForms.BTFShown(Me, modForms.genuForm.Dict)
        modCommonControl.MousePointerDefault()
        modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    ''' <summary>
    ''' Starts the scroll list at entry 0, read position -1, length 0 and an empty key, using the
    ''' current result.
    ''' </summary>
    Private Sub CreateLstScroll()
        SetLstScroll(mDictScrolls.Create(mDictResultCur, mIndex, lstScroll, mintLstScrollHeight_Px, 0, -1, 0, "", False))
    End Sub

    ''' <summary>
    ''' Makes the given result current, then positions the scroll list at its entry, read position
    ''' and key.
    ''' </summary>
    Private Sub CreateLstScroll(ByVal vDictResult As clsDictResult)
        mDictResultCur = vDictResult
        SetLstScroll(mDictScrolls.Create(mDictResultCur, mIndex, lstScroll, mintLstScrollHeight_Px, vDictResult.mintIndexEntry, vDictResult.mlngReadPos, vDictResult.mintReadLength, vDictResult.mstrKEY, False))
    End Sub

    ''' <summary>
    ''' Keeps the current result and positions the list at the scroll entry's index, read position
    ''' and key.
    ''' </summary>
    Private Sub CreateLstScroll(ByVal vDictScroll As clsDictScroll)
        SetLstScroll(mDictScrolls.Create(mDictResultCur, mIndex, lstScroll, mintLstScrollHeight_Px, vDictScroll.mintIndexEntry, vDictScroll.mlngReadPos, vDictScroll.mintReadLength, vDictScroll.mstrKEY, False))
    End Sub

    ''' <summary>
    ''' vintMidLin is 1-based and a negative value returns without any change. A value of 5 selects
    ''' item index 4 only when the list has at least 5 items. mintChanging is raised around the
    ''' selection so selection handlers see it as programmatic.
    ''' </summary>
    Private Sub SetLstScroll(ByVal vintMidLin As Integer)
        If vintMidLin < 0 Then
            Exit Sub
        End If
        lblScroll.Visible = True
        mintChanging += 1
        If lstScroll.Items.Count > vintMidLin - 1 Then
            modCommonControl.SetLst(lstScroll, vintMidLin - 1)
        End If
        mintChanging -= 1
    End Sub

    Private Sub cboFolder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFolder.SelectedIndexChanged
        If Not mblnInitializeDone Then
            Exit Sub
        End If
        ' Language info, the RTF search box and the result font are rebuilt on every change after
        ' init, even during CallShow. The font size is suggested from a base of 8.25 and a factor
        ' of 1.4.
        mLangInfoOfFolder = modMain.gLangInfos.LangInfo(cboFolder.Text)
        mRtfSearch = New clsDictRtfSearch(cboFolder.Text, mLangInfoOfFolder, modMain.gWinOpt)
        clsMonoProblem.RTF_Rtf_set(rtfSearch, "")
        RtfSearchSetStyle()
        lvwResult.Font = modCommonVar.NewSecureFont(lvwResult.Font, modMain.gLangInfos.SuggestFontSize(cboFolder.Text, 8.25F, 1.4F))
        If mblnChangingDict Then
            Exit Sub
        End If
        OptionsGet()
        ResetForm()
    End Sub

    Private Sub cboSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearch.TextChanged
        If Not mblnInitializeDone Then
            Exit Sub
        End If
        CboSearchGetPos()
    End Sub

    Private Sub cboSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearch.SelectedIndexChanged
        If Not mblnInitializeDone Then
            Exit Sub
        End If
        mblnLastFocusWasRtf = False
        CboSearchGetPos()
        ' Programmatic selections stop here; only a user selection starts a search.
        If mintChanging > 0 Then
            Exit Sub
        End If
        ' The entry counts as RTF-based when the combo text is blank and the RTF search box is
        ' shown.
        mblnLastEntryWasRtf = (Trim(cboSearch.Text) = "") And mRtfSearch.mblnShowRtfSearch
        cmdSearch_Click(cmdSearch, New System.EventArgs())
    End Sub

    Private Sub cboSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSearch.KeyDown
        CboSearchGetPos()
        Dim chrSpecial As Char = ControlChars.NullChar
        Dim intPos As Integer
        If mSpecialChar IsNot Nothing Then
            ' Maps a function key to a special character; NullChar means the key has no mapping.
            chrSpecial = mSpecialChar.CharOfFuncKey(e, True, True, intPos)
        End If
        If chrSpecial <> ControlChars.NullChar Then
            SpecialCharClicked(chrSpecial, modMain.gColors)
            ' Marking the key handled keeps the combo from also processing it.
            e.Handled = True
        End If
    End Sub

    Private Sub cboSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSearch.KeyUp
        CboSearchGetPos()
    End Sub

    ''' <summary>
    ''' Non-empty RTF on the clipboard is inserted with its formatting at the selection of
    ''' rtfText(3). Plain text is used only when no RTF was inserted, and nothing happens when
    ''' neither is present.
    ''' </summary>
    Private Sub cmdClipRTF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClipRTF.Click
        Dim blnUseText As Boolean = True
        If System.Windows.Forms.Clipboard.ContainsText(System.Windows.Forms.TextDataFormat.Rtf) AndAlso Len(System.Windows.Forms.Clipboard.GetText(System.Windows.Forms.TextDataFormat.Rtf)) > 0 Then
            TextSourceFontSet()
            clsMonoProblem.RTF_SelectedRtf_set(rtfText(3), System.Windows.Forms.Clipboard.GetText(System.Windows.Forms.TextDataFormat.Rtf))
            blnUseText = False
        End If
        If blnUseText AndAlso System.Windows.Forms.Clipboard.ContainsText(System.Windows.Forms.TextDataFormat.Text) Then
            TextSourceFontSet()
            clsMonoProblem.RTF_SelectedText_set(rtfText(3), System.Windows.Forms.Clipboard.GetText(System.Windows.Forms.TextDataFormat.Text))
        End If
    End Sub

    ''' <summary>
    ''' Same order as cmdClipRTF_Click, but RTF is first loaded into mrtfClip and only its Text is
    ''' inserted, so formatting is dropped.
    ''' </summary>
    Private Sub cmdClipText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClipText.Click
        Dim blnUseText As Boolean = True
        If System.Windows.Forms.Clipboard.ContainsText(System.Windows.Forms.TextDataFormat.Rtf) AndAlso Len(System.Windows.Forms.Clipboard.GetText(System.Windows.Forms.TextDataFormat.Rtf)) > 0 Then
            TextSourceFontSet()
            clsMonoProblem.RTF_Rtf_set(mrtfClip, System.Windows.Forms.Clipboard.GetText(System.Windows.Forms.TextDataFormat.Rtf))
            clsMonoProblem.RTF_SelectedText_set(rtfText(3), mrtfClip.Text)
            blnUseText = False
        End If
        If blnUseText AndAlso System.Windows.Forms.Clipboard.ContainsText(System.Windows.Forms.TextDataFormat.Text) Then
            TextSourceFontSet()
            clsMonoProblem.RTF_SelectedText_set(rtfText(3), System.Windows.Forms.Clipboard.GetText(System.Windows.Forms.TextDataFormat.Text))
        End If
    End Sub

    Private Sub txtChoiceAdd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChoiceAdd.KeyPress
        ' Enter acts like the button only while the button is visible; the handler is called with
        ' Nothing for sender and event args.
        If e.KeyChar = ControlChars.Cr AndAlso cmdEnterToVoc.Visible Then
            cmdEnterToVoc_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub cmdEnterToVoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEnterToVoc.Click
        If Not AllowEnterToVoc() Then
            Exit Sub
        End If
        EnterToVoc()
        SecureSetFocusSearch(False)
    End Sub

    ''' <summary>
    ''' Blocks entering until a destination act is chosen, then moves focus to the destination file
    ''' combo so the user can pick one.
    ''' </summary>
    Private Function AllowEnterToVoc() As Boolean
        If mActEnter Is Nothing Then
            modMain.MsgBoxWithProgramTitle(modMain.Ty("Bitte wählen Sie zuerst aus, in welche V+datei Sie den Eintrag speichern möchten!§08068§"), MsgBoxStyle.OkOnly)
            modCommonControl.SecureSetFocus(cboDestVFile)
            Return False
        End If
        Return True
    End Function

    Private Function EnterToVoc() As Boolean
        ' A wiki file is refreshed at most once per CallShow, because mblnCallWikiDownload is
        ' cleared afterwards. The file is reloaded only when the download reports it refreshed.
        If mActEnter.mVF.IsWikiFile And modMain.gShow.WikiDownload And mblnCallWikiDownload Then
            If My.Forms.frmWikiDownload.CallShow(mActEnter, False, True) = clsWikiDownload.menuResult.FileRefreshed Then
                mActEnter.Reload(True, modMain.gWinOpt, True)
            End If
            Me.Refresh()
            mblnCallWikiDownload = False
        End If

        Dim blnEntered As Boolean
        ' The selected tab picks the source: the entry tab enters from the choice, any other tab
        ' from the typed input.
        If tabEnterToVoc.SelectedTab Is tpgEnterToVocEntry Then
            blnEntered = EnterToVocChoice()
        Else
            blnEntered = EnterToVocInput()
        End If
        If blnEntered Then
            ' An upload is requested unless the entry went into the act that opened the form from
            ' DB edit; a later entry there clears an earlier request again.
            If mActEnter Is mCall_Act And mblnCall_FromDBEdit Then
                mblnCallWikiUpload = False
            Else
                mblnCallWikiUpload = True
            End If
        End If
        Return blnEntered
    End Function

End Class
