' Converts data from an older V3 installation into the running installation's folders. Each
' settings or configuration file is read by its matching options class and saved under the new
' path only when loading returns 0, while media files are copied or moved. Choosing a main folder
' in txtMainPath checks whether it is an installation, fills lstAccounts and decides which of the
' data and voc tab pages to show. Choosing a voc folder fills lstVoc with the V3 voc files found
' there and in its subfolders, and cmdConvertVoc_Click then converts the checked entries. The
' handlers share state through mInstallInfoSource, mstrMainPath, mstrVocPath, mblnChangingTab and
' the list contents.
Option Explicit On
Option Strict On

Partial Friend Class frmConvertVT3
    Inherits System.Windows.Forms.Form

#Region "Properties"

#End Region

#Region "Members"

#End Region

#Region "File Conversion: Specific Functions"

    ''' <summary>
    ''' Loads the V3 media index from the old path with its index suffix removed; if the index does
    ''' not load, the collection is disposed and no new file is written. Only the listed Hebrew and
    ''' Greek audio indexes have their text converted to Unicode with the matching old encoding, and
    ''' every other index is saved unchanged. Each name appears in two capitalisations as separate
    ''' cases. SaveIndexAsAndDispose both writes the new file and releases the collection, so
    ''' colMedia must not be used after it.
    ''' </summary>
    Private Sub ConvertMediaIndex(ByVal vstrOldPathFile As String, _
                                  ByVal vstrNewPathFile As String)
        Const mintVersion As genuVersion = genuVersion.V3
        Dim colMedia As New clsMediaColl(clsVF.menuAuthorType.Publisher, _
                                         mintVersion, _
                                         NoSuffix(vstrOldPathFile, _
                                                  gstrSUFFIX_MI(mintVersion), False), _
                                         True)
        If Not colMedia.IndexLoaded Then
            colMedia.Dispose()
            Return
        End If
        Select Case NoSuffix(FileOf(vstrOldPathFile), _
                             gstrSUFFIX_MI(mintVersion), False)
            Case "Audio-He-BwHeb-W-V3Th", "Audio-He-Bwheb-W-V3Th", "Demo-Audio-He-V3Th"
                colMedia.ConvertToUnicode(clsISOLang.OldHebrew_BWHEB_OLD)
            Case "Audio-Gr-BwGrk-W-V3Th", "Audio-Gr-Bwgrk-W-V3Th", "Demo-Audio-Gr-V3Th"
                colMedia.ConvertToUnicode(clsISOLang.OldGreek_BWGRK_OLD)
        End Select
        colMedia.SaveIndexAsAndDispose(vstrNewPathFile)
    End Sub

    ''' <summary>
    ''' Acts only when the source exists and the destination does not, so an already converted file
    ''' is never overwritten and a second run over the same files does nothing. Copy keeps the
    ''' original, while Move removes it from the old place. Any exception from the copy or move is
    ''' swallowed, and the file is simply left unconverted.
    ''' </summary>
    Private Sub ConvertMediaData(ByVal vstrOldPathFile As String, _
                                 ByVal vstrNewPathFile As String, _
                                 ByVal vblnCopyIt As Boolean)
        If Not (FileExists(vstrOldPathFile) And _
                Not FileExists(vstrNewPathFile)) Then Return
        Try
            If vblnCopyIt Then
                IO.File.Copy(vstrOldPathFile, vstrNewPathFile)
            Else
                IO.File.Move(vstrOldPathFile, vstrNewPathFile)
            End If
        Catch ex As Exception
            ' Keine Daten oder keine Zugriffsrechte: Nicht konvertieren
        End Try
    End Sub

    Private Sub ConvertSetPrintCard(ByVal vstrOldPathFile As String, _
                                    ByVal vstrNewPathFile As String)
        Dim objSetting As New clsPrintCardOpt
        ' The same pattern is used by every ConvertSet method below: the options object reads the
        ' V3 file, and the new file is written only when Load returns 0. Any other result leaves
        ' the destination untouched.
        If objSetting.Load(genuVersion.V3, vstrOldPathFile) = 0 Then
            objSetting.Save(vstrNewPathFile)
        End If
    End Sub

    Private Sub ConvertSetPrintList(ByVal vstrOldPathFile As String, _
                                    ByVal vstrNewPathFile As String)
        Dim objSetting As New clsPrintListOpt
        If objSetting.Load(genuVersion.V3, vstrOldPathFile) = 0 Then
            objSetting.Save(vstrNewPathFile)
        End If
    End Sub

    Private Sub ConvertSetPrintCross(ByVal vstrOldPathFile As String, _
                                     ByVal vstrNewPathFile As String)
        Dim objSetting As New clsPrintCrossOpt
        If objSetting.Load(genuVersion.V3, vstrOldPathFile) = 0 Then
            objSetting.Save(vstrNewPathFile)
        End If
    End Sub

    Private Sub ConvertStysFile(ByVal vstrOldPathFile As String, _
                                ByVal vstrNewPathFile As String)
        Dim objStys As New clsStys
        If objStys.Load(genuVersion.V3, True, vstrOldPathFile, False) = 0 Then
            objStys.Save(vstrNewPathFile)
        End If
    End Sub

    Private Sub ConvertSetImportText(ByVal vstrOldPathFile As String, _
                                     ByVal vstrNewPathFile As String)
        Dim objTextImportOpt As New clsTextImportOpt
        If objTextImportOpt.Load(genuVersion.V3, vstrOldPathFile) = 0 Then
            objTextImportOpt.Save(vstrNewPathFile)
        End If
    End Sub

    Private Sub ConvertSetExportAudio(ByVal vstrOldPathFile As String, _
                                      ByVal vstrNewPathFile As String)
        ' The audio options object is built with Nothing here, so its load and save run without
        ' the argument other callers may supply.
        Dim objAudioOpt As New clsSmartAudioOpt(Nothing)
        If objAudioOpt.Load(genuVersion.V3, vstrOldPathFile) = 0 Then
            objAudioOpt.Save(vstrNewPathFile)
        End If
    End Sub

    Private Sub ConvertSetExportMedia(ByVal vstrOldPathFile As String, _
                                      ByVal vstrNewPathFile As String)
        Dim objExpMediaOpt As New clsCompileMediaOpt
        If objExpMediaOpt.Load(genuVersion.V3, vstrOldPathFile) = 0 Then
            objExpMediaOpt.Save(vstrNewPathFile)
        End If
    End Sub

    Private Sub ConvertSetExportText(ByVal vstrOldPathFile As String, _
                                     ByVal vstrNewPathFile As String)
        Dim objExpTextOpt As New clsTextExportOpt
        If objExpTextOpt.Load(genuVersion.V3, vstrOldPathFile) = 0 Then
            objExpTextOpt.Save(vstrNewPathFile)
        End If
    End Sub

    Private Sub ConvertSetExportVoc(ByVal vstrOldPathFile As String, _
                                    ByVal vstrNewPathFile As String)
        Dim objExpVocOpt As New clsExportDBOpt
        If objExpVocOpt.Load(genuVersion.V3, vstrOldPathFile) = 0 Then
            objExpVocOpt.Save(vstrNewPathFile)
        End If
    End Sub

    Private Sub ConvertSetExportSwap(ByVal vstrOldPathFile As String, _
                                     ByVal vstrNewPathFile As String)
        Dim objExpSwapOpt As New clsExportSwapOpt
        If objExpSwapOpt.Load(genuVersion.V3, vstrOldPathFile) = 0 Then
            objExpSwapOpt.Save(vstrNewPathFile)
        End If
    End Sub

    Private Sub ConvertSetDBTable(ByVal vstrOldPathFile As String, _
                                  ByVal vstrNewPathFile As String)
        Dim objDBTableOpt As New clsDBTableOpt
        If objDBTableOpt.Load(genuVersion.V3, vstrOldPathFile) = 0 Then
            objDBTableOpt.Save(vstrNewPathFile)
        End If
    End Sub

    Private Sub ConvertCfgColors(ByVal vstrOldPathFile As String, _
                                 ByVal vstrNewPathFile As String)
        ' Unlike the other ConvertSet methods, this one checks for the source file itself before
        ' anything is loaded.
        If Not FileExists(vstrOldPathFile) Then Return
        Dim objColors As New clsColors
        If objColors.Load(genuVersion.V3, True, _
                          vstrOldPathFile) = 0 Then
            objColors.Save(vstrNewPathFile)
        End If
    End Sub

