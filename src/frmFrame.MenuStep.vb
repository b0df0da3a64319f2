Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports System.ComponentModel

#Region "frmFrame imported properties"
Partial Class frmFrame
    Inherits System.Windows.Forms.Form

#Region "frmFrame declarations"

    ' 29.07.06 KVP(003144): Liste zuletzt geöffnete Dateien
    ' 24.05.07 KVP(004387): Installieren verzögern, so dass der Startbildschirm zuerst disabled erscheint

#End Region

#Region "frmFrame.cmuClicks"

    ' 20.03.08 KVP(000036): S+ordner umbenennen
    Friend Sub cmuVPathDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVPathDelete.Click

        ' Per location: 0 = folder not present, 1 = folder kept because it is not empty, 2 =
        ' folder removed. Personal and common copies are handled one after the other, so one can
        ' be removed while the other stays.
        Dim shoPrv, shoInst As Short
        Dim strPath, strMsg As String
        Dim strPathAndFile As String = ""

        strPath = "" : strMsg = ""
        Try
            strPath = mPopupFileDirEntry.mstrFolder
            ' We only allow deletion of empty folders.
            ' If we tried to delete folders containing files, we would receive an error message (which is even fine)
            strPathAndFile = PathAndFile(gUser.mstrPathVoc, strPath)
            shoPrv = 0
            If PathExists(strPathAndFile) = True Then
                If FileExists(strPathAndFile, "*.*") = True Then
                    shoPrv = 1
                Else
                    RmDir(strPathAndFile)
                    shoPrv = 2 'Deleted
                End If
            End If
        Catch e1 As Exception
            ErrorMsg(genuErrorLevel.High, e1, , _
                      Tx(Ty("Fehler{{error}} beim Löschen des persönlichen S+ordners ~1!§01830§"), strPathAndFile))
            Exit Sub '24.04.09
        End Try

        Try
            strPathAndFile = gInstallInfo.PathCommonVoc(strPath)
            shoInst = 0
            ' We only allow deletion of empty folders.
            ' If we tried to delete folders containing files, we would receive an error message (which is even fine)
            If PathExists(strPathAndFile) = True Then
                If FileExists(strPathAndFile, "*.*") = True Then
                    shoInst = 1
                Else
                    RmDir(strPathAndFile)
                    shoInst = 2 'Deleted
                End If
            End If
            ' The message is shown only when at least one copy was kept. If neither location had
            ' the folder, nothing is reported.
            If (shoPrv = 1) Or (shoInst = 1) Then
                If (shoPrv = 1) And (shoInst = 1) Then
                    strMsg = Tx(Ty("Der S+ordner '~1' kann nicht gelöscht werden, da er persönliche und öffentliche V+dateien enthält!§01831§"), strPath)
                ElseIf shoPrv = 1 Then
                    strMsg = Tx(Ty("Der S+ordner '~1' kann nicht gelöscht werden, da er persönliche V+dateien enthält!§01832§"), strPath)
                ElseIf shoInst = 1 Then
                    strMsg = Tx(Ty("Der S+ordner '~1' kann nicht gelöscht werden, da er öffentliche V+dateien enthält!§01833§"), strPath)
                End If

                ' 21.01.13 KVP(000074
                MsgBoxWithProgramTitle(strMsg)
            End If
            SetMenuStep(True, 1)
        Catch e0 As Exception
            ErrorMsg(genuErrorLevel.High, e0, , _
                      Tx(Ty("Fehler{{error}} beim Löschen des öffentlichen S+ordners ~1!§01834§"), strPathAndFile))
            Exit Sub
        End Try

    End Sub

    Friend Sub cmuVPathRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVPathRename.Click
        Dim strPath, strNewPath As String
        Dim shoGone As Short
        Dim strPathAndFile As String
        Dim strMsg As String
        Dim strMsgErrRen As String
        Dim strMsgErrRecall As String
        strMsgErrRen = Ty("Fehler{{error}} beim Umbenennen des Ordners ~1!§01835§")
        strMsgErrRecall = Ty("Der Ordner wird bereits von einer anderen Anwendung oder einem anderen Anwender verwendet, ist schreibgeschützt oder befindet sich in einem Verzeichnis, auf das Sie keinen Schreibzugriff haben.§01836§")

        strPath = mPopupFileDirEntry.mstrFolder

        strNewPath = InputFileName(strPath, _
                    Ty("Bitte geben Sie den neuen Namen für den S+ordner ein:§01837§"), _
                    Ty("S+ordner umbenennen§01838§"), True)
        ' An empty result skips both moves but still refreshes the folder step.
        If strNewPath <> "" Then
            ' The new name must be free in personal, common and installed locations. Only the
            ' personal and common copies are moved below; the installed location is only checked.
            If PathExists(gUser.PathVoc(strNewPath)) Or PathExists(gInstallInfo.PathCommonVoc(strNewPath)) Or PathExists(gInstallInfo.PathInstalledVoc(strNewPath)) Then
                ' 06.05.16 KVP(000213)
                MsgBoxWithProgramTitle(Tx(Ty("Der S+ordner '~1' existiert bereits!§01839§"), strNewPath)) ' 06.05.16 KVP(000213)
                ' Leaving here skips the SetMenuStep refresh at the end.
                Exit Sub
            End If

            strPathAndFile = PathAndFile(gUser.mstrPathVoc, strPath)
            If PathExists(strPathAndFile) = True Then
                shoGone = SecureMovePath(strPathAndFile, PathAndFile(gUser.mstrPathVoc, strNewPath))
                ' A negative result means the move failed. It is reported, but the common copy is
                ' still tried, so the two copies can end up under different names.
                If shoGone < 0 Then
                    strMsg = Tx(strMsgErrRen, strPathAndFile) & gstrLf & gstrLf
                    strMsg = strMsg & strMsgErrRecall & " "
                    ' 06.05.16 KVP(000213)
                    MsgBoxWithProgramTitle(strMsg) ' 06.05.16 KVP(000213)
                End If
            End If

            shoGone = 2
            strPathAndFile = gInstallInfo.PathCommonVoc(strPath)
            If PathExists(strPathAndFile) = True Then
                shoGone = SecureMovePath(strPathAndFile, gInstallInfo.PathCommonVoc(strNewPath))
                If shoGone < 0 Then
                    strMsg = Tx(strMsgErrRen, strPathAndFile) & gstrLf & gstrLf
                    strMsg = strMsg & strMsgErrRecall & " "
                    ' 06.05.16 KVP(000213)
                    MsgBoxWithProgramTitle(strMsg) ' 06.05.16 KVP(000213)
                End If
            End If

        End If

        SetMenuStep(True, 1)
    End Sub

    ' 13.03.07 KVP(000035)
    Private Sub tmrLicence_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrLicence.Tick

        ' 06.06.14 KVP(000203)
        Static sblnInUse As Boolean

        ' True when the licence allows no more units. The login OK button is then highlighted, but
        ' only if the login form is loaded.
        Dim blnNoMoreUnits As Boolean

        ' Re-entry guard. If the tick work pumps messages, for example by showing a dialog, a
        ' second Tick would return here instead of running TimerTick twice at once.
        If sblnInUse = True Then Exit Sub
        sblnInUse = True

        ' With nobody logged in, the licence tick gets True and user ID 0. Otherwise the first
        ' argument is True only when the user has no Shortcut.
        If gUser Is Nothing Then
            ' 26.01.14 KVP(000141)
            blnNoMoreUnits = gLicence.TimerTick(True, 0)
        Else
            ' 08.05.16 KVP(000218)
            blnNoMoreUnits = gLicence.TimerTick(String.IsNullOrEmpty(gUser.Shortcut), gUser.mintID)
        End If

        ' 16.12.10 KVP(000014)
        If (blnNoMoreUnits = True) And gNotify.Frame_mblnLoginLoaded Then
            frmLogin.cmdOK.BackColor = gColors.ColCmd(clsColors.menuType.SystemHighlight)
        End If

        ' 06.06.14 KVP(000203)
        sblnInUse = False

    End Sub


