' Handles the main window's file and help menu commands and the context-menu commands for entries
' in the folder view: closing, copying, moving, renaming and deleting V+datei files, and opening
' help, info and settings dialogs. RefreshFileDir rebuilds the folder view drawn in picFileDir,
' and many handlers end by calling it, or InvalidateFileList followed by SetMenuStep, so the view
' matches the files on disk. Context-menu handlers act on mPopupFileDirEntry, the entry chosen in
' the view, which RefreshFileDir resets to Nothing. Handlers that would conflict with the loaded
' file (mAct) close it first through SaveVFOptAndDispose and ShowMenu(1, 2). mblnInitializeDone
' keeps the layout and new-content handlers idle while the form is still being set up.
Partial Friend Class frmFrame
    Inherits System.Windows.Forms.Form

#Region "Dim's"
    '-- Flags --
    '-----------
    '-- Actions --
    '-------------
    'Online-Link
    '-- FileDirectory: Pfade und Viewport --

    '----------
    'ProgressBar für Wortschatz-Überprüfung

#End Region 'Dim's

    ''' <summary>
    ''' It does nothing until initialization is done, and any error from ShowCmdGen is
    ''' swallowed.
    ''' </summary>
    Private Sub mdiFrame_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        'Löst nach Größenänderung Refresh aus

        If mblnInitializeDone Then
            ' Layout passes that LayoutAffectsControl does not report as touching the form itself
            ' return here, so only the frame's own layout reaches ShowCmdGen.
            If Not LayoutAffectsControl(e, Me) Then Exit Sub
            Try
                ShowCmdGen(False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>S+ordner-Anzeige neu erstellen und aufsetzen</summary>
    ''' <remarks>Wichtig: Setzt Visible=False bei picFileDir und
    ''' vsbFileDir! Darum den Bildlauf nach Aufruf dieser Funktion
    ''' immer neu berechnen!</remarks>
    Friend Sub RefreshFileDir(Optional ByVal vblnSetFocusToVsb As Boolean = True)
        Dim intLastPartialIndex As Integer
        Dim intFolderIndex As Integer
        Dim strFolderToExpand As String

        ' The entries are about to be rebuilt, so a reference kept from an earlier context menu
        ' would point at an old entry; the Delete and Rename handlers test for Nothing and stop.
        mPopupFileDirEntry = Nothing
        ' The view stays flagged invisible while Create and CalcDirPos rebuild it, and is switched
        ' back on only after RefreshVsbFileDir has run.
        mFileDir.blnVisible = False

        ' The last argument is True only when gAccess allows the new-content task and the NewCont
        ' setting is checked, which is why mmuSettingsNewCont_Click calls this method after it
        ' toggles the check mark.
        Call mFileDir.Create(gUser, mstrFolder, gInstallInfo, gLangInfos, _
            gAccess.PicTaskNewCont And mmuSettingsNewCont.Checked)
        ' Positions are computed with mFileDirStyles before blnMade is set, so the view counts as
        ' made only once it has a layout.
        Call mFileDir.CalcDirPos(False, False, mFileDirStyles)
        mFileDir.blnMade = True
        'Liste muss angezeigt werden
        strFolderToExpand = ""
        intFolderIndex = -1
        intLastPartialIndex = -1
        ' mstrFileListFolder holds the folder shown at the last refresh. A folder name is passed
        ' on for expanding only when it differs from the current one: if the last refresh showed
        ' "A" and mstrFolder is now "B", "B" is expanded; a second refresh for "B" passes an empty
        ' string.
        If Not mstrFileListFolder = mstrFolder Then
            'S+ordner hat gewechselt!
            strFolderToExpand = mstrFolder
            'Index des zu öffnenden S+ordners vor dem Sortieren bestimmen
            intFolderIndex = mFileDir.FileDirEntryIndex(mstrFolder, clsChapDirs.menuFileDirEntryType.Folder)
            If intFolderIndex >= 0 Then
                'Index des letzten Unterelementes dieses Ordners
                intLastPartialIndex = mFileDir.FileDirEntryIndex(mstrFolder, clsChapDirs.menuFileDirEntryType.LastEntry)
            End If
        End If
        ' The rebuilt entries are handed to the scroll bar with the same styles used for
        ' positioning and with the folder to expand, which is empty when the folder has not
        ' changed.
        Call mFileDir.RefreshVsbFileDir(mFileDirStyles, strFolderToExpand)

        mFileDir.blnVisible = True
        ' On every rebuild the tutor checks the calendar for the current user's training path and
        ' name.
        Call gTutor.CheckCalendar(gUser.mstrPathTrain, gUser.mstrName)
        Call SetCtrVisible(picFileDir, True)

        ' Invalidate makes picFileDir repaint with the positions that were just computed.
        picFileDir.Invalidate()

        'Fokus drauf, damit Scrollen per Tastatur möglich wird
        If vblnSetFocusToVsb And mshoMenuStep <= 3 Then
            ' The scroll bar gets focus only when the caller asks for it and mshoMenuStep is 3 or
            ' less, so keyboard scrolling works in those steps without taking focus from later
            ' ones.
            Call SecureSetFocus(vsbFileDir)
        End If

        ' This is stored only after the comparison above, so the next call can tell whether the
        ' folder has changed since this one.
        mstrFileListFolder = mstrFolder

        'Hint aktualisieren
        frmHint.TopicChanged()
    End Sub 'RefreshFileDir

    ''' <summary>
    ''' Lets the user export and import the account. Any open V+datei is closed first, the user is
    ''' saved, and the account dialog is shown. The user is then reloaded and the folder view
    ''' rebuilt so that the data the dialog changed takes effect.
    ''' </summary>
    Friend Sub mmuUserAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuUserAccount.Click
        Dim intTempID As Integer

        'geöffnete V+datei schließen
        If Not mAct Is Nothing Then
            ' Any answer other than Yes, whether No or Cancel, leaves the file open and opens no
            ' dialog.
            If Not MsgBoxNormal(Ty("Diese Funktion kann nicht aufgerufen werden, während eine V+datei geöffnet ist. Möchten Sie die V+datei jetzt schließen?§01778§"), vbYesNoCancel, Ty("Benutzerkonto exportieren und importieren§01779§")) = MsgBoxResult.Yes Then
                Exit Sub
            End If
            ' This is the same close sequence that mmuClose_Click uses: options are saved and the
            ' file is released, then the menu returns to step 1, 2.
            SaveVFOptAndDispose()
            ShowMenu(1, 2)
        End If
        'sichern
        SaveUser(gUser)

        'Edit-Dialog anzeigen
        frmAccount.CallShow()

        ' The ID is kept aside while gUser.Load reloads the user in V5 format, and is written back
        ' afterwards, so the reload cannot replace it.
        intTempID = gUser.mintID
        Call gUser.Load(genuVersion.V5, False)
        gUser.mintID = intTempID
        ' Results and settings are reloaded for the refreshed user object before the folder view
        ' is rebuilt from it.
        LoadUserResultsAndSettings(gUser)
        Call RefreshFileDir()
    End Sub

    ''' <summary>V+datei schließen</summary>
    Friend Sub mmuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuClose.Click
        'Alle eventuell lesenden reservierten Formulare schließen
        CloseForms(genuForm.Title)
        'geöffnete V+datei schließen
        SaveVFOptAndDispose()
        ' After the file is released the menu returns to step 1, 2. The delete and rename handlers
        ' call this handler directly to release a file before they change it on disk.
        ShowMenu(1, 2)
    End Sub

    Friend Sub mmuExtraDict_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuExtraDict.Click
        ' The dictionary button's MouseUp handler is reused with a made-up left-button event at
        ' 0,0 with zero clicks, so the menu item and the button behave the same.
        cmdDict_MouseUp(cmdDict, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 0, 0, 0, 0))
    End Sub 'mmuExtraDict_Click

    ''' <summary>Persönliche Lernergebnisse bzgl. des Wortschatzes nach Bestätigung löschen.</summary>
    ''' <remarks>ReportProgress: Siehe Remarks bei SaveVocGo</remarks>
    Friend Sub mmuFiTabClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles mmuUserClearResults.Click
        Dim strMsg As String
        Dim drow As DataRow
        Dim tr As clsTrainResult

        ' With no file loaded there are no entries whose results could be reset.
        If mAct Is Nothing Then Exit Sub

        ' Tx fills the ~1 placeholder with the loaded file's folder and mAct(False), joined by " /
        ' ".
        strMsg = Tx(Ty("ACHTUNG: Mit dieser Funktion werden die persönlichen Lernergebnisse aller V+einträge der geladenen V+datei '~1' auf 0 zurückgesetzt: Wertung, Alter, Lektionszahl, erstes und letztes Lerndatum.§01780§"), mAct.mstrFolder & " / " & mAct(False)) & " " & vbNewLine & vbNewLine
        strMsg &= Ty("Diese Änderung wirkt sich auch auf alle anderen V+dateien aus, die diese V+einträge (bzw. identische Kopien davon) enthalten.§08292§") & " " & vbNewLine & vbNewLine
        strMsg &= Ty("Sind Sie sicher, dass Sie Ihre persönlichen Lernergebnisse dieser V+einträge unwiderruflich löschen möchten?§01781§")

        ' The second button (No) is the default, so pressing Enter does not clear anything.
        If MsgBoxNormal(strMsg, vbYesNoCancel + MsgBoxStyle.Exclamation + vbDefaultButton2, Ty("Lernergebnisse löschen§01782§")) = MsgBoxResult.Yes Then
            For Each drow In mAct.mVF.mdtabVoc.Rows
                ' Results are looked up by the hash clsVF.Hash computes for each row. Rows with no
                ' stored result return Nothing and are skipped. Entries in other files that hash
                ' the same share that result, so they are reset as well.
                tr = gUser.mTrainResults.ItemOfHash(clsVF.Hash(drow), False)
                If Not tr Is Nothing Then
                    Call tr.ClearTrainResults()
                End If
            Next
            'sichern
            Call gUser.SaveTrainResults()
            ' Once the cleared results are saved, every ChapDir-type directory held by clsChapDirs
            ' is cleared, so chapter data built from the old results is not reused.
            Call clsChapDirs.ClearAll(clsChapDirs.menuDirType.ChapDir)
            'Kapitel-Auswahlbildschirm aktualisieren, nur wenn sichtbar (in der Rubrik 'Wortschatz'
            'aufgerufen und dort keine Lektion oder Query angezeigt)
            If frmFilterNormal.Visible And frmFilterNormal.pnlChapDir.Visible And mshoMenuStep = 3 Then
                ' The chapter screen is redrawn here only when it is actually showing. Otherwise
                ' it is left as it is.
                Call frmFilterNormal.RefreshChapDir(True, False)
            End If
        End If
    End Sub 'mmuFiTabClear_Click

    ''' <summary>
    ''' All three help handlers follow the same pattern: pause, show the help, then count the
    ''' opening in gUser.mintHelpOpen.
    ''' </summary>
    Friend Sub mmuHelpContents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuHelpContents.Click
        Call SuperPause()
        Try
            Call gHelp.ShowTableOfContents()
            ' The counter is incremented only after the help was shown without an exception.
            ' IncrWithoutOverflow is used for the increment, so a counter that has reached its
            ' maximum does not throw.
            Call IncrWithoutOverflow(gUser.mintHelpOpen)
        Catch eError As Exception
            ' Any error while showing help ends in a message box; the exception is not rethrown
            ' and the counter is not incremented.
            Call MsgBoxWithProgramTitle(Ty("Fehler{{error}} beim Anzeigen des Hilfetextes!§01783§"), MsgBoxStyle.OkOnly)
        End Try
    End Sub 'mmuHelpContents_Click

    ''' <summary>
    ''' This shows help for the current topic through gHelp.ShowCurTopic, with the same pause, count
    ''' and error handling as the contents handler.
    ''' </summary>
    Friend Sub mmuHelpContext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuHelpContext.Click
        Call SuperPause()
        Try
            Call gHelp.ShowCurTopic()
            Call IncrWithoutOverflow(gUser.mintHelpOpen)
        Catch eError As Exception
            Call MsgBoxWithProgramTitle(Ty("Fehler{{error}} beim Anzeigen des Hilfetextes!§01784§"), MsgBoxStyle.OkOnly)
        End Try
    End Sub 'mmuHelpContext_Click

    ''' <summary>
    ''' This shows the help index through gHelp.ShowIndex, with the same pause, count and error
    ''' handling as the contents handler.
    ''' </summary>
    Friend Sub mmuHelpIndex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuHelpIndex.Click
        Call SuperPause()
        Try
            Call gHelp.ShowIndex()
            Call IncrWithoutOverflow(gUser.mintHelpOpen)
        Catch eError As Exception
            Call MsgBoxWithProgramTitle(Ty("Fehler{{error}} beim Anzeigen des Hilfetextes!§01785§"), MsgBoxStyle.OkOnly)
        End Try
    End Sub 'mmuHelpIndex_Click

    Friend Sub mmuImportWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuImportWeb.Click
        If gAccess.EnableImportWebSumit = True Then
        End If
        ' The frame is repainted before the web import dialog opens over it.
        Me.Refresh()
        frmImportWeb.CallShow()
    End Sub 'mmuImportWeb_Click

    ''' <summary>V+abkürzungen der geladenen V+datei anzeigen</summary>
    ''' <remarks>Später evtl. Wörterbuch öffnen und filtern?</remarks>
    Friend Sub mmuInfoAbbrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuInfoAbbrev.Click
        Dim strTitle As String

        Call SuperPause()

        ' The title is built from mAct(True) with the "~1" placeholder replaced, so the dialog
        ' names the loaded file.
        strTitle = Tx(Ty("~1 - Abkürzungen§01794§"), mAct(True))
        ' The loaded file's abbreviation text is shown as rich text in frmMedShow.
        frmMedShow.CallShowRichText(mAct.mVF.mstrAbbrev, strTitle, TriState.True, True, 0, 0)
    End Sub 'mmuInfoAbbrev_Click

    Friend Sub mmuInfoFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuInfoVF.Click
        Call SuperPause()
        ' This is the same ShowInfoFile that cmuVFileInfo_Click uses, but here it gets the already
        ' loaded clsVF instead of a temporary one.
        Call ShowInfoFile(mAct(False), mAct.mstrPath, mAct.mVF)
    End Sub

    ''' <summary>Weitere Datei-Infos anzeigen (Komponist, Interpret, MCI-Typ)</summary>
    Friend Sub mmuInfoMusic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuInfoMusic.Click
        Dim strTitle As String

        Call SuperPause()
        ' aktuelle Musikdatei
        strTitle = gMusic.CurMusicInfo(gUser)

        ' An empty or null title from gMusic.CurMusicInfo means no piece is playing, so the user
        ' is pointed to the options instead of being shown an empty window.
        If String.IsNullOrEmpty(strTitle) Then
            MsgBoxWithProgramTitle(Ty("Gegenwärtig wird kein Musikstück abgespielt; verwenden Sie bitte die Registerkarte 'Musik' in den Optionen, um Musikstücke zu aktivieren!§01795§"), vbOKOnly)
        Else
            frmMedShow.CallShowText(strTitle, Ty("Musikstück§01796§"), TriState.True, True, 0, 0)
        End If
    End Sub

    Friend Sub mmuOnlineInternet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuOnlineInternet.Click
        Call SuperPause()
        'Im Fehlerfall dürfen keine anderen Formulare eingeblendet werden
        If gShow.Internet Then
            frmInternet.CallShow()
        End If
    End Sub

    ''' <summary>Letzte V+datei (Lernblatt oder Wortschatz) laden</summary>
    Friend Sub mmuLoadLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuLoadLast_1.Click
        Dim uLoc As clsFile.menuLocation
        Dim intLastIndex As Short
        Dim strLastFilesFolder As String
        Dim strLastFile As String
        Dim strPathFile As String

        ' The list position is derived from the sender's Name through IndexOfName and not fixed,
        ' so the handler looks up whichever entry the clicked item stands for.
        intLastIndex = IndexOfName(CType(sender, ToolStripMenuItem).Name)
        strLastFile = ""
        strLastFilesFolder = ""
        strPathFile = ""

        ' LoadLastGet fills the location, folder and file name for that index through its
        ' reference parameters.
        Call gUser.LoadLastGet(intLastIndex, uLoc, strLastFilesFolder, strLastFile)
        strLastFile = NoSuffixVTCur(strLastFile)

        ' An entry that is empty once the suffix is removed stands for no file, so nothing is
        ' done.
        If strLastFile = "" Then Exit Sub

        ' The directory is the install path for that location's Voc folder plus the stored folder.
        ' AddDirSep makes sure it ends with a separator, so the file name can be appended. For
        ' example, folder "Latin" and file "Lesson1" give the Voc path, then "Latin", then
        ' "Lesson1" with the current suffix.
        strPathFile = PathAndPath(gInstallInfo.Path(uLoc, clsFile.menuFolder.Voc, gUser), strLastFilesFolder)
        AddDirSep(strPathFile)
        If Not FileExists(PathAndFile(strPathFile, WithSuffixVTCur(strLastFile))) Then
            If MsgBoxWithProgramTitle( _
                    Tx(Ty("Die Datei '~1 - ~2' existiert nicht mehr, wurde umbenannt, verschoben oder gelöscht. Möchten Sie den Verweis aus dem Datei-Menü entfernen?§06421§"), New String() {strLastFilesFolder, strLastFile}), vbYesNoCancel) = MsgBoxResult.Yes Then
                ' Only the reference in the file menu is removed; no file is touched.
                Call gUser.LoadLastDel(uLoc, strLastFilesFolder, strLastFile)
            End If
        Else
            ' The load is first registered as a pending action with the list index. If
            ' ExecuteAction returns True the handler stops; otherwise the file is loaded directly
            ' below.
            Call gNotify.Frame_mAction.SetLoadLastVF(intLastIndex)
            If ExecuteAction() Then Exit Sub

            'Lernverzeichnis anklicken
            Call VFileLoad2(strPathFile, strLastFilesFolder, strLastFile, uLoc)
        End If
    End Sub

    ''' <summary>Mit Online-Link verknüpfte Internet-Seite anzeigen</summary>
    Friend Sub mmuURLConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuURLConfig_1.Click
        Dim intIndex As Short
        Dim oLink As clsURLConfigLink

        intIndex = IndexOfName(CType(sender, ToolStripMenuItem).Name)
        ' Link numbers are 1-based and must not exceed mintNOnlineLink; a missing config or an
        ' index outside 1..mintNOnlineLink is reported through UnexpectedCase.
        If (mURLConfig Is Nothing) OrElse (intIndex < 1) OrElse (intIndex > mURLConfig.mintNOnlineLink) Then
            Call UnexpectedCase("")
            Return
        End If
        oLink = mURLConfig.mOnlineLink(intIndex)
        ' A link without a redirect page base is skipped silently.
        If (oLink Is Nothing) OrElse (String.IsNullOrEmpty(oLink.mstrRedirectPageBase)) Then Return
        Call oLink.ShowInBrowser(True)
    End Sub

    Friend Sub mmuNetLicence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuUserNetLicence.Click
        frmNetLicence.CallShow()
    End Sub 'mmuNetLicence_Click

    ''' <summary>Editor zur Anzeige von Druckeroptionen und deren Sicherung anzeigen</summary>
    ''' <remarks>frmPrinter: von jeder anderen abhängige Maske, nicht speichern!</remarks>
    Friend Sub mmuPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuSettingsPrinter.Click
        frmPrinter.CallShow()
    End Sub 'mmuPrinter_Click

    ''' <summary>Aktuelle V+datei abspeichern, kopieren und kopierte V+datei anzeigen</summary>
    Friend Sub mmuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuSaveAs.Click
        Dim clocFile As clsFile.menuLocation
        Dim strFileWithoutSuffix As String
        Dim strCopyPath As String
        Dim strDestFile As String

        ' When copying is not allowed, the menu goes to step 1, 4 and nothing is copied.
        If Not gAccess.AllowsCopyVF(True) Then
            Call ShowMenu(1, 4)
            Exit Sub
        End If
        If mAct Is Nothing Then Exit Sub

        ' Setting the enum variable to Nothing gives it its zero value until a location is chosen
        ' below.
        clocFile = Nothing
        strDestFile = ""
        ' frmSaveAs decides the target location. Cancel rebuilds the folder view and returns to
        ' step 3, 3 at once.
        Select Case frmSaveAs.CallShow(mAct, False)
            Case frmSaveAs.menuResult.Cancel
                'Vorherigen S+ordner wieder laden
                '(wurde mit Zeitstempel überschrieben!)
                Call RefreshFileDir()
                Call ShowMenu(3, 3)
                Exit Sub

            Case frmSaveAs.menuResult.LocationPersonal
                clocFile = clsFile.menuLocation.Personal
            Case frmSaveAs.menuResult.LocationCommon
                clocFile = clsFile.menuLocation.Common
            Case Else
                Call UnexpectedCase("")
        End Select

        Try
            'Pfad ermitteln
            strCopyPath = PathAndPath(gInstallInfo.Path(clocFile, clsFile.menuFolder.Voc, gUser), mAct.mstrFolder)
            ' The value of FileAndSuffix is offered as the suggested file name in the dialog.
            strFileWithoutSuffix = mAct.FileAndSuffix
            CreateDirTree(strCopyPath, False)
            With dlgSave
                .DefaultExt = gstrSUFFIX_VT(genuVersion.V5)
                .Title = Ty("Kopie speichern§01798§")
                .FileName = strFileWithoutSuffix
                .Filter = Tx("~1 (*~2)|*~2|~3 (*.*)|*.*", New String() {Ty("V+dateien {{anzeigen}}§01799§"), gstrSUFFIX_VT(genuVersion.V5), Ty("Alle Dateien {{anzeigen}}§01800§")})
                .FilterIndex = 0
                .InitialDirectory = strCopyPath
            End With
            ' The copy goes ahead only when the dialog was not cancelled and returned a non-empty
            ' name.
            If Not dlgSave.ShowDialog = System.Windows.Forms.DialogResult.Cancel AndAlso Not String.IsNullOrEmpty(dlgSave.FileName) Then
                strDestFile = dlgSave.FileName
                ' Choosing the source file itself is refused, and this exit skips the final
                ' refresh.
                If mAct.IsSamePathFileAs(strDestFile) Then
                    Call MsgBoxNormal(Ty("Sie müssen die Kopie unter einem anderen Namen speichern!§01801§"), vbExclamation, Ty("Kopie speichern§01802§"))
                    Exit Sub
                Else
                    'Alte Datei löschen
                    If FileExists(strDestFile) Then
                        ' An existing target is deleted first. A negative result from SecureKill
                        ' means it could not be deleted, so the handler refreshes and stops before
                        ' copying.
                        If SecureKill(strDestFile) < 0 Then
                            Call RefreshFileDir()
                            Call ShowMenu(3, 3)
                            Exit Sub
                        End If
                    End If
                    MousePointerHourglass()
                    If Not mAct Is Nothing Then
                        ' The loaded file is saved before copying, so the copy contains its latest
                        ' in-memory state.
                        Call mAct.SaveVF(False)
                    End If
                    ' A negative result from SecureFileCopy means the copy failed. The error names
                    ' both paths, and the pointer and view are restored before leaving.
                    If SecureFileCopy(mAct.PathFile, strDestFile) < 0 Then
                        Call ErrorMsg(genuErrorLevel.High, New ApplicationException(Ty("Fehler{{error}} beim Kopieren der Datei§01803§")), _
                            mAct.PathFile & " / " & strDestFile, "")
                        MousePointerDefault()
                        Call RefreshFileDir()
                        Call ShowMenu(3, 3)
                        Exit Sub
                    End If
                    MousePointerDefault()

                    ' After a successful copy the menu goes to step 1, 4. Execution then falls
                    ' through to the refresh and ShowMenu(3, 3) at the end.
                    Call ShowMenu(1, 4)
                End If
            End If
        Catch Exp As Exception
            ' Any exception is reported with both paths, and the folder view is still refreshed
            ' after it.
            Call ErrorMsg(genuErrorLevel.High, Exp, mAct.PathFile & " / " & strDestFile, "")
        End Try
        ' Success, a failed delete or copy, and an exception all end with a rebuilt view and menu
        ' step 3, 3; only the same-name refusal skips this.
        Call RefreshFileDir()
        Call ShowMenu(3, 3)
    End Sub 'mmuSaveAs_Click

    ''' <summary>Editor zur Anzeige von Statusfenster und dessen Sicherung anzeigen</summary>
    ''' <remarks>frmStatus: von jeder anderen abhängige Maske, nicht speichern!</remarks>
    Friend Sub mmuSettingsStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuSettingsStatus.Click
        mmuSettingsStatus.Checked = Not mmuSettingsStatus.Checked
        gStatus.Show(mAct, gUser)
    End Sub 'mmuSettingsStatus_Click

    Friend Sub mmuSettingsNewCont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuSettingsNewCont.Click
        'Visible-Zuweisung löst sofort Layout-Ereignis bei Hauptfenster aus!
        If Not mblnInitializeDone Then Exit Sub

        ' The check mark is flipped first, so gWinOpt.GetFromFrm reads the new state. The picFile
        ' layout is then recalculated and the folder view rebuilt, because RefreshFileDir passes
        ' this check state to mFileDir.Create.
        mmuSettingsNewCont.Checked = Not mmuSettingsNewCont.Checked
        Call gWinOpt.GetFromFrm(Me)
        Call picFile_Layout(Nothing, Nothing)
        Call RefreshFileDir()
    End Sub 'mmuSettingsNewCont_Click

    Friend Sub cmuVFileCopyFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVFileCopyFolder.Click
        Dim strDestFile As String
        Dim strCaption As String
        Dim strFolderNew As String
        Dim strPathFileNew As String

        ' The entry's current folder is offered as the default. An empty answer means the user
        ' gave no folder, and nothing is copied.
        strFolderNew = InputFileName(mPopupFileDirEntry.mstrFolder, Ty("Bitte geben Sie den neuen S+ordner für die V+datei ein:§01804§"), Ty("Datei in anderen S+ordner kopieren§01805§"), True)
        If (Not strFolderNew = "") Then
            ' Despite its name, strDestFile holds the source: the selected entry's current path.
            strDestFile = mPopupFileDirEntry.PathFile
            'Vorher den Pfad ermitteln
            strPathFileNew = PathAndFile(gInstallInfo.Path(mPopupFileDirEntry.meintLocation, clsFile.menuFolder.Voc, gUser), strFolderNew)
            strPathFileNew = PathAndFile(strPathFileNew, mPopupFileDirEntry.mstrFile)
            strCaption = mPopupFileDirEntry.mstrCaption
            ' A return value of 0 from VFileCopy means success; only then is the confirmation
            ' shown.
            If VFileCopy(strDestFile, strPathFileNew, mPopupFileDirEntry.meintLocation, strFolderNew) = 0 Then
                Call MsgBoxWithProgramTitle( _
                    Tx(Ty("Eine Kopie der V+datei ~1 wurde im Ordner ~2 angelegt.§01806§"), New String() {strCaption, strFolderNew}), vbOKOnly)
            End If
        End If
    End Sub 'cmuVFileCopyFolder_Click

    Friend Sub cmuVFileCopyName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVFileCopyName.Click
        Dim strDestFile As String
        Dim strCaption As String
        Dim strFileWithoutSuffix As String
        Dim strPathFileNew As String

        ' strDestFile again holds the path of the file being copied.
        strDestFile = mPopupFileDirEntry.PathFile
        'Vorher den Pfad ermitteln
        strFileWithoutSuffix = InputFileName(mPopupFileDirEntry.FileWithoutSuffix, Ty("Bitte geben Sie den neuen Namen für die V+datei ein:§01807§"), Ty("V+datei kopieren§01808§"), False)
        If (Not strFileWithoutSuffix = "") Then
            ' The copy stays in the same directory with the new name and the original suffix, so
            ' "Verbs" becomes the entry's path plus "Verbs" with that suffix.
            strPathFileNew = PathAndFile(mPopupFileDirEntry.mstrPath, WithSuffix(strFileWithoutSuffix, mPopupFileDirEntry.Suffix))
            strCaption = mPopupFileDirEntry.FileWithoutSuffix
            If VFileCopy(strDestFile, strPathFileNew, mPopupFileDirEntry.meintLocation, mPopupFileDirEntry.mstrFolder) = 0 Then
                ' InvalidateFileList followed by SetMenuStep(True, 2, False) rebuilds the file
                ' list so it shows the new file.
                Call InvalidateFileList()
                Call SetMenuStep(True, 2, False)
                Call MsgBoxWithProgramTitle( _
                    Tx(Ty("Eine Kopie der V+datei ~1 wurde unter dem Namen ~2 angelegt.§01809§"), New String() {strCaption, strFileWithoutSuffix}), vbOKOnly)
            End If
        End If
    End Sub 'cmuVFileCopyName_Click

    Friend Sub cmuVFileCopyPrivate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVFileCopyPrivate.Click
        Dim strDestFile As String
        Dim strCaption As String
        Dim strPathFileNew As String

        'Kopiert die V+datei in den Ordner 'user/lang/voc', erzeugt falls nötig Unterverzeichnisse
        strDestFile = mPopupFileDirEntry.PathFile
        'Vorher den Pfad ermitteln
        strPathFileNew = PathAndFile(gUser.mstrPathVoc, mPopupFileDirEntry.mstrFolder)
        ' The private copy goes to the user's own Voc path in the same folder name, with the
        ' entry's file name unchanged.
        strPathFileNew = PathAndFile(strPathFileNew, mPopupFileDirEntry.mstrFile)
        ' The caption shown to the user is the folder and the file name without suffix.
        strCaption = PathAndFile(mPopupFileDirEntry.mstrFolder, mPopupFileDirEntry.FileWithoutSuffix)
        ' The location is always Personal here, whatever the source entry's location was.
        If VFileCopy(strDestFile, strPathFileNew, clsFile.menuLocation.Personal, mPopupFileDirEntry.mstrFolder) = 0 Then
            Call InvalidateFileList()
            Call SetMenuStep(True, 2, False)
            Call MsgBoxWithProgramTitle( _
                Tx(Ty("Eine persönliche, nur Ihnen zugängliche Kopie der V+datei ~1 wurde angefertigt.§01810§"), New String() {strCaption}), vbOKOnly)
        End If
    End Sub 'cmuVFileCopyPrivate_Click

    Friend Sub cmuVFileCopyPublic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVFileCopyPublic.Click
        Dim strDestFile As String
        Dim strCaption As String
        Dim strPathFileNew As String

        'Kopiert die V+datei in den Ordner 'user/Common/voc/', erzeugt falls nötig Unterverzeichnisse
        strDestFile = mPopupFileDirEntry.PathFile
        'Vorher den Pfad ermitteln
        strPathFileNew = PathAndPath(gInstallInfo.PathCommon(clsFile.menuFolder.Voc), mPopupFileDirEntry.mstrFolder)
        ' The public copy goes to the common Voc path in the same folder name, with the entry's
        ' file name unchanged, and its location is passed as Common.
        strPathFileNew = PathAndFile(strPathFileNew, mPopupFileDirEntry.mstrFile)
        strCaption = PathAndFile(mPopupFileDirEntry.mstrFolder, mPopupFileDirEntry.FileWithoutSuffix)
        If VFileCopy(strDestFile, strPathFileNew, clsFile.menuLocation.Common, mPopupFileDirEntry.mstrFolder) = 0 Then
            Call InvalidateFileList()
            Call SetMenuStep(True, 2, False)
            Call MsgBoxWithProgramTitle( _
                Tx(Ty("Eine öffentliche, allen Anwender zugängliche Kopie der V+datei '~1' wurde angefertigt.§06422§"), _
                    strCaption), vbOKOnly)
        End If
    End Sub 'cmuVFileCopyPublic_Click

    Friend Sub cmuVFileDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVFileDelete.Click
        Dim strPathFileOld As String
        Dim strMsg As String
        Dim intMsgBoxResult As Integer

        If mPopupFileDirEntry Is Nothing Then Exit Sub
        strMsg = Tx(Ty("Möchten Sie die V+datei '~1' wirklich löschen?§06423§"), mPopupFileDirEntry.FileWithoutSuffix) & vbNewLine & vbNewLine & _
            Ty("Dieser Vorgang kann nicht rückgängig gemacht werden!§01813§")
        ' The second button (No) is the default, so pressing Enter does not delete the file.
        intMsgBoxResult = MsgBoxNormal(strMsg, vbYesNoCancel + MsgBoxStyle.Exclamation + vbDefaultButton2, Ty("V+datei löschen§01814§"))
        If Not intMsgBoxResult = MsgBoxResult.Yes Then Exit Sub

        strPathFileOld = mPopupFileDirEntry.PathFile
        'Fenster schließen, falls vorhanden
        If Not mAct Is Nothing Then
            ' If the file to be deleted is the loaded one, it is closed first through
            ' mmuClose_Click so it is released before deletion.
            If mAct.IsSamePathFileAs(strPathFileOld) Then
                Call mmuClose_Click(mmuClose, New System.EventArgs)
            End If
        End If

        ' A negative result from SecureKill means the file was not deleted; the user is told the
        ' likely causes.
        If SecureKill(strPathFileOld) < 0 Then
            Call MsgBoxWithProgramTitle( _
                Tx(Ty("Fehler{{error}} beim Löschen der Datei '~1'!§06424§"), strPathFileOld) & vbNewLine & vbNewLine & _
                Ty("Die V+datei ist bereits von einer anderen Anwendung oder einem anderen Anwender geöffnet, " & _
                "ist schreibgeschützt oder befindet sich in einem Verzeichnis, auf das Sie keinen Schreibzugriff " & _
                "haben.§01816§") & " ", vbOKOnly)
        End If

        ' The list is rebuilt whether or not the deletion worked.
        Call InvalidateFileList()
        Call SetMenuStep(True, 2, False)
    End Sub 'cmuVFileDelete_Click

    Friend Sub cmuVFileInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVFileInfo.Click
        Dim oVFNew As clsVF 'Für Aktionen auszuwählende V+datei öffnen, um Begleitinfo abzurufen
        Dim strPathFileVF As String

        Try
            ' A temporary clsVF is filled through PeekProp from the selected entry's path, so info
            ' can be shown without loading the file as mAct.
            oVFNew = New clsVF
            strPathFileVF = mPopupFileDirEntry.PathFile
            MousePointerHourglass()
            oVFNew.PeekProp(genuVersion.V5, mPopupFileDirEntry.PathFile)
            Call ShowInfoFile(mPopupFileDirEntry.mstrFile, mPopupFileDirEntry.mstrPath, oVFNew)
        Catch Exp As Exception
            Call ErrorMsg(genuErrorLevel.High, Exp, strPathFileVF, "")
        Finally
            If Not oVFNew Is Nothing Then
                ' The temporary file object is cleared and disposed, and the pointer reset,
                ' whether or not showing the info failed.
                Call oVFNew.Clear()
                oVFNew.Dispose()
            End If
            MousePointerDefault()
        End Try
    End Sub 'cmuVFileInfo_Click

    Friend Sub cmuVFileMoveFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVFileMoveFolder.Click
        Dim strPathFileOld As String
        Dim strFolderNew As String
        Dim strPathFileNew As String

        ' As with copying, the current folder is the default and an empty answer cancels.
        strFolderNew = InputFileName(mPopupFileDirEntry.mstrFolder, Ty("Bitte geben Sie den neuen S+ordner für die V+datei ein:§01817§"), Ty("Datei in anderen S+ordner verschieben§01818§"), True)
        If (Not strFolderNew = "") Then
            strPathFileOld = mPopupFileDirEntry.PathFile
            'Vorher den Pfad ermitteln
            strPathFileNew = PathAndFile(gInstallInfo.Path(mPopupFileDirEntry.meintLocation, clsFile.menuFolder.Voc, gUser), strFolderNew)
            strPathFileNew = PathAndFile(strPathFileNew, mPopupFileDirEntry.mstrFile)
            'Allgemeine Aktion
            Select Case VFileMove(strPathFileOld, strPathFileNew)
                ' A result of -1 from VFileMove is reported as a name clash in the target folder.
                Case -1
                    Call MsgBoxWithProgramTitle( _
                        Ty("In diesem Ordner existiert bereits eine V+datei mit diesem Namen! Die " & _
                        "Datei konnte nicht verschoben werden.§01819§"), vbOKOnly)
                ' Every other result rebuilds the file list.
                Case Else
                    Call InvalidateFileList()
                    Call SetMenuStep(True, 2, False)
            End Select
        End If
    End Sub 'cmuVFileMoveFolder_Click

    Friend Sub cmuVFileMovePrivate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVFileMovePrivate.Click
        Dim strPathFileOld As String
        Dim strPathFileNew As String

        'Verschiebt die V+datei in den Ordner 'user/lang/voc', erzeugt falls nötig Unterverzeichnisse
        strPathFileOld = mPopupFileDirEntry.PathFile
        'Vorher den Pfad ermitteln
        strPathFileNew = PathAndFile(gUser.mstrPathVoc, mPopupFileDirEntry.mstrFolder)
        ' The move target is the user's own Voc path plus the same folder and file name.
        strPathFileNew = PathAndFile(strPathFileNew, mPopupFileDirEntry.mstrFile)
        'Allgemeine Aktion
        Select Case VFileMove(strPathFileOld, strPathFileNew)
            ' -1 again means a file with the same name already exists in the target.
            Case -1
                Call MsgBoxWithProgramTitle( _
                    Ty("Eine gleichnamige persönliche V+datei existiert bereits! Die " & _
                    "Datei konnte nicht verschoben werden.§01820§"), vbOKOnly)
            Case Else
                Call InvalidateFileList()
                Call SetMenuStep(True, 2, False)
        End Select
    End Sub 'cmuVFileMovePrivate_Click

    Friend Sub cmuVFileMovePublic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVFileMovePublic.Click
        Dim strPathFileOld As String
        Dim strPathFileNew As String

        strPathFileOld = mPopupFileDirEntry.PathFile
        'Vorher den Pfad ermitteln
        strPathFileNew = PathAndFile(gInstallInfo.PathCommon(clsFile.menuFolder.Voc), mPopupFileDirEntry.mstrFolder)
        ' The move target is the common Voc path plus the same folder and file name.
        strPathFileNew = PathAndFile(strPathFileNew, mPopupFileDirEntry.mstrFile)
        'Allgemeine Aktion
        Select Case VFileMove(strPathFileOld, strPathFileNew)
            ' -1 again means a file with the same name already exists in the target.
            Case -1
                Call MsgBoxWithProgramTitle( _
                    Ty("Eine gleichnamige öffentliche V+datei existiert bereits! Die " & _
                    "Datei konnte nicht verschoben werden.§01821§"), vbOKOnly)
            Case Else
                Call InvalidateFileList()
                Call SetMenuStep(True, 2, False)
        End Select
    End Sub 'cmuVFileMovePublic_Click

    Friend Sub cmuVFileRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuVFileRename.Click
        Dim strPathFileOld As String
        Dim strFileWithoutSuffix As String
        Dim strPathFileNew As String
        Dim strMsg As String

        If mPopupFileDirEntry Is Nothing Then Exit Sub

        strPathFileOld = mPopupFileDirEntry.PathFile
        strFileWithoutSuffix = InputFileName(mPopupFileDirEntry.FileWithoutSuffix, Ty("Bitte geben Sie den neuen Namen für die V+datei ein:§01822§"), Ty("V+datei umbenennen§01823§"), False)
        If (Not strFileWithoutSuffix = "") Then
            ' The renamed file stays in the same directory and keeps its suffix.
            strPathFileNew = PathAndFile(mPopupFileDirEntry.mstrPath, WithSuffix(strFileWithoutSuffix, mPopupFileDirEntry.Suffix))
            ' A loaded file with this path is closed first, so it is released before the rename.
            If Not mAct Is Nothing AndAlso mAct.IsSamePathFileAs(strPathFileOld) Then
                Call mmuClose_Click(mmuClose, New System.EventArgs)
            End If

            ' A negative result from SecureMoveFile means the rename failed; the list is rebuilt
            ' only after a success.
            If SecureMoveFile(strPathFileOld, strPathFileNew, False) < 0 Then
                strMsg = Tx(Ty("Fehler{{error}} beim Umbenennen der Datei ~1!§01824§"), New String() {strPathFileOld}) & vbNewLine & vbNewLine
                strMsg &= Ty("Die V+datei ist bereits von einer anderen Anwendung oder einem anderen Anwender geöffnet, ist schreibgeschützt oder befindet sich in einem Verzeichnis, auf das Sie keinen Schreibzugriff haben.§01825§") & " "
                Call MsgBoxWithProgramTitle(strMsg, vbOKOnly)
            Else
                Call InvalidateFileList()
                Call SetMenuStep(True, 2, False)
            End If
        End If
    End Sub 'cmuVFileRename_Click

    Friend Sub cmuVPathAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuVPathAdd.Click
        Dim strPathOnlyNew As String
        Dim strPathLocal As String

        ' The current folder is offered as the default name for the new folder; an empty answer
        ' cancels.
        strPathOnlyNew = InputFileName(mstrFolder, Ty("Bitte geben Sie den Namen des neuen S+ordners (für V+dateien) bzw. des neuen Themengebiets (für anderen Lernstoff) ein:§08140§"), Ty("Neuen S+ordner / neues Themengebiet erstellen§08141§"), True)
        If strPathOnlyNew <> "" Then
            ' The bare name is kept for the error message before it is turned into a full path
            ' under the user's Voc directory.
            strPathLocal = strPathOnlyNew
            strPathOnlyNew = PathAndFile(gUser.mstrPathVoc, strPathOnlyNew)
            ' An existing folder is reported and not created again.
            If PathExists(strPathOnlyNew) Then
                Call MsgBoxWithProgramTitle(Ty("Dieser S+ordner existiert bereits!§01828§"), MsgBoxStyle.OkOnly)
            Else
                Call CreateDirTree(strPathOnlyNew, False)
                ' Success is judged by checking the path again after CreateDirTree; only then does
                ' the menu return to step 1 so the new folder appears.
                If PathExists(strPathOnlyNew) Then
                    Call SetMenuStep(True, 1, False)
                Else
                    Call MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Erstellen des S+ordners ~1!§01829§"), New String(0) {strPathLocal}), vbOKOnly)
                End If
            End If
        End If
    End Sub 'cmuVPathAdd_Click

End Class 'frmFrame