#End Region

#Region "File Conversion: File Objects"
' Keine Implicit Conversion V => Vk

    Private Sub ConvertFileDirStyles(ByVal vFileSource As clsFile, _
                                     ByVal vFileDest As clsFile)
        ' The converters in this region take clsFile objects instead of path strings. Each one
        ' checks Exists on the source first and saves only when Load returns 0. Some save to the
        ' clsFile and others to its PathFile, following each class's Save signature.
        Dim objDirStyles As clsDirStyles
        If vFileSource.Exists Then
            objDirStyles = New clsDirStyles(clsChapDirs.menuDirType.ChapDir, False)
            ' Loads with the version of the detected source installation rather than the fixed V3
            ' used by the other converters, so mInstallInfoSource must already be set when this
            ' runs.
            If objDirStyles.Load(mInstallInfoSource.meintVersion, False, _
                                 vFileSource, Nothing) = 0 Then
                objDirStyles.Save(vFileDest)
            End If
        End If
    End Sub

    Private Sub ConvertFileLangInfos(ByVal vFileSource As clsFile, _
                                     ByVal vFileDest As clsFile)
        Dim objLangInfos As clsLangInfos
        If vFileSource.Exists Then
            objLangInfos = New clsLangInfos
            If objLangInfos.Load(genuVersion.V3, False, _
                                 vFileSource) = 0 Then
                objLangInfos.Save(vFileDest)
            End If
        End If
    End Sub

    Private Sub ConvertFilePuzzleChars(ByVal vFileSource As clsFile, _
                                       ByVal vFileDest As clsFile)
        Dim objPuzzleChars As clsPuzzleChars
        If vFileSource.Exists Then
            objPuzzleChars = New clsPuzzleChars
            If objPuzzleChars.Load(genuVersion.V3, False, _
                                   vFileSource) = 0 Then
                objPuzzleChars.Save(vFileDest)
            End If
        End If
    End Sub

    Private Sub ConvertFileSpellWrong(ByVal vFileSource As clsFile, _
                                      ByVal vFileDest As clsFile)
        Dim objSpellWrong As clsSpellWrong
        If vFileSource.Exists Then
            objSpellWrong = New clsSpellWrong
            If objSpellWrong.Load(genuVersion.V3, False, _
                                  vFileSource) = 0 Then
                objSpellWrong.Save(vFileDest)
            End If
        End If
    End Sub

    Private Sub ConvertFileTrainDef(ByVal vFileSource As clsFile, _
                                    ByVal vFileDest As clsFile)
        Dim objTrainDef As clsTrainDef
        If vFileSource.Exists Then
            objTrainDef = New clsTrainDef
            If objTrainDef.Load(genuVersion.V3, False, _
                                vFileSource) = 0 Then
                objTrainDef.Save(vFileDest)
            End If
        End If
    End Sub

    Private Sub ConvertFileTutor(ByVal vFileSource As clsFile, _
                                 ByVal vFileDest As clsFile)
        Dim objTutor As clsTutor
        If vFileSource.Exists Then
            objTutor = New clsTutor
            If objTutor.Load(genuVersion.V3, False, _
                             vFileSource) = 0 Then
                objTutor.Save(vFileDest)
            End If
        End If
    End Sub

    Private Sub ConvertFilePrinter(ByVal vFileSource As clsFile, _
                                   ByVal vFileDest As clsFile)
        Dim objPrinter As clsPrinter
        If vFileSource.Exists Then
            objPrinter = New clsPrinter
            If objPrinter.Load(genuVersion.V3, _
                               True, vFileSource) = 0 Then
                ' The printer settings are saved by path string, not by clsFile, unlike the loader
                ' call above.
                objPrinter.Save(vFileDest.PathFile)
            End If
        End If
    End Sub

    Private Sub ConvertFileStys(ByVal vFileSource As clsFile, _
                                ByVal vFileDest As clsFile)
        Dim objStys As clsStys
        If vFileSource.Exists Then
            objStys = New clsStys
            If objStys.Load(genuVersion.V3, True, _
                            vFileSource.PathFile, False) = 0 Then
                objStys.Save(vFileDest.PathFile)
            End If
        End If
    End Sub

    Private Sub ConvertFileTemplate(ByVal vFileSource As clsFile, _
                                    ByVal vFileDest As clsFile)
        Dim objTemplates As clsTemplates
        If vFileSource.Exists Then
            objTemplates = New clsTemplates
            If objTemplates.Load(genuVersion.V3, True, _
                                 vFileSource) = 0 Then
                objTemplates.Save(vFileDest.PathFile)
            End If
        End If
    End Sub

    Private Sub ConvertFileSystemsLearn(ByVal vFileSource As clsFile, _
                                        ByVal vFileDest As clsFile)
        Dim objSystems As clsSystems
        If vFileSource.Exists Then
            ' The learn and tutorial system files share clsSystems; only the type passed to the
            ' constructor differs between this method and ConvertFileSystemsTut.
            objSystems = New clsSystems(clsSystems.menuType.Learn)
            If objSystems.Load(genuVersion.V3, True, _
                               vFileSource.PathFile) = 0 Then
                objSystems.Save(vFileDest.PathFile)
            End If
        End If
    End Sub

    Private Sub ConvertFileSystemsTut(ByVal vFileSource As clsFile, _
                                      ByVal vFileDest As clsFile)
        Dim objSystems As clsSystems
        If vFileSource.Exists Then
            objSystems = New clsSystems(clsSystems.menuType.Tut)
            If objSystems.Load(genuVersion.V3, True, _
                               vFileSource.PathFile) = 0 Then
                objSystems.Save(vFileDest.PathFile)
            End If
        End If
    End Sub

    Private Sub ConvertFileOptionsOpt(ByVal vFileSource As clsFile, _
                                      ByVal vFileDest As clsFile)
        Dim objOptionsOpt As clsOptionsOpt
        If vFileSource.Exists Then
            objOptionsOpt = New clsOptionsOpt
            ' The options are loaded against the global gColors, so that colour set must be set up
            ' before this converter runs.
            If objOptionsOpt.Load(genuVersion.V3, gColors, _
                                  vFileSource) = 0 Then
                objOptionsOpt.Save(vFileDest)
            End If
        End If
    End Sub

    Private Sub ConvertFileWinOpt(ByVal vFileSource As clsFile, _
                                  ByVal vFileDest As clsFile)
        Dim objWinOpt As clsWinOpt
        If vFileSource.Exists Then
            objWinOpt = New clsWinOpt
            If objWinOpt.Load(genuVersion.V3, vFileSource) = 0 Then
                objWinOpt.Save(vFileDest.PathFile)
            End If
        End If
    End Sub

    Private Sub ConvertUser(ByVal vFileSource As clsFile, _
                            ByVal vFileDest As clsFile)
        Dim objUser As clsUser
        If vFileSource.Exists Then
            ' The user object is built on gInstallInfo, the running installation, not on the
            ' source installation.
            objUser = New clsUser(gInstallInfo)
            If objUser.Load(genuVersion.V3, vFileSource.PathFile, False) = 0 Then
                objUser.Save(vFileDest.PathFile)
            End If
        End If
    End Sub

