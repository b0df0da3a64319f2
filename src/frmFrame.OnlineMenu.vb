' Runs the main window's Online, Tools, Settings, User and Help menu commands and manages the
' tutorial picture above the task list. Light handlers call SuperPause and then open a dialog or a
' URL. Heavier handlers (spreadsheet vocabulary import, interface translation import, and
' language, colour or level switches) close child forms with FormsClose, rebuild shared globals
' such as gUserInterface, gColors and gfrmOutputFrame, and then tell each form that must refresh.
' Many entry points first check mshoMenuStep or a gAccess flag, and much of the code depends on
' mAct, which is Nothing when no file is open. The picture layout runs in this order:
' TutPicGetBorders fills mrecPicTutPicBounds and two height fields, and SetPicTaskHeight then
' picks one of those heights by whether the picture is visible.
Partial Friend Class frmFrame
    Inherits System.Windows.Forms.Form

#Region "GUI Elements"
#End Region

#Region "Variables"
#End Region

#Region "Form Events"
#Region "Menü-Ereignisse"

#Region "Menü Online"
    ''' <summary>
    ''' Opens the manual update check. It needs write access to both the local program folder and
    ''' the common config folder, and it refuses with a message that names both paths when access is
    ''' missing.
    ''' </summary>
    Private Sub mmuOnlineUpdateCheck_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuOnlineUpdateCheck.Click

        If Not gInstallInfo.HasWriteAccessForUpdates Then
            MsgBoxWithProgramTitle(Tx(Ty("Aufruf fehlgeschlagen. Um diese Funktion ausführen zu können, benötigen Sie Schreibzugriff auf die Ordner '~1' und '~2'!§01903§"), _
                                   gInstallInfo.AppPathLocal, _
                                   gInstallInfo.PathCommon(clsFile.menuFolder.Data_Cfg)), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' An open file has to be closed first. Any answer other than Yes, including No, ends the
        ' command, and Yes saves the file options and disposes the file before the dialog opens.
        If mAct IsNot Nothing Then
            If MsgBoxNormal(Ty("Diese Funktion kann nicht aufgerufen werden, während eine V+datei geöffnet ist. Möchten Sie die V+datei jetzt schließen?§01904§"), MsgBoxStyle.YesNoCancel, Ty("Update suchen und installieren§01905§")) <> MsgBoxResult.Yes Then Exit Sub
            SaveVFOptAndDispose()
            ShowMenu(1, 2)
        End If

        ' False marks a manual call. UpdateCheckAuto opens the same dialog with True.
        frmUpdateCheck.CallShow(False)

    End Sub

    Private Sub mmuOnlineUpdateHistory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuOnlineUpdateHistory.Click

        ' The update info held in gNotify is cleared before showing, so the history dialog does
        ' not start from info left by an earlier call.
        SuperPause()

        'In frmUpdateLoad vorhandene Updateinfo löschen
        gNotify.UpdateLoad_mUpdateInfo = Nothing
        frmUpdateLoad.CallShow()

    End Sub

    ''' <summary>
    ''' Startup check that exits without any message at the first failing guard: the access flag, an
    ''' options load that returns a negative value, an activation that is not yet due for this user,
    ''' or missing write access. The options are loaded before AutoActivationDue is asked, and the
    ''' dialog opens in automatic mode only when every guard passes.
    ''' </summary>
    Friend Sub UpdateCheckAuto()

        Dim oOpt As clsUpdateCheckOpt

        If Not gAccess.AutoCheckForUpdates Then Exit Sub

        oOpt = New clsUpdateCheckOpt
        If oOpt.Load(gInstallInfo, gUser) < 0 Then Exit Sub

        If Not oOpt.AutoActivationDue(gUser) Then Exit Sub
        If Not gInstallInfo.HasWriteAccessForUpdates Then Exit Sub

        frmUpdateCheck.CallShow(True)

    End Sub

#End Region

    ''' <summary>
    ''' Picks the first enabled output task in a fixed order: card, list, document results, audio,
    ''' mobile, then text export. For example, with PrintCard off and both PrintList and
    ''' ExportTextFile on, the list task is shown. If no flag is set, the code reports an unexpected
    ''' case.
    ''' </summary>
    Friend Sub ShowOutputFrameWithValidPrintTask()

        If gShow.PrintCard Then
            ShowOutputFrame(clsTaskOutput.menuType.PrintCard)
        ElseIf gShow.PrintList Then
            ShowOutputFrame(clsTaskOutput.menuType.PrintList)
        ElseIf gShow.PrintDoc_Results Then
            ShowOutputFrame(clsTaskOutput.menuType.PrintDoc_Results)
        ElseIf gShow.SmartAudio Then
            ShowOutputFrame(clsTaskOutput.menuType.SmartAudio)
        ElseIf gShow.SmartMobile Then
            ShowOutputFrame(clsTaskOutput.menuType.SmartMobile)
        ElseIf gShow.ExportTextFile Then
            ShowOutputFrame(clsTaskOutput.menuType.ExportTextFile)
        Else
            UnexpectedCase("")
        End If

    End Sub

    ''' <summary>
    ''' Prepares and shows the shared output dialog. The active child view fills a selection, the
    ''' dialog's selection option is preset from it, the dialog is shown modally with both
    ''' selections, and training views then get a post step.
    ''' </summary>
    Friend Sub ShowOutputFrame(ByVal veintTask As clsTaskOutput.menuType)

        Dim oSelFilter As clsSelection
        Dim oSelTraining As clsSelection

        ' The import flag is written before any early exit, so it matches veintTask even when the
        ' method stops. Import is the only task that skips the NoFileOrVocs check.
        gNotify.TextFile_mblnImport = (veintTask = clsTaskOutput.menuType.ImportTextFile)
        If (veintTask <> clsTaskOutput.menuType.ImportTextFile) Then
            If NoFileOrVocs() Then Exit Sub
        End If

        ' Both selections are created for every call. Filter and tutorial unit views fill
        ' oSelFilter, and training, connect, memo and crossword views fill oSelTraining, so the
        ' other selection stays empty but is still passed on.
        oSelFilter = New clsSelection
        oSelTraining = New clsSelection
        Select Case ActiveChildForm()
            Case genuForm.Filter_MdiChild
                frmFilterNormal.PreOutputFrame(oSelFilter)
            Case genuForm.TutUnit
                frmTutUnit.PreOutputFrame(oSelFilter)
            Case genuForm.Training
                frmTraining.PreOutputFrame(oSelTraining)
            Case genuForm.Connect
                frmConnect.PreOutputFrame(oSelTraining)
            Case genuForm.Memo
                frmMemo.PreOutputFrame(oSelTraining)
            Case genuForm.Crossword
                frmCrossword.PreOutputFrame(oSelTraining)
            Case Else
                UnexpectedCase("")
        End Select

        'Preset OutputFrame option, based on whether filtered file selection or words for this training exist
        Select Case ActiveChildForm()
            ' An empty selection presets "all". Otherwise filter-type views preset the free
            ' selection and training-type views preset the unit. For example, a training view that
            ' has put 12 words into oSelTraining gets optSelectionUnit.
            Case genuForm.Filter_MdiChild, genuForm.TutUnit
                If oSelFilter.Count = 0 Then
                    SetOpt(gfrmOutputFrame.optSelectionAll, True)
                Else
                    SetOpt(gfrmOutputFrame.optSelectionFree, True)
                End If
            Case genuForm.Training, genuForm.Connect, genuForm.Memo, genuForm.Crossword
                If oSelTraining.Count = 0 Then
                    SetOpt(gfrmOutputFrame.optSelectionAll, True)
                Else
                    SetOpt(gfrmOutputFrame.optSelectionUnit, True)
                End If
            Case Else
                UnexpectedCase("")
        End Select

        ' The options above are set before CallShow so that the dialog opens with them.
        gfrmOutputFrame.CallShow(mAct, mUnitOpt, veintTask, oSelFilter, oSelTraining)

        ' Only training-type views have a post step. The filter and tutorial unit cases are listed
        ' so that they do nothing and no unexpected case is reported.
        Select Case ActiveChildForm()
            Case genuForm.Filter_MdiChild
            Case genuForm.TutUnit
            Case genuForm.Training
                frmTraining.PostOutputFrame()
            Case genuForm.Connect
                frmConnect.PostOutputFrame()
            Case genuForm.Memo
                frmMemo.PostOutputFrame()
            Case genuForm.Crossword
                frmCrossword.PostOutputFrame()
        End Select
        ' The task selection is cleared after every output run, whichever view was active.
        mTasks.SelectTask(Nothing)

    End Sub

    Friend Sub InvalidateFileList()
        mstrFileListFolder = "" 'Sonst erfolgt kein Refresh
    End Sub


