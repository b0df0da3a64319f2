' Drives the main frame's vocabulary file handling and the frame's chrome: loading a file into the
' active session, copying a file, asking for file or folder names, closing child forms, and
' keeping the frame buttons, status label and menu checks in line with options. A load starts in
' VFileLoad, which records the request in gNotify.Frame_mAction and lets ExecuteAction cancel a
' running training form first; only if nothing is cancelled does VFileLoad2 do the work.
' VFileLoad2 disposes the current mAct through SaveVFOptAndDispose, builds a new clsAct and then
' chooses between the tutorial, the filter or the database editor. The shared state is mAct,
' mblnVFileLoadBusy, gStatus, gUser and the symbol button collections, so mAct may be Nothing
' between a failed load and the next one.
Partial Friend Class frmFrame
    Inherits System.Windows.Forms.Form

    '=False: Client < Screen
    Private mblnVFileLoadBusy As Boolean 'Sperrstufe für VF-File-Load-Routine

    Private Function VFileCopy(ByVal vstrCurPathFile As String, ByVal vstrNewPathFile As String, ByVal veintNewLocation As clsFile.menuLocation, ByVal vstrFolder As String) As Short
        'Rückgabe -1: die Kopier-Funktion ist nicht erfolgreich verlaufen
        Dim mblnNewResults As Boolean
        ' The dialog result decides whether the copy gets its own training results file
        ' (NewResults) or keeps the one recorded in the source file (ShareResults); Cancel stops
        ' before anything touches the disk.
        Select Case frmVFileCopy.CallShow()
            Case frmVFileCopy.menuResult.Cancel
                Return -1
            Case frmVFileCopy.menuResult.NewResults
                mblnNewResults = True
            Case frmVFileCopy.menuResult.ShareResults
                mblnNewResults = False
        End Select

        ' Creates the target's folder chain first, so both the existence check and the copy below
        ' work on a new destination folder.
        CreateDirTree(vstrNewPathFile, True)
        Dim strInfo As String
        If FileExists(vstrNewPathFile) Then
            Dim mintButtonResult As MsgBoxResult
            mintButtonResult = MsgBoxNormal(Tx(Ty("Die Datei ~1 existiert bereits.§01862§"), vstrNewPathFile) _
                & vbNewLine & vbNewLine _
                & Ty("Soll sie überschrieben werden?§01863§"), CType(MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.DefaultButton2, MsgBoxStyle), Ty("Datei kopieren§01864§"))
            If mintButtonResult <> MsgBoxResult.Yes Then Return -1
            ' An existing target must be deleted before copying; a negative SecureKill result
            ' means it could not be removed, and the copy is abandoned with -1.
            If SecureKill(vstrNewPathFile) < 0 Then
                strInfo = Tx(Ty("Fehler{{error}} beim Überschreiben der Datei ~1!§01865§"), vstrNewPathFile) & vbNewLine & vbNewLine
                strInfo = strInfo & Ty("Die V+datei ist bereits von einer anderen Anwendung oder einem anderen Anwender geöffnet, ist schreibgeschützt oder befindet sich in einem Verzeichnis, auf das Sie keinen Schreibzugriff haben.§01866§") & " "
                MsgBoxWithProgramTitle(strInfo, MsgBoxStyle.OkOnly)
                Return -1
            End If
        End If

        ' If the source is the file open in mAct, it is closed through the normal close menu
        ' handler before copying, so the copy works on a file the session no longer holds.
        If mAct IsNot Nothing AndAlso mAct.IsSamePathFileAs(vstrCurPathFile) Then
            mmuClose_Click(mmuClose, New EventArgs)
        End If
        If SecureFileCopy(vstrCurPathFile, vstrNewPathFile) < 0 Then
            strInfo = Tx(Ty("Fehler{{error}} beim Kopieren der Datei ~1!§01867§"), vstrCurPathFile) & vbNewLine & vbNewLine
            strInfo = strInfo & Ty("Die V+datei ist bereits von einer anderen Anwendung oder einem anderen Anwender geöffnet, ist schreibgeschützt oder befindet sich in einem Verzeichnis, auf das Sie keinen Schreibzugriff haben.§01868§") & " "
            MsgBoxWithProgramTitle(strInfo, MsgBoxStyle.OkOnly)
            Return -1
        End If
        SetMenuStep(True, 2, False)

        ' For NewResults the copied file is reopened and given a fresh training file name built
        ' from the folder's language, the new file name and the current time, then saved back to
        ' the new location. If the reload reports any open error, the copy stays as copied and
        ' keeps the source's training file reference.
        If mblnNewResults Then
            Dim mVF As New clsVF
            If mVF.LoadFile(vstrNewPathFile, True, False, gUser) = genuVFOpenError.None Then
                mVF.mstrTrainFile = clsVF.NewTrainFileName(New clsLanguage(vstrFolder, gLangInfos), FileOf(vstrNewPathFile), Now)
                mVF.SaveFile(veintNewLocation, vstrNewPathFile, gUser, False, False)
                mVF.Dispose()
            End If
        End If
    End Function

    ''' <summary>
    ''' Shows an InputBox until the entry is accepted. The result is "" when the user cancels,
    ''' enters nothing or leaves the default unchanged, so callers must treat "" as no new name.
    ''' </summary>
    Private Shared Function InputFileName(ByVal vstrDefaultName As String, ByVal vstrPrompt As String, ByVal vstrTitle As String, ByVal vblnForFolder As Boolean) As String
        Dim mblnOK As Boolean
        Dim strIn_VT As String
        Dim strInput As String
        Dim strIn_Msg As String
        Dim strInfo As String

        If vblnForFolder Then
            strIn_VT = vstrDefaultName
        Else
            ' For files the default is shown without the vocabulary file suffix; for folders it is
            ' shown as given.
            strIn_VT = NoSuffixVTCur(vstrDefaultName)
        End If
        strInput = strIn_VT

        Do
            strIn_Msg = InputBox(vstrPrompt, vstrTitle, strInput)
            mblnOK = True
            ' Leaving the default text untouched counts as no input, exactly like Cancel, so the
            ' default itself can never be returned.
            If strIn_Msg = strIn_VT Then
                strIn_Msg = ""
            End If
            If strIn_Msg <> "" Then
                ' FileNameOfStr cleans the entry with a 32 character limit. Any difference from
                ' what was typed means the name is rejected. The cleaned text becomes the next
                ' default, so the following prompt offers the corrected name.
                strInput = FileNameOfStr(strIn_Msg, False, 32, True)
                If strInput <> strIn_Msg Then
                    If vblnForFolder Then
                        strInfo = Tx(Ty("'~1' kann nicht als Ordnername verwendet werden!§01869§"), strIn_Msg) & " " _
                            & Tx(Ty("Bitte geben Sie einen Namen ein, der nicht länger als 32 Zeichen ist und keines der Zeichen  ? \ / : * < > | ~1 enthält.§01871§"), """")
                    Else
                        strInfo = Tx(Ty("'~1' kann nicht als Dateiname verwendet werden!§01870§"), strIn_Msg) & " " _
                            & Tx(Ty("Bitte geben Sie einen Namen ein, der nicht länger als 32 Zeichen ist und keines der Zeichen  ? \ / : * < > | ~1 enthält.§01871§"), """")
                    End If
                    MsgBoxWithProgramTitle(strInfo, MsgBoxStyle.OkOnly)
                    mblnOK = False
                End If
            End If
        Loop Until mblnOK
        Return strIn_Msg
    End Function
    ''' <summary>
    ''' Closes the child forms that conflict with the form about to be shown. Title stays open only
    ''' for Login, Filter or Title itself. TutUnit and Unit stay open only when they are the target.
    ''' The filter form is closed whenever it is visible and exists, whatever the target.
    ''' </summary>
    Private Shared Sub CloseForms(ByVal veintNewForm As modForms.genuForm)
        If FormIsVisible(modForms.genuForm.Title) Then
            Select Case veintNewForm
                Case modForms.genuForm.Login, modForms.genuForm.Filter_MdiChild, modForms.genuForm.Title
                Case Else
                    modForms.frmTitle.CloseForm()
            End Select
        End If
        If FormIsVisible(modForms.genuForm.Filter_MdiChild) AndAlso frmFilterNormal(False) Is Nothing = False Then
            frmFilterNormal(True).CloseForm()
        End If

        If FormIsVisible(modForms.genuForm.TutUnit) And veintNewForm <> modForms.genuForm.TutUnit Then
            modForms.frmTutUnit.CloseForm()
        End If

        If FormIsVisible(modForms.genuForm.Unit) And veintNewForm <> modForms.genuForm.Unit Then
            frmUnit.CloseForm()
        End If
    End Sub

    ''' <summary>
    ''' Lists the child forms for which the training side panel counts as active: the four training
    ''' forms plus the filter and tutorial unit forms. Every other form, and no form at all, gives
    ''' False.
    ''' </summary>
    Private Function PicTrainIsActive() As Boolean
        Select Case ActiveChildForm()
            Case modForms.genuForm.Training, modForms.genuForm.Connect, modForms.genuForm.Crossword, modForms.genuForm.Memo
                Return True
            Case modForms.genuForm.Filter_MdiChild, modForms.genuForm.TutUnit
                Return True
            Case Else
        End Select
        Return False
    End Function

    ''' <summary>
    ''' A load may start from the four training forms as well, because VFileLoad lets ExecuteAction
    ''' cancel them before the load goes on.
    ''' </summary>
    Private Function PicFileAllowsVFileLoad() As Boolean
        Select Case ActiveChildForm()
            Case modForms.genuForm.Filter_MdiChild, modForms.genuForm.TutUnit, modForms.genuForm.Title, modForms.genuForm.None
                Return True
            Case modForms.genuForm.Training, modForms.genuForm.Connect, modForms.genuForm.Crossword, modForms.genuForm.Memo
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' New folders are only allowed when no training form is open, a narrower set than
    ''' PicFileAllowsVFileLoad.
    ''' </summary>
    Private Function PicFileAllowsNewFolder() As Boolean
        Select Case ActiveChildForm()
            Case modForms.genuForm.Filter_MdiChild, modForms.genuForm.TutUnit, modForms.genuForm.Title, modForms.genuForm.None
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Records the requested file as the pending frame action before calling ExecuteAction. If
    ''' ExecuteAction reports that it cancelled a training form or that the active form blocks
    ''' loading, the load stops here and the recorded action stays in place.
    ''' </summary>
    Private Sub VFileLoad(ByVal vFileDirEntry As clsFileDirEntry)
        gNotify.Frame_mAction.SetLoadVF(vFileDirEntry.mstrFile)
        If Me.ExecuteAction() Then Exit Sub
        VFileLoad2(vFileDirEntry.mstrPath, vFileDirEntry.mstrFolder, vFileDirEntry.mstrFile, vFileDirEntry.meintLocation)
    End Sub
    ''' <summary>
    ''' Positions the status label between the side panels. ClientWidth already subtracts the
    ''' visible panels, so their widths are added back first to get the full width. The label then
    ''' starts Pix(8) right of picFile and ends Pix(8) left of picTrain. If no more than Pix(16)
    ''' remains, the label is hidden instead of being squeezed.
    ''' </summary>
    Private Sub MoveStatus()
        Dim mintWidth As Integer = ClientWidth()
        If picTrain.Visible Then mintWidth = mintWidth + picTrain.Width
        If picFile.Visible Then mintWidth = mintWidth + picFile.Width

        Dim mintLeft As Integer = Pix(8)
        Dim intW As Integer = mintWidth - Pix(16)
        If picTrain.Visible Then intW = intW - picTrain.Width
        If picFile.Visible Then
            mintLeft += picFile.Width
            intW = intW - picFile.Width
        End If
        If intW > Pix(16) Then
            SetBoundsXAndWidth(lblStatus, mintLeft, intW)
            ' Visibility follows the status menu check, so a label that fits still stays hidden
            ' when the user switched it off.
            SetCtrVisible(lblStatus, mmuSettingsStatus.Checked)
            lblStatus.BringToFront()
        Else
            SetCtrVisible(lblStatus, False)
        End If
    End Sub
    ''' <summary>
    ''' Loads all nine frame images from the install info. The west and east images go to picFile
    ''' and picTrain, which form the left and right frame edges.
    ''' </summary>
    Private Sub LoadLogo()
        picFrameNW.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameNW, "", "")
        picFrameN.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameN, "", "")
        picFrameNE.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameNE, "", "")
        picFile.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameW, "", "")
        picTrain.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameE, "", "")
        picFrameSW.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameSW, "", "")
        picFrameS.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameS, "", "")
        picFrameSE.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameSE, "", "")
        picLogo.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.Logo, "", "")
    End Sub
    ''' <summary>
    ''' Enables each of task types 1 to 20 for the loaded file. Tasks with no train type are always
    ''' enabled, and so is every task when no file is loaded. Otherwise the character at the train
    ''' type's position in mstrTrainTypes decides. Example: with mstrTrainTypes "1011", type 2 reads
    ''' "0" and is disabled; a position past the string's end yields "" and is also disabled.
    ''' </summary>
    Private Sub PicTrainInit(ByVal veintTrainType As genuTT)
        Dim mTaskFrame As clsTaskFrame
        For i As Integer = 1 To 20
            mTaskFrame = mTasks(CType(i, clsTaskFrame.menuType))
            If mTaskFrame IsNot Nothing Then
                With mTaskFrame
                    If .meintTrainType = genuTT.None Then
                        .mblnEnabled = True
                    ElseIf mAct IsNot Nothing AndAlso mAct.mVF IsNot Nothing Then
                        .mblnEnabled = (Mid(mAct.mVF.mstrTrainTypes, .meintTrainType, 1) = "1")
                    Else
                        .mblnEnabled = True
                    End If
                End With
            End If
        Next

        ' After the flags are set, the task belonging to the requested train type is selected.
        mTasks.SelectTask(mTasks.TaskOfTrainType(veintTrainType))
    End Sub

    Private Shared Sub ShowInfoFile(ByVal vstrFileName As String, ByVal vstrFilePath As String, ByVal vVF As clsVF)
        Dim mstrInfo As New System.Text.StringBuilder
        mstrInfo.Append(vstrFileName & vbNewLine)
        If vVF.mintNVoc > 0 Then
            mstrInfo.Append(CultStr(vVF.mintNVoc) & " " _
                            & SingOrPl(Ty("V+eintrag§01872§"), Ty("V+einträge§01873§"), vVF.mintNVoc) & " ")
        End If
        mstrInfo.Append(vVF.Lang(1).Caption & " - " & vVF.Lang(2).Caption _
                        & vbNewLine & vbNewLine)
        If Not String.IsNullOrEmpty(vVF.mstrAuthor) Then
            mstrInfo.Append(Tx(Ty("Erstellt von: ~1§01874§"), vVF.mstrAuthor) & vbNewLine)
        End If
        mstrInfo.Append(Tx(Ty("Erstellt am: ~1 Uhr§01875§"), CultStr(vVF.mdtmDateTimeCreated, True)) & vbNewLine)
        mstrInfo.Append(Tx(Ty("Letzte Änderung: ~1 Uhr§01876§"), CultStr(vVF.mdtmDateTimeChanged, True)) & vbNewLine & vbNewLine)
        If Not String.IsNullOrEmpty(vVF.mstrCopyright) Then mstrInfo.Append(Ty("Copyright:§01877§") & " " & vVF.mstrCopyright & vbNewLine & vbNewLine)

        If Not String.IsNullOrEmpty(vVF.mstrContents) Then mstrInfo.Append(Ty("Inhalt:§01878§") & " " & vVF.mstrContents & vbNewLine & vbNewLine)
        If Not String.IsNullOrEmpty(vVF.mstrComment) Then mstrInfo.Append(Ty("Kommentar:§01879§") & vbNewLine & vVF.mstrComment & vbNewLine & vbNewLine)

        ' The size is read from the folder joined with the suffixed file name, because
        ' vstrFileName arrives without its suffix.
        Dim objFile As String = PathAndFile(vstrFilePath, WithSuffixVTCur(vstrFileName))
        mstrInfo.Append(Ty("Dateiname:§01880§") & " " & WithSuffixVTCur(vstrFileName) & vbNewLine)
        mstrInfo.Append(Ty("Dateigröße:§01881§") & " " & CultFileLength(SecureFileSize(objFile)) & vbNewLine)
        mstrInfo.Append(Ty("Speicherort:§01882§") & " " & vstrFilePath & vbNewLine)

        frmMedShow.CallShowText(mstrInfo.ToString(), Ty("Info zur V+datei§01883§"), TriState.True, True, 0, 0)
    End Sub

    ''' <summary>
    ''' Returns True when the caller must not continue with its pending action. If a training,
    ''' connect, memo or crossword form is active, its cancel handler is triggered and the pending
    ''' action is left intact. Otherwise the pending action is cleared. Filter and tutorial forms
    ''' are closed and None or Title fall through returning False, so the caller may proceed. Any
    ''' other form blocks with True.
    ''' </summary>
    Private Function ExecuteAction() As Boolean
        Dim activeMDI = ActiveChildForm()
        If activeMDI = genuForm.Training Then
            modForms.frmTraining.mmuCancel_Click(modForms.frmTraining.mmuCancel, New EventArgs)
            Return True
        ElseIf activeMDI = genuForm.Connect Then
            modForms.frmConnect.mmuCancel_Click(modForms.frmConnect.mmuCancel, New EventArgs)
            Return True
        ElseIf activeMDI = genuForm.Memo Then
            modForms.frmMemo.mmuCancel_Click(modForms.frmMemo.mmuCancel, New EventArgs)
            Return True
        ElseIf activeMDI = genuForm.Crossword Then
            modForms.frmCrossword.mmuCancel_Click(modForms.frmCrossword.mmuCancel, New EventArgs)
            Return True
        End If

        gNotify.Frame_mAction.Clear()
        Select Case ActiveChildForm()
            Case genuForm.Filter_MdiChild, genuForm.TutUnit
                CloseForms(genuForm.None)
            Case genuForm.None, genuForm.Title
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Gets the display name from the task that handles the train type. If no task matches or the
    ''' lookup throws, the general training text is returned.
    ''' </summary>
    Friend Overloads Function NameOfTrainType(ByVal veintTrainType As genuTT) As String
        Try
            Dim mTaskFrame As clsTaskFrame = mTasks.TaskOfTrainType(veintTrainType)
            If mTaskFrame IsNot Nothing Then Return mTaskFrame.mstrText
            Return Ty("V+training§01884§")
        Catch ex As Exception
            Return Ty("V+training§01885§")
        End Try
    End Function
    ''' <summary>
    ''' Saves the current file's user options and disposes mAct, then releases the licence part held
    ''' for the user and repaints the file list so no file is shown as open. It does nothing when no
    ''' file is loaded.
    ''' </summary>
    Friend Sub SaveVFOptAndDispose()
        If mAct Is Nothing Then Exit Sub
        mAct.SaveVFOptAndDispose(True)
        mAct = Nothing
        gLicence.LogoutPart(True, False, False, gUser.mintID)
        picFileDir.Refresh()
    End Sub
    Private Sub VFileLoad2(ByVal vstrIPath As String, ByVal vstrIFolder As String, _
    ByVal vstrIFileBase As String, ByVal veintLocation As clsFile.menuLocation)
        ' mblnVFileLoadBusy blocks re-entry while a load is running. Every exit path below must reset it.
        If mblnVFileLoadBusy Then Exit Sub
        mblnVFileLoadBusy = True

        Dim mblnCallDBEdit As Boolean

        ' The previous file is always released before the new one is opened, even if the new load
        ' later fails, so a failed load leaves mAct as Nothing.
        SaveVFOptAndDispose()

        mstrFolder = vstrIFolder

        ' The file list is rebuilt only when the folder differs from the listed one; the
        ' comparison ignores case.
        If Not UCase(mstrFolder) = UCase(mstrFileListFolder) Then RefreshFileDir(True)

        Dim enuVFOpenError As genuVFOpenError
        If FileExists(vstrIPath, WithSuffixVTCur(vstrIFileBase)) Then
            MousePointerHourglass()
            mAct = New clsAct(gUser, veintLocation, vstrIPath, vstrIFolder, WithSuffixVTCur(vstrIFileBase), False, gWinOpt)
            enuVFOpenError = mAct.meintVFOpenError
        Else
            mblnVFileLoadBusy = False
            frmFileInfo.CallShowNewFile(clsFile.menuLocation.Personal, mstrFolder, True, False)
            Exit Sub
        End If

        ' The status display is updated before error handling, so even a file that failed to open
        ' shows its name and folder.
        With gStatus
            .mstrFile = mAct.Name(True)
            .mstrLang = vstrIFolder
            .Show(mAct, gUser)
        End With

        ' A file that opened cleanly still needs a licence login for the language of its training
        ' file. If the login fails, the load takes the same cleanup path as an open error.
        If enuVFOpenError = genuVFOpenError.None AndAlso Not gLicence.Login(clsLicence.LangOfTrainFile(mAct.mVF.mstrTrainFile), True, True, False, False, gUser.mintID, gUser) Then
            mAct.Dispose()
            mAct = Nothing
            enuVFOpenError = genuVFOpenError.Other
        End If
        ' Every failure path disposes mAct, leaves it Nothing, passes the entry to
        ' gUser.LoadLastDel (the counterpart of LoadLastAdd on success), resets the menu step and
        ' the mouse pointer, and clears the busy flag.
        If enuVFOpenError <> genuVFOpenError.None Then
            If mAct IsNot Nothing Then mAct.Dispose()
            mAct = Nothing
            picFileDir.Invalidate()
            gUser.LoadLastDel(veintLocation, vstrIFolder, vstrIFileBase)
            SetMenuStep(False, 2, False)
            mblnVFileLoadBusy = False
            MousePointerDefault()
            Exit Sub
        End If

        gUser.LoadLastAdd(mAct.meintLocation, mAct.mstrFolder, mAct.Name(False))
        picFileDir.Refresh()

        ' Only installed files from a publisher get a hash table, and only when none exists yet.
        ' It is saved to the common location when that is writable, otherwise to the user's
        ' private location, and is skipped when there is no user.
        If mAct.meintLocation = clsFile.menuLocation.Installed AndAlso mAct.mVF.meintAuthorType = clsVF.menuAuthorType.Publisher Then
            If Not clsVFHashTable.HashTableFileExists(mAct.mVF, gInstallInfo, gUser) Then
                Dim mVFHashTable As clsVFHashTable = Nothing
                Me.Refresh()
                mVFHashTable = New clsVFHashTable(mAct, mAct.mVF)
                If HasWriteAccess(mVFHashTable.CommonPathFile(gInstallInfo)) Then
                    mVFHashTable.Save(mVFHashTable.CommonPathFile(gInstallInfo))
                ElseIf gUser IsNot Nothing Then
                    mVFHashTable.Save(mVFHashTable.PrivatePathFile(gUser))
                End If
                mVFHashTable.Dispose()
            End If
        End If

        ' Chooses what follows the load. With an active tutorial, the database editor is needed
        ' only if the user's V5 training file is still missing. The filter view always needs it.
        ' Otherwise a file with entries starts a new tutorial, and an empty file opens the
        ' database editor.
        If mAct.mOpt.mblnTutActive Then
            mblnCallDBEdit = Not FileExists(gUser.mstrPathTrain, WithSuffix(mAct.mVF.mstrTrainFile, gstrSUFFIX_TV(genuVersion.V5)))
            mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Tut
            SetMenuStep(False, 3, False)
        ElseIf gShow.FilterNormal Then
            mblnCallDBEdit = True
            mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Filter
            SetMenuStep(False, 3, False)
        Else
            If mAct.mVF.mintNVoc > 0 Then
                ' Starting a tutorial ends the load here, so ContUnitCheck is not run on this
                ' path.
                Me.StartNewTut()
                mblnVFileLoadBusy = False
                Exit Sub
            Else
                ' When CallDBEdit returns True the load ends at once; otherwise the menu falls
                ' back to step 2.
                If CallDBEdit(False) Then
                    mblnVFileLoadBusy = False
                    Exit Sub
                End If
            End If
            SetMenuStep(False, 2, False)
        End If

        ' ContUnitCheck runs only on the tutorial or filter paths that set mblnCallDBEdit.
        If mblnCallDBEdit Then Me.ContUnitCheck()
        mblnVFileLoadBusy = False
    End Sub
    ''' <summary>
    ''' Maps keys to the frame's general buttons. Enter presses the first visible one of buttons 0,
    ''' 1 and 5, in that order, and is ignored when vblnOnlyEsc is set. Escape presses button 10.
    ''' The key is marked handled only when a button was pressed.
    ''' </summary>
    Friend Sub GenKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs, ByVal vblnOnlyEsc As Boolean)
        Select Case e.KeyChar
            Case Microsoft.VisualBasic.ChrW(Keys.Enter)
                If vblnOnlyEsc Then Exit Sub
                If cmdGen(0).Visible Then
                    cmdGen_Click(cmdGen(0), New EventArgs)
                    e.Handled = True
                    Exit Sub
                End If
                If cmdGen(1).Visible Then
                    cmdGen_Click(cmdGen(1), New EventArgs)
                    e.Handled = True
                    Exit Sub
                End If
                If cmdGen(5).Visible Then
                    cmdGen_Click(cmdGen(5), New EventArgs)
                    e.Handled = True
                    Exit Sub
                End If
            Case Microsoft.VisualBasic.ChrW(Keys.Escape)
                If cmdGen(10).Visible Then
                    cmdGen_Click(cmdGen(10), New EventArgs)
                    e.Handled = True
                    Exit Sub
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Restores the form to normal state first, because bounds only take effect in that state.
    ''' SetBounds is then called only if at least one of position and size differs.
    ''' </summary>
    Friend Shared Sub MoveFrmIfChanging(ByVal frm As Form, _
ByVal vintNewL_Px As Integer, ByVal vintNewT_Px As Integer, ByVal vintNewW_Px As Integer, ByVal vintNewH_Px As Integer)
        'Setzt ggf. die Werte
        If frm.WindowState <> FormWindowState.Normal Then frm.WindowState = FormWindowState.Normal

        If frm.Left <> vintNewL_Px Or frm.Top <> vintNewT_Px _
        Or frm.Width <> vintNewW_Px Or frm.Height <> vintNewH_Px Then
            frm.SetBounds(vintNewL_Px, vintNewT_Px, vintNewW_Px, vintNewH_Px)
        End If
    End Sub


    ''' <summary>
    ''' Setting the value also refreshes the full screen button's state and tooltip, so the flag and
    ''' the button cannot drift apart.
    ''' </summary>
    Friend Property FullScreen() As Boolean
        Get
            Return mblnFullScreen
        End Get
        Set(ByVal value As Boolean)
            mblnFullScreen = value
            RefreshCmdGenFullScreen()
        End Set
    End Property

    ''' <summary>
    ''' Backed by the options object rather than a field. Every set writes the options to the
    ''' personal location and refreshes the button.
    ''' </summary>
    Friend Property TrazFullScreen() As Boolean
        Get
            Return gOptionsOpt.mblnTrazMaximize
        End Get
        Set(ByVal value As Boolean)
            gOptionsOpt.mblnTrazMaximize = value
            gOptionsOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
            RefreshCmdGenTrazFullScreen()
        End Set
    End Property


    ''' <summary>
    ''' State 0 with the shrink tooltip while in full screen, state 1 with the enlarge tooltip
    ''' otherwise.
    ''' </summary>
    Friend Sub RefreshCmdGenFullScreen()
        If mblnFullScreen Then
            With mSymbolsRight(clsImageButton.menuType.FrameFullScreen)
                .State = 0
                .ToolTip = Ty("Arbeitsfläche verkleinern§01887§")
            End With
        Else
            With mSymbolsRight(clsImageButton.menuType.FrameFullScreen)
                .State = 1
                .ToolTip = Ty("Arbeitsfläche vergrößern§01888§")
            End With
        End If
    End Sub

    Friend Sub RefreshCmdGenTrazFullScreen()
        If gOptionsOpt.mblnTrazMaximize Then
            With mSymbolsGen(clsImageButton.menuType.FrameTrazFullScreen)
                .State = 0
                .ToolTip = Ty("Spielfeld neben anderen Steuerelementen anordnen§09310§")
            End With
        Else
            With mSymbolsGen(clsImageButton.menuType.FrameTrazFullScreen)
                .State = 1
                .ToolTip = Ty("Spielfeld maximieren§09311§")
            End With
        End If
    End Sub
    ''' <summary>
    ''' Without a user the getter reports L3. The setter does not write gUser: it only clamps the
    ''' value to 0..3 and updates the level button's state, its tooltip and the menu checks.
    ''' Example: a value of 5 becomes 3, giving the expert tooltip and a check on menu entry 3.
    ''' </summary>
    Friend Property UserLevel() As clsShow.menuLevel
        Get
            If gUser Is Nothing Then Return clsShow.menuLevel.L3
            Return gUser.meintProgramLevel
        End Get
        Set(ByVal value As clsShow.menuLevel)
            Dim mintIndex As Integer
            Dim mintLevel As Integer = MinMaxInt(value, 0, 3)
            Dim strToolTip As String

            strToolTip = ""
            Select Case mintLevel
                Case 0 : strToolTip = Ty("Basis-Modus: nichts einstellen -> sofort lernen -> ab ins Gedächtnis!§08363§")
                Case 1 : strToolTip = Ty("Einsteigermodus: nur die wichtigsten Funktionen sind sichtbar§07448§")
                Case 2 : strToolTip = Ty("Normalmodus: die gebräuchlichen Funktionen sind sichtbar§07449§")
                Case 3 : strToolTip = Ty("Expertenmodus: alle Funktionen sind sichtbar§07450§")
                Case Else
                    UnexpectedCase("")
            End Select
            With mSymbolsRight(clsImageButton.menuType.FrameUserLevel)
                .State = mintLevel
                .ToolTip = strToolTip
            End With

            ' Exactly one of the four level menu entries ends up checked.
            For mintIndex = 0 To 3
                mmuUserLevelL(mintIndex).Checked = (mintIndex = mintLevel)
            Next
        End Set
    End Property
    ''' <summary>
    ''' Assigns the options' own values back through the property setters. The values stay the same,
    ''' but the four buttons are brought in line with vUnitOpt.
    ''' </summary>
    Friend Sub SetTextAndIPAVisibility(ByVal vUnitOpt As clsUnitOpt)
        Me.ShowIPAQU(vUnitOpt) = vUnitOpt.mblnShowIPAQU
        Me.ShowIPAAN(vUnitOpt) = vUnitOpt.mblnShowIPAAN
        Me.HideTextQU(vUnitOpt) = vUnitOpt.mblnHideTextQU
        Me.HideTextAN(vUnitOpt) = vUnitOpt.mblnHideTextAN
    End Sub
    Default Friend Property ShowIPAQU(ByVal vUnitOpt As clsUnitOpt) As Boolean
        Get
            Return vUnitOpt.mblnShowIPAQU
        End Get
        Set(ByVal value As Boolean)
            vUnitOpt.mblnShowIPAQU = value
            ' For the IPA buttons the state follows the flag directly: shown gives 1, hidden gives
            ' 0.
            mSymbolsGen(clsImageButton.menuType.FrameIPAQU).State = IIfInt(value, 1, 0)
        End Set
    End Property
    Private Property ShowIPAAN(ByVal vUnitOpt As clsUnitOpt) As Boolean
        Get
            Return vUnitOpt.mblnShowIPAAN
        End Get
        Set(ByVal value As Boolean)
            vUnitOpt.mblnShowIPAAN = value
            mSymbolsGen(clsImageButton.menuType.FrameIPAAN).State = IIfInt(value, 1, 0)
        End Set
    End Property

    Private Property HideTextQU(ByVal vUnitOpt As clsUnitOpt) As Boolean
        Get
            Return vUnitOpt.mblnHideTextQU
        End Get
        Set(ByVal value As Boolean)
            vUnitOpt.mblnHideTextQU = value
            ' The hide text buttons are inverted: a hidden text gives state 0, so state 1 always
            ' means the text is visible.
            mSymbolsGen(clsImageButton.menuType.FrameTextQU).State = IIfInt(value, 0, 1)
        End Set
    End Property

    Private Property HideTextAN(ByVal vUnitOpt As clsUnitOpt) As Boolean
        Get
            Return vUnitOpt.mblnHideTextAN
        End Get
        Set(ByVal value As Boolean)
            vUnitOpt.mblnHideTextAN = value
            mSymbolsGen(clsImageButton.menuType.FrameTextAN).State = IIfInt(value, 0, 1)
        End Set
    End Property

    ''' <summary>
    ''' Width left for content after removing the visible side panels, less Pix(0) for the
    ''' neighbouring zone. MoveStatus adds the panel widths back to recover the full width.
    ''' </summary>
    Private Function ClientWidth() As Integer
        Dim intW As Integer = Me.ClientRectangle.Width
        If picTrain.Visible Then intW -= picTrain.Width
        If picFile.Visible Then intW -= picFile.Width
        'Angrenzende horizontale Zone berücksichtigen
        Return intW - Pix(0)
    End Function
    ''' <summary>
    ''' Height left after removing the visible main menu and bottom frame, less Pix(0) for the
    ''' neighbouring zone.
    ''' </summary>
    Private Function ClientHeight() As Integer
        Dim intH As Integer = Me.ClientRectangle.Height
        If mnsMain.Visible Then intH -= mnsMain.Height
        If picFrameS.Visible Then intH -= picFrameS.Height
        'Angrenzende vertikale Zone berücksichtigen
        Return intH - Pix(0)
    End Function
    ''' <summary>
    ''' Refreshes the menus for whichever child form is currently active.
    ''' </summary>
    Friend Sub MenuEnable()
        MenuEnable(ActiveChildForm())
    End Sub
End Class