#End Region

#Region "Vocs: Load and Save"

    Private Sub cmdConvertVoc_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles cmdConvertVoc.Click
        If Not gAccess.Convert_Allow(genuVersion.V3, True) Then Return
        If lstVoc.Items.Count = 0 Then
            MsgBoxWithProgramTitle(Ty("In dem von Ihnen eingestellten Verzeichnis konnten " & _
                   "keine V+dateien gefunden werden!§07059§"), MsgBoxStyle.OkOnly)
            Return
        End If

        Const enuVersionSource As genuVersion = genuVersion.V3
        ' The checked count is taken up front so the status can show progress as "name (done /
        ' total)"; for example, the third of five checked files shows "(3 / 5)".
        Dim intProgressToDo As Integer = LstCheckedCount(lstVoc)
        If intProgressToDo <= 0 Then
            MsgBoxWithProgramTitle(Ty("Bitte markieren Sie die V+dateien, die " & _
                   "Sie übertragen möchten!§07060§"), MsgBoxStyle.OkOnly)
            Return
        End If
        ' The controls are switched into conversion mode and the cancel flag is reset before the
        ' loop, and ConvertVocShowControls(False) after the loop undoes the switch.
        ConvertVocShowControls(True)
        mblnCancelConvertVoc = False
        cmdCancelConvertVoc.Text = Ty("&Abbrechen§07061§")
        mStatus.SetTask("")
        DoEvents(genuDoEventsReason.LongLoopGetCancel)

        Dim lngVFImported As Integer
        Dim lngVFUser As Integer
        Dim objVF As clsVF = Nothing
        Dim i As Integer
        Dim intProgressDone As Integer = 0
        Dim strVF As String, strExist As String
        Dim strVocPath As String, strPathFile As String, strImportPathFile As String
        Dim blnVFLoaded As Boolean
        Dim lngVFLocation As clsFile.menuLocation, lngVocLocation As clsFile.menuLocation

        lngVFImported = 0
        lngVFUser = 0
        Dim sbVFUser As New System.Text.StringBuilder
        mStatus.ProgressVisible = True

        For i = 0 To lstVoc.Items.Count - 1
            If Not lstVoc.GetItemChecked(i) Then Continue For
            strVF = ObjStr(lstVoc.Items(i), "", "")
            intProgressDone = intProgressDone + 1
            mStatus.SetFile(Tx("~1 (~2 / ~3)", _
                               New String() {strVF, _
                                             CultStr(intProgressDone), _
                                             CultStr(intProgressToDo)}))
            ' Name der V+datei
            strVF = SReplace(strVF, mstrVOC_FOLDER_FILE_SEP, DirSep, False)
            ' Records whether objVF was already loaded to find its folder, so each entry is loaded
            ' at most once.
            blnVFLoaded = False
            strVocPath = PathAndFile(mstrVocPath, strVF & gstrSUFFIX_VT(enuVersionSource))
            ' Without a current user the target is always the common location, whatever the public
            ' option says.
            If BlnOfOpt(optPublicVF) Or gUser Is Nothing Then
                lngVFLocation = clsFile.menuLocation.Common
            Else
                lngVFLocation = clsFile.menuLocation.Personal
            End If
            ' The source location comes from the detected source installation when there is one;
            ' otherwise the file is treated as personal.
            If mInstallInfoSource Is Nothing Then
                lngVocLocation = clsFile.menuLocation.Personal
            Else
                lngVocLocation = mInstallInfoSource.LocationOfVocPath(strVocPath)
            End If
            strImportPathFile = WithSuffixVTCur(strVF)
            ' Entries from subfolders already contain a DirSep after the separator replacement
            ' above, but a bare name does not. Such a file is loaded to read the caption of its
            ' folder, and that caption becomes the target subfolder; for example, "Latin" in a
            ' folder captioned "School" becomes "School" + DirSep + "Latin" with the current
            ' suffix.
            If InStr(strImportPathFile, DirSep) = 0 Then
                ' Ungeordnete V+datei
                objVF = New clsVF
                ' On a load failure the GoTo skips saving but still passes through NextVF, which
                ' unchecks the entry and disposes objVF.
                If objVF.LoadFile(genuVersion.V3, _
                                  lngVocLocation, strVocPath, True, False, _
                                  gUser) <> genuVFOpenError.None Then
                    ' Abbruch: Fehler beim Laden der V+datei
                    GoTo NextVF
                End If
                blnVFLoaded = True
                strImportPathFile = PathAndFile(objVF.Folder.Caption, strImportPathFile)
            End If
            strPathFile = PathAndFile(gInstallInfo.Path(lngVFLocation, _
                                                        clsFile.menuFolder.Voc, gUser), strImportPathFile)
            ' An existing target is never overwritten. Its name is added to a comma-separated
            ' list, for example "A, B", which is shown in one message after the loop.
            If FileExists(strPathFile) Then
                If lngVFUser > 0 Then sbVFUser.Append(", ")
                lngVFUser = lngVFUser + 1
                sbVFUser.Append(strVF)
            Else
                ' Entries from subfolders were not loaded above, so they are loaded only now that
                ' a save is needed.
                If Not blnVFLoaded Then
                    objVF = New clsVF
                    If objVF.LoadFile(genuVersion.V3, _
                                      lngVocLocation, strVocPath, True, False, _
                                      gUser) <> genuVFOpenError.None Then
                        ' Abbruch: Fehler beim Laden der V+datei
                        GoTo NextVF
                    End If
                End If
                ' Zielordner anlegen
                CreateDirTree(strPathFile, True)
                ' The target folder was created just before this call, so a new subfolder such as
                ' "School" exists when the file is written.
                objVF.SaveFile(lngVFLocation, strPathFile, gUser, False, False)
                ' The frame's file list is invalidated so that it picks up the newly saved file.
                gfrmFrame.InvalidateFileList()
                lngVFImported = lngVFImported + 1
                ' The per-user counters for converted files and entries are kept only when a user
                ' is logged in; mintNVoc is read from the file just saved.
                If Not gUser Is Nothing Then
                    gUser.mintConvertFiles = gUser.mintConvertFiles + 1
                    gUser.mintConvertVocs = gUser.mintConvertVocs + objVF.mintNVoc
                End If
            End If
