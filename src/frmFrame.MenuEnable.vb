' Keeps the main frame's menus, left and right symbol bars and new-content task panel in step with
' the menu step in mshoMenuStep and with the child form shown in pnlClient, and handles the folder
' and file list drawn in picFileDir. MenuEnable turns the step into a set of flags. Steps 1–2 mean
' a folder level, 3–4 mean a file's entries are open, 5 means a document is open. The DBEdit form
' overrides the step. ActiveChildForm reads the first control of pnlClient, and both the menu code
' and the list's click handlers use it to decide which actions are allowed. Clicks in the list
' change mstrFolder and mAct and then call SetMenuStep with step 1 or 2. The positioning helpers
' centre or clamp other forms relative to the frame or the primary screen.
Partial Friend Class frmFrame
    Inherits Form

#Region "Dim"

    ''' <summary>
    ''' Works in a fixed order. It first derives the flags from mshoMenuStep and veintForm, then
    ''' sets symbol visibility and captions, then top-level visibility, then enabled states for each
    ''' group of child forms, then the task panel. An early exit for unlisted forms comes next, so
    ''' the item-level settings further down are reached only for the two listed form groups.
    ''' </summary>
    Private Sub MenuEnable(ByVal veintForm As modForms.genuForm)
        Dim vblnVFAvailable As Boolean
        Dim vblnVFSelected As Boolean
        Dim vblnVFDocOpen As Boolean
        Dim vblnVFVocsSelected As Boolean
        Dim vblnVFVocsAvailable As Boolean
        Dim vblnVFVocsOpen As Boolean
        Dim vblnTutUnitActive As Boolean
        Dim i As Short

#Region "Definitions: WhichMenusAvailable"

        ' Example: at step 3 with a Training child, VocsOpen, VocsSelected, VFAvailable and
        ' VFSelected are true, while VocsAvailable and DocOpen are false. At step 5 VFAvailable is
        ' false and DocOpen is true. With DBEdit, DocOpen is true and VFAvailable is false
        ' whatever the step is.
        vblnVFVocsOpen = (mshoMenuStep = 3 Or mshoMenuStep = 4)
        vblnVFVocsSelected = (mshoMenuStep >= 3)
        vblnVFVocsAvailable = (mshoMenuStep = 1 Or mshoMenuStep = 2)
        vblnVFAvailable = (mshoMenuStep >= 1 And mshoMenuStep <= 4 And veintForm <> modForms.genuForm.DBEdit)
        vblnVFSelected = (mshoMenuStep >= 1)
        vblnVFDocOpen = (mshoMenuStep = 5 Or veintForm = modForms.genuForm.DBEdit)