#End Region


#End Region

#Region "Sonstige Events"

    ''' <summary>
    ''' Opens the full version dialog after pausing.
    ''' </summary>
    Private Sub mmuOnlineOrderTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuOnlineOrderTest.Click

        SuperPause()
        frmFullVersion.CallShow()

    End Sub

    Private Sub mmuInfoPaths_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuUserPaths.Click
        frmInfoFolders.CallShow()
    End Sub

    ''' <summary>
    ''' Replaces the tutorial picture or hides the box. A null tutorial or an empty TutPic hides it.
    ''' A path starting with "$" names an own picture and is passed on without its first character,
    ''' so "$abc" becomes "abc". Any other path goes to the tutorial picture collection. Both routes
    ''' fit the picture into mrecPicTutPicBounds.
    ''' </summary>
    Friend Sub TutPicShow(ByVal vTutorial As clsTutorial)

        Dim strTutPicPathFile As String
        Dim blnIsTutPicOwn As Boolean

        Try
            ' The old image is detached from the box before it is disposed, so the control is not
            ' left holding a disposed image.
            Dim imgOld As System.Drawing.Image = picTutPic.Image
            picTutPic.Image = Nothing
            If imgOld IsNot Nothing Then imgOld.Dispose()
            ' Exit Try rather than Exit Sub, so SetPicTaskHeight below still runs after the box is
            ' hidden.
            If vTutorial Is Nothing Then picTutPic.Visible = False : Exit Try

            strTutPicPathFile = vTutorial.TutPic
            If String.IsNullOrEmpty(strTutPicPathFile) Then
                picTutPic.Visible = False
                Exit Try
            ElseIf StrBeginsWith(strTutPicPathFile, "$", True) Then 'TutOwnPic:
                blnIsTutPicOwn = clsTutor.TutOwnPicShow(gInstallInfo, gUser, Mid(strTutPicPathFile, 2), picTutPic, mrecPicTutPicBounds)
            Else
                gPicColls.mPicCollTut.ShowPicFile(strTutPicPathFile, "", gUser.MergeTempPathFile, picTutPic, mrecPicTutPicBounds)
            End If
            picTutPic.Visible = True
            ' Keeps the picture behind other controls in picTrain that overlap its frame.
            picTutPic.SendToBack()
        Catch ex As Exception
        End Try

        ' The task list height has to follow every change of Visible, and this runs on every path
        ' out of the Try.
        SetPicTaskHeight()

    End Sub

    Private Sub imgTutPic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picTutPic.Click
        TutShowRemark()
    End Sub

    ''' <summary>
    ''' Shows the remark stored for the open file, looked up by folder and by the name that
    ''' mAct(False) gives. Nothing happens before initialisation finishes or when gNotify, gTutor or
    ''' mAct is missing. Only a non-empty remark is shown, and showing it records the login session
    ''' number in the file options as the session of the last remark.
    ''' </summary>
    Friend Sub TutShowRemark()

        Dim strRemark As String

        If Not mblnInitializeDone Then Exit Sub

        'Tutor abgleichen:

        If gNotify Is Nothing Or gTutor Is Nothing Or mAct Is Nothing Then Exit Sub

        strRemark = gTutor.RemarkOfFile(mAct.mstrFolder, mAct(False))
        If Not String.IsNullOrEmpty(strRemark) Then
            frmTutRemark.CallShow(mAct.mTutorial, strRemark)
            mAct.mOpt.mintSessionOfLastTutRemark = gUser.mintSessionAtLogin
        End If

    End Sub

#End Region

#Region "Controls"
#Region "oListTab"
    ''' <summary>
    ''' On each layout of picTrain after initialisation, the picture frame and both task heights are
    ''' recomputed and then applied.
    ''' </summary>
    Private Sub picTrain_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles picTrain.Layout
        If Not mblnInitializeDone Then Exit Sub
        TutPicGetBorders()
        SetPicTaskHeight()
    End Sub

    ''' <summary>
    ''' Picks the height precomputed by TutPicGetBorders. The task list is shorter while a picture
    ''' is shown.
    ''' </summary>
    Private Sub SetPicTaskHeight()
        Dim intTaskHeight_px As Integer = IIfInt(picTutPic.Visible, mintPicTaskHeightWithTutPic, mintPicTaskHeightWithoutTutPic)
        mTasks.SetHeight(intTaskHeight_px)
    End Sub

    ''' <summary>
    ''' The designer bounds of picTutPic are the frame that pictures are fitted into. As the box is
    ''' anchored to the bottom of picTrain, the frame follows that edge. The task list ends above
    ''' the frame, or at the bottom when no picture is shown.
    ''' </summary>
    Private Sub TutPicGetBorders()
        ' The designer bounds and the gap below the box are captured only on the first call, while
        ' the stored rectangle is still empty. Later calls only move the frame.
        If mrecPicTutPicBounds.IsEmpty Then
            mrecPicTutPicBounds = picTutPic.Bounds
            mintTutPicBottomGap_px = picTrain.ClientSize.Height - picTutPic.Bottom
        End If
        ' Keeps the frame at the captured distance from the bottom. For example, a client height
        ' of 500, a gap of 10 and a frame height of 120 give Y = 500 - 10 - 120 = 370.
        mrecPicTutPicBounds.Y = picTrain.ClientSize.Height - mintTutPicBottomGap_px - mrecPicTutPicBounds.Height
        ' With picTask.Top at 40 and the numbers above, the height without a picture is 500 - 40 =
        ' 460 and the height with one is 370 - 40 = 330.
        mintPicTaskHeightWithoutTutPic = picTrain.ClientSize.Height - picTask.Top
        mintPicTaskHeightWithTutPic = mrecPicTutPicBounds.Top - picTask.Top
    End Sub