#End Region

#Region "frmFrame.SetMenuStep+TutorTalk"
    Friend Sub SetMenuStep(ByVal vblnDoEventsFirst As Boolean, ByVal vshoNewStep As Short, Optional ByVal vblnContUnit As Boolean = False)

        Dim shoLoadLast As Integer
        Dim strToLoad As String

        Dim strContFile As String
        Dim blnContUnitIsTutUnit As Boolean

        mshoMenuStep = vshoNewStep

        ' 09.09.07 KVP(000226)
        If mshoMenuStep < 3 And Not gUser Is Nothing Then
            ' Going back to login, folder or file selection releases part of the user's licence
            ' use.
            gLicence.LogoutPart(True, False, False, gUser.mintID)
        End If

        ' 27.03.08 KVP(000044)
        If (gNotify.Frame_mAction.Type <> clsFrameAction.menuType.CorrectEntry) And _
           (mshoMenuStep <> 3) And _
           (mshoMenuStep <> 4) Then

            gNotify.Frame_mAction.Clear()
        End If

        ' 31.07.10 KVP(000001)
        Select Case gNotify.Frame_mAction.Type

            ' The continue-unit data is read out before Clear(), because Clear() resets the
            ' action. The Exit Sub skips all menu resets and the step dispatch for this call.
            Case clsFrameAction.menuType.CorrectEntry
                ' 27.03.08 KVP(000044)
                strContFile = gNotify.Frame_mAction.ContUnitPathFile
                blnContUnitIsTutUnit = gNotify.Frame_mAction.ContUnitIsTutUnit

                ' 30.01.12 KVP(000099)
                gNotify.Frame_mAction.Clear()

                ' The continued unit path is split into folder and file name before starting.
                ContUnitStart(PathOf(strContFile), FileOf(strContFile), blnContUnitIsTutUnit)
                Exit Sub ' 27.03.08 KVP(000044)


            Case clsFrameAction.menuType.CloseVF
                ' 11.01.11 KVP(000021)
                mshoMenuStep = 1
                SaveVFOptAndDispose()

                ' 29.07.06 KVP(003144): 
            Case clsFrameAction.menuType.LoadVF
                ' 19.07.08 KVP(000117)
                shoLoadLast = gNotify.Frame_mAction.LoadLastInd
                strToLoad = gNotify.Frame_mAction.LoadVFFile

                gNotify.Frame_mAction.Clear()

                ' 26.02.16 KVP(000163)
                If shoLoadLast >= 0 Then
                    ' 20.01.13 KVP(000073)
                    mmuLoadLast_Click(mmuLoadLast(Math.Abs(shoLoadLast)), New System.EventArgs())
                Else
                    ' 20.11.12 KVP(000169)
                    VFileLoad(mFileDir.FileDirEntry(mstrFolder, strToLoad))

                End If

                Exit Sub


            Case clsFrameAction.menuType.PerformTask, clsFrameAction.menuType.PerformTaskNewCont
                mshoMenuStep = 4

        End Select


        MenuEnable()
        ' ?? 09.02.07 KVP: this SHOULD NO LONGER be called when calling MenuEnable (22.05.07: No longer called, I think):
        If mshoMenuStep <> 5 Or Not FullScreen Then SetCtrVisible(picFile, True) ' Submenu

        ' User selection is reset
        ' ...there aren't many steps before this menu step, 1 and 2. The user goes here successively
        If mshoMenuStep < 2 Then gStatus.mstrLang = ""

        ' Similar: Begin: User does not go back to here
        ' ...vocabulary file selection is only reset when going back beyond chapter selection
        If mshoMenuStep < 3 Then
            gStatus.mstrFile = ""
            gStatus.mintNVoc = 0
            ' 18.12.03 Tutormode
            TutPicShow(Nothing)
        End If

        ' Similar: Begin: User does not go back to here
        ' 02.01.08
        If mshoMenuStep < 3 Then SetFrame(True, False)

        ' Similar: Begin: User does not go back to here
        ' 01.04.05
        If mshoMenuStep < 4 Then gStatus.mstrTopic = "" : gStatus.mintSelected = 0

        ' Similar: Begin: User does not go back to here
        ' ' Jan 27 1998:
        If mshoMenuStep < 5 Then
            mUnitOpt = Nothing
            gStatus.mstrLearnMode = ""
            gStatus.mstrCurChapter = ""
            ' 21.10.08 KVP(000138)
            gStatus.mblnTutUnit = False
        Else
            If mshoMenuStep = 5 Then
                gStatus.mstrLearnMode = NameOfTrainType(mUnitOpt.meintTrainType)
                ' 21.10.08 KVP(000138)
                gStatus.mblnTutUnit = mUnitOpt.mblnThisIsTutUnit
            End If
        End If

        ' The folder names are compared without regard to case. The file list is rebuilt only from
        ' step 2 on, and only when the selected folder differs from the listed one.
        If (mshoMenuStep >= 2) And UCase(mstrFolder) <> UCase(mstrFileListFolder) Then
            ' User just reached menu step 2 or changed the folder:
            gStatus.mstrLang = mstrFolder
            gStatus.Show(mAct, gUser)
            RefreshFileDir(True)
        End If

        If mshoMenuStep >= 3 Then modForms.frmTitle.FormHideLocal()

        Dim objTask As clsTaskFrame
        ' The action is cleared before the menu handler runs, so the handler and any nested
        ' SetMenuStep do not see this task again. Task types not listed here fall through to the
        ' step branch, which does nothing for step 4.
        If gNotify.Frame_mAction.Type = clsFrameAction.menuType.PerformTask Then
            ' 29.09.09 KVP(000012)
            objTask = mTasks(gNotify.Frame_mAction.Task)
            Select Case gNotify.Frame_mAction.Task ' menuTask
                Case clsTaskFrame.menuType.PrintCard
                    ' The click on a task menu item will lead to the dialog now
                    gNotify.Frame_mAction.Clear()
                    mTasks.SelectTask(objTask)
                    mmuPrintCards_Click(mmuPrintCards, New System.EventArgs())
                    Exit Sub
                Case clsTaskFrame.menuType.PrintList
                    gNotify.Frame_mAction.Clear()
                    mTasks.SelectTask(objTask)
                    mmuPrintList_Click(mmuPrintList, New System.EventArgs())
                    Exit Sub
                Case clsTaskFrame.menuType.SmartAudio
                    ' 23.08.16 KVP(000268)
                    gNotify.Frame_mAction.Clear()
                    mTasks.SelectTask(objTask)
                    mmuSmartAudio_Click(mmuSmartAudio, New System.EventArgs())
                    Exit Sub
                Case clsTaskFrame.menuType.SmartMobile
                    ' 01.11.16 KVP(000300)
                    gNotify.Frame_mAction.Clear()
                    mTasks.SelectTask(objTask)
                    mmuSmartMobile_Click(mmuSmartMobile, New System.EventArgs())
                    Exit Sub
            End Select

            ' if task is chosen
        End If

        ' This branches on vshoNewStep, not mshoMenuStep. A CloseVF action changes the resets
        ' above to step 1, but the branch still follows the caller's step. PerformTask raises the
        ' resets to step 4 the same way.
        Select Case vshoNewStep ' menuStep
            Case 0

                ' Login
                mstrFolder = ""
                gStatus.Show(Nothing, Nothing) ' Clear status info
                SetMenuStepShowTitle()
                ShowCmdGen(False)
                picTaskNewCont.Invalidate()
                ' Package extraction runs at most once per session at login. The flag is cleared
                ' after the scan, even when no packages were found.
                If mblnInstallPackages And gAccess.InstallPackages Then
                    Dim strDownloads As String
                    Dim e1 As Exception
                    Dim strMyMusicDirectory As String
                    Try
                        ' Looks for a "Downloads" folder that sits next to the My Music folder. If
                        ' the lookup throws, the entry is an empty string.
                        strDownloads = "Downloads"
                        strMyMusicDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
                        If Not String.IsNullOrEmpty(strMyMusicDirectory) Then
                            strMyMusicDirectory = PathAndFile(PathOf(strMyMusicDirectory), strDownloads)
                        End If
                    Catch e1
                        strMyMusicDirectory = ""
                    End Try
                    Dim strPaths() As String = {System.Environment.GetFolderPath(Environment.SpecialFolder.Personal), _
                                                gInstallInfo.PathInstalled(clsFile.menuFolder.Voc), _
                                                gInstallInfo.PathCommon(clsFile.menuFolder.Voc), _
                                                strMyMusicDirectory}
                    Dim objExtract As clsExtract = New clsExtract(strPaths)
                    ' 06.12.14 KVP(000211)
                    If objExtract.DataPackCount > 0 Then
                        ' 23.08.16 KVP(000268)
                        Dim shoPath As clsFile.menuLocation
                        ' Extracted packages go to the common location when its main folder is
                        ' writable, and to the personal location otherwise.
                        If HasWriteAccessToPath(gInstallInfo.PathCommon(clsFile.menuFolder.Main)) Then
                            shoPath = clsFile.menuLocation.Common
                        Else
                            shoPath = clsFile.menuLocation.Personal
                        End If
                        frmExtract.CallShow(objExtract, shoPath, Nothing)
                    End If
                    mblnInstallPackages = False
                End If

                ' Only a first start qualifies: no first user is recorded yet, and the machine is
                ' not a network client.
                Dim blnUpdateCheckPossible As Boolean = (String.IsNullOrEmpty(gInstallInfo.NameOfFirstUser) And Not gInstallInfo.mblnNetworkClient) ' 19.12.16 KVP(000315)
                If blnUpdateCheckPossible And gAccess.SuggestUpdateAtFirstStart Then
                    ' 22.01.06 Check for updates when starting the application for the first time
                    ' 19.12.16 KVP(000315)
                    Dim objF As clsFile = gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.UpdateCheckCommon, Nothing, False)
                    ' The update check is offered only when updates can be written and no common
                    ' update-check file exists yet.
                    If gInstallInfo.HasWriteAccessForUpdates And Not objF.Exists Then
                        ' Only if there is write access for updates
                        ' Only if updates are not checked for yet
                        ' frmUpdateCheck show fullscreen
                        frmUpdateCheck.CallShow(True)
                    End If
                End If
                ' On a qualifying first start, the convert offer replaces the first-user and login
                ' dialogs in this call.
                If blnUpdateCheckPossible And gAccess.OfferConvertAtFirstStart Then
                    ' 24.03.15 KVP(000221)
                    frmAskConvert.CallShow()
                Else
                    If String.IsNullOrEmpty(gInstallInfo.NameOfFirstUser) Then
                        frmNewUser.CallShow(frmNewUser.menuCall_Type.FirstUser, False)
                    Else
                        frmLogin.CallShow(False)
                    End If
                End If

            Case 1
                ' Filter: Unit definition within a room
                Dim strFolderToSelect As String
                strFolderToSelect = ""
                gStatus.Clear() ' Clear status info, 16.12.10 KVP(000014)
                RefreshFileDir(True)
                ShowCmdGen(False)
                picTaskNewCont.Invalidate()

                ' Command-line arguments are used in order. At step 1 the current one must name a
                ' folder, and at step 2 it must name a file in that folder. Each match moves the
                ' index on by one. A miss, or running past the last argument, sets the index to -1
                ' and ends the walk for the session.
                If gNotify.Login_mintCommandLineArgsIndex >= 0 AndAlso Not My.Application.CommandLineArgs Is Nothing Then
                    If gNotify.Login_mintCommandLineArgsIndex >= My.Application.CommandLineArgs.Count Then
                        gNotify.Login_mintCommandLineArgsIndex = -1
                    Else
                        strFolderToSelect = My.Application.CommandLineArgs.Item(gNotify.Login_mintCommandLineArgsIndex)
                        If mFileDir.FileDirHasFolder(strFolderToSelect) Then
                            gNotify.Login_mintCommandLineArgsIndex += 1 ' was loaded
                        Else
                            strFolderToSelect = ""
                            gNotify.Login_mintCommandLineArgsIndex = -1
                        End If
                    End If
                End If

                ' Without a usable argument, the only folder is chosen automatically. Then step 1
                ' is skipped by going straight on to step 2.
                If strFolderToSelect = "" Then strFolderToSelect = mFileDir.FileDirOnlyFolder()
                If String.IsNullOrEmpty(strFolderToSelect) Then
                    mstrFolder = ""
                    SetMenuStepShowTitle()
                Else
                    ' No folder: Dict dialog and dictionary button could not be displayed
                    mstrFolder = strFolderToSelect
                    gStatus.mstrLang = mstrFolder
                    SetMenuStep(True, 2)
                End If

            Case 2
                ' Vocabulary file definition within a room
                picFileDir.Invalidate()
                SetMenuStepShowTitle()
                ShowCmdGen(False)

                If gNotify.Login_mintCommandLineArgsIndex >= 0 AndAlso Not My.Application.CommandLineArgs Is Nothing Then
                    If gNotify.Login_mintCommandLineArgsIndex >= My.Application.CommandLineArgs.Count Then
                        gNotify.Login_mintCommandLineArgsIndex = -1
                    ElseIf PicFileAllowsVFileLoad() Then
                        ' 05.09.09 KVP(000081)

                        Dim objEntry As clsFileDirEntry
                        objEntry = mFileDir.FileDirEntry(mstrFolder, My.Application.CommandLineArgs.Item(gNotify.Login_mintCommandLineArgsIndex))
                        If Not objEntry Is Nothing Then
                            gNotify.Login_mintCommandLineArgsIndex += 1 ' was loaded
                            ' 04.09.09 KVP(000083)
                            VFileLoad(objEntry)
                        Else
                            ' An argument that is not a file in the folder is compared
                            ' case-insensitively with the dictionary words and with the Dictionary
                            ' menu text minus its "&" accelerator. A match opens the dictionary.
                            ' Anything else ends the command-line walk.
                            Select Case LCase(My.Application.CommandLineArgs.Item(gNotify.Login_mintCommandLineArgsIndex))
                                Case LCase("dict"), LCase("dictionary"), LCase("Wörterbuch"), _
                                    LCase(Ty("Wörterbuch§09629§")), LCase(SReplace(mmuExtraDict.Text, "&", "", False))

                                    cmdDict_MouseUp(Nothing, Nothing)
                                Case Else
                                    gNotify.Login_mintCommandLineArgsIndex = -1
                            End Select
                        End If
                    End If

                End If

            Case 3
                ' Room selection / file field display
                picFileDir.Invalidate() ' 10.08.07 KVP
                SetFrame(True, True)
                ' 01.09.04
                PicTrainInit(genuTT.None)
                ' 13.08.12 KVP(000135)
                If mAct.mOpt.mblnTutActive And mAct.mVF.mintNVoc > 0 And _
                    (mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Tut Or Not gShow.FilterNormal) Then
                    ' Admissible with tutor unit selection (unless opened as VS)
                    mmuTutUnit_Click(mmuTutUnit, New System.EventArgs())
                ElseIf gShow.FilterNormal Then ' 23.11.09 KVP(000029)
                    ' 26.08.15 KVP(000279)
                    modForms.frmFilterNormal(True).CallShow(mAct, uctFilter.menuClient.Frame, False, clsChapDirs.menuPreSelect.LastOpenLastSelected, "") ' 02.09.15 KVP(000281)
                    ' after closing of frmNewChapter, the mshoMenuStep control returns to frmFrame:

                ElseIf mAct.mVF.mintNVoc > 0 Then

                    ' Room which has been tested already
                    StartNewTut()

                Else
                    ' 06.01.11 KVP(000009)
                    If Not CallDBEdit(False) Then
                        ' If the editor is declined, go back to file selection without processing
                        ' pending events first.
                        SetMenuStep(False, 2)
                    End If
                End If

            Case 4
                ' Start level selection display
                ' There must be at least one entry in the menu 4

                ' All entries demand a reset of the TypeClass setting
                ' so that training means: "The DS is new classified"
                ' During period of course (didactic), jump back to here between unit lessons

            Case 5
                ' The unit continues

                ' 19.10.07 KVP
                SetTextAndIPAVisibility(mUnitOpt)
                ' Crossword and search games keep the current frame and window state. All other
                ' types switch the frame to match FullScreen and may maximize.
                Select Case mUnitOpt.meintTrainType
                Case genuTT.Search, genuTT.Cross
                Case Else
                    ' cmdCont: Clicked for cross words or search games
                    ' Open the full screen form
                    SetFrame(Not FullScreen, Not FullScreen)
                    ' 24.01.07 KVP(000018): MDIChild bedingt maximiert darstellen
                    ' 27.04.09 KVP(000105)
                    If gOptionsOpt.mshoWindowMaximize > 0 Then Me.WindowState = FormWindowState.Maximized
                End Select

                ' 18.12.03 Tutormode
                ' 12.08.05 Action.Init
                Select Case mUnitOpt.meintTrainType
                    Case genuTT.Super, genuTT.Train, genuTT.Dictation, genuTT.Speak
                        modForms.frmTraining.CallShow(mAct, mUnitOpt, vblnContUnit)
                    Case genuTT.View, genuTT.Connect, genuTT.MChoice
                        modForms.frmConnect.CallShow(mAct, mUnitOpt, vblnContUnit) ' 13.10.05 MDI Parent: Me
                    Case genuTT.Search, genuTT.Cross
                        ' A crossword being continued reopens the existing puzzle. A new one goes
                        ' through the creation form.
                        If vblnContUnit Then
                            ' 13.10.05
                            modForms.frmCrossword.CallShow(mAct, mUnitOpt, True) 'MDIParent:=Me
                        Else
                            frmCrosswordCreate.CallShow(mAct, mUnitOpt)
                        End If
                    Case genuTT.Memo
                        ' 07.06.07 KVP(000008)
                        modForms.frmMemo.CallShow(mAct, mUnitOpt, vblnContUnit)
                    Case Else
                        UnexpectedCase("")
                End Select


        End Select 'menuStep
        MoveStatus()
        ' Case 55 !!!!! KVP Jan2005: Complete (also for demo mode)
        gStatus.Show(mAct, gUser)

        ' 04.01.13 KVP(000100)
        ' 08.07.08 KVP(000111)
        If Not gUser Is Nothing And mshoMenuStep < 3 Then
            ' 04.01.13: Limitations apply again
            gUser.SuggestHigherUserLevel(gWinOpt)
        End If

    End Sub

    ' 05.01.05 Tutorato
    Private Shared Sub TutorTalk()
        Dim strMsg As String

        ' Without a remark nothing changes. If remarks are switched off, the remark is still
        ' cleared without being shown.
        If gTutor.mstrTalkingTutorRemark = "" Then Exit Sub
        If gWinOpt.mblnTuUnShowRemarks Then
            strMsg = gTutor.mstrTalkingTutorName & gstrLf & _
               gTutor.mstrTalkingTutorRemark
            MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation, "")
        End If
        gTutor.mblnNewSentence = False
        gTutor.mstrTalkingTutorName = ""
        gTutor.mstrTalkingTutorRemark = ""

    End Sub