#End Region 'Definitions: WhichMenusAvailable

        ' At step 0 the info symbol appears only while a new-user or conversion form is shown, and
        ' the dictionary symbol is hidden. From step 1 on, the info symbol is always shown and the
        ' dictionary symbol follows whether a dictionary is installed.
        Select Case mshoMenuStep

            Case 0
                'only accessible file list menus available (If allowed)
                Select Case veintForm

                    Case modForms.genuForm.NewUser, modForms.genuForm.AskConvert, modForms.genuForm.ConvertVT1, modForms.genuForm.ConvertVT2
                        mSymbolsLeft.Show(clsImageButton.menuType.FrameInfo, False)

                    Case Else
                        mSymbolsLeft.Hide(clsImageButton.menuType.FrameInfo, False)

                End Select
                mSymbolsLeft.Hide(clsImageButton.menuType.FrameDict, False)

            Case Else
                mSymbolsLeft.Show(clsImageButton.menuType.FrameInfo, False)
                mSymbolsLeft.SetVisible(clsImageButton.menuType.FrameDict, gInstallInfo.mblnDictInstalled, False)

        End Select

        ' With an active file, these captions carry its name from FileWithoutSuffix(True). The
        ' download caption also carries the folder and FileWithoutSuffix(False). Without a file
        ' the plain captions are restored, so no stale name stays behind.
        If Not mAct Is Nothing Then
            mAct.mVF.CalcNVoc()
            mmuFileNewCopy.Text = Tx(Ty("Neu nach &Vorlage '~1'§08520§"), mAct.FileWithoutSuffix(True))
            mmuEditMedia.Text = Tx(Ty("&Media-Dateien für ~1§06425§"), mAct.FileWithoutSuffix(True))
            mmuEditStyle.Text = Tx(Ty("&Schriftstile für ~1§01889§"), mAct.FileWithoutSuffix(True))
            mmuEditFileInfo.Text = Tx(Ty("&Einstellungen für ~1§01890§"), mAct.FileWithoutSuffix(True))
            mmuToolsCreateDownload.Text = Tx(Ty("Download-Paket erstellen für '~1 - ~2'§08142§"), mAct.mstrFolder, mAct.FileWithoutSuffix(False))
        Else
            mmuFileNewCopy.Text = Ty("Neu nach &Vorlage§08521§")
            mmuEditMedia.Text = Tx(Ty("&Media-Dateien§06426§"))
            mmuEditStyle.Text = Ty("&Schriftstile§01891§")
            mmuEditFileInfo.Text = Ty("&Einstellungen§01892§")
            mmuToolsCreateDownload.Text = Ty("Download-Paket erstellen§08143§")
        End If

        ' The null-conditional read gives Nothing when no file is active, and If treats that as
        ' False. The result is kept in vblnTutUnitActive to decide later between starting and
        ' continuing a tutorial.
        If mAct?.mOpt.mblnTutActive Then
            vblnTutUnitActive = True
            mmuTutUnit.Text = Tx(Ty("Tutorium ~1 &fortsetzen§01893§"), mAct.FileWithoutSuffix(True))
        Else
            vblnTutUnitActive = False
            mmuTutUnit.Text = Ty("Tutorium &fortsetzen§01894§")
        End If

        If gShow.NewUser_Colors Then
            mmuUserSettings.Text = Ty("Name, &Sprache, Farbschema, Passwort§08364§")
        Else
            mmuUserSettings.Text = Ty("Name, &Sprache, Passwort§08365§")
        End If

        ' Refreshes the Info submenu entries for the active file before the top-level Info menu's
        ' visibility is decided below.
        HelpOnFileRefresh()

        SetCtrVisible(mmuFile, vblnVFAvailable)
        SetCtrVisible(mmuFileNew, vblnVFAvailable And gShow.FileNew)
        SetCtrVisible(mmuFileNewCopy, vblnVFAvailable And gShow.FileNew)
        ' Within steps 1–4, Not vblnVFVocsAvailable holds only at steps 3–4. So Edit shows with
        ' open entries, or at steps 1–2 only when media collections may be created or edited.
        SetCtrVisible(mmuEdit, vblnVFAvailable And gShow.AnyEdit And
                              (gShow.CreateMediaColls Or gShow.EditMediaColls Or Not vblnVFVocsAvailable))
        SetCtrVisible(mmuUnit, vblnVFAvailable And Not vblnVFVocsAvailable)
        SetCtrVisible(mmuSettings, vblnVFAvailable And gShow.AnySettings)
        SetCtrVisible(mmuUser, vblnVFAvailable)
        SetCtrVisible(mmuExtra, vblnVFAvailable And gShow.AnyExtra)
        SetCtrVisible(mmuOnline, vblnVFSelected)
        SetCtrVisible(mmuSymbol, vblnVFSelected)
        SetCtrVisible(mmuSepSymbol1, vblnVFVocsSelected)
        SetCtrVisible(mmuInfo, vblnVFSelected)
        ' Without tools access the Tools menu's visibility is not touched here at all.
        If gAccess.Tools Then SetCtrVisible(mmuTools, vblnVFAvailable)

        ' Filter_MdiChild, Title and TutUnit enable every top-level menu. Training, Connect,
        ' Crossword, Memo and DBEdit leave only Extra, Online and Info enabled. Any other form
        ' leaves only Info, with the software-info item disabled. That item stays disabled because
        ' this path returns before mmuInfoSoftware is set again below.
        Select Case veintForm

            Case _
                modForms.genuForm.Filter_MdiChild,
                modForms.genuForm.Title, modForms.genuForm.TutUnit
                'not selected V+files/ courses
                mmuFile.Enabled = True
                mmuEdit.Enabled = True
                mmuUnit.Enabled = True
                mmuSettings.Enabled = True
                mmuUser.Enabled = True
                mmuExtra.Enabled = True
                mmuOnline.Enabled = True
                mmuInfo.Enabled = True

            Case modForms.genuForm.Training, modForms.genuForm.Connect, modForms.genuForm.Crossword, modForms.genuForm.Memo,
                modForms.genuForm.DBEdit
                'open
                mmuFile.Enabled = False
                mmuEdit.Enabled = False
                mmuUnit.Enabled = False
                mmuSettings.Enabled = False
                mmuUser.Enabled = False
                mmuExtra.Enabled = True
                mmuOnline.Enabled = True
                mmuInfo.Enabled = True

                mSymbolsLeft.Hide(clsImageButton.menuType.FrameEdit, False)

            Case Else
                mmuFile.Enabled = False
                mmuEdit.Enabled = False
                mmuUnit.Enabled = False
                mmuSettings.Enabled = False
                mmuUser.Enabled = False
                mmuExtra.Enabled = False
                mmuOnline.Enabled = False
                mmuInfo.Enabled = True
                mmuInfoSoftware.Enabled = False

                mSymbolsLeft.Hide(clsImageButton.menuType.FrameEdit, False)

        End Select

        'TaskNewCont
        mTasksNewCont(clsTaskNewCont.menuType.Download).mblnEnabled = vblnVFAvailable
        ' Each task-panel entry gets its enabled flag from the same step flags. The panel is then
        ' invalidated so it repaints with the new states.
        mTasksNewCont(clsTaskNewCont.menuType.PremiumDownload).mblnEnabled = vblnVFSelected
        mTasksNewCont(clsTaskNewCont.menuType.Dict).mblnEnabled = vblnVFSelected
        mTasksNewCont(clsTaskNewCont.menuType.TextFile).mblnEnabled = vblnVFVocsOpen
        mTasksNewCont(clsTaskNewCont.menuType.Edit).mblnEnabled = mshoMenuStep >= 3
        picTaskNewCont.Invalidate()

        ' The first group falls through without a refresh, and the second refreshes the left
        ' symbols and goes on. Any other form refreshes and returns, so recent-file entries, file
        ' menu items, Extra, Tools and the right symbol bar keep whatever state they had before.
        Select Case veintForm

            Case modForms.genuForm.Filter_MdiChild, modForms.genuForm.Title, modForms.genuForm.TutUnit

            Case modForms.genuForm.Training, modForms.genuForm.Connect, modForms.genuForm.Crossword, modForms.genuForm.Memo,
                 modForms.genuForm.DBEdit
                mSymbolsLeft.Refresh(0)

            Case Else
                mSymbolsLeft.Refresh(0)
                Exit Sub

        End Select

        ' Every recent-file entry shares one enabled state. The loop expects mmuLoadLast to hold
        ' indexes 1 to 10.
        Dim blnLoadAllowed As Boolean = PicFileAllowsVFileLoad()
        For i = 1 To 10
            mmuLoadLast(i).Enabled = blnLoadAllowed
        Next i

        ' Item-level File, Edit, Unit, Settings and User states are set only while no document is
        ' open. At step 5, or with DBEdit, they keep their earlier values.
        Select Case vblnVFDocOpen
            Case False
                With Me
                    .mmuFileNew.Enabled = vblnVFAvailable
                    .mmuFileNewCopy.Enabled = vblnVFVocsOpen
                    .mmuLoad.Enabled = vblnVFAvailable
                    .mmuClose.Enabled = vblnVFVocsOpen
                    .mmuSaveAs.Enabled = vblnVFVocsOpen
                    .mmuImport.Enabled = vblnVFAvailable
                    .mmuImportVT_2.Enabled = vblnVFAvailable
                    .mmuImportTextFile.Enabled = vblnVFVocsOpen
                    .mmuImportWeb.Enabled = vblnVFAvailable
                    .mmuImportPremium.Enabled = vblnVFAvailable
                    .mmuImportExtract.Enabled = vblnVFAvailable
                    .mmuExport.Enabled = vblnVFVocsOpen
                    .mmuExportSwap.Visible = vblnVFVocsOpen And gShow.ExportSwap(mAct)
                    .mmuPrintCards.Enabled = vblnVFVocsOpen
                    .mmuPrintList.Enabled = vblnVFVocsOpen
                    .mmuSmartAudio.Enabled = vblnVFVocsOpen
                    .mmuSmartMobile.Enabled = vblnVFVocsOpen
                    .mmuExit.Enabled = vblnVFAvailable

                    .mmuEditVoc.Enabled = vblnVFVocsOpen
                    .mmuEditMedia.Enabled = vblnVFVocsOpen
                    mSymbolsLeft.SetVisible(clsImageButton.menuType.FrameEdit, vblnVFVocsOpen, False)
                    .mmuEditStyle.Enabled = vblnVFVocsOpen
                    .mmuEditFileInfo.Enabled = vblnVFVocsOpen

                    .mmuSepEditMediaColls.Enabled = vblnVFAvailable
                    .mmuEditMediaColls.Enabled = vblnVFAvailable
                    .mmuEditCreateMedColls.Enabled = vblnVFAvailable
                    .mmuEditGrammarInfo.Enabled = vblnVFAvailable

                    .mmuUnitStart.Enabled = vblnVFVocsOpen
                    ' While entries are open, exactly one of new tutorial and continue tutorial is
                    ' enabled, depending on whether the active file has a running tutorial.
                    .mmuTutNew.Enabled = vblnVFVocsOpen And Not vblnTutUnitActive
                    .mmuTutUnit.Enabled = vblnVFVocsOpen And vblnTutUnitActive
                    ' The give-up separator and item appear only while the tutorial form itself is
                    ' the active child.
                    .mmuSepTutGiveUp.Visible = (vblnVFVocsOpen And
                                             veintForm = modForms.genuForm.TutUnit)
                    .mmuTutGiveUp.Visible = (vblnVFVocsOpen And
                                             veintForm = modForms.genuForm.TutUnit)

                    .mmuSettingsOptions.Enabled = vblnVFAvailable
                    .mmuSettingsOutput.Enabled = vblnVFAvailable
                    .mmuSettingsTemplates.Enabled = vblnVFAvailable
                    .mmuSettingsSysLearn.Enabled = vblnVFAvailable
                    .mmuSettingsSysTut.Enabled = vblnVFAvailable
                    .mmuSettingsColors.Enabled = vblnVFAvailable

                    .mmuUserSettings.Enabled = vblnVFAvailable
                    .mmuUserInfo.Enabled = vblnVFAvailable
                    .mmuUserHallOfFame.Enabled = vblnVFAvailable
                    .mmuUserClearResults.Enabled = vblnVFVocsOpen
                    .mmuChangeUser.Enabled = vblnVFAvailable
                End With
                ' Continue is enabled when the user's training folder holds a file named after the
                ' file's train file plus "_*" and the V5 suffix. The next line covers the case
                ' with no active file, so every path gets a value.
                If mAct IsNot Nothing Then _
                    mmuUnitContinue.Enabled =
                    FileExists(gUser.mstrPathTrain, mAct.mVF.mstrTrainFile & "_*" & gstrSUFFIX_TU(genuVersion.V5))
                If mAct Is Nothing Then mmuUnitContinue.Enabled = False

        End Select

        'Extra
        With Me
            ' Reached only for the two listed form groups, because other forms return earlier.
            .mmuExtraDict.Enabled = vblnVFSelected

            .mmuOnlineUpdateCheck.Enabled = vblnVFAvailable

            .mmuInfoSoftware.Enabled = vblnVFSelected
        End With

        If gAccess.Tools Then
            ' Importing UI needs steps 1–2, and building a download package needs a file's entries
            ' open (steps 3–4).
            Me.mmuToolsImportUI.Enabled = vblnVFVocsAvailable
            Me.mmuToolsCreateDownload.Enabled = vblnVFVocsOpen
        End If

        If gUser IsNot Nothing Then UserLevel = gUser.meintProgramLevel

        ' Both symbol bars are redrawn last, so every Show, Hide and SetVisible call above, which
        ' passes False, takes effect together.
        mSymbolsLeft.Refresh(0)
        mSymbolsRight.Refresh(0)

    End Sub

    ''' <summary>
    ''' The stored id drives the bookmark symbol on the right bar. A value of 0 or less hides it. A
    ''' positive value needs mAct to be set, because the bookmark state is looked up in its
    ''' filter/sort list.
    ''' </summary>
    Friend Property BookVocID As Integer
        Get
            Return mintBookVocID
        End Get
        Set(value As Integer)

            Dim vFilterSort As clsFilterSort

            mintBookVocID = value
            If mintBookVocID <= 0 Then
                mSymbolsRight.Hide(clsImageButton.menuType.FrameBookmark, True)
                Exit Property

            Else
                vFilterSort = mAct.mFilterSorts.ItemOfVocID(mintBookVocID, False)
                ' Example: setting 12 when entry 12 is bookmarked gives state 1 and a tooltip with
                ' the number that offers removal. If it is not bookmarked, or not found, the
                ' result is state 0 and a tooltip that offers setting it. The symbol is shown in
                ' both cases.
                If vFilterSort IsNot Nothing AndAlso vFilterSort.Bookmark Then
                    With mSymbolsRight(clsImageButton.menuType.FrameBookmark)
                        .State = 1
                        .ToolTip = Tx(Ty("Lesezeichen für V+eintrag Nr. ~1 gesetzt (Klick = löschen)§01896§"), CultStr(mintBookVocID, True))

                    End With
                Else
                    With mSymbolsRight(clsImageButton.menuType.FrameBookmark)
                        .State = 0
                        .ToolTip = Tx(Ty("Lesezeichen für V+eintrag Nr. ~1 (Klick = setzen)§01895§"), CultStr(mintBookVocID, True))
                    End With
                End If
                mSymbolsRight.Show(clsImageButton.menuType.FrameBookmark, True)
            End If
        End Set
    End Property

    Friend Property CorrectVocID As Integer
        Get
            Return mintCorrectVocID
        End Get
        Set(value As Integer)
            mintCorrectVocID = value
            ' Visibility is recomputed on every set, whatever the value: the correct symbol
            ' appears only at step 5 and only while DBEdit is not the active child.
            mSymbolsLeft.SetVisible(clsImageButton.menuType.FrameCorrect,
                                    (mshoMenuStep = 5 And ActiveChildForm() <> modForms.genuForm.DBEdit), True)
            With mSymbolsLeft(clsImageButton.menuType.FrameCorrect)
                ' A positive id puts the entry number in the tooltip, and 0 or less falls back to
                ' the general tooltip.
                If mintCorrectVocID > 0 Then _
                    .ToolTip = Tx(Ty("V+eintrag Nr. ~1 bearbeiten / korrigieren§01897§"), CultStr(mintCorrectVocID, True)) _
                Else _
                    .ToolTip = Ty("V+einträge bearbeiten / korrigieren§08144§")
            End With
        End Set
    End Property

    ''' <summary>
    '''   returns the Genuine-VT-Form-Constant of the Form loaded most recently in the Frame into its client area
    '''   returns .None if no Form is loaded yet
    ''' </summary>
    Friend Function ActiveChildForm() As modForms.genuForm
        ' Expects the current child to sit at index 0 of pnlClient. Its control name is mapped
        ' back to the form constant, and any exception during lookup is reported as None.
        Try
            If pnlClient.Controls.Count = 0 Then Return modForms.genuForm.None
            Return modForms.FormOfName(pnlClient.Controls(0).Name, False, False)
        Catch ex As Exception
            Return modForms.genuForm.None
        End Try
    End Function

    Friend Function ActiveChildControl() As Control
        ' Returns the same control that ActiveChildForm identifies, or Nothing when the panel is
        ' empty or the access throws.
        Try
            If pnlClient.Controls.Count = 0 Then Return Nothing
            Return pnlClient.Controls(0)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True after telling the user why when there is nothing to work on, so callers can
    ''' stop. Example: an open file whose voc table has 0 rows shows the second message and returns
    ''' True. An exception while reading mAct.mVF or its table is treated the same way as an empty
    ''' file.
    ''' </summary>
    Friend Function NoFileOrVocs() As Boolean

        Try

            If mAct Is Nothing Then
                MsgBoxWithProgramTitle(Ty("Bitte öffnen Sie zuerst eine V+datei!§01898§"), MsgBoxStyle.OkOnly)
                Return True
            ElseIf mAct.mVF.mdtabVoc.Rows.Count <= 0 Then
                MsgBoxWithProgramTitle(Ty("Diese V+datei enthält noch keine V+einträge!§01899§"), MsgBoxStyle.OkOnly)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBoxWithProgramTitle(Ty("Diese V+datei enthält noch keine V+einträge!§01900§"), MsgBoxStyle.OkOnly)
            Return True
        End Try

    End Function

    Friend Sub ShutDown()
        ' Goes through the Exit menu's click handler so that shutting down follows the same path
        ' as the menu command.
        mmuExit_Click(mmuExit, New EventArgs)
    End Sub

    Friend Sub HelpOnFileRefresh()

        ' Captions are rewritten only when a file is active. Otherwise the old captions stay, but
        ' the items are hidden below.
        Dim blnFileSelected As Boolean = (Not mAct Is Nothing)

        If blnFileSelected Then
            mmuInfoVF.Text = Tx("~1 - ~2", mAct.FileWithoutSuffix(True), Ty("I&nfo§01901§"))
            mmuInfoAbbrev.Text = Tx("~1 - ~2", mAct.FileWithoutSuffix(True), Ty("&Abkürzungen§01902§"))
        End If
        ' The abbreviations entry is enabled only when the active file has a non-empty
        ' abbreviation text.
        mmuInfoAbbrev.Enabled = (mAct IsNot Nothing AndAlso mAct.mVF IsNot Nothing AndAlso mAct.mVF.mstrAbbrev <> "")

        mmuInfoVF.Visible = gShow.InfoVF AndAlso blnFileSelected
        mmuInfoAbbrev.Visible = gShow.InfoAbbrev AndAlso blnFileSelected

        ' AndAlso binds tighter than OrElse. The separator shows when either info entry is allowed
        ' and a file is active, or whenever the music entry is visible.
        mmuSepInfoVF.Visible = (gShow.InfoVF OrElse gShow.InfoAbbrev) AndAlso blnFileSelected OrElse
                               mmuInfoMusic.Visible

        If Not mAct Is Nothing AndAlso Not mAct.mVF Is Nothing Then
            gFontMap.RefreshHelp(mAct.mVF, mmuSepInfoFontMap, mmuInfoFontMap)
        Else
            gFontMap.ClearHelp(mmuSepInfoFontMap, mmuInfoFontMap)
        End If

    End Sub

#End Region 'Dim
#Region "FileDir"

    Private Sub picFileDir_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) _
        Handles picFileDir.Layout
        ' Skipped before initialisation, while minimised, and for layout passes that don't concern
        ' picFileDir. Once the list has been built, it marks it visible, refreshes its scrollbar
        ' and repaints.
        If Not mblnInitializeDone Then Exit Sub
        If WindowState = FormWindowState.Minimized Then Exit Sub 'no painting at all if minimized

        If Not LayoutAffectsControl(e, picFileDir) Then Exit Sub

        If Me.Visible AndAlso Not mFileDir Is Nothing AndAlso mFileDir.blnMade Then
            mFileDir.blnVisible = True
            mFileDir.RefreshVsbFileDir(mFileDirStyles, "")
            picFileDir.Invalidate()
        End If

    End Sub

    Private Sub picFileDir_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles picFileDir.MouseDown
        Dim vFileDirEntry As clsFileDirEntry
        Dim vPath As String
        Dim vblnEnabled As Boolean
        Dim vblnSetEnabled As Boolean
        Dim i As Integer
        Dim vintLoc As Integer
        Dim pstrFolder As String
        Dim vblnSaveToPersParentDirExists As Boolean

        ' The hit-tested entry under the mouse decides the action, and a click on empty space does
        ' nothing.
        vFileDirEntry = mFileDir.FileDirEntry(e)
        If vFileDirEntry Is Nothing Then Exit Sub

        ' Creating, deleting, copying or moving folders and files is allowed only while no child,
        ' the title, the filter or the tutorial form is shown. Otherwise those actions play the
        ' error sound.
        Select Case ActiveChildForm()

            Case modForms.genuForm.Filter_MdiChild, modForms.genuForm.TutUnit, modForms.genuForm.None, modForms.genuForm.Title
                vblnEnabled = True

            Case Else
                vblnEnabled = False

        End Select
        vblnSetEnabled = vblnEnabled

        If vFileDirEntry.IsFolder Then

            If vFileDirEntry.IsFolderNew Then
                'new VFolder
                If Not vblnSetEnabled Then
                    clsAudio.PlayErrorSound()
                    Exit Sub
                End If
                ' The hover highlight is cleared before another dialog or action takes over the
                ' screen.
                mFileDir.pic_MouseLeave(picFileDir, False, mFileDirStyles)
                cmuVPathAdd_Click(Nothing, Nothing)
                Exit Sub

            ElseIf vFileDirEntry.IsFolderDownload Then
                'download VFolder
                If Not vblnSetEnabled Then
                    clsAudio.PlayErrorSound()
                    Exit Sub
                End If
                mFileDir.pic_MouseLeave(picFileDir, False, mFileDirStyles)
                ' A click on the download folder entry imports from the web only when that menu
                ' item is enabled. Otherwise the click just falls through.
                If mmuImportWeb.Enabled Then
                    mmuImportWeb_Click(Nothing, Nothing)
                End If

            Else

                ' not 'NewVFolder': regular VFolder
                If e.Button = MouseButtons.Left Then
                    'load VFolder: switch to loading mode 'File'
                    pstrFolder = mstrFolder

                    ' pstrFolder holds the folder selected before the click. Filter and tutorial
                    ' forms first save options and dispose via SaveVFOptAndDispose. Any other form
                    ' with content refuses the switch.
                    Select Case ActiveChildForm()
                        Case modForms.genuForm.None, modForms.genuForm.Title
                            'do nothing, no prob
                        Case modForms.genuForm.Filter_MdiChild, modForms.genuForm.TutUnit
                            'may have prob
                            SaveVFOptAndDispose()
                        Case Else
                            'not a valid form to use this....
                            clsAudio.PlayErrorSound()
                            Exit Sub
                    End Select

                    ' Clicking the already selected folder deselects it: it clears the folder and
                    ' the status language, disposes the active file and goes back to step 1. A
                    ' different folder is selected and the menus move to step 2.
                    If vFileDirEntry.mstrFolder = pstrFolder Then
                        'toggle (click on form already selected)
                        mstrFolder = ""
                        gStatus.mstrLang = ""
                        gStatus.Show(mAct, gUser)
                        If Not mAct Is Nothing Then
                            mAct.Dispose()
                            mAct = Nothing
                        End If
                        SetMenuStep(True, 1, False)
                    Else
                        gStatus.mstrLang = vFileDirEntry.mstrFolder
                        gStatus.Show(mAct, gUser)
                        mstrFolder = vFileDirEntry.mstrFolder
                        SetMenuStep(True, 2, False)

                    End If
                End If
                If e.Button = MouseButtons.Right Then
                    'Popup-Menu: Delete folder (only if empty)
                    If Not gShow.Frame_CmuVPath Then Exit Sub
                    If Not vblnSetEnabled Then
                        clsAudio.PlayErrorSound()
                        Exit Sub
                    End If
                    ' Delete is offered only if the folder holds no files in any location checked.
                    ' Locations 0–2 are checked, but Common is skipped when voc and course paths
                    ' are the same, and missing paths are skipped. Example: one file found in any
                    ' checked path disables delete.
                    vblnSaveToPersParentDirExists = True
                    For i = 0 To 2
                        vintLoc = i
                        'If voclocation differs from courseloc, only voclocation is of interest
                        If vintLoc = clsFile.menuLocation.Common And Not gInstallInfo.PathsDiffer(clsFile.menuFolder.Voc) Then _
                            Continue For

                        vPath = PathAndFile(gInstallInfo.Path(vintLoc, clsFile.menuFolder.Voc, gUser), vFileDirEntry.mstrFolder)
                        If Not PathExists(vPath) Then Continue For
                        If FileExists(vPath, "*.*") Then
                            vblnSaveToPersParentDirExists = False
                            Exit For
                        End If
                    Next i
                    cmuVPathDelete.Enabled = vblnSaveToPersParentDirExists

                    mPopupFileDirEntry = vFileDirEntry
                    ' The popup opens at the left edge one folder row below the click, clamped so
                    ' it never starts below the list's bottom.
                    Me.cmsVPath.Show(picFileDir, 0, MinInt(picFileDir.Height, e.Y + mFileDirStyles.mDirStyle(0).mintHeight))
                End If
            End If
        Else

            ' VFile
            If vFileDirEntry.IsFileNew Then
                'new VFile
                If Not vblnSetEnabled Then
                    clsAudio.PlayErrorSound()
                    Exit Sub
                End If
                ' A click on the new-file entry clears the hover and starts the same flow as the
                ' File New menu.
                mFileDir.pic_MouseLeave(picFileDir, False, mFileDirStyles)
                mmuFileNew_Click(Nothing, Nothing)
                Exit Sub
            End If

            ' A left click loads the file only when PicFileAllowsVFileLoad permits it, the same
            ' condition that enables the recent-file entries.
            If e.Button = MouseButtons.Left Then
                'load VFile: switch to loading mode 'Vocs'

                If PicFileAllowsVFileLoad() Then
                    VFileLoad(vFileDirEntry)
                End If

            ElseIf e.Button = MouseButtons.Right Then
                'Popup-Menu: Delete file/ folder
                If Not gShow.Frame_CmuVFile Then Exit Sub
                If Not vblnSetEnabled Then
                    clsAudio.PlayErrorSound()
                    Exit Sub
                End If

                mPopupFileDirEntry = vFileDirEntry

                cmuVFileCopy.Enabled = gAccess.AllowsCopyVF(False)

                cmuVFileCopy.Enabled = gAccess.AllowsCopyVF(False)

                ' When voc and course paths differ, installed files can't be renamed, deleted,
                ' moved or copied by name. Move-private works only from Common, and move-public
                ' only from Personal. When the paths are the same, all of these are enabled, and
                ' private/public depend only on whether the file is Personal.
                If gInstallInfo.PathsDiffer(clsFile.menuFolder.Voc) Then
                    'coursefiles differ from vocfiles
                    cmuVFileRename.Enabled = (vFileDirEntry.meintLocation <> clsFile.menuLocation.Installed)
                    cmuVFileDelete.Enabled = (vFileDirEntry.meintLocation <> clsFile.menuLocation.Installed)
                    cmuVFileMoveFolder.Enabled = (vFileDirEntry.meintLocation <> clsFile.menuLocation.Installed)
                    cmuVFileMovePrivate.Enabled = (vFileDirEntry.meintLocation = clsFile.menuLocation.Common)
                    cmuVFileMovePublic.Enabled = (vFileDirEntry.meintLocation = clsFile.menuLocation.Personal)
                    cmuVFileCopyFolder.Enabled = (vFileDirEntry.meintLocation <> clsFile.menuLocation.Installed)
                    cmuVFileCopyPrivate.Enabled = (vFileDirEntry.meintLocation <> clsFile.menuLocation.Personal)
                    cmuVFileCopyPublic.Enabled = (vFileDirEntry.meintLocation <> clsFile.menuLocation.Common)
                    cmuVFileCopyName.Enabled = (vFileDirEntry.meintLocation <> clsFile.menuLocation.Installed)
                Else
                    cmuVFileRename.Enabled = True
                    cmuVFileDelete.Enabled = True
                    cmuVFileMoveFolder.Enabled = True
                    cmuVFileMovePrivate.Enabled = (vFileDirEntry.meintLocation <> clsFile.menuLocation.Personal)
                    cmuVFileMovePublic.Enabled = (vFileDirEntry.meintLocation = clsFile.menuLocation.Personal)
                    cmuVFileCopyFolder.Enabled = True
                    cmuVFileCopyPrivate.Enabled = (vFileDirEntry.meintLocation <> clsFile.menuLocation.Personal)
                    cmuVFileCopyPublic.Enabled = (vFileDirEntry.meintLocation = clsFile.menuLocation.Personal)
                    cmuVFileCopyName.Enabled = True
                End If

                ' Uses the file row height from style 1, where folder popups use style 0.
                Me.cmsVFile.Show(picFileDir, 0, MinInt(picFileDir.Height, e.Y + mFileDirStyles.mDirStyle(1).mintHeight))

            End If
        End If

    End Sub

    Private Sub picFileDir_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles picFileDir.MouseEnter
        ' Only while the file list is in use (step 3 or less) and the frame already has focus is
        ' focus moved to the list's scrollbar. This avoids stealing focus from other windows.
        If mshoMenuStep <= 3 AndAlso Me.ContainsFocus Then SecureSetFocus(vsbFileDir)
    End Sub

    Private Sub picFileDir_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles picFileDir.MouseLeave

        'sets focus to main element
        If mshoMenuStep <= 3 AndAlso Me.ContainsFocus AndAlso Not ActiveChildControl() Is Nothing Then
            SecureSetFocus(ActiveChildControl())
        End If

        mFileDir.pic_MouseLeave(picFileDir, False, mFileDirStyles)

    End Sub

    Private Sub picFileDir_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles picFileDir.MouseMove

        ' Hover tracking and tooltips are delegated to the list object with the shared styles and
        ' ToolTip1.
        mFileDir.pic_MouseMove(sender, e, mFileDirStyles, True, False, False, ToolTip1)

    End Sub

    Private Sub picFileDir_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles picFileDir.Paint
        ' The list draws itself with the selected folder and the active file as context.
        mFileDir.Show(e.Graphics, mFileDirStyles, mstrFolder, mAct)
    End Sub

    Private Sub mmuInfoCredits_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mmuInfoCredits.Click
        SuperPause()
        Call My.Forms.frmCredits.CallShow()
    End Sub

    Private Sub vsbFileDir_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles vsbFileDir.ValueChanged
        ' Any scroll change repaints the list, except during initialisation.
        If Not mblnInitializeDone Then Exit Sub
        picFileDir.Invalidate()
    End Sub

#End Region 'FileDir

#Region "FrameTasks"

    ''' <summary>
    ''' Maps the frame's output tasks to the output module's task kinds. Any other task gives None,
    ''' which callers can test for.
    ''' </summary>
    Private Function OutputFrameTaskOfTask(ByVal veintTask As clsTaskFrame.menuType) As clsTaskOutput.menuType
        Select Case veintTask
            Case clsTaskFrame.menuType.PrintCard
                Return clsTaskOutput.menuType.PrintCard
            Case clsTaskFrame.menuType.PrintList
                Return clsTaskOutput.menuType.PrintList
            Case clsTaskFrame.menuType.SmartAudio
                Return clsTaskOutput.menuType.SmartAudio
            Case clsTaskFrame.menuType.SmartMobile
                Return clsTaskOutput.menuType.SmartMobile
            Case Else
                'no other kind of task allowed
                Return clsTaskOutput.menuType.None
        End Select
    End Function

#End Region 'FrameTasks

#Region "positioning of Forms as MDIchildren"

    Friend Sub ModalFormCentre(ByVal frm As System.Windows.Forms.Form)
        Dim intL As Integer
        Dim intT As Integer

        ' Example: with the frame at Left 100 and Width 800 and a form 400 wide, the left edge
        ' becomes 100 + 400 \ 2 = 300. Integer division keeps whole pixels. When the frame is
        ' hidden, the primary screen's working area is used instead.
        If Not Me Is Nothing AndAlso Me.Visible Then
            'centre wrt current Frame
            intL = Me.Left + (Me.Width - frm.Width) \ 2
            intT = Me.Top + (Me.Height - frm.Height) \ 2
        Else
            'no Frame: centre wrt screen
            intL = Screen.PrimaryScreen.WorkingArea.Left + (Screen.PrimaryScreen.WorkingArea.Width - frm.Width) \ 2
            intT = Screen.PrimaryScreen.WorkingArea.Top + (Screen.PrimaryScreen.WorkingArea.Height - frm.Height) \ 2
        End If
        SetBoundsLocation(frm, intL, intT)

    End Sub

    Friend Sub SecureMoveFrm(ByVal frm As Form,
                             ByVal vintL_Px As Integer, ByVal vintT_Px As Integer,
                             ByVal vintW_Px As Integer, ByVal vintH_Px As Integer,
                             ByVal vblnInsideScreen As Boolean)
        'moves Frm to given parameters
        'if vblnInsideScreen=True: moves Frm inside screen

        Try

            ' A width or height of Pix(8) or less counts as unusable input, and the form's current
            ' bounds are kept in full.
            If vintW_Px <= Pix(8) Or vintH_Px <= Pix(8) Then
                'MiscSettings.ClientOpt not ready read: use default values
                vintW_Px = frm.Width
                vintH_Px = frm.Height
                vintL_Px = frm.Left
                vintT_Px = frm.Top
            End If

            ' Clamping keeps at least Pix(8) of the form inside the area. MDI children are clamped
            ' to the frame's client size, and other forms to the primary screen bounds. Example
            ' with p = Pix(8), width 300 and client width 1000: a left of -400 becomes p - 300,
            ' and 1200 becomes 1000 - p.
            If vblnInsideScreen Then
                If Not frm.MdiParent Is Nothing Then
                    vintL_Px = MinMaxInt(vintL_Px, Pix(8) - vintW_Px, gfrmFrame.ClientWidth() - Pix(8))
                    vintT_Px = MinMaxInt(vintT_Px, Pix(8) - vintH_Px, gfrmFrame.ClientHeight() - Pix(8))
                Else
                    vintL_Px = MinMaxInt(vintL_Px, Pix(8) - vintW_Px, Screen.PrimaryScreen.Bounds.Width - Pix(8))
                    vintT_Px = MinMaxInt(vintT_Px, Pix(8) - vintH_Px, Screen.PrimaryScreen.Bounds.Height - Pix(8))
                End If
            End If

            ' Any exception from the size helpers or SetBounds is swallowed, and the form then
            ' keeps its previous bounds.
            frm.SetBounds(vintL_Px, vintT_Px, vintW_Px, vintH_Px)

        Catch ex As Exception

        End Try

    End Sub

#End Region 'positioning of Forms as MDIchildren

End Class