#End Region
#End Region
#Region "Internet"
    ''' <summary>
    ''' Each order item pauses, then opens a V5 order page from clsURL for either the publisher or
    ''' the developer.
    ''' </summary>
    Private Sub mmuOnlineOrderDemoPublisher_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuOnlineOrderDemoPublisher.Click
        SuperPause()
        clsURL.Show(clsURL.PublisherOrder(genuVersion.V5))
    End Sub
    Private Sub mmuOnlineOrderDemoDeveloper_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuOnlineOrderDemoDeveloper.Click
        SuperPause()
        clsURL.Show(clsURL.DeveloperOrder(genuVersion.V5))
    End Sub
    Private Sub mmuOnlineOrderFullPublisher_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuOnlineOrderFullPublisher.Click
        SuperPause()
        clsURL.Show(clsURL.PublisherOrder(genuVersion.V5))
    End Sub
    Private Sub mmuOnlineOrderFullDeveloper_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuOnlineOrderFullDeveloper.Click
        SuperPause()
        clsURL.Show(clsURL.DeveloperOrder(genuVersion.V5))
    End Sub
#End Region

#Region "Tools"

    Private Sub mmuToolsAudioList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuToolsAudioList.Click
    End Sub
    Private Sub mmuToolsExportToExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuToolsExportToExcel.Click
        If Not gAccess.Tools Then Exit Sub
    End Sub

    ''' <summary>
    ''' Imports vocabulary from a spreadsheet file. With a file open, the entries are written into
    ''' that file at its own path and location. Otherwise a new file is built at a temp path and
    ''' then moved into the common vocabulary folder. The result is then reloaded and any import
    ''' messages are shown.
    ''' </summary>
    Private Sub mmuToolsImportFromExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuToolsImportFromExcel.Click

        Dim strExcelContent As String
        Dim strTmpPathFile As String
        Dim oLocation As clsFile.menuLocation
        Dim oFileLocation As clsFile.menuLocation
        Dim intNVocNew As Integer
        Dim oVF As clsVF
        Dim strFolderNew As String
        Dim strFileNew As String
        Dim strPathFileNew As String
        Dim strLogText As String
        Dim blnFileOpen As Boolean

        If Not gAccess.Tools Then Exit Sub

        'Abbrechen, falls Datei offen und nicht ueberschrieben werden soll:
        blnFileOpen = Not (mAct Is Nothing)
        ' Confirmation is asked only when the open file has more than one entry. With 0 or 1
        ' entries the file is overwritten without asking.
        If blnFileOpen Then
            If mAct.mVF.mintNVoc > 1 Then
                If MsgBoxNormal(Ty("Bei dieser Aktion werden alle V+einträge der geöffneten Datei überschrieben. Sind Sie sicher, dass Sie fortfahren möchten?§01907§"), MsgBoxStyle.YesNoCancel, Ty("V+datei aus Excel importieren§01908§")) <> MsgBoxResult.Yes Then Exit Sub
            End If
        End If

        ' The first use starts in the user's Documents folder, and later uses start in the folder
        ' of the last chosen file.
        If String.IsNullOrEmpty(gWinOpt.mstrImportExcelPath) Then
            gWinOpt.mstrImportExcelPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End If

        With dlgOpen
            .DefaultExt = ".xls"
            .Title = Ty("V+datei aus Excel importieren§01909§")
            .FileName = "" 'Wichtig, um Laufzeitfehler zu vermeiden!
            .Filter = Tx("~1 (*~2)|*~2|~3 (*.*)|*.*", Ty("Excel-Dateien {{anzeigen}}§01910§"), ".xls", Ty("Alle Dateien {{anzeigen}}§01911§"))
            .FilterIndex = 0
            .InitialDirectory = gWinOpt.mstrImportExcelPath
        End With
        If dlgOpen.ShowDialog() = DialogResult.Cancel Then Exit Sub
        gWinOpt.mstrImportExcelPath = PathOf(dlgOpen.FileName)
        strPathFileNew = ""
        strFolderNew = ""
        strFileNew = ""
        oVF = New clsVF

        ' Open file: a new clsVF is loaded from the file's own path and takes write access. Import
        ' stops if write access cannot be gained. Name, folder and location are kept so the file
        ' can be reloaded under them.
        If blnFileOpen Then
            oLocation = mAct.meintLocation
            strTmpPathFile = mAct.PathFile
            strPathFileNew = strTmpPathFile
            strFolderNew = mAct.mstrFolder
            strFileNew = mAct.FileAndSuffix
            oFileLocation = mAct.meintLocation
            SetMenuStep(False, 2, False)
            oVF.LoadFile(strTmpPathFile, True, False, gUser)
            If oVF.SetWriteAccess(oLocation, strTmpPathFile, False) <> genuVFOpenError.None Then Exit Sub
        Else
            ' No file: the work happens in a new V5-suffixed temp file under the personal
            ' location.
            oLocation = clsFile.menuLocation.Personal
            strTmpPathFile = gUser.NewTempPathFile(gstrSUFFIX_VT(genuVersion.V5))
        End If

        ' The returned text collects errors and messages. An empty result means a clean import,
        ' which decides the final message below.
        strExcelContent = clsExcel.Import(oVF, dlgOpen.FileName, _
                                          strTmpPathFile, strFileNew, gLangInfos)

        If Not blnFileOpen Then
            oVF.SetWriteAccess(clsFile.menuLocation.Personal, strTmpPathFile, False)
        End If
        ' Both cases save to strTmpPathFile, which is the open file's own path when a file is
        ' open.
        oVF.SaveFile(clsFile.menuLocation.Common, strTmpPathFile, gUser, False, False) 'Bereinigte Speicherung mit eindeutiger Charakterisierung
        oVF.SetReadAccess()  'Zugriffschutz setzen

        ' A new file takes the import name or the "(unbenannt)" default, each with the current
        ' suffix, and goes under the common vocabulary path of the VF's folder caption. For an
        ' existing target, any answer but Yes disposes the data, deletes the temp file and stops.
        ' Yes deletes the old file before the move.
        If Not blnFileOpen Then
            If String.IsNullOrEmpty(strFileNew) Then
                strFileNew = WithSuffixVTCur(Ty("(unbenannt)§01912§"))
            Else
                strFileNew = WithSuffixVTCur(strFileNew)
            End If
            strFolderNew = oVF.Folder.Caption
            oFileLocation = clsFile.menuLocation.Common
            strPathFileNew = PathAndFile(gInstallInfo.PathCommonVoc(strFolderNew), strFileNew)
            If FileExists(strPathFileNew) Then
                If MsgBoxWithProgramTitle(Tx(Ty("Die V+datei ~1 besteht bereits. Soll sie mit der neu erstellten Datei überschrieben werden?§01913§"), strPathFileNew), _
                                          MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then
                    oVF.Dispose()
                    SecureKill(strTmpPathFile)
                    Exit Sub
                End If
                SecureKill(strPathFileNew)
            End If
            CreateDirTree(strPathFileNew, True)
            SecureMoveFile(strTmpPathFile, strPathFileNew, False)
        End If

        ' The entry count is read before Dispose because it is needed for the message below.
        intNVocNew = oVF.mintNVoc

        oVF.Dispose()
        ' The directory listing is refreshed before VFileLoad2, so the new file can be found and
        ' opened as mAct.
        RefreshFileDir(True)
        VFileLoad2(PathOf(strPathFileNew), strFolderNew, _
                   NoSuffixVTCur(strFileNew), oFileLocation)

        ' The message text takes its folder and name from the reloaded mAct. The log window is
        ' 1024 by 600, scaled through Pix.
        If String.IsNullOrEmpty(strExcelContent) Then
            MsgBoxWithProgramTitle(Tx(Ty("~1 V+einträge wurden fehlerfrei importiert.§01914§"), CultStr(intNVocNew, True)), _
                                   MsgBoxStyle.OkOnly)
        Else
            strLogText = Tx(Ty("Fehler{{errors}} und Meldungen beim Importieren der Datei ~1 - ~2 (~3 V+einträge)§01915§"), _
                            mAct.mstrFolder, mAct(False), CultStr(intNVocNew, True))
            frmMedShow.CallShowText(strExcelContent, strLogText, TriState.False, True, Pix(1024), Pix(600))
        End If

    End Sub

    ''' <summary>
    ''' Imports interface translations from two sheets that the user pastes in turn: first the
    ''' interface sheet, then the keyword sheet. Each language column is saved separately, and then
    ''' the current interface language is reapplied.
    ''' </summary>
    Private Sub mmuToolsImportUI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuToolsImportUI.Click

        Dim oKeywordTable As clsUIKeywordTable
        Dim oUITable As clsUITable
        Dim oISOLang As clsISOLang
        Dim oUInterface As clsUserInterface
        Dim intRow As Integer
        Dim intCol As Integer
        Dim oAllLogs As clsToolsLog
        Dim oLogsPartial As clsToolsLog
        Dim strLogText As String
        Dim oLogStyle As MsgBoxStyle
        Dim strDialogText As String
        Dim strClipboardLines() As String
        Dim strKeywordLines() As String

        If Not gAccess.Tools Then Exit Sub

        ' Refused past menu step 2, which SetUserInterfaceLang also needs when it is called later.
        If mshoMenuStep > 2 Then Exit Sub

        strDialogText = Ty("Diese Funktion importiert die Übersetzungen der V+trainer-Menüs und -Meldungen aus einer Excel-Datei.§05999§")
        strDialogText = strDialogText & vbNewLine & vbNewLine & Ty("Bitte kopieren Sie das komplette Excel-Tabellenblatt 'UserInterface' in die Zwischenablage (Tastenkombination Strg + A und Strg + C in Excel) und klicken Sie auf OK.§06000§")
        If MsgBoxNormal(strDialogText, MsgBoxStyle.OkCancel, Ty("Benutzeroberfläche importieren§06001§")) <> MsgBoxResult.Ok Then Exit Sub

        strClipboardLines = Split(Clipboard.GetText(), vbNewLine)
        If strClipboardLines Is Nothing OrElse strClipboardLines.Length < 2 Then
            MsgBoxWithProgramTitle(Ty("Die Zwischenablage ist leer oder enthält nur eine Zeile! Der Import wurde abgebrochen.§06002§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' The clipboard is cleared so the second read sees only what the user copies next. If
        ' nothing is copied, the second check aborts instead of reusing the first sheet.
        Clipboard.Clear()

        strDialogText = Ty("Kopieren Sie jetzt das Tabellenblatt 'Keywords' in die Zwischenablage und klicken Sie auf OK.§08343§")
        If MsgBoxNormal(strDialogText, MsgBoxStyle.OkCancel, Ty("Schlüsselwörter importieren§08344§")) <> MsgBoxResult.Ok Then Exit Sub

        strKeywordLines = Split(Clipboard.GetText(), vbNewLine)
        If strKeywordLines Is Nothing OrElse strKeywordLines.Length < 2 Then
            MsgBoxWithProgramTitle(Ty("Die Zwischenablage ist leer oder enthält nur eine Zeile! Der Import wurde abgebrochen.§08345§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        oAllLogs = New clsToolsLog
        oLogsPartial = New clsToolsLog
        ' The header line defines the columns, and data rows are added only when those columns are
        ' valid. Rows are numbered from 1, counting the first line after the header, for the logs.
        oKeywordTable = New clsUIKeywordTable(strKeywordLines(0), oAllLogs)
        If oKeywordTable.mCols.Valid Then
            For intRow = 1 To strKeywordLines.Length - 1
                oKeywordTable.Add(strKeywordLines(intRow), intRow, oAllLogs, oLogsPartial)
            Next
        End If

        MousePointerHourglass()
        ' The interface table is processed even if the keyword header was invalid. In that case
        ' the keyword table simply has no rows.
        oUITable = New clsUITable(strClipboardLines(0), oAllLogs)

        If oUITable.mCols.Valid Then
            For intRow = 1 To strClipboardLines.Length - 1
                oUITable.Add(strClipboardLines(intRow), intRow, oAllLogs, oLogsPartial)
            Next

            oUITable.CheckIfComplete(oAllLogs)

            ' Each interface column holds one language. A clsUserInterface is built for it, tested
            ' against the keywords and saved for that language.
            For intCol = 0 To oUITable.mCols.mintNUICol - 1
                'Jede Sprache einzeln speichern:
                oISOLang = oUITable.mCols.mUICol(intCol).mISOLang
                oUInterface = New clsUserInterface(oUITable, oISOLang, oKeywordTable)
                oUInterface.TestKeywords(oAllLogs)
                oUInterface.Save(oISOLang)
            Next

            ' The installed list is reloaded and the current language is reapplied with enforce
            ' set to True, so the new translations take effect even though the language did not
            ' change.
            gInstallInfo.LoadUserInterfaceInstalled(genuVersion.V5)
            SetUserInterfaceLang(gUser.mUserInterfaceISOLang, True)
        End If
        MousePointerDefault()

        ' Fewer than 10 partial rows are listed without asking. From 10 to 99 the user is asked
        ' with Yes as the default button, and from 100 up No is the default, so 150 missing rows
        ' default to a one-line count.
        If oLogsPartial.LineCount < 10 Then
            '! Alle Zeilennummern der unvollständigen Einträge anzeigen
            oAllLogs.AppendLog(oLogsPartial)
        Else
            If oLogsPartial.LineCount >= 100 Then
                oLogStyle = MsgBoxStyle.DefaultButton2
            Else
                oLogStyle = MsgBoxStyle.OkOnly
            End If
            strDialogText = Ty("Sollen die Zeilennummern der noch fehlenden ~1 Einträge im Fehlerbericht aufgelistet werden?§06038§")
            If MsgBoxNormal(Tx(strDialogText, CultStr(oLogsPartial.LineCount, True)), MsgBoxStyle.YesNo Or oLogStyle, Ty("Benutzeroberfläche importieren§06039§")) = MsgBoxResult.Yes Then
                '! Alle Zeilennummern der unvollständigen Einträge anzeigen
                oAllLogs.AppendLog(oLogsPartial)
            Else
                oAllLogs.AppendLineUI(clsToolsLog.menuType.Info, 0, _
                                      Tx(Ty("~1 Einträge wurden noch nicht übersetzt.§06040§"), _
                                         CultStr(oLogsPartial.LineCount, True)), False)
            End If
        End If
        oAllLogs.AppendCount()
        strLogText = oAllLogs.ToText

        ' An empty log means there were no errors, messages or partial rows, and only the success
        ' message with the row count is shown.
        If String.IsNullOrEmpty(strLogText) Then
            strDialogText = Tx(Ty("~1 Zeilen wurden fehlerfrei importiert.§06003§"), CultStr(oUITable.mintNRow, True))
            MsgBoxWithProgramTitle(strDialogText, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        frmMedShow.CallShowText(strLogText, Ty("Fehler{{errors}} und Meldungen beim Import der Benutzeroberfläche§06004§"), TriState.False, True, Pix(1024), Pix(600))

    End Sub

    ''' <summary>
    ''' Switches the interface language. The call is refused past menu step 3 and skipped when the
    ''' language is unchanged, unless vblnEnforce is True. Forms are closed before the new
    ''' gUserInterface is built, constants and subsystems are refreshed from it, the output dialog
    ''' is recreated, and the filter and tutorial unit forms are refreshed only if FormTyDone
    ''' reports them done.
    ''' </summary>
    Friend Sub SetUserInterfaceLang(ByVal vNewISOLang As clsISOLang, ByVal vblnEnforce As Boolean)

        If mshoMenuStep > 3 Then UnexpectedCase("") : Exit Sub
        If gUserInterface.CurISOLang.IsEqual(vNewISOLang, True) And Not vblnEnforce Then Exit Sub

        FormsClose(False, False, False, False, True, False, False)
        gUserInterface = New clsUserInterface(genuVersion.V5, vNewISOLang)
        gLangInfos.SetUserLangCurrentNames(vNewISOLang)
        ResolveConst()
        gColors.UIChanged()
        gHAPI.UIChanged()
        gPicColls.UIChanged(gInstallInfo)
        clsTutor.UIChanged()
        gfrmOutputFrame = New frmOutputFrame
        frmHint.UIChanged(clsUserInterface.menuResolveMode.RefreshFromTag)
        frmLogin.UIChanged(clsUserInterface.menuResolveMode.RefreshFromTag)
        frmTitle.UIChanged(clsUserInterface.menuResolveMode.RefreshFromTag)
        If FormTyDone(genuForm.Filter_MdiChild) Then
            frmFilterNormal.UIChanged(clsUserInterface.menuResolveMode.RefreshFromTag)
        End If
        If FormTyDone(genuForm.TutUnit) Then frmTutUnit.UIChanged(clsUserInterface.menuResolveMode.RefreshFromTag)
        UIChanged(clsUserInterface.menuResolveMode.RefreshFromTag)
        MenuEnable()
        gStatus.Show(mAct, gUser)
        Me.Refresh()

    End Sub
#End Region

#Region "Programm-Level"
    ''' <summary>
    ''' Changes the program level with the same close, recreate and refresh order as the language
    ''' switch. Afterwards an active filter or tutorial unit view rebuilds its level-dependent
    ''' commands and symbols.
    ''' </summary>
    Friend Sub SetProgramLevel(ByVal veintLevel As clsShow.menuLevel)

        If mshoMenuStep > 3 Then UnexpectedCase("") : Exit Sub

        FormsClose(False, False, False, False, True, False, False)


        gShow.SetLevel(veintLevel)
        gfrmOutputFrame = New frmOutputFrame
        LevelChanged()
        MenuEnable()
        gStatus.Show(mAct, gUser)
        Me.Refresh()

        Select Case ActiveChildForm()
            Case genuForm.Filter_MdiChild
                frmFilterNormal.ProgramLevelChanged()
                mSymbolsGen.HideAll()
                ShowCmdGenFilter_MdiChild()
                ShowCmdGen(False)
            Case genuForm.TutUnit
                frmTutUnit.ProgramLevelChanged()
                mSymbolsGen.HideAll()
                ShowCmdGenTutUnit()
                ShowCmdGen(False)
        End Select

    End Sub
#End Region

#Region "Benutzer"
    ''' <summary>
    ''' Opens the change-user dialog only up to menu step 3.
    ''' </summary>
    Private Sub mmuUserSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuUserSettings.Click
        If mshoMenuStep > 3 Then Exit Sub
        frmNewUser.CallShow(frmNewUser.menuCall_Type.ChangeUser, False)
    End Sub
#End Region

#Region "Hilfe"
    ''' <summary>
    ''' The help-open counter is incremented only after the glossary shows without an exception. Any
    ''' exception gives a message instead.
    ''' </summary>
    Private Sub mmuInfoGlossary_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuHelpGlossary.Click
        SuperPause()
        Try
            gHelp.ShowGlossary()
            IncrWithoutOverflow(gUser.mintHelpOpen)
        Catch ex As Exception
            MsgBoxWithProgramTitle(Ty("Fehler{{error}} beim Anzeigen des Hilfetextes!§06041§"), MsgBoxStyle.OkOnly)
        End Try
    End Sub
#End Region

#Region "Forum"
    Private Sub mmuOnlineForum_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuOnlineForum.Click
        SuperPause()
        clsURL.Show(clsURL.ForumMain)
    End Sub
#End Region

#Region "Audiobearbeitung"
    Private Sub mmuToolsAudioMain_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuToolsAudioMain.Click
        If gAccess.Tools Then frmAudioMain.CallShow()
    End Sub
#End Region

#Region "Farben"
    ''' <summary>
    ''' The colours are reapplied after the dialog closes, whatever the user did in it.
    ''' </summary>
    Private Sub mmuSettingsColors_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuSettingsColors.Click
        If mshoMenuStep > 3 Then Exit Sub
        frmColors.CallShow()
        SetColors(True)

    End Sub

    ''' <summary>
    ''' An empty colours file caption gives the preference colours. Otherwise the named V5 colours
    ''' file is loaded from the user's settings path. Forms are then closed, the styles and output
    ''' dialog rebuilt, and each form told of the change, while the colours, filter and tutorial
    ''' unit forms are told only if FormNewColorsDone reports them.
    ''' </summary>
    Friend Sub SetColors(ByVal vblnEnforce As Boolean)
        If mshoMenuStep > 3 Then UnexpectedCase("") : Exit Sub
        If String.IsNullOrEmpty(gUser.mstrColorsFileCapt) Then
            gColors.SetPrefs()
        Else
            gColors.Load(genuVersion.V5, True, _
                         clsFile.SettingsPathFile(genuVersion.V5, clsFile.menuType.Colors_, gUser.mstrColorsFileCapt, gstrSUFFIX_DT(genuVersion.V5), gUser))
        End If
        FormsClose(False, False, False, False, False, False, False)
        gDirStyles.SetPrefs(gColors)
        gfrmOutputFrame = New frmOutputFrame
        frmHint.ColorsChanged(clsColors.menuResolveMode.RefreshFromTag)
        frmLogin.ColorsChanged(clsColors.menuResolveMode.RefreshFromTag)
        frmTitle.ColorsChanged(clsColors.menuResolveMode.RefreshFromTag)
        frmNewUser.ColorsChanged(clsColors.menuResolveMode.RefreshFromTag)
        If FormNewColorsDone(genuForm.Colors) Then
            frmColors.ColorsChanged(clsColors.menuResolveMode.RefreshFromTag)
        End If
        If FormNewColorsDone(genuForm.Filter_MdiChild) Then
            frmFilterNormal.ColorsChanged(clsColors.menuResolveMode.RefreshFromTag)
        End If
        If FormNewColorsDone(genuForm.TutUnit) Then
            frmTutUnit.ColorsChanged(clsColors.menuResolveMode.RefreshFromTag)
        End If

        ColorsChanged(clsColors.menuResolveMode.RefreshFromTag)
        MenuEnable()
        gStatus.Show(mAct, gUser)
        Me.Refresh()
    End Sub
#End Region

    Private Sub mmuOnlineOrderLanveNex_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuOnlineOrderLanveNex.Click
        SuperPause()
        clsURL.Show(clsURL.LanveNexFullVersion(genuVersion.V5))
    End Sub

    Private Sub mmuOnlineOrderCoBi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuOnlineOrderCoBi.Click
        SuperPause()
        clsURL.Show(clsURL.CoBiFullVersion(genuVersion.V5))
    End Sub

    ''' <summary>
    ''' The order label acts by access type. Full does nothing, each timed trial type opens its own
    ''' full version page, the two 10-day types open the in-program dialog, the two table types
    ''' exit, and the listed other types are reported as unexpected.
    ''' </summary>
    Private Sub lblOrderFullVersion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblOrderFullVersion.Click

        With gAccess
            Select Case .Type
                Case clsAccess.menuType.Full
                Case clsAccess.menuType.COMTest30Days
                    clsURL.Show(clsURL.COMFullVersion(genuVersion.V5))

                Case clsAccess.menuType.WelretraTest30Days
                    clsURL.Show(clsURL.WelretraFullVersion(genuVersion.V5))

                Case clsAccess.menuType.LanveNexPR
                    clsURL.Show(clsURL.LanveNexFullVersion(genuVersion.V5))

                Case clsAccess.menuType.DALMEBEXTest30Days
                    clsURL.Show(clsURL.DALMEBEXFullVersion(genuVersion.V5))

                Case clsAccess.menuType.BriteTroTest30Days
                    clsURL.Show(clsURL.BriteTroFullVersion(genuVersion.V5))

                Case clsAccess.menuType.SoldezoTest15Days
                    clsURL.Show(clsURL.SoldeZoFullVersion(genuVersion.V5))

                Case clsAccess.menuType.LogischTest10Days, _
                     clsAccess.menuType.LogischUSATest10Days
                    frmFullVersion.CallShow()

                Case clsAccess.menuType.Demo, _
                     clsAccess.menuType.SoldezoTest10Days, _
                     clsAccess.menuType.SoldezoTest30Days, _
                     clsAccess.menuType.Sylavo, _
                     clsAccess.menuType.BraveZa, _
                     clsAccess.menuType.Logisch, _
                     clsAccess.menuType.BraveZaDemo, _
                     clsAccess.menuType.BraveZaProDemo, _
                     clsAccess.menuType.Logisch_USA
                    UnexpectedCase("")
                Case clsAccess.menuType.SchoolGrammars, _
                     clsAccess.menuType.VerbTables
                    Exit Sub
                Case Else
                    UnexpectedCase("")
            End Select
        End With

    End Sub

    Private Sub lblOrderFullVersion_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles lblOrderFullVersion.MouseEnter
        ' The label takes the hover colour on mouse enter and goes back to the plain link colour
        ' on mouse leave.
        lblOrderFullVersion.ForeColor = gColors(clsColors.menuType.URLMouseOver)
    End Sub

    Private Sub lblOrderFullVersion_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lblOrderFullVersion.MouseLeave
        lblOrderFullVersion.ForeColor = gColors(clsColors.menuType.URL)
    End Sub

    Private Sub mmuToolsClipArtCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuToolsClipArtCreate.Click
    End Sub

    Private Sub mmuToolsClipArtExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuToolsClipArtExtract.Click
    End Sub

    Private Sub mmuToolsTestHAPIFromIPA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuToolsTestHAPIFromIPA.Click
    End Sub

    Private Sub mmuToolsEText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuToolsEText.Click
    End Sub
End Class