NextVF:
            ' Every processed entry is unchecked, whether it was converted, skipped as existing or
            ' failed to load, so a second click after a cancel works only on what is still
            ' checked.
            lstVoc.SetItemChecked(i, False)
            ' objVF is released here on every path that created it, including load failures that
            ' reach this point through GoTo.
            If Not (objVF Is Nothing) Then
                objVF.Clear()
                objVF.Dispose()
                objVF = Nothing
            End If
            ' A cancel takes effect only after the current file has finished.
            If mblnCancelConvertVoc Then Exit For
        Next i
        ' Progress is set to full once, after the loop ends, whether it finished or was cancelled.
        mStatus.mProgress.Value = 100.0#

        ConvertVocShowControls(False)
        mStatus.SetTask("")
        mStatus.ProgressVisible = False

        ' The message about skipped existing files comes before the success summary.
        If lngVFUser > 0 Then ShowExistingMsg(lngVFUser, sbVFUser.ToString)

        strExist = ""
        Dim strConvertMessage As String
        ' A summary appears only when at least one file was converted: one file gets the singular
        ' text, and more get the count filled in for ~1. A cancel adds a note after a blank line.
        ' If nothing was converted, no summary is shown, even after a cancel.
        If lngVFImported > 0 Then
            ' German: "~1 V+dateien wurden erfolgreich übertragen."
            ' "1 V+datei wurde erfolgreich übertragen."
            If lngVFImported = 1 Then
                strExist = Ty("1 V+datei wurde erfolgreich übertragen.§07062§")
            Else
                strExist = Tx(Ty("~1 V+dateien wurden erfolgreich übertragen.§07063§"), _
                              New String() {CultStr(lngVFImported)})
            End If
            ' German: "Die Übertragung der V+dateien wurde abgebrochen."
            If mblnCancelConvertVoc Then strExist = strExist & vbCrLf & vbCrLf & _
                    Ty("Die Übertragung der V+dateien wurde abgebrochen.§08812§")
            strConvertMessage = strExist
            MsgBoxNormal(strConvertMessage, MsgBoxStyle.OkOnly, _
                         Tx(Ty("V+dateien aus Version ~1 importieren§07064§"), _
                            New String() {clsInstallInfo.MainVersionString(enuVersionSource)}))
        End If

    End Sub

