' Shows and mirrors a user account between the local installation and a remote folder. AccountShow
' reads the header of an account's user file and fills that side's labels with the comment,
' session count, dates and per-part folder sizes. AccountTransfer makes two passes over the same
' folder list: the first collects differences into a clsAccountDiff for the confirmation dialog,
' and the second copies through Transfer only if the dialog was not cancelled. Transfer first
' deletes destination files missing from the source, then copies new or changed files. ChkGroup
' and LblSize map an account side and part number to the matching checkbox or size label, and the
' shared part table mPart drives every loop.
Option Strict On
Option Explicit On

Imports System.IO


Partial Friend Class frmAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The numeric values index the per-side control arrays (txtPath, lblName, pnlAccount,
    ''' lblTotalSize) and the first dimension of mlngPartSize and mlngTotalSize, so Local must stay
    ''' 0 and Remote 1.
    ''' </summary>
    Friend Enum menuAccount
        Local = 0
        Remote = 1
    End Enum

    ''' <summary>
    ''' Numbering starts at 1 so the loops from 1 To mintN_PART can cast the counter straight to
    ''' menuPart and use the same number to index mPart. Values 1 to 6 are private parts and 7 to 11
    ''' are common parts.
    ''' </summary>
    Friend Enum menuPart
        Private_Voc = 1 'Private
        Private_Train
        Private_CfgDefSetSty
        Private_Media
        Private_Mid
        Private_PicWav
        Common_Voc 'Common
        Common_CfgDefSetSty
        Common_Media
        Common_Mid
        Common_PicWav
    End Enum

    ''' <summary>
    ''' Fills one side of the form from its account folder. If there is no path or no user file,
    ''' that side's name label and panel are hidden and nothing is read.
    ''' </summary>
    Private Sub AccountShow(ByVal veintAccount As menuAccount)

        Dim dtmFirstLogin As Date
        Dim dtmLastLogout As Date
        Dim dtmLastSave As Date
        Dim lngNLogin As Integer
        Dim lngDictCompat As Integer

        Dim intVersion As Integer
        Dim lngNSession As Integer = 0

        Dim strName As String
        Dim strBuff As String = ""
        Dim strComment As String = ""
        Dim strPath As String
        Dim strPathFileUser As String
        Dim strNSessionCaptioned As String

        strNSessionCaptioned = ""

        ' Local accounts live under the install's user path plus the user's shortcut. Remote
        ' accounts use the path stored in the window options.
        strPath = IIfStr(veintAccount = menuAccount.Local, gInstallInfo.mstrPathUser & gUser.Shortcut, gWinOpt.mstrAccoRemotePath)
        If Not String.IsNullOrEmpty(strPath) Then
            ' The separator is added only to a non-empty path, so an empty remote path stays empty
            ' and fails the check below.
            AddDirSep(strPath)
        End If
        txtPath(veintAccount).Text = strPath
        ' Putting the caret after the last character keeps the end of a long path in view.
        txtPath(veintAccount).SelectionStart = Len(txtPath(veintAccount).Text)

        ' The user file sits in the version 5 data folder below the account root.
        strPathFileUser = PathAndFile(PathAndPath(strPath, clsInstallInfo.FolderNameData(genuVersion.V5)), clsFile.FileName(genuVersion.V5, clsFile.menuType.User))

        OptionsSet()
        If strPath <> "" AndAlso FileExists(strPathFileUser) Then
            lblName(veintAccount).Visible = True
            pnlAccount(veintAccount).Visible = True

            Dim objInputFileStream As System.IO.FileStream = Nothing
            Dim objStreamReader As System.IO.StreamReader = Nothing
            Try
                objInputFileStream = New System.IO.FileStream(strPathFileUser, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                'Create a new StreamReader enabling reading the FileStream object.
                objStreamReader = New System.IO.StreamReader(objInputFileStream, gencIO)

                ' The user file is read line by line in a fixed order: version, dictionary
                ' compatibility, login count, three text lines, four dates, login count again,
                ' then session count. Any change to the file layout must keep this order.
                intVersion = CInt(DataInt(objStreamReader.ReadLine, 0))
                lngDictCompat = DataInt(objStreamReader.ReadLine, 0)
                ' Versions above 40050 are reported and no further fields are read. The dates then
                ' keep the Date default and the session count stays 0.
                If 40050 < intVersion Then
                    VersionError(strPathFileUser, intVersion)
                Else
                    lngNLogin = DataInt(objStreamReader.ReadLine, 0)

                    strName = IOTextRestore(objStreamReader.ReadLine)
                    strComment = IOTextRestore(objStreamReader.ReadLine)
                    strBuff = IOTextRestore(objStreamReader.ReadLine) 'Abgeschafft
                    dtmFirstLogin = DataDtm(objStreamReader.ReadLine)
                    ' Two consecutive lines are read into dtmLastSave and only the second is kept.
                    ' Both reads are still needed so the fields after them line up.
                    dtmLastSave = DataDtm(objStreamReader.ReadLine)
                    dtmLastSave = DataDtm(objStreamReader.ReadLine)
                    dtmLastLogout = DataDtm(objStreamReader.ReadLine)

                    lngNLogin = CInt(DataInt(objStreamReader.ReadLine, 0))
                    lngNSession = CInt(DataInt(objStreamReader.ReadLine, 0))
                End If
            Catch objException As System.Exception
                ' A read error is reported, and the display below still runs with whatever fields
                ' were filled before the failure.
                ErrorMsg(genuErrorLevel.High, objException, strPathFileUser, "")
            Finally
                ' Runs on success and on exception, so the reader and stream are released either
                ' way.
                SecureClose(objStreamReader, objInputFileStream)
            End Try

            Dim intPart As Integer
            Dim intFolder As Integer
            Dim objAccountPart As clsAccountPart
            Dim objAccountPartFolder As clsAccountPartFolder
            Dim strPathFolder As String
            Dim enuPart As menuPart

            Try
                ' The singular text is used only for exactly 1 session. For example, 0 or 3
                ' sessions use the plural form with the number inserted.
                strNSessionCaptioned = IIfStr(lngNSession = 1, Ty("1 Sitzung§00071§"), Tx(Ty("~1 Sitzungen§00072§"), CultStr(lngNSession)))
                ' Spaces become non-breaking spaces (ChrW(160)) so the number and the word stay on
                ' one line in the label.
                strNSessionCaptioned = SReplace(strNSessionCaptioned, " ", ChrW(160), False)
                lblName(veintAccount).Text = Tx("'~1' (~2)", IOTextVT2Restore(strComment), strNSessionCaptioned)
                lblFirstLogin(veintAccount).Text = CultStr(dtmFirstLogin, True)
                lblLastLogout(veintAccount).Text = CultStr(dtmLastLogout, True)
                ' The sizes and labels of every part are reset before any folder is measured.
                ' Refresh repaints each label at once, because the scanning below runs without
                ' returning to the message loop.
                For intPart = 1 To mintN_PART
                    enuPart = CType(intPart, menuPart)
                    Me.mlngPartSize(veintAccount, intPart) = 0
                    Me.LblSize(veintAccount, enuPart).Text = ""
                    Me.LblSize(veintAccount, enuPart).Refresh()
                Next
                Me.lblTotalSize(veintAccount).Text = ""
                Me.lblTotalSize(veintAccount).Refresh()
                Me.mlngTotalSize(veintAccount) = 0

                ' For each part, the size of each of its folders is measured. Local folders are
                ' resolved through gInstallInfo.Path for the current user; remote folders are the
                ' same location and folder mapped below the remote root. FolderSize is given this
                ' part's and this side's running totals and labels.
                For intPart = 1 To mintN_PART
                    objAccountPart = mPart(intPart)
                    enuPart = CType(intPart, menuPart)
                    If objAccountPart.mintNFolder <> 0 Then
                        For intFolder = 1 To objAccountPart.mintNFolder
                            objAccountPartFolder = objAccountPart.mFolder(intFolder)
                            If veintAccount = menuAccount.Local Then
                                strPathFolder = gInstallInfo.Path(objAccountPartFolder.meintLocation, objAccountPartFolder.meintFolder, gUser)
                            Else
                                strPathFolder = PathAndPath(strPath, gInstallInfo.RemoteAccountFolder(objAccountPartFolder.meintLocation, objAccountPartFolder.meintFolder))
                            End If
                            FolderSize(strPathFolder, mlngPartSize(veintAccount, intPart), LblSize(veintAccount, enuPart), mlngTotalSize(veintAccount), lblTotalSize(veintAccount))
                        Next
                    End If
                Next
                TotalSizeRefresh()

            Catch objException As System.Exception
                ErrorMsg(genuErrorLevel.High, objException, strPath, "")
            End Try
        Else
            lblName(veintAccount).Visible = False
            pnlAccount(veintAccount).Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The buttons that could start another transfer or close the form are switched together.
    ''' AccountTransfer turns them off while it pumps messages through DoEvents.
    ''' </summary>
    Private Sub CmdEnable(ByVal vblnBool As Boolean)
        Me.cmdExport.Enabled = vblnBool
        Me.cmdImport.Enabled = vblnBool

        Me.cmdChooseRemote.Enabled = vblnBool
        Me.cmdOK.Enabled = vblnBool
    End Sub

    ''' <summary>
    ''' A source of Local means export to the remote root, and Remote means import into the local
    ''' account. Pass 1 only compares, pass 2 copies. The user data folder is always included, and
    ''' the other folders only for parts checked on the source side.
    ''' </summary>
    Private Sub AccountTransfer(ByVal veintSource As menuAccount, ByVal vstrMainPathRemote As String)

        Dim enuPart As menuPart
        Dim intPart As Integer
        Dim objAccountPart As clsAccountPart
        Dim intFolder As Integer
        Dim objAccountPartFolder As clsAccountPartFolder
        Dim strFolderLocal As String
        Dim strFolderRemote As String
        Dim strSrc As String
        Dim strDest As String
        Dim intCount As Integer
        Dim objAccountDiff As clsAccountDiff
        Dim blnCancel As Boolean = False

        Dim strTitle As String

        ' The hourglass and disabled buttons stay until the end of the method, on both the
        ' cancelled and completed paths.
        MousePointerHourglass()
        Me.CmdEnable(False)

        ' The remote root gets a trailing separator before folder names are joined to it.
        AddDirSep(vstrMainPathRemote)

        ' The current options are written to the personal location before any folder is compared.
        ' They are loaded again after the transfer.
        OptionsGet()
        gWinOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)

        objAccountDiff = New clsAccountDiff

        ' Pass 1 fills objAccountDiff. Pass 2 performs the copy and runs only if pass 1 was not
        ' cancelled.
        For intCount = 1 To 2
            ' The main user data folder is handled first and without subfolders (False), whatever
            ' the checkboxes say.
            strFolderLocal = gUser.Path(clsFile.menuFolder.Data)
            strFolderRemote = PathAndPath(vstrMainPathRemote, gInstallInfo.RemoteAccountFolder(clsFile.menuLocation.Personal, clsFile.menuFolder.Data))
            strSrc = IIfStr(veintSource = menuAccount.Local, strFolderLocal, strFolderRemote)
            strDest = IIfStr(veintSource = menuAccount.Local, strFolderRemote, strFolderLocal)
            If intCount = 1 Then
                objAccountDiff.Add(strSrc, strDest, False, Ty("Anwenderdaten§06063§"))
            Else
                ' A nonzero result ends the outer loop here without setting blnCancel, so the
                ' closing message follows the completed branch.
                If Transfer(strSrc, strDest, False, lblStatus) <> 0 Then Exit For
            End If

            For intPart = 1 To mintN_PART
                enuPart = CType(intPart, menuPart)
                ' Only the checkbox on the source side decides whether a part takes part.
                If BlnOfChk(ChkGroup(veintSource, enuPart)) Then
                    objAccountPart = mPart(intPart)
                    For intFolder = 1 To objAccountPart.mintNFolder
                        objAccountPartFolder = objAccountPart.mFolder(intFolder)
                        strFolderLocal = gInstallInfo.Path(objAccountPartFolder.meintLocation, objAccountPartFolder.meintFolder, gUser)
                        strFolderRemote = PathAndPath(vstrMainPathRemote, gInstallInfo.RemoteAccountFolder(objAccountPartFolder.meintLocation, objAccountPartFolder.meintFolder))
                        strSrc = IIfStr(veintSource = menuAccount.Local, strFolderLocal, strFolderRemote)
                        strDest = IIfStr(veintSource = menuAccount.Local, strFolderRemote, strFolderLocal)
                        ' A missing source folder is skipped in both passes. This matters because
                        ' Transfer would otherwise delete every file in the matching destination
                        ' folder.
                        If PathExists(strSrc) Then
                            If intCount = 1 Then
                                lblStatus.Text = Tx(Ty("Ordner vergleichen: ~1§06064§"), objAccountPartFolder.mstrName)
                                objAccountDiff.Add(strSrc, strDest, True, objAccountPartFolder.mstrName)
                            Else
                                ' A negative result marks cancellation, but the remaining folders
                                ' of the current part are still processed before the check after
                                ' the folder loop.
                                If Transfer(strSrc, strDest, True, lblStatus) < 0 Then blnCancel = True
                            End If
                        End If
                    Next intFolder
                    If blnCancel Then Exit For
                    ' Lets the form handle pending messages once after each checked part.
                    DoEvents(genuDoEventsReason.LongLoopGetCancel)
                End If
            Next intPart

            ' After a complete comparison the differences are shown for confirmation. Cancel there
            ' stops the method before any file is deleted or copied.
            If intCount = 1 And Not blnCancel Then
                lblStatus.Text = ""
                If frmAccountConfirm.CallShow(objAccountDiff) = DialogResult.Cancel Then blnCancel = True
            End If

            If blnCancel Then Exit For

        Next intCount

        lblStatus.Text = ""
        lblStatus.Refresh()

        ' The title and message are chosen by direction (export when the source is Local) and by
        ' whether the run was cancelled.
        strTitle = IIfStr(veintSource = menuAccount.Local, Ty("Benutzerkonto exportieren§06065§"), Ty("Benutzerkonto importieren§06066§"))

        If blnCancel Then
            If veintSource = menuAccount.Local Then
                MsgBoxNormal(Ty("Der Export wurde abgebrochen.§06067§"), MsgBoxStyle.OkOnly, strTitle)
            Else
                MsgBoxNormal(Ty("Der Import wurde abgebrochen.§06068§"), MsgBoxStyle.OkOnly, strTitle)
            End If
        Else
            If veintSource = menuAccount.Local Then
                MsgBoxNormal(Ty("Die ausgewählten Daten wurden exportiert.§06069§"), MsgBoxStyle.OkOnly, strTitle)
            Else
                MsgBoxNormal(Ty("Die ausgewählten Daten wurden importiert.§06070§"), MsgBoxStyle.OkOnly, strTitle)
            End If
        End If

        ' The options are reloaded after the copy, so options imported into the local account are
        ' picked up.
        gWinOpt.Load(gInstallInfo, gUser)

        Me.CmdEnable(True)
        MousePointerDefault()

    End Sub

    ''' <summary>
    ''' For an unknown part, UnexpectedCase is called and Nothing is returned. For an unknown
    ''' account, Nothing is returned without that call.
    ''' </summary>
    Friend Function ChkGroup(ByVal veintAccount As menuAccount, ByVal veintPart As menuPart) As CheckBox
        Select Case veintAccount
            Case menuAccount.Local
                Select Case veintPart
                    Case menuPart.Private_Voc : Return Me.chkGroupLocal_PriVoc
                    Case menuPart.Private_Train : Return Me.chkGroupLocal_PriTrain
                    Case menuPart.Private_CfgDefSetSty : Return Me.chkGroupLocal_PriCfgDefSetSty
                    Case menuPart.Private_Media : Return Me.chkGroupLocal_PriMedia
                    Case menuPart.Private_Mid : Return Me.chkGroupLocal_PriMid
                    Case menuPart.Private_PicWav : Return Me.chkGroupLocal_PriPicWav
                    Case menuPart.Common_Voc : Return Me.chkGroupLocal_ComVoc
                    Case menuPart.Common_CfgDefSetSty : Return Me.chkGroupLocal_ComCfgDefSetSty
                    Case menuPart.Common_Media : Return Me.chkGroupLocal_ComMedia
                    Case menuPart.Common_Mid : Return Me.chkGroupLocal_ComMid
                    Case menuPart.Common_PicWav : Return Me.chkGroupLocal_ComPicWav
                    Case Else : UnexpectedCase("")
                        Return Nothing
                End Select
            Case menuAccount.Remote
                Select Case veintPart
                    Case menuPart.Private_Voc : Return Me.chkGroupRemote_PriVoc
                    Case menuPart.Private_Train : Return Me.chkGroupRemote_PriTrain
                    Case menuPart.Private_CfgDefSetSty : Return Me.chkGroupRemote_PriCfgDefSetSty
                    Case menuPart.Private_Media : Return Me.chkGroupRemote_PriMedia
                    Case menuPart.Private_Mid : Return Me.chkGroupRemote_PriMid
                    Case menuPart.Private_PicWav : Return Me.chkGroupRemote_PriPicWav
                    Case menuPart.Common_Voc : Return Me.chkGroupRemote_ComVoc
                    Case menuPart.Common_CfgDefSetSty : Return Me.chkGroupRemote_ComCfgDefSetSty
                    Case menuPart.Common_Media : Return Me.chkGroupRemote_ComMedia
                    Case menuPart.Common_Mid : Return Me.chkGroupRemote_ComMid
                    Case menuPart.Common_PicWav : Return Me.chkGroupRemote_ComPicWav
                    Case Else : UnexpectedCase("")
                        Return Nothing
                End Select
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Uses the same account and part mapping as ChkGroup, but returns the size label that
    ''' AccountShow fills.
    ''' </summary>
    Private Function LblSize(ByVal veintAccount As menuAccount, ByVal veintPart As menuPart) As Label
        Select Case veintAccount
            Case menuAccount.Local
                Select Case veintPart
                    Case menuPart.Private_Voc : Return Me.lblSizeLocal_PriVoc
                    Case menuPart.Private_Train : Return Me.lblSizeLocal_PriTrain
                    Case menuPart.Private_CfgDefSetSty : Return Me.lblSizeLocal_PriCfgDefSetSty
                    Case menuPart.Private_Media : Return Me.lblSizeLocal_PriMedia
                    Case menuPart.Private_Mid : Return Me.lblSizeLocal_PriMid
                    Case menuPart.Private_PicWav : Return Me.lblSizeLocal_PriPicWav
                    Case menuPart.Common_Voc : Return Me.lblSizeLocal_ComVoc
                    Case menuPart.Common_CfgDefSetSty : Return Me.lblSizeLocal_ComCfgDefSetSty
                    Case menuPart.Common_Media : Return Me.lblSizeLocal_ComMedia
                    Case menuPart.Common_Mid : Return Me.lblSizeLocal_ComMid
                    Case menuPart.Common_PicWav : Return Me.lblSizeLocal_ComPicWav
                    Case Else : UnexpectedCase("")
                        Return Nothing
                End Select
            Case menuAccount.Remote
                Select Case veintPart
                    Case menuPart.Private_Voc : Return Me.lblSizeRemote_PriVoc
                    Case menuPart.Private_Train : Return Me.lblSizeRemote_PriTrain
                    Case menuPart.Private_CfgDefSetSty : Return Me.lblSizeRemote_PriCfgDefSetSty
                    Case menuPart.Private_Media : Return Me.lblSizeRemote_PriMedia
                    Case menuPart.Private_Mid : Return Me.lblSizeRemote_PriMid
                    Case menuPart.Private_PicWav : Return Me.lblSizeRemote_PriPicWav
                    Case menuPart.Common_Voc : Return Me.lblSizeRemote_ComVoc
                    Case menuPart.Common_CfgDefSetSty : Return Me.lblSizeRemote_ComCfgDefSetSty
                    Case menuPart.Common_Media : Return Me.lblSizeRemote_ComMedia
                    Case menuPart.Common_Mid : Return Me.lblSizeRemote_ComMid
                    Case menuPart.Common_PicWav : Return Me.lblSizeRemote_ComPicWav
                    Case Else : UnexpectedCase("")
                        Return Nothing
                End Select
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Buttons ending in _0 act on the Local side and those ending in _1 on the Remote side,
    ''' matching the menuAccount values.
    ''' </summary>
    Private Sub cmdSelectAll_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll_0.Click
        SetChkGroup(menuAccount.Local, True)
    End Sub

    Private Sub cmdSelectNone_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectNone_0.Click
        SetChkGroup(menuAccount.Local, False)
    End Sub

    Private Sub cmdSelectAll_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll_1.Click
        SetChkGroup(menuAccount.Remote, True)
    End Sub

    Private Sub cmdSelectNone_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectNone_1.Click
        SetChkGroup(menuAccount.Remote, False)
    End Sub

    ''' <summary>
    ''' Sets every part checkbox of one side to the given value through the same number-to-menuPart
    ''' cast used elsewhere.
    ''' </summary>
    Private Sub SetChkGroup(ByVal veintAccount As menuAccount, ByVal vblnValue As Boolean)
        Dim enuPart As menuPart
        Dim intPart As Integer

        For intPart = 1 To mintN_PART
            enuPart = CType(intPart, menuPart)
            SetChk(ChkGroup(veintAccount, enuPart), vblnValue)
        Next intPart

    End Sub

    ''' <summary>
    ''' Makes the destination a mirror of the source in two phases: delete first, then copy. With
    ''' vblnSubFolders set, both phases cover the whole tree. Otherwise only files directly in the
    ''' folder are handled.
    ''' </summary>
    Friend Function Transfer(ByVal vstrPathSrc As String, ByVal vstrPathDest As String, ByVal vblnSubFolders As Boolean, _
                        ByVal vlblStatus As Label) As Integer
        ' Überträgt Dateien von Path1 nach Path2
        ' und löscht alle Dateien, die nicht in Path1 vorhanden sind.

        ' Rückgabewert:
        ' 0   Kein Fehler
        ' < 0   Fehler

        Dim strFileDest As String
        Dim strFileSrc As String
        Dim strName As String
        ' Counts deletions and copies. On every tenth, the counter resets and DoEvents is called
        ' once.
        Dim intStack As Integer 'Damit das Programm hin und wieder mal dazwischen kommt

        ' Both roots need a trailing separator so Mid can cut the relative name. For example, with
        ' "D:\Acc\Data\" (12 characters), "D:\Acc\Data\sub\a.txt" gives "sub\a.txt" from character
        ' 13.
        AddDirSep(vstrPathSrc)
        AddDirSep(vstrPathDest)

        Dim blnExistPathSrc As Boolean = PathExists(vstrPathSrc)
        Dim blnExistPathDest As Boolean = PathExists(vstrPathDest)

        ' zunächst aufräumen:
        If blnExistPathDest Then
            ' Whether files in subfolders are included depends on vblnSubFolders.
            Dim enuSearchOption As SearchOption
            Dim astrSub As String()
            If vblnSubFolders Then
                enuSearchOption = SearchOption.AllDirectories
            Else
                enuSearchOption = SearchOption.TopDirectoryOnly
            End If

            ' Only files are listed, so folders left empty by the deletions below stay in place.
            astrSub = SecureGetFiles(vstrPathDest, "*.*", enuSearchOption)
            Dim str1 As String
            If (astrSub IsNot Nothing) AndAlso astrSub.Length > 0 Then
                For Each str As String In astrSub
                    str1 = str
                    strName = Mid(str1, Len(vstrPathDest) + 1)
                    strFileSrc = PathAndFile(vstrPathSrc, strName)
                    ' A destination file is deleted when its relative name has no file in the
                    ' source, or when the source folder does not exist at all. In that last case
                    ' every listed file goes.
                    If Not (blnExistPathSrc AndAlso FileExists(strFileSrc)) Then
                        SecureKill(str1)
                        lblStatus.Text = Tx(Ty("Lösche ~1§06071§"), strName)
                        lblStatus.Refresh()
                        intStack += 1
                    End If
                    ' The check sits outside the deletion branch, but the counter changes only on
                    ' a deletion and is reset at 10, so DoEvents runs once per ten deletions.
                    If intStack = 10 Then
                        intStack = 0
                        DoEvents(genuDoEventsReason.LongLoopGetCancel)
                    End If
                Next str
            End If
        End If

        If blnExistPathSrc Then
            Dim enuSearchOption As SearchOption
            Dim astrSub As String()
            If vblnSubFolders Then
                enuSearchOption = SearchOption.AllDirectories
            Else
                enuSearchOption = SearchOption.TopDirectoryOnly
            End If

            ' The second phase lists the source with the same search option as the cleanup.
            astrSub = SecureGetFiles(vstrPathSrc, "*.*", enuSearchOption)

            If (astrSub IsNot Nothing) AndAlso astrSub.Length > 0 Then
                For Each str As String In astrSub
                    strFileSrc = str
                    strName = Mid(strFileSrc, Len(vstrPathSrc) + 1)
                    strFileDest = PathAndFile(vstrPathDest, strName)

                    Dim dtmSrc As Date
                    Dim dtmDest As Date
                    ' A file missing at the destination gets its folder tree created first and is
                    ' then copied.
                    If Not blnExistPathDest OrElse Not FileExists(strFileDest) Then
                        CreateDirTree(strFileDest, True)
                    Else
                        ' Any difference in last write time, in either direction, deletes and
                        ' replaces the destination, so an older source overwrites a newer copy.
                        ' For example, a source at 10:00 replaces a destination at 11:00. A file
                        ' is skipped only when the times are equal and the sizes match.
                        dtmSrc = File.GetLastWriteTime(strFileSrc)
                        dtmDest = File.GetLastWriteTime(strFileDest)
                        If dtmSrc > dtmDest Then
                        ElseIf dtmSrc < dtmDest Then
                        ElseIf SecureFileSize(strFileSrc) = SecureFileSize(strFileDest) Then
                            Continue For
                        End If
                        SecureKill(strFileDest)
                    End If

                    ' Each copy shows its relative name in the status label and counts toward the
                    ' ten-file DoEvents step.
                    SecureFileCopy(strFileSrc, strFileDest)
                    lblStatus.Text = Tx(Ty("Kopiere ~1§06072§"), strName)
                    lblStatus.Refresh()
                    intStack += 1
                    If intStack = 10 Then
                        intStack = 0
                        DoEvents(genuDoEventsReason.LongLoopGetCancel)
                    End If
                Next str

            End If
        End If

        ' The status text is cleared before returning, so the caller starts the next folder with
        ' an empty label.
        lblStatus.Text = ""
        lblStatus.Refresh()
        Return 0

    End Function


End Class