#End Region

#Region "frmFrame.mmuChangeUser"
    ''' <summary>
    ''' gUser must be set on entry. The open file is closed first, then the user's logout time and
    ''' settings are saved.
    ''' </summary>
    Friend Sub mmuChangeUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuChangeUser.Click
        mmuClose_Click(mmuClose, New System.EventArgs())

        ' mmuChangeUser menu option is only available from menu step 1 (Unit)
        ' set new login:
        ' 16.08.09 KVP(000071)
        ShowMenu(1, 1) ' Utulisateur 1ère étape

        gUser.mdtmLastLogout = Now
        SaveUser(gUser) ' 25.03.04 Save last logout time
        gInstallInfo.LoadMediaCollsUser(Nothing) ' 30.06.06 Discard user specific units

        ' 04.06.13 KVP(000180)
        gUser.KillTempFiles()

        ' 26.01.14 KVP(000141)
        gLicence.LogoutAll(gUser.mintID)

        ' The logout sound receives gUser, so it must play before Dispose and the Nothing
        ' assignment.
        gMusic.Play(clsMusic.menuEvent.Logout, gOptionsOpt, gUser, genuTT.None)
        gUser.Dispose() ' 10.04.13 KVP(000171)
        gUser = Nothing

        ' 14.10.15 KVP(000286)
        LoadPrefSettings()

        ' The login name box is emptied before step 0 shows the login dialog.
        frmLogin.cboUser.Text = ""
        SetMenuStep(True, 0)

    End Sub