#End Region

#Region "Event handlers"

    ''' <summary>
    ''' Re-checks the chosen main folder on every text change. It decides whether the folder is a V3
    ''' installation, fills lstAccounts from the installation's user folder, picks a voc folder to
    ''' offer and rebuilds the tab pages to match.
    ''' </summary>
    Private Sub txtMainPath_TextChanged(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) Handles txtMainPath.TextChanged
        ' mblnChangingTab is set around the tab selection below, and while it is set both this
        ' handler and txtVocPath_TextChanged return at once.
        If mblnChangingTab Then Return
        If Not PathExists(mFilMain.Path) Then Return
        ' Static keeps the last selected tab page between calls, so after the pages are cleared
        ' and re-added the user's previous tab can be selected again.
        Static tpgLastSelected As TabPage
        Dim blnHasInstallation As Boolean
        Dim blnVFAsk As Boolean
        Dim astrAccountPath() As String
        Dim strAccountPath As String
        Dim objRegister As clsInstallInfo

        Try
            If tabConvert.Visible Then tpgLastSelected = tabConvert.SelectedTab
            mstrMainPath = mFilMain.Path
            AddDirSep(mstrMainPath)
            objRegister = New clsInstallInfo(mstrMainPath, True, False, genuVersion.V3, False, False)
            ' mInstallInfoSource is replaced only when the folder is an installation; a folder
            ' that is not one leaves the previous source object in place.
            If objRegister.IsInstallation Then
                mInstallInfoSource = objRegister
                blnHasInstallation = True
                mstrDataPath = mInstallInfoSource.PathInstalled(clsFile.menuFolder.Data)
                lstAccounts.Items.Clear()
                ' Each subfolder of the source user path becomes one account entry, checked unless
                ' the form was opened from the menu.
                If PathExists(mInstallInfoSource.mstrPathUser) Then
                    astrAccountPath = IO.Directory.GetDirectories(mInstallInfoSource.mstrPathUser)
                    For Each strAccountPath In astrAccountPath
                        lstAccounts.Items.Add(FolderOfPath(strAccountPath), _
                                              Not mblnCall_FromMenu)
                    Next
                End If
            Else
                blnHasInstallation = False
                mstrDataPath = ""
                objRegister = Nothing
            End If

            ' A voc folder is offered only when the form was opened from the menu. The folder is
            ' chosen in this order: the installation's voc folder, a voc-named folder under the
            ' main path, or the main path itself if it directly holds V3 voc files. Only the first
            ' two also select the public option.
            If Not (mblnCall_FromMenu) Then
                blnVFAsk = False
            ElseIf Not mInstallInfoSource Is Nothing AndAlso _
                   PathExists(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Voc)) Then
                blnVFAsk = True
                mFilVoc.Path = mInstallInfoSource.PathInstalled(clsFile.menuFolder.Voc)
                SetOpt(optPublicVF, True)
            ElseIf PathExists(PathAndPath(mstrMainPath, clsInstallInfo.FolderNameVoc(genuVersion.V3))) Then
                blnVFAsk = True
                mFilVoc.Path = PathAndPath(mstrMainPath, clsInstallInfo.FolderNameVoc(genuVersion.V3))
                SetOpt(optPublicVF, True)
            ElseIf FileExists(mstrMainPath, "*" & gstrSUFFIX_VT(genuVersion.V3)) Then
                blnVFAsk = True
                mFilVoc.Path = mstrMainPath
            Else
                blnVFAsk = False
            End If

            ' The tabs are rebuilt from scratch: the data page appears only with an installation,
            ' and the voc page only when a voc folder is offered.
            tabConvert.TabPages.Clear()
            If blnHasInstallation Then
                tabConvert.TabPages.Add(tpgData)
            End If
            If blnVFAsk Then
                tabConvert.TabPages.Add(tpgVF)
            End If

            ' A tab has to be chosen only when both pages exist. The previous tab wins if it is
            ' still present; otherwise the voc page is chosen when the form was opened from the
            ' menu, and the data page when it was not.
            If blnVFAsk And blnHasInstallation Then
                mblnChangingTab = True
                If Not tpgLastSelected Is Nothing AndAlso _
                        tabConvert.TabPages.Contains(tpgLastSelected) Then
                    tabConvert.SelectedTab = tpgLastSelected
                ElseIf mblnCall_FromMenu Then
                    tabConvert.SelectedTab = tpgVF
                Else
                    tabConvert.SelectedTab = tpgData
                End If
                mblnChangingTab = False
            End If
            ' The whole tab control is hidden when neither page applies.
            tabConvert.Visible = blnVFAsk Or blnHasInstallation
        Catch ex As Exception
            ' Kein Installationsverzeichnis gewählt
        End Try
    End Sub

    ''' <summary>
    ''' Refills lstVoc for the chosen voc folder and tries to work out whether it is a public or a
    ''' private voc folder. It then shows the voc controls only if at least one file was listed.
    ''' </summary>
    Private Sub txtVocPath_TextChanged(ByVal sender As Object, _
                                       ByVal e As System.EventArgs) Handles txtVocPath.TextChanged
        If mblnChangingTab Then Return

        Dim strVFs() As String, strVF As String
        Dim strFolder As String, strFolders() As String
        Dim strVocUniPath As String, strImportFolder As String
        Dim strImportFile As String
        Dim blnExistsInUserVoc As Boolean

        Try
            If Not PathExists(mFilVoc.Path) Then Exit Sub

            lstVoc.Items.Clear()
            mstrVocPath = mFilVoc.Path
            AddDirSep(mstrVocPath)
            ' V+ Dateien direkt unterm Ordner Voc
            strVFs = SecureGetFiles(mstrVocPath, "*" & gstrSUFFIX_VT(genuVersion.V3))
            ' Files directly in the chosen folder are listed by bare name and are always checked.
            If Not strVFs Is Nothing Then
                For Each strVF In strVFs
                    lstVoc.Items.Add(NoSuffix(FileOf(strVF), gstrSUFFIX_VT(genuVersion.V3), False), _
                                     True)
                Next
            End If
            ' Subfolders are scanned only when the chosen folder has the V3 voc folder name,
            ' compared case-insensitively via ToUpper. Each file is listed as subfolder +
            ' mstrVOC_FOLDER_FILE_SEP + name. An entry starts checked only if no file with the V5
            ' suffix exists for it under that subfolder in either the installed or the common voc
            ' path, so files that were already converted start unchecked.
            If FolderOfPath(mstrVocPath).ToUpper = clsInstallInfo.FolderNameVoc(genuVersion.V3).ToUpper Then
                strVocUniPath = mstrVocPath
                If PathExists(mstrVocPath) Then
                    strFolders = IO.Directory.GetDirectories(mstrVocPath)
                    For Each strFolder In strFolders
                        strImportFolder = FolderOfPath(strFolder)
                        strVFs = SecureGetFiles(strFolder, "*" & gstrSUFFIX_VT(genuVersion.V3))
                        If strVFs Is Nothing Then Continue For
                        For Each strVF In strVFs
                            strImportFile = ChangeSuffix(FileOf(strVF), _
                                                         gstrSUFFIX_VT(genuVersion.V3), _
                                                         gstrSUFFIX_VT(genuVersion.V5))
                            blnExistsInUserVoc = FileExists(gInstallInfo. _
                                                            PathInstalledVoc(strImportFolder), _
                                                            strImportFile) Or _
                                                 FileExists(gInstallInfo. _
                                                            PathCommonVoc(strImportFolder), _
                                                            strImportFile)
                            lstVoc.Items.Add(strImportFolder & mstrVOC_FOLDER_FILE_SEP & _
                                             NoSuffix(FileOf(strVF), _
                                                      gstrSUFFIX_VT(genuVersion.V3), _
                                                      False), _
                                             Not blnExistsInUserVoc)
                        Next
                    Next
                End If
            Else
                ' Installationsverzeichnis (keinen Auto-Import durchführen):
                strVocUniPath = ParentPath(mstrVocPath)
            End If
            ' This inner Try means a failure here only skips the automatic choice of the public or
            ' private option; the list filled above is kept.
            Try
                ' For a folder below the voc folder the check starts from its parent, so choosing
                ' a subfolder still finds the voc folder above it. If the voc folder's parent
                ' holds the installation file in its data and cfg folders, the public option is
                ' chosen. Otherwise, if the folder two levels above the voc folder has the user
                ' folder name, as in User + DirSep + account + DirSep + Voc, the private option is
                ' chosen.
                If FolderOfPath(strVocUniPath).ToUpper = clsInstallInfo.FolderNameVoc(genuVersion.V3).ToUpper AndAlso _
                        PathExists(strVocUniPath) Then
                    strVocUniPath = ParentPath(strVocUniPath)
                    If FileExists(PathAndPath(strVocUniPath, clsInstallInfo.FolderNameData(genuVersion.V3), _
                                              clsInstallInfo.FolderNameCfg(genuVersion.V3)), _
                                  clsFile.FileName(genuVersion.V3, clsFile.menuType.VT1Files)) Then
                        SetOpt(optPublicVF, True)
                    Else
                        strVocUniPath = ParentPath(strVocUniPath)
                        If FolderOfPath(strVocUniPath).ToUpper = clsInstallInfo.FolderNameUser(genuVersion.V3).ToUpper Then
                            SetOpt(optPrivateVF, True)
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Keine automatische Voc-Auswahl:
            End Try
        Catch ex As Exception
            ' Falls das Vok-Verzeichnis nicht gefunden wird, dann
            ' enstanden dabei Fehler: Die neben dem Baum ausgewählte "Selected" Folder
        End Try
        ' This runs after the outer Try, so the list and its buttons follow the list contents even
        ' when the scan failed partway.
        Dim blnNotEmpty As Boolean = lstVoc.Items.Count > 0
        lblVoc.Visible = blnNotEmpty
        lstVoc.Visible = blnNotEmpty
        cmdAllVFs.Visible = blnNotEmpty
        cmdNoVFs.Visible = blnNotEmpty
        pnlOptions.Visible = blnNotEmpty
        cmdConvertVoc.Visible = blnNotEmpty
    End Sub

#End Region

    ''' <summary>
    ''' The members have explicit values from 0 to 5, so a stored or compared Integer keeps its
    ''' meaning if the members are reordered.
    ''' </summary>
    Private Enum menuResult As Integer
        None = 0
        Step1 = 1
        Step2 = 2
        frmNewUser = 3
        MenuStep_0 = 4
        MenuStep_0_2 = 5
    End Enum

End Class
