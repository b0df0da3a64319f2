' Part of the main frame form: it lays out the side panels and the centre area, builds the window
' caption, routes mouse and paint events of the two task strips to their helper objects, and
' handles Tools, Edit, Import and Online menu commands. The largest path builds a download
' package: the open vocabulary file is compressed, its word and sentence media collections are
' rebuilt or reused per media depth, and the collections its phrase sources use are added before
' the package is written. Most handlers read shared form state: mAct is the open file,
' mshoMenuStep gates what is active, and mblnInitializeDone keeps layout and scroll handlers quiet
' during start-up. Folders the user picked are remembered in gWinOpt for the next dialog.
Imports Vokabeltrainer.modMain
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms


Partial Friend Class frmFrame
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Named command identifiers numbered consecutively from 0 to 17 with no gaps, so each value
    ''' can double as a zero-based array index.
    ''' </summary>
    Friend Enum menuGen As Integer
        Cont = 0
        OK = 1
        Stat = 2
        Tipp = 3
        Tipps = 4
        Print = 5
        Solve = 6
        Input = 7
        Translation = 8
        Pause = 9
        Back = 10
        IPAQU = 11
        IPAAN = 12
        TextQU = 13
        TextAN = 14
        Upload = 15
        Refresh = 16
        TrazFullScreen = 17
    End Enum


    ''' <summary>
    ''' Shows or hides the left file column (picFile with its two corner pieces) and the right
    ''' training column (picTrain with its corners). It then stretches the north strip, pnlClient
    ''' and the south strip across whatever horizontal space is left between them.
    ''' </summary>
    Private Sub SetFrame(ByVal vblnShowPicFile As Boolean, ByVal vblnShowPicTrain As Boolean)
        '------------------------------------------------------------------
        'Purpose: Rahmen anpassen, damit anzuzeigende Controls nicht überlappend angezeigt werden.
        '------------------------------------------------------------------

        Dim intXStartWholeArea As Integer, intXStartRestArea As Integer

        ' The corner pieces follow their column's flag, so a column and its frame always appear or
        ' vanish together.
        SetCtrVisible(picFrameNW, vblnShowPicFile)
        SetCtrVisible(picFile, vblnShowPicFile)
        SetCtrVisible(picFrameSW, vblnShowPicFile)
        SetCtrVisible(picFrameNE, vblnShowPicTrain)
        SetCtrVisible(picTrain, vblnShowPicTrain)
        SetCtrVisible(picFrameSE, vblnShowPicTrain)

        'picTrain hinzufügen.
        intXStartWholeArea = IIfInt(vblnShowPicFile, picFile.Right, Pix(0))
        ' The width starts as the right edge of picTrain, adjusted by clsMonoProblem against the
        ' client width. Each visible column's width is then removed. Example: a corrected edge of
        ' 1000, picFile 200 wide and picTrain 250 wide, both shown, leaves 550.
        intXStartRestArea = clsMonoProblem.CorrectLocation(picTrain.Right, Me.ClientRectangle.Width)

        If vblnShowPicFile Then intXStartRestArea -= picFile.Width
        If vblnShowPicTrain Then intXStartRestArea -= picTrain.Width
        ' All three centre controls receive the same x and width, so the north strip, client panel
        ' and south strip stay aligned.
        SetBoundsXAndWidth(picFrameN, intXStartWholeArea, intXStartRestArea)
        SetBoundsXAndWidth(pnlClient, intXStartWholeArea, intXStartRestArea)
        SetBoundsXAndWidth(picFrameS, intXStartWholeArea, intXStartRestArea)
    End Sub


    ''' <summary>
    ''' Setting the title stores only the base text; RefreshTitle then appends the active child
    ''' form's subtitle, so the caption is rebuilt on every assignment.
    ''' </summary>
    Friend WriteOnly Property Title() As String
        Set(ByVal vstrTitle As String)

            mstrTitle = vstrTitle
            Me.RefreshTitle()
        End Set
    End Property


    ''' <summary>
    ''' Composes the caption as base title, or base title plus " - " and a subtitle. The subtitle
    ''' comes from the active child form. When no child form is active, the base title is used
    ''' alone.
    ''' </summary>
    Friend Sub RefreshTitle()
        '------------------------------------------------------------------
        'Purpose: Titel mit dem Titel der aktuellen Unterform ergänzen.
        '------------------------------------------------------------------

        Dim intActiveForm As genuForm
        Dim strTitle As String
        Dim strSubTitle As String

        strTitle = ""

        strTitle = mstrTitle

        intActiveForm = ActiveChildForm()


        If Not intActiveForm = genuForm.None Then

            'Untertitel der aktiven Unterform hinzufügen.
            If mshoMenuStep = 0 Then
                strSubTitle = Ty("Anmeldung§07451§")
            Else
                strSubTitle = FormInfo(intActiveForm).Title
            End If

            ' An empty subtitle adds nothing, so the caption never ends with a dangling " - ".
            If Not String.IsNullOrEmpty(strSubTitle) Then strTitle = strTitle + " - " + strSubTitle
        End If

        SetFrmTitle(Me, genuForm.Frame, strTitle)
    End Sub


    ''' <summary>
    ''' Leaving the task strip hands the tooltip to mTasks so it can clear any hover state.
    ''' </summary>
    Private Sub picTask_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picTask.MouseLeave
        mTasks.MouseLeave(ToolTip1)
    End Sub

    Private Sub picTask_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTask.MouseMove
        ' Hover is only tracked while the training panel is active. Otherwise the move is treated
        ' like a leave, so no stale tooltip stays visible.
        If PicTrainIsActive() Then
            mTasks.MouseMove(e.X, e.Y, ToolTip1)
        Else
            mTasks.MouseLeave(ToolTip1)
        End If
    End Sub

    Private Sub picTask_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTask.MouseDown
        ' mTasks converts the click position into a task frame, and TaskClicked acts on that
        ' frame; clicks are ignored while the training panel is inactive.
        If PicTrainIsActive() Then TaskClicked(mTasks.TaskFrameOfMousePos(e.X, e.Y))
    End Sub

    Private Sub picTask_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picTask.Paint
        ' The strip draws nothing itself; all drawing is delegated to mTasks.
        mTasks.Paint(e.Graphics)
    End Sub

    Private Sub picTaskNewCont_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picTaskNewCont.MouseLeave
        mTasksNewCont.MouseLeave(ToolTip1)
    End Sub

    Private Sub picTaskNewCont_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTaskNewCont.MouseMove
        '------------------------------------------------------------------
        'Purpose: MouseMove in picTaskNewCont verarbeiten.
        '------------------------------------------------------------------

        If TasksNewContIsActive() Then
            ' Uses the same rule as TasksNewContIsActive: hover feedback only from menu step 1
            ' upward, else the leave path clears the tooltip.
            mTasksNewCont.MouseMove(e.X, e.Y, ToolTip1)
        Else
            mTasksNewCont.MouseLeave(ToolTip1)
        End If
    End Sub

    Private Sub picTaskNewCont_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTaskNewCont.MouseDown
        '------------------------------------------------------------------
        'Purpose: MouseDown in picTaskNewCont verarbeiten.
        '------------------------------------------------------------------

        If TasksNewContIsActive() Then TaskNewContClicked(mTasksNewCont.TaskNewContOfMousePos(e.X, e.Y))
    End Sub

    Private Sub picTaskNewCont_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picTaskNewCont.Paint

        ' Below menu step 1 only the background is painted, matching TasksNewContIsActive, so the
        ' strip neither shows nor reacts to entries before that step.
        If mshoMenuStep < 1 Then
            mTasksNewCont.PaintBackground(e.Graphics)
        Else
            mTasksNewCont.Paint(e.Graphics)
        End If
    End Sub

    Private Function TasksNewContIsActive() As Boolean
        ' Active means mshoMenuStep greater than 0; zero and any negative step count as inactive.
        TasksNewContIsActive = (mshoMenuStep > 0)
    End Function

    Friend Sub MousePointerRecording()

        ' The Cursor(Type, String) constructor loads the cursor from an embedded resource resolved
        ' against this form's type.
        MousePointerCurrent = New Cursor(Me.GetType(), "CursorRecording.cur")
    End Sub

    ''' <summary>
    ''' One handler serves all four user-level menu items. The level is taken from the clicked
    ''' item's Name through IndexOfName, so the item names decide which level is requested.
    ''' </summary>
    Private Sub mmuUserLevelL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuUserLevelL_1.Click, mmuUserLevelL_2.Click, mmuUserLevelL_3.Click, mmuUserLevelL_0.Click

        Dim intLevel As Integer

        intLevel = IndexOfName(CType(sender, ToolStripMenuItem).Name)
        SetUserLevelAttempt(intLevel)
    End Sub

    ''' <summary>
    ''' Stacks the file column bottom-up: the logo is placed first, then the optional full-version
    ''' label above it, then the NewCont strip at the top. The file directory list and its scrollbar
    ''' fill whatever lies in between.
    ''' </summary>
    Private Sub picFile_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles picFile.Layout
        '------------------------------------------------------------------
        'Purpose: Layout der Lektionsdateien anpassen.
        '------------------------------------------------------------------

        Dim sngFactorHBetNewContShow As Single
        Dim intPicFileHeight As Integer
        Dim intTop As Integer, intBottom As Integer

        ' Layout events already fire while the form is being built; until initialization is done,
        ' the controls used below may not be ready.
        If Not mblnInitializeDone Then Exit Sub

        Try
            intPicFileHeight = picFile.Height

            With picLogo
                .Top = intPicFileHeight - .Height - Pix(21)
                ' With FrameLogo the logo occupies space and the area above ends at its top;
                ' without it the area reaches the logo's bottom.
                intBottom = (IIfInt(gAccess.FrameLogo, .Top, .Bottom))
            End With

            If gAccess.FrameLblFullVersion Then
                With lblOrderFullVersion
                    ' The order label sits 16 scaled pixels above the current bottom and then
                    ' becomes the new bottom for the list.
                    .Top = intBottom - .Height - Pix(16)
                    intBottom = .Top
                End With
            End If

            ' The NewCont strip is shown only when access allows it, the settings item is checked
            ' and the column is taller than the minimum height constant.
            If (gAccess.PicTaskNewCont And mmuSettingsNewCont.Checked) And intPicFileHeight > mintPIC_FILE_HEIGHT_NEW_CONT_MIN_px Then
                'mTasksNewCont mit der Anzahl der anzuzeigenden Reihen anpassen.
                If mTasksNewCont IsNot Nothing Then
                    Dim intHNewContNeeded As Integer

                    ' The column height is divided by 570 and clamped to 0.5–1.0. Example: a
                    ' height of 456 gives 0.8, while 1140 gives 2.0, clamped to 1.0.
                    sngFactorHBetNewContShow = MinMaxSng(CType(intPicFileHeight / 570, Single), 0.5F, 1.0F)
                    intHNewContNeeded = mTasksNewCont.ExpectedHeight(sngFactorHBetNewContShow)
                    ' The strip is resized and repainted only when the needed height differs,
                    ' avoiding a repaint on every layout pass.
                    If intHNewContNeeded = picTaskNewCont.Height Then
                        'keine Anpassung an NewCont erforderlich.
                    Else
                        picTaskNewCont.Height = intHNewContNeeded
                        picTaskNewCont.Invalidate()
                    End If
                End If

                SetCtrVisible(picTaskNewCont, True)
                ' The list starts 8 scaled pixels below the strip.
                intTop = picTaskNewCont.Bottom + Pix(8)
            Else
                SetCtrVisible(picTaskNewCont, False)

                'FileDir mit Platz für mehrere FileCont (nur wenn vorhanden).
                intTop = picTaskNewCont.Top
            End If

            ' The height is the gap minus 8 scaled pixels, but never less than 8. Example: top 300
            ' and bottom 700 give 392; top 300 and bottom 305 give 8.
            SetBoundsYAndHeight(vsbFileDir, intTop, MaxInt(intBottom - intTop - Pix(8), Pix(8)))
            SetBoundsYAndHeight(picFileDir, intTop, MaxInt(intBottom - intTop - Pix(8), Pix(8)))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Always opens the media compose form for the Personal location with no vocabulary file
    ''' preselected.
    ''' </summary>
    Private Sub mmuEditCreateMedColls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuEditCreateMedColls.Click
        '------------------------------------------------------------------
        'Purpose: frmMediaCompose immer ohne Anwahl der Lektionsdatei aufrufen.
        '------------------------------------------------------------------

        frmMediaCompose.CallShow(clsFile.menuLocation.Personal, "", False)
    End Sub

    Private Sub mmuEditMediaColls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuEditMediaColls.Click
        '------------------------------------------------------------------
        'Purpose: frmMediaEdit aufrufen.
        '------------------------------------------------------------------

        frmMediaEdit.CallShow()
    End Sub

    Private Sub mmuToolsCreateDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuToolsCreateDownload.Click
        '------------------------------------------------------------------
        'Purpose: Backup der aktuellen Lektionsdatei mit benötigten Media-Sammlungen erstellen.
        '------------------------------------------------------------------

        Dim strServerPath As String
        Dim blnInvalidServerPath As Boolean

        ' Runs only with Tools access and an open vocabulary file, because CreateDownload reads
        ' mAct throughout.
        If Not gAccess.Tools OrElse mAct Is Nothing Then Exit Sub

        MousePointerHourglass()

        strServerPath = gWinOpt.mstrMCCoServerPath

        ' The stored server path is used directly when it names an existing folder; otherwise the
        ' user is asked, with the old value prefilled, and the answer is stored for next time.
        If blnInvalidServerPath Or Not (Not String.IsNullOrEmpty(strServerPath) AndAlso PathExists(strServerPath)) Then
            strServerPath = InputBox(Ty("Hauptordner der Vertonungs-Datenbank:§08145§"), , strServerPath)
            gWinOpt.mstrMCCoServerPath = strServerPath
        End If

        CreateDownload(strServerPath, False, TriState.UseDefault)
    End Sub

    ''' <summary>
    ''' Builds a download package in the user's documents folder. It holds the open vocabulary file,
    ''' its word and sentence media collections for media depths 1 and 2, and the media collections
    ''' its sources use. vblnSilent suppresses the closing message. vtriOverwriteMedColls decides
    ''' whether existing collections are rebuilt; UseDefault means ask.
    ''' </summary>
    Friend Sub CreateDownload(ByVal vstrServerPath As String, ByVal vblnSilent As Boolean, _
                                Optional ByVal vtriOverwriteMedColls As VB.TriState = TriState.UseDefault)
        'Purpose: Download von aktuell geöffneten V+ Datei durchführen.

        Dim blnCancel As Boolean
        Dim datStartTime As Date
        Dim intDepthMed As Integer

        Dim strDest_VK_Base As String
        Dim strDest_MC_Base_Wrd As String
        Dim strDest_MC_Base_Sent As String

        Dim strPathFileBackup As String

        Dim strFileToPathFile As String

        Dim intTopic As Integer
        Dim strMsg As String

        Dim intDocType As Integer
        Dim objDataPack As clsDataPack

        datStartTime = Now

        ' The package name joins the folder, an underscore, the file name and the LVX suffix;
        ' example: folder A and file B give A_B plus that suffix.
        strDest_VK_Base = mAct.mstrFolder & "_" & mAct(False) & gstrSUFFIX_LVX(genuVersion.V5)
        strFileToPathFile = PathAndFile(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal), strDest_VK_Base)

        objDataPack = New clsDataPack

        '...V+-Datei
        strPathFileBackup = PathAndFile(clsInstallInfo.FolderNameVoc(genuVersion.V5), mAct.mstrFolder, mAct.FileAndSuffix)
        ' The vocabulary file itself is added first, under its folder below the vocabulary root,
        ' with its file and required versions.
        objDataPack.CompressAndAdd(mAct.PathFile, strPathFileBackup, mAct.mVF.mintFileVersion, mAct.mVF.mintReqVersion, clsDataPackFile.menuFileType.VF)

        'Hinzufügen der für vokabeltraining genutzten Media-Sammlungen (ohne Cont).
        blnCancel = False
        For intDepthMed = 1 To 2
            Dim objMedCompOpt As clsMediaComposeOpt

            objMedCompOpt = New clsMediaComposeOpt
            objMedCompOpt.SetCreateDownload(mAct, intDepthMed, vstrServerPath, True)
            strDest_MC_Base_Wrd = objMedCompOpt.DestPathFileToolsTWord(gInstallInfo, gUser)
            strDest_MC_Base_Sent = objMedCompOpt.DestPathFileToolsTSent(gInstallInfo, gUser)

            If FileExists(strDest_MC_Base_Wrd & gstrSUFFIX_MI(genuVersion.V5)) Or FileExists(strDest_MC_Base_Sent & gstrSUFFIX_MI(genuVersion.V5)) Then
                ' Because the parameter is ByVal, the answer from the first prompt is kept in the
                ' local copy, so the question is asked at most once per call even though two
                ' depths are processed.
                If vtriOverwriteMedColls = TriState.UseDefault Then
                    If MsgBoxWithProgramTitle(Ty("Bestehende Media-Sammlungen neu erstellen?§09879§"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        vtriOverwriteMedColls = TriState.True
                    Else
                        vtriOverwriteMedColls = TriState.False
                    End If
                End If

                ' Both the index and the data file of the word and sentence collections are
                ' deleted, so the compile step below builds them anew rather than reusing them.
                If vtriOverwriteMedColls = TriState.True Then
                    SecureKill(strDest_MC_Base_Wrd & gstrSUFFIX_MI(genuVersion.V5))
                    SecureKill(strDest_MC_Base_Wrd & gstrSUFFIX_MD(genuVersion.V5))
                    SecureKill(strDest_MC_Base_Sent & gstrSUFFIX_MI(genuVersion.V5))
                    SecureKill(strDest_MC_Base_Sent & gstrSUFFIX_MD(genuVersion.V5))
                End If
            End If

            'Es fehlen aktuelle Media-Sammlungen.
            blnCancel = (frmCompileMediaInfo.CallShow(frmCompileMediaInfo.menuCallAgent.ToolsCreateDownload, objMedCompOpt, clsVF.menuAuthorType.Publisher) = frmCompileMediaInfo.menuResult.Cancel)
            If blnCancel Then
                Exit For
            Else
                Me.Refresh()
            End If

            'MediaKomponenten abspeichern.

            '...Words.
            ToolsCreateDownloadAddMC(strDest_MC_Base_Wrd, objDataPack, genuMT.Aud)
            ' When word and sentence share one base path, the collection is added only once,
            ' avoiding a duplicate entry in the package.
            If Not strDest_MC_Base_Wrd = strDest_MC_Base_Sent Then ToolsCreateDownloadAddMC(strDest_MC_Base_Sent, objDataPack, genuMT.Aud)
        Next

        ' On cancel the package file is deleted, the pack is disposed and the cursor is restored,
        ' with no package written.
        If blnCancel Then
            SecureKill(strFileToPathFile)
            objDataPack.Dispose()
            MousePointerDefault()
            Exit Sub
        End If

        '...Phrasen.
        For intDepthMed = 1 To 2
            Dim objMediaSources As clsMediaSources

            objMediaSources = mAct.mVF.mMediaSources(intDepthMed)
            ' Media types 0 to 4 are visited for each depth; sources are numbered from 1 to Count.
            For intDocType = 0 To 4
                Dim objMTSources As clsMediaTypeSources

                objMTSources = objMediaSources(CType(intDocType, genuMT))
                If Not objMTSources.Count = 0 Then
                    'Media-Sammlung/-Übung
                    For intTopic = 1 To objMTSources.Count
                        With objMTSources.mSource(intTopic)
                            ' Operator precedence makes this: a media collection that is either
                            ' not dynamic, or a phonetic one at the installed location. Dynamic
                            ' collections of other types are not packed.
                            If .meintSourceType = clsMediaTypeSource.menuType.MediaColl AndAlso _
                                        (Not .mblnIsDynamic Or intDocType = genuMT.Pho And .Location(gInstallInfo) = clsFile.menuLocation.Installed) Then
                                'Hinweis: Dynamische Sammlungen werden ammer neu gebildet und brauchen deshalb nicht übertragen werden.
                                ToolsCreateDownloadAddMC(NoSuffix(.mstrSource, gstrSUFFIX_MI(genuVersion.V5), False), objDataPack, CType(intDocType, genuMT))
                            End If
                        End With
                    Next intTopic
                End If
            Next intDocType
        Next intDepthMed

        'Datenpaket speichern.
        MousePointerHourglass()

        ' Writing the package comes before deleting the temporary files, because the compressed
        ' entries live in those files until the package is written.
        objDataPack.Create(strFileToPathFile, False, 40050)
        objDataPack.DeleteTempFiles()
        objDataPack.Dispose()

        MousePointerDefault()

        If Not vblnSilent Then
            strMsg = Ty("Das Download-Paket '~1' (~2) wurde im Ordner '~3' erstellt (Berechnungszeit: ~4).§08146§")
            ' The placeholders ~1 to ~4 are filled with the package name, its size, its folder and
            ' the elapsed seconds since datStartTime.
            strMsg = Tx(strMsg, New String() {FileOf(strFileToPathFile), CultFileLength(SecureFileSize(strFileToPathFile)), _
                            PathOf(strFileToPathFile), CultDuration(CType(Now.Subtract(datStartTime).TotalSeconds, Single))})
            MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Adds one media collection, given as a path without suffix, to the pack as an index and data
    ''' pair. The destination is the media folder plus the collection's file name.
    ''' </summary>
    Private Sub ToolsCreateDownloadAddMC(ByVal vstrSourcePFBase As String, _
                                 ByVal vPack As clsDataPack, ByVal veintMT As genuMT)
        '------------------------------------------------------------------
        'Purpose: Datendtei zählt zu gerstellten Daten und wird dem Pack hinzugefügt.
        '------------------------------------------------------------------

        Dim intVersionProgMedColl As Integer
        Dim intVersionMedColl As Integer
        Dim strDestPFBase As String

        If String.IsNullOrEmpty(vstrSourcePFBase) Then Exit Sub

        ' Both the index and the data file must exist; if either is missing, neither is added, so
        ' the pack never holds half a collection.
        If Not FileExists(vstrSourcePFBase & gstrSUFFIX_MI(genuVersion.V5)) Or Not FileExists(vstrSourcePFBase & gstrSUFFIX_MD(genuVersion.V5)) Then Exit Sub

        strDestPFBase = clsInstallInfo.FolderNameMedia(genuVersion.V5) & DirSep() & FileOf(vstrSourcePFBase)

        MousePointerHourglass()
        ' The program and collection versions are read from the source and stamped onto both
        ' entries of the pair.
        clsMediaColl.PeekVersion(vstrSourcePFBase, intVersionProgMedColl, intVersionMedColl)
        vPack.CompressAndAdd(vstrSourcePFBase & gstrSUFFIX_MI(genuVersion.V5), strDestPFBase & gstrSUFFIX_MI(genuVersion.V5), intVersionProgMedColl, intVersionMedColl, clsDataPackFile.menuFileType.MedCollIndex)
        vPack.CompressAndAdd(vstrSourcePFBase & gstrSUFFIX_MD(genuVersion.V5), strDestPFBase & gstrSUFFIX_MD(genuVersion.V5), intVersionProgMedColl, intVersionMedColl, clsDataPackFile.menuFileType.MedCollData)
    End Sub

    Friend ReadOnly Property FileListFolder() As String
        Get
            Return mstrFileListFolder
        End Get
    End Property

    Private Sub mmuOnlineDownloadContent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuOnlineDownloadContent.Click

        ' Training is paused before the browser opens, so it is not left running while the web
        ' page has focus.
        SuperPause()
        clsURL.Show(clsURL.DownloadContent(genuVersion.V5))
    End Sub

    Private Sub mmuOnlineDownloadProfessional_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuOnlineDownloadProfessional.Click

        SuperPause()
        clsURL.Show(clsURL.DownloadProfessional(genuVersion.V5))
    End Sub

    Private Sub mmuTutGiveUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuTutGiveUp.Click
        'Purpose: frmTutUnit mitteilen, dass versucht wird, eine neue Lektionsdatei aufzurufen.

        If ActiveChildForm() <> genuForm.TutUnit Then Exit Sub

        modForms.frmTutUnit.GiveUp()
    End Sub

    Private Sub mmuFileNewCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuFileNewCopy.Click
        'Purpose: Neue Datei mit identischen Fragen aufrufen.

        Dim strPathFileSource As String
        Dim strFolderDest As String
        Dim strFileDest As String
        Dim intLocation As clsFile.menuLocation
        Dim objVF As clsVF

        ' Requires menu step 3 or higher, which implies an open file in mAct; lower steps are
        ' reported as an unexpected case.
        If mshoMenuStep < 3 Then UnexpectedCase("") : Exit Sub

        ' Path, location, folder and name are copied before closing, because the close handler
        ' below reinitializes the current-file state.
        strPathFileSource = mAct.PathFile
        intLocation = mAct.meintLocation
        ' A copy of an installed file is directed to the Common location instead.
        If intLocation = clsFile.menuLocation.Installed Then intLocation = clsFile.menuLocation.Common
        strFolderDest = mAct.mstrFolder
        strFileDest = mAct(False)

        '(Re-)Initialisieren.
        mmuClose_Click(mmuClose, New EventArgs)


        'Datei öffnen und anhand Dateiinfo neue Datei erstellen.
        objVF = New clsVF
        ' The source is reopened from disk; any open error disposes the object and ends without
        ' showing the file-info form.
        If objVF.LoadFile(strPathFileSource, True, False, gUser) <> genuVFOpenError.None Then objVF.Dispose() : Exit Sub

        frmFileInfo.CallShowNewFileCopy(objVF, intLocation, strFolderDest, strFileDest, True, True)

        objVF.Dispose()

    End Sub

    Private Sub mmuExportSwap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuExportSwap.Click
        'Purpose: Export-Output anzeigen.

        ShowOutputFrame(clsTaskOutput.menuType.ExportSwap)
    End Sub

    Private Sub mmuToolsImportFromXML_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuToolsImportFromXML.Click
        '------------------------------------------------------------------
        'Purpose: XML-Datei als V+datei importieren.
        '------------------------------------------------------------------

        Const cstrFILTER_DIALOG As String = "~1 (*~2)|*~2|~3 (*.*)|*.*"

        Dim intLocation As clsFile.menuLocation
        Dim strPathFileDest As String
        Dim strFolder As String
        Dim objVF As clsVF
        Dim strPathFileTemp As String
        Dim strTitle As String
        Dim strPathFileLog As String
        Dim intLocation_ As clsFile.menuLocation
        Dim intNVoc As Integer


        If Not gAccess.Tools Then Exit Sub

        'Bei offener V+Datei: Schliessen.
        If mAct IsNot Nothing AndAlso mAct.mVF IsNot Nothing Then mmuClose_Click(Nothing, Nothing)

        If String.IsNullOrEmpty(gWinOpt.mstrImportXMLPath) Then gWinOpt.mstrImportXMLPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)

        With dlgOpen
            .DefaultExt = ".xml"
            .Title = Ty("XML-V+datei importieren§08522§")
            .FileName = ""
            .Filter = Tx(cstrFILTER_DIALOG, New String() {Ty("XML-Dateien {{anzeigen}}§08523§"), ".xml", _
                        Ty("Alle Dateien {{anzeigen}}§08524§")})
            .FilterIndex = 0
            .InitialDirectory = gWinOpt.mstrImportXMLPath
        End With

        If dlgOpen.ShowDialog() = DialogResult.Cancel Then Exit Sub
        ' The chosen file's folder becomes the starting folder of the next import.
        gWinOpt.mstrImportXMLPath = PathOf(dlgOpen.FileName)

        Me.Refresh()


        'Datei importieren.
        strPathFileDest = ""
        strFolder = ""
        strTitle = ""
        objVF = New clsVF
        intLocation = clsFile.menuLocation.Personal

        strPathFileTemp = gUser.NewTempPathFile(gstrSUFFIX_VT(genuVersion.V5))

        MousePointerHourglass()
        ' ReadXML fills the title and writes the result to a temporary file. It returns a log
        ' path; an empty path means the import produced no messages.
        strPathFileLog = objVF.ReadXML(dlgOpen.FileName, strPathFileTemp, strTitle, gLangInfos)
        MousePointerDefault()


        'Kontrollverzeichnis für importierte Datei erstellen.
        CreateDirTree(strPathFileTemp, True)

        'Schreibberechtigung für privates Zielverzeichnis herstellen.
        objVF.SetWriteAccess(clsFile.menuLocation.Personal, strPathFileTemp, False)

        'Datei speichern.
        objVF.SaveFile(clsFile.menuLocation.Common, strPathFileTemp, gUser, False, False)

        'Datei kopieren und neu laden.
        objVF.SetReadAccess()

        ' An empty XML title falls back to a localized "(unbenannt)" name. Either way the current
        ' vocabulary suffix is appended.
        If String.IsNullOrEmpty(strTitle) Then
            strTitle = WithSuffixVTCur(Ty("(unbenannt)§08525§"))
        Else
            strTitle = WithSuffixVTCur(strTitle)
        End If


        strFolder = objVF.Folder.Caption

        intLocation_ = clsFile.menuLocation.Common


        strPathFileDest = PathAndFile(gInstallInfo.PathCommonVoc(strFolder), strTitle)
        ' An existing target is overwritten only on Yes. No or Cancel disposes the object and
        ' deletes the temporary file, leaving the target untouched.
        If FileExists(strPathFileDest) Then
            If MsgBoxWithProgramTitle(Tx(Ty("Die V+datei '~1' besteht bereits. Soll sie mit der neu erstellten Datei überschrieben werden?§08526§"), _
                        New String() {strPathFileDest}), MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then objVF.Dispose() : SecureKill(strPathFileTemp) : Exit Sub

            SecureKill(strPathFileDest)
        End If
        CreateDirTree(strPathFileDest, True)
        SecureMoveFile(strPathFileTemp, strPathFileDest, False)

        ' The entry count is read before Dispose, because it is needed for the message shown after
        ' the file is reloaded.
        intNVoc = objVF.mintNVoc

        objVF.Dispose()

        ' The file list is refreshed before loading, so the new file is visible in the list when
        ' it opens.
        RefreshFileDir(True)


        VFileLoad2(PathOf(strPathFileDest), strFolder, NoSuffixVTCur(strTitle), intLocation_)


        'Warnung ausgeben, wenn beim Import ein Fehler entstand.
        If String.IsNullOrEmpty(strPathFileLog) Then
            MsgBoxWithProgramTitle(Tx(Ty("~1 V+einträge wurden fehlerfrei importiert.§08527§"), New String() {CultStr(intNVoc, True)}), MsgBoxStyle.OkOnly)
        Else
            Dim strMsg As String

            ' Folder and name come from mAct after the load above.
            strMsg = Tx(Ty("Fehler{{errors}} und Meldungen beim Importieren der Datei ~1 - ~2 (~3 V+einträge)§08528§"), _
                        New String() {mAct.mstrFolder, mAct(False), CultStr(intNVoc, True)})
            frmMedShow.CallShowText(strPathFileLog, strMsg, TriState.False, True, Pix(1024), Pix(600))
        End If
    End Sub

    Private Sub vsbTask_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbTask.ValueChanged

        If Not mblnInitializeDone Then Exit Sub

        ' Scrolling only changes what picTask must draw, so a repaint is enough; before
        ' initialization nothing is redrawn.
        picTask.Invalidate()
    End Sub

    Private Sub mmuToolsURLConfigs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuToolsURLConfigs.Click
        'Purpose: URL-Auswertung anzeigen.

        frmZURLConfig.CallShow()
    End Sub


    Private Sub mmuImportPremium_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuImportPremium.Click

        ' A configured premium link takes priority; the default redirect page is used only when
        ' gShow allows it, and otherwise nothing happens.
        If mURLConfig IsNot Nothing AndAlso mURLConfig.HasPremiumDownloadLink Then
            mURLConfig.PremiumDownloadLink.ShowInBrowser(True)
        ElseIf gShow.PremiumDownloadLink Then
            clsURL.Show(clsURL.RedirectPage_PremiumDownloadDefault(genuVersion.V5))
        End If
    End Sub

    Private Sub mmuToolsTestPrintDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuToolsTestPrintDoc.Click

        frmPreview.CallShow(mAct, Nothing, frmPreview.menuTask.PrintDoc_Results, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Returns focus to the active child form's current control. With none, the frame drops its
    ''' active control, so no stale control keeps focus.
    ''' </summary>
    Friend Sub ResetFocus()
        'Purpose: Focus wieder der aktuellen Control zuweisen.

        If ActiveChildControl() IsNot Nothing Then
            SecureSetFocus(ActiveChildControl())

        Else
            Me.ActiveControl = Nothing
        End If
    End Sub

    Private Sub mmuToolsCreateLemmaLists_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuToolsCreateLemmaLists.Click

    End Sub

    Private Sub mmuToolsCreateFreqCols_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuToolsCreateFreqCols.Click


    End Sub

    Private Sub ToolsCreateFreqCols(ByVal veintLocation As clsFile.menuLocation, ByVal vstrFolder As String, ByVal vstrFileBase As String, ByVal vintLemmaLang As Integer)

    End Sub

    ''' <summary>
    ''' Runs the topic assignment for eight fixed folder and file-base pairs in the Personal
    ''' location, collecting per-file statistics in one StringBuilder.
    ''' </summary>
    Private Sub mmuToolsCreateTopicCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuToolsCreateTopicCol.Click
        'Purpose: Themenzuordnung für alle Plenum-Sammlungen erstellen.

        Dim strMsg As String
        Dim datStartTime As Date
        Dim stbStats As New System.Text.StringBuilder

        datStartTime = Now

        ToolsCreateTopicCol(clsFile.menuLocation.Personal, "Englisch", "TW_DEU_ENG_5", stbStats)
        ToolsCreateTopicCol(clsFile.menuLocation.Personal, "Französisch", "TW_DEU_FRA_5", stbStats)
        ToolsCreateTopicCol(clsFile.menuLocation.Personal, "Italienisch", "TW_DEU_ITA_5", stbStats)
        ToolsCreateTopicCol(clsFile.menuLocation.Personal, "Spanisch", "TW_DEU_SPA_5", stbStats)

        ToolsCreateTopicCol(clsFile.menuLocation.Personal, "Englisch", "TW_ENG_DEU_5", stbStats)
        ToolsCreateTopicCol(clsFile.menuLocation.Personal, "Französisch", "TW_FRA_DEU_5", stbStats)
        ToolsCreateTopicCol(clsFile.menuLocation.Personal, "Italienisch", "TW_ITA_DEU_5", stbStats)
        ToolsCreateTopicCol(clsFile.menuLocation.Personal, "Spanisch", "TW_SPA_DEU_5", stbStats)

        ' The summary is the total elapsed time followed by the collected statistics. It is put on
        ' the clipboard and also shown in a message box.
        strMsg = Tx(Ty("Gesamt: ~1§§§§"), New String() {CultDuration(CType(Now.Subtract(datStartTime).TotalSeconds, Single))})
        strMsg = strMsg & ControlChars.CrLf & ControlChars.CrLf & stbStats.ToString

        Clipboard.SetText(strMsg)
        MsgBoxWithProgramTitle(Ty("Ergebnis (siehe Zwischenablage):§§§§") & ControlChars.NewLine & ControlChars.NewLine & strMsg, MsgBoxStyle.OkOnly)
    End Sub

    Private Sub ToolsCreateTopicCol(ByVal veintLocation As clsFile.menuLocation, ByVal vstrFolder As String, ByVal vstrFileBase As String, Optional ByVal vstbStats As System.Text.StringBuilder = Nothing)

    End Sub

    ''' <summary>
    ''' Repainting a south frame piece also invalidates the overlapping controls in pnlBottom, so
    ''' they are redrawn on top of it.
    ''' </summary>
    Private Sub picFrameS_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picFrameS.Paint

        InvalidateCmdGen(picFrameS.Bounds)
    End Sub

    Private Sub picFrameSE_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picFrameSE.Paint
        InvalidateCmdGen(picFrameSE.Bounds)
    End Sub

    Private Sub picFrameSW_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picFrameSW.Paint
        InvalidateCmdGen(picFrameSW.Bounds)
    End Sub

    Private Sub pnlBottom_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlBottom.Paint
    End Sub

    ''' <summary>
    ''' Only acts when clsMonoProblem reports the south-frame problem. A default (empty) rectangle
    ''' invalidates every control in pnlBottom. Any other rectangle only invalidates controls whose
    ''' bounds intersect it.
    ''' </summary>
    Private Sub InvalidateCmdGen(ByVal vrecInvalidatedArea As System.Drawing.Rectangle)
        'Purpose: Cmd nur invalidieren, wenn der Bereich leer ist oder eine Schnittfläche besteht.

        Dim ctr As Control
        Dim recInvalidatedAreaEmpty As Rectangle

        If clsMonoProblem.FramePicSouthProblem() Then
            For Each ctr In pnlBottom.Controls
                ' The empty branch falls through to Invalidate, so an empty area means invalidate
                ' every control.
                If vrecInvalidatedArea = recInvalidatedAreaEmpty Then
                ElseIf Not ctr.Bounds.IntersectsWith(vrecInvalidatedArea) Then
                    Continue For
                End If

                ctr.Invalidate()
            Next ctr
        End If
    End Sub


    Friend Sub SetFolder(ByVal vstrFolder As String)
        'Purpose: Ordner in der aktuellen Dateibox setzen.

        mstrFolder = vstrFolder
    End Sub

    ''' <summary>
    ''' Only the training form has a super pause; with any other child form active, this call
    ''' changes nothing.
    ''' </summary>
    Private Sub SuperPause()

        Select Case ActiveChildForm()
            Case genuForm.Training
                modForms.frmTraining.SuperPause()
        End Select
    End Sub

    ''' <summary>
    ''' Lets the user pick a folder of download packages and, if any new packages are found there,
    ''' hands them to the extract form.
    ''' </summary>
    Private Sub mmuImportExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuImportExtract.Click
        'Purpose: Download-Pakete in Lektionsdatei kopieren und löschen.

        Dim objExtract As clsExtract
        Dim strPathLast As String
        Dim intLocation As clsFile.menuLocation
        Dim ex As Exception

        Try
            strPathLast = gWinOpt.mstrImportPremiumPath
            ' Without a remembered folder, the dialog starts in the user's documents folder.
            If String.IsNullOrEmpty(strPathLast) Then strPathLast = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
            With dlgFolder
                .Description = Tx(Ty("Bitte wählen Sie den Ordner aus, in den Sie die Download-Pakete (~1/~2) gespeichert haben:§09850§"), _
                            New String() {gstrSUFFIX_LVX(genuVersion.V5), gstrSUFFIX_VC(genuVersion.V5)})
                .ShowNewFolderButton = False
                .SelectedPath = strPathLast
            End With

            Select Case dlgFolder.ShowDialog()
                Case DialogResult.OK
                    ' Only OK with a non-empty folder continues; every other dialog result ends
                    ' the handler.
                    If String.IsNullOrEmpty(dlgFolder.SelectedPath) Then Exit Sub
                Case Else
                    Exit Sub
            End Select

            ' The remembered folder is only written when the choice changed.
            If dlgFolder.SelectedPath <> strPathLast Then
                gWinOpt.mstrImportPremiumPath = dlgFolder.SelectedPath
            End If

            objExtract = New clsExtract(New String() {dlgFolder.SelectedPath})
            If objExtract.DataPackCount > 0 Then
                ' Packages go to the Common location when its main folder is writable, otherwise
                ' to the user's Personal location.
                If HasWriteAccessToPath(gInstallInfo.PathCommon(clsFile.menuFolder.Main)) Then
                    intLocation = clsFile.menuLocation.Common
                Else
                    intLocation = clsFile.menuLocation.Personal
                End If

                frmExtract.CallShow(objExtract, intLocation, gUser)
                ' The file list is refreshed after extraction so the new files appear.
                RefreshFileDir(False)

            Else
                MsgBox(Tx(Ty("Im angegebenen Ordner '~1' wurden keine neuen Download-Pakete (~2/~3) gefunden!§09851§"), _
                        New String() {dlgFolder.SelectedPath, gstrSUFFIX_LVX(genuVersion.V5), gstrSUFFIX_VC(genuVersion.V5)}), MsgBoxStyle.OkOnly, _
                            Ty("Download-Pakete importieren§09852§"))
            End If

        Catch ex
            ' Any exception while choosing or extracting is shown to the user as a message box
            ' instead of propagating.
            MsgBoxWithProgramTitle(ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub mmuEditGrammarInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuEditGrammarInfo.Click
        '------------------------------------------------------------------
        'Purpose: Form Grammar-Info bearbeiten aufrufen.
        '------------------------------------------------------------------

        frmGrammarInfo.CallShow()
    End Sub

    Private Sub mmuToolsCreateGrammarInfoList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuToolsCreateGrammarInfoList.Click

    End Sub

    Private Sub CreateGrammarInfoListAdd(ByVal veintLocation As clsFile.menuLocation, ByVal vstrFolder As String, ByVal vstrFile As String, ByVal vissoaInstance As clsSortedArray(Of String, clsGrammarInfoInstance), Optional ByVal vblnWrd As Boolean = True, Optional ByVal vblnPhr As Boolean = False)

    End Sub

    Private Sub mmuToolsAML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuToolsAML.Click

    End Sub

    Private Sub mmuToolsTestOnTheFly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuToolsTestOnTheFly.Click

    End Sub

End Class