#End Region

#Region "frmFrame.ConvertMenus"

    Friend Sub mmuConvertVT1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuImportVT_1.Click

        'COntainer only
        If Not FileWasClosed() Then Exit Sub

        SaveUser(gUser) 'Save current User setting

        MousePointerHourglass()
        ' Open frmConvert1 (VT 1.0 files)
        frmConvertVT1.CallShow(True)

    End Sub

    Private Sub mmuConvertVT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuImportVT_2.Click

        'COntainer only
        If Not FileWasClosed() Then Exit Sub

        SaveUser(gUser) 'Save current User setting

        ' Open frmConvert2 (VT 2.0 and 3.0 files)
        MousePointerHourglass() ' 13.04.10 KVP(000035)
        frmConvertVT2.CallShow(True)

    End Sub

    Private Sub mmuConvertVT3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuImportVT_3.Click

        'COntainer only
        If Not FileWasClosed() Then Exit Sub

        SaveUser(gUser) 'Save current User setting
        ' Open frmConvert3 (VT 3.0 and 4.0 old format files)
        MousePointerHourglass() ' 13.04.10 KVP(000035)
        frmConvertVT3.CallShow(True)

    End Sub

    Private Sub mmuConvertVT4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuImportVT_4.Click

        'COntainer only
        If Not FileWasClosed() Then Exit Sub

        SaveUser(gUser) 'Save current User setting
        ' Open frmConvert4 (VT V4 files)
        MousePointerHourglass() ' 13.04.10 KVP(000035)
        frmConvertVT4.CallShow(genuVersion.V4, True)

    End Sub


    Private Sub mmuConvertVT5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuImportVT_5.Click

        'COntainer only
        If Not FileWasClosed() Then Exit Sub

        SaveUser(gUser) 'Save current User setting
        ' Open frmConvert4 (VT V5 files)
        MousePointerHourglass() ' 13.04.10 KVP(000035)
        frmConvertVT4.CallShow(genuVersion.V5, True)

    End Sub
#End Region

End Class
#End Region
