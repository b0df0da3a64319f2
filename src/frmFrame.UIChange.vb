' Builds, recolours and paints the main frame's menus and task panels, sets which menu items are
' visible, and routes toolbar-symbol clicks to their buttons. UIChanged builds two task panels:
' mTasks on the right holds the Learn, Train, Play and TakeAway groups, and mTasksNewCont on the
' left holds a single content group. It also sets menu captions from gAccess and prepares the
' title image and text renderer that PaintMnsMain later draws. LevelChanged reads the groups'
' visible-task counts, so it needs UIChanged to have built mTasks first. ColorsChanged pushes
' gColors into the style objects and the menu strip. The Activated and Shown handlers control the
' order of startup windows.
Imports Microsoft.VisualBasic.Strings

Partial Friend Class frmFrame
    Inherits System.Windows.Forms.Form

#Region "UI"

    ''' <summary>
    ''' Rebuilds both task panels from scratch on every call, because new clsTasks objects replace
    ''' the old ones, and then redoes every caption. veintMode is passed on to the status-bar and
    ''' context-menu calls. Only the RefreshFromTag mode also reloads the file directory.
    ''' </summary>
    Private Sub UIChanged(ByVal veintMode As clsUserInterface.menuResolveMode)

        ' Loop index over the 1-based link slots of the URL configuration.
        Dim intA As Integer

        '### issue #1684  -------------------------------------------------------------
        Dim grpA As clsTaskGroup

        ' The right-hand panel draws into picTask and scrolls with vsbTask. Groups are added in
        ' the order Learn, Train, Play, TakeAway. LevelChanged later looks them up by their
        ' menuTypeFrame value, not by position.
        mTasks = New clsTasks(clsTasks.menuType.Frame, _
                              Me.picTask, Me.vsbTask, clsTasks.menuSide.Right)

        'Learn:
        grpA = mTasks.NewGroup(clsTaskGroup.menuTypeFrame.Learn, Ty("Lernen§01675§"))

        ' Each training task passes its clsTaskFrame type together with the matching genuTT
        ' training type, the mmuUnitStart menu item for the same task, its caption and its learn
        ' mode. The panel task and the menu entry are therefore given side by side.
        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.View, genuTT.View, _
                          Me.mmuUnitStartView, Ty("Ansehen§01686§"), clsTaskFrame.menuLearnMode.LearnOrExam)

        ' Second entry of the Learn group, added in the same pattern as View.
        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Super, genuTT.Super, _
                          Me.mmuUnitStartSuper, Ty("Superlearning§01685§"), clsTaskFrame.menuLearnMode.LearnOrExam)

        'Train:
        grpA = mTasks.NewGroup(clsTaskGroup.menuTypeFrame.Train, Ty("Üben§01674§"))

        ' grpA now refers to the Train group, so the next five tasks land there.
        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Train, genuTT.Train, _
                          Me.mmuUnitStartTrain, Ty("Trainieren§01684§"), clsTaskFrame.menuLearnMode.LearnOrExam)

        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Connect, genuTT.Connect, _
                          Me.mmuUnitStartConnect, Ty("Zuordnen§01683§"), clsTaskFrame.menuLearnMode.LearnOrExam)

        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Dictation, genuTT.Dictation, _
                          Me.mmuUnitStartDictation, Ty("Diktat§01682§"), clsTaskFrame.menuLearnMode.LearnOrExam)

        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.MChoice, genuTT.MChoice, _
                          Me.mmuUnitStartMChoice, Ty("Multiple Choice§01681§"), clsTaskFrame.menuLearnMode.LearnOrExam)

        ' Speak is the last Train task; grpA is reassigned right after it.
        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Speak, genuTT.Speak, _
                          Me.mmuUnitStartSpeak, Ty("Hören & Sprechen§08519§"), clsTaskFrame.menuLearnMode.LearnOrExam)

        'Play:
        grpA = mTasks.NewGroup(clsTaskGroup.menuTypeFrame.Play, Ty("Spielen§01673§"))

        ' grpA now refers to the Play group. It is not reassigned before the Vocatraz entries, so
        ' those also join this group.
        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Memo, genuTT.Memo, _
                          Me.mmuUnitStartMemo, Ty("Memo§01680§"), clsTaskFrame.menuLearnMode.LearnOrExam)

        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Search, genuTT.Search, _
                          Me.mmuUnitStartSearch, Ty("Suchrätsel§01679§"), clsTaskFrame.menuLearnMode.LearnOrExam)

        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Cross, genuTT.Cross, _
                          Me.mmuUnitStartCross, Ty("Kreuzworträtsel§01678§"), clsTaskFrame.menuLearnMode.LearnOrExam)

        'VocaTraz
        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Traz, genuTT.None, Nothing, _
                          Ty("Vocatraz§09305§"), clsTaskFrame.menuLearnMode.Traz)
        ' These Traz entries reuse the Train, Connect, Dictation and MChoice training types, each
        ' with its own Traz menu item and learn mode Traz. The heading entry just above them has
        ' genuTT.None and no menu item.
        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Traz_Train, genuTT.Train, Me.mmuUnitStartTrazTrain, _
                          Ty("Trainieren§09306§"), clsTaskFrame.menuLearnMode.Traz)
        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Traz_Connect, genuTT.Connect, Me.mmuUnitStartTrazConnect, _
                          Ty("Zuordnen§09307§"), clsTaskFrame.menuLearnMode.Traz)
        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Traz_Dictation, genuTT.Dictation, Me.mmuUnitStartTrazDictation, _
                          Ty("Diktat§09308§"), clsTaskFrame.menuLearnMode.Traz)
        grpA.AddTaskFrameTrain(clsTaskFrame.menuType.Traz_MChoice, genuTT.MChoice, Me.mmuUnitStartTrazMChoice, _
                          Ty("Multiple Choice§09309§"), clsTaskFrame.menuLearnMode.Traz)

        'TakeAway:
        grpA = mTasks.NewGroup(clsTaskGroup.menuTypeFrame.TakeAway, Ty("Mitnehmen§01672§"))

        ' Output tasks take only a type and a caption: no training type, no menu item and no learn
        ' mode.
        grpA.AddTaskFrameOutput(clsTaskFrame.menuType.SmartAudio, Ty("Smart Audio§01769§"))
        grpA.AddTaskFrameOutput(clsTaskFrame.menuType.SmartMobile, Ty("Smart Mobile§08651§"))
        grpA.AddTaskFrameOutput(clsTaskFrame.menuType.PrintCard, Ty("Kärtchen drucken§01676§"))
        grpA.AddTaskFrameOutput(clsTaskFrame.menuType.PrintList, Ty("Liste drucken§01677§"))

        ' Called only after all four groups exist, with genuTT.None so that no training type is
        ' preset.
        Me.PicTrainInit(genuTT.None)
        '### --------------------------------------------------------------------------------

        mTasksNewCont = New clsTasks(clsTasks.menuType.NewCont, _
                                Me.picTaskNewCont, Nothing, clsTasks.menuSide.Left)

        ' The left-hand panel has no scroll bar (Nothing) and exactly one group, created here.
        grpA = mTasksNewCont.NewGroup(clsTaskGroup.menuTypeNewCont.NewCont, _
                                      Ty("Lerninhalte hinzufügen§08127§"))

        grpA.AddTaskNewCont(clsTaskNewCont.menuType.Download, _
                            Me.mmuImportWeb, _
                            Ty("Download§08128§"))

        ' Premium download is the only new-content task without a linked menu item.
        grpA.AddTaskNewCont(clsTaskNewCont.menuType.PremiumDownload, _
                            Nothing, _
                            Ty("Premium-Download§09100§"))

        grpA.AddTaskNewCont(clsTaskNewCont.menuType.Dict, _
                            Me.mmuExtraDict, _
                            Ty("Nachschlagen§08129§"))

        grpA.AddTaskNewCont(clsTaskNewCont.menuType.TextFile, _
                            Me.mmuImportTextFile, _
                            Ty("Textdatei einlesen§08130§"))

        grpA.AddTaskNewCont(clsTaskNewCont.menuType.Edit, _
                            Me.mmuEditVoc, _
                            Ty("Eintippen§08131§"))

        ' Every new-content task starts enabled, and none is selected.
        mTasksNewCont.EnableAll(True)
        mTasksNewCont.SelectTask(Nothing)

        'StatusBar:
        Call Ty(Me, Me.ToolTip1, genuForm.Frame, "", veintMode)

        'CMS:
        Call Ty(cmsVFile, Me.ToolTip1, veintMode)
        ' Both context menus get the same tool-tip control and mode as the form itself.
        Call Ty(cmsVPath, Me.ToolTip1, veintMode)

        '-----------------------------------------------------------------------

        'Nur auf Labels
        Me.Title = gInstallInfo.ProgramTitle(False, True, gAccess)

        ' Two access types get one File-menu caption; every other type gets the other one.
        Select Case gAccess.Type
            Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
                mmuFile.Text = Ty("&Datei§08289§")
            Case Else
                mmuFile.Text = Ty("V+&datei§08290§")
        End Select


        ' The caption template holds the placeholders ~1 and ~2. The array passed with it has the
        ' V5 suffix from gstrSUFFIX_LVX first and the one from gstrSUFFIX_VC second.
        mmuImportExtract.Text = Tx(Ty("Download-Pakete (~1/~2)§09849§"), _
                { _
                 gstrSUFFIX_LVX(genuVersion.V5) _
                 , gstrSUFFIX_VC(genuVersion.V5) _
                })

        mmuOnlineInternet.Text = Ty("&V+trainer im Internet§01771§")
        mmuOnlineForum.Text = Ty("V+trainer-&Forum§08291§")


        mmuInfoSoftware.Text = Ty("Inf&o zum+V+trainer§01772§")

        ' The order captions depend on the publisher. A publisher not listed here reaches
        ' UnexpectedCase and leaves both captions as they were.
        Select Case gAccess.Publisher

            Case genuPublisher.WELRONOR
                mmuOnlineOrderFull.Text = Ty("Weitere Sprachen bestellen / downloaden§06419§")
                mmuOnlineOrderDemo.Text = Ty("Vollversion bestellen / downloaden§06420§")

            Case genuPublisher.FenraRel, genuPublisher.VR
                mmuOnlineOrderFull.Text = Ty("Weitere Exemplare bestellen§06417§")
                mmuOnlineOrderDemo.Text = Ty("Vollversion bestellen§06418§")

            Case Else
                Call UnexpectedCase("")
        End Select

        ' Or is not short-circuit, so both flags are read. The test-version captions below are
        ' only set when either flag is true. Access types that are not listed, and the empty Full
        ' case, leave the captions unchanged.
        If gAccess.FullVersion Or gAccess.FrameLblFullVersion Then

            Select Case gAccess.Type

                'issue #880
                Case clsAccess.menuType.RallaTra
                    ' This type changes only the label; the test-order menu caption is left alone.
                    lblOrderFullVersion.Text = Ty("Jetzt zum Vorzugspreis bestellen!§07089§")

                Case clsAccess.menuType.SoldezoTest10Days, clsAccess.menuType.SoldezoTest30Days
                    ' These test types set only the menu caption, not the label.
                    mmuOnlineOrderTest.Text = Ty("Vollversion downloaden ...§07090§")

                Case clsAccess.menuType.COMTest30Days, clsAccess.menuType.DALMEBEXTest30Days, _
                        clsAccess.menuType.BriteTroTest30Days, clsAccess.menuType.SoldezoTest15Days, _
                        clsAccess.menuType.WelretraTest30Days

                    ' These test types set both the menu caption and the label.
                    mmuOnlineOrderTest.Text = Ty("Vollversion downloaden ...§07091§")
                    lblOrderFullVersion.Text = Ty("Jetzt die Vollversion downloaden!§07092§")

                Case clsAccess.menuType.LogischTest10Days, clsAccess.menuType.LogischUSATest10Days
                    mmuOnlineOrderTest.Text = Ty("Vollversion kaufen ...§09255§")
                    lblOrderFullVersion.Text = Ty("Jetzt die Vollversion kaufen!§09256§")

                Case clsAccess.menuType.Full

            End Select

        End If

        ' Captions are set only for links that have a menu slot. For example, with 7 configured
        ' links and intMMmuURLConfig = 5, links 6 and 7 get no menu item. A missing configuration
        ' or a link count of zero leaves the captions as they were.
        If Not mURLConfig Is Nothing AndAlso mURLConfig.mintNOnlineLink > 0 Then
            For intA = 1 To mURLConfig.mintNOnlineLink
                If intA <= intMMmuURLConfig Then
                    mmuURLConfig(intA).Text = mURLConfig.mOnlineLink(intA).Text(False)
                End If
            Next
        End If

        '----------------

        If veintMode = clsUserInterface.menuResolveMode.RefreshFromTag Then Call RefreshFileDir(True)

        ' The renderer always receives the title text, even when the title image loads below.
        ' PaintMnsMain prefers the image and uses this text only as a fallback.
        mTextRendererMenu.Text = gInstallInfo.ProgramTitle(False, False, gAccess) 'wg copyright

        Try
            ' If loading fails, the image becomes Nothing. PaintMnsMain then falls back to the
            ' renderer text, so painting still works without the image.
            mimgMenuR_ProgramTitle = gInstallInfo.LoadImage(clsFile.menuType.MenuR_, "", _
                                                            gInstallInfo.ProgramTitle(False, False, gAccess))
        Catch ex As Exception
            mimgMenuR_ProgramTitle = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' The order matters: NewColors updates gColors first, and only then do both style objects and
    ''' the controls read the new colours from it.
    ''' </summary>
    Private Sub ColorsChanged(ByVal veintMode As clsColors.menuResolveMode)

        Dim colBack As Color
        Dim colFore As Color
        Dim mnsA As ToolStripMenuItem


        Call gColors.NewColors(Me, genuForm.Frame, veintMode)

        Call gDirStyles.SetPrefs(gColors)
        Call mFileDirStyles.SetPrefs(gColors)

        ' Forces the task panel to repaint with the new colours.
        picTask.Invalidate()

        ' The status label and the order label share the FrameStatus background. The order label
        ' is coloured like a URL.
        lblStatus.BackColor = gColors.Item(clsColors.menuType.FrameStatus)

        lblOrderFullVersion.BackColor = gColors.Item(clsColors.menuType.FrameStatus)
        lblOrderFullVersion.ForeColor = gColors.Item(clsColors.menuType.URL)

        'MenuStrip - Font und Farben
        colBack = gColors.Item(clsColors.menuType.FrameMenu)
        colFore = gColors.Item(clsColors.menuType.FrameMenuText)

        ' Each top-level item gets the menu colours, text-only display and a left margin of
        ' Pix(1), with Pix(0) on the other sides.
        If Not IsNothing(Me.mnsMain) Then
            Me.mnsMain.BackColor = colBack
            For Each mnsA In Me.mnsMain.Items
                mnsA.BackColor = colBack
                mnsA.ForeColor = colFore
                mnsA.DisplayStyle = ToolStripItemDisplayStyle.Text
                mnsA.Margin = New Padding(Pix(1), Pix(0), Pix(0), Pix(0))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Delegates to PaintMnsMain, which takes the Graphics and the strip as parameters so it can
    ''' also paint a strip other than mnsMain.
    ''' </summary>
    Private Sub mnsMain_Paint(ByVal sender As System.Object, _
                              ByVal e As System.Windows.Forms.PaintEventArgs) _
                              Handles mnsMain.Paint

        PaintMnsMain(e.Graphics, mnsMain)

    End Sub

    ''' <summary>
    ''' Für gefilte Menu, siehe auch "CreateRefRect" und "InvisibleItems"
    ''' </summary>
    Friend Sub PaintMnsMain(ByVal g As Graphics, ByVal vmnsMain As MenuStrip)

        ' Paints in this order: fill the strip with the FrameMenu colour; find the right edge of
        ' the visible items; draw the DPI-scaled left image and the separators; pick the
        ' right-hand title (the image if loaded, otherwise the renderer text, otherwise nothing)
        ' and drop it if it would overlap the items; fill the gap with mimgMenuM; then draw the
        ' title on top.
        Dim blnImgMenuR_Paint As Boolean
        Dim blnTextRendererPaint As Boolean
        Dim colFrameMenu As Color
        Dim colFrameMenuLine As Color
        Dim intX As Integer
        Dim intWImg As Integer
        Dim intMWImg As Integer
        Dim intWWMnsMain As Integer
        Dim mnsA As ToolStripMenuItem
        Dim penLine As Pen
        Dim sngFactorScreenX As Single
        Dim sngFactorScreenY As Single
        Dim sngFactorLeft As Single

        ' Any exception ends painting silently, and whatever was already drawn stays on screen.
        Try

            colFrameMenu = gColors.Item(clsColors.menuType.FrameMenu)
            colFrameMenuLine = gColors.Item(clsColors.menuType.FrameMenuLine)
            ' Separator lines are inset by 15% of the item height. For a 24 px item, CInt(3.6) =
            ' 4, so the line runs from Top+4 down to 24-4 = 20.
            sngFactorLeft = 0.15

            ' Starting at Integer.MinValue, the first MaxInt takes the first visible item's right
            ' edge. If no item is visible, the value stays negative, the test below fails and it
            ' is set to 0.
            intMWImg = Integer.MinValue
            ' Scale factors relative to 96 DPI. At 144 DPI the factor is 1.5, so a 100 px wide
            ' image is drawn 150 px wide.
            sngFactorScreenX = g.DpiX / 96
            sngFactorScreenY = g.DpiY / 96

            g.Clear(colFrameMenu)

            For Each mnsA In vmnsMain.Items
                If mnsA.Visible Then
                    intMWImg = MaxInt(intMWImg, mnsA.Bounds.Right)
                End If
            Next

            If intMWImg > 0 Then
                If Not mimgMenuL Is Nothing Then
                    g.DrawImage(mimgMenuL, 0, 0, CInt(mimgMenuL.Width * sngFactorScreenX), vmnsMain.Height)
                    ' The left image can push intMWImg further right. The middle fill then starts
                    ' after whichever is wider, the items or the image.
                    intMWImg = MaxInt(intMWImg, CInt(mimgMenuL.Width * sngFactorScreenX))
                End If

                penLine = New Pen(colFrameMenuLine)
                For Each mnsA In vmnsMain.Items
                    'Firefox, IE, Win7:
                    If mnsA.Visible And Not mnsA.Bounds.Right = intMWImg Then
                        g.DrawLine(penLine, mnsA.Bounds.Right, _
                                            mnsA.Bounds.Top + CInt(sngFactorLeft * mnsA.Bounds.Height), _
                                            mnsA.Bounds.Right, _
                                            mnsA.Bounds.Height - CInt(sngFactorLeft * mnsA.Bounds.Height))
                    End If
                Next
                penLine.Dispose()

            Else
                intMWImg = 0
            End If

            ' intWWMnsMain is the x position where the right-hand title begins; the title's width
            ' is scaled by DPI like the left image.
            If Not mimgMenuR_ProgramTitle Is Nothing Then
                intWImg = CInt(mimgMenuR_ProgramTitle.Width * sngFactorScreenX)
                intWWMnsMain = vmnsMain.Width - intWImg
                blnImgMenuR_Paint = True

            ElseIf Not mTextRendererMenu Is Nothing Then
                If Not String.IsNullOrEmpty(mTextRendererMenu.Text) Then
                    intWImg = mTextRendererMenu.Width
                    ' The text path keeps an extra 12 px gap. On an 800 px strip with 150 px of
                    ' text, the text starts at 800-150-12 = 638.
                    intWWMnsMain = vmnsMain.Width - intWImg - 12
                    blnTextRendererPaint = True
                End If
            Else
                ' Reached only when there is no renderer. A renderer with empty text skips both
                ' branches and leaves intWWMnsMain at 0, which the overlap test below then resets.
                intWImg = 0
                intWWMnsMain = vmnsMain.Width
            End If

            ' The title is dropped when it would start at or before the items' right edge. For
            ' example, on a 600 px strip with items ending at 500 and a 150 px image, 450 <= 500,
            ' so nothing is drawn on the right.
            If intWWMnsMain <= intMWImg Then
                intWImg = 0
                intWWMnsMain = vmnsMain.Width
                blnImgMenuR_Paint = False
                blnTextRendererPaint = False
            End If

            ' intX is the width of the middle fill. Example: an 800 px strip, items ending at 400
            ' and a 200 px image give 800-400-200+1 = 201. The fill spans 400 to 601 and overlaps
            ' the image at 600 by one pixel.
            intX = vmnsMain.Width - intMWImg

            If blnImgMenuR_Paint Then
                intX -= intWImg
                'genau anschließend, sonst 1px Farblinie ganz leicht sichtbar:
                intX += 1
            End If

            ' In the text case, intX is not shortened, so the fill runs to the right edge and the
            ' text is drawn over it.
            If Not mimgMenuM Is Nothing And intX > 0 Then
                g.DrawImage(mimgMenuM, intMWImg, 0, intX, vmnsMain.Height)
            End If

            If blnImgMenuR_Paint Then
                g.DrawImage(mimgMenuR_ProgramTitle, intWWMnsMain, 0, intWImg, vmnsMain.Height)
            ElseIf blnTextRendererPaint Then
                ' The text is centred vertically with integer division: a 24 px strip and 14 px
                ' text give y = 5. It is drawn in the separator-line colour.
                mTextRendererMenu.DrawText(g, intWWMnsMain, (vmnsMain.Height - mTextRendererMenu.Height()) \ 2, colFrameMenuLine)
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "User: login, logout, userlevel"

    ''' <summary>
    ''' Sets the visibility of the menu items from the gShow and gAccess flags, the current menu
    ''' step and the task counts. It reads mTasks groups, so UIChanged must have run before. Several
    ''' items are only ever hidden here, never shown.
    ''' </summary>
    Private Sub LevelChanged()

        Dim blnE As Boolean
        Dim blnI As Boolean
        Dim blnP As Boolean
        Dim blnTrain As Boolean
        Dim blnMenuStep12 As Boolean
        Dim intA As Integer
        Dim intNLLearn As Integer
        Dim intNL As Integer
        Dim intNLPlay As Integer
        Dim intNLTrain As Integer

        mmuSepSaveAs.Visible = gShow.SaveAs
        mmuSaveAs.Visible = gShow.SaveAs

        mmuSepPrint.Visible = gShow.PrintCard Or gShow.PrintList
        mmuPrintCards.Visible = gShow.PrintCard
        mmuPrintList.Visible = gShow.PrintList

        ' blnI becomes true if any of the five converters, or Adopt, is shown.
        blnI = False
        For intNL = 1 To 5
            blnI = blnI Or gShow.Convert(intNL)
        Next
        blnI = blnI Or gShow.Adopt

        ' blnP decides the Import menu and blnE the Export menu; the separator before them shows
        ' if either one is shown.
        blnP = gShow.ImportWebMenu Or blnI Or gShow.Adopt Or gShow.ImportTextFile
        ' CompileMedia counts toward showing the Export menu, even though mmuCompileMedia itself
        ' is always hidden below.
        blnE = gShow.SmartAudio Or gShow.ExportVF Or gShow.ExportTextFile Or gShow.CompileMedia

        mmuSepImportExport.Visible = blnP Or blnE

        'Importieren:
        mmuImport.Visible = blnP
        mmuImportWeb.Visible = gShow.ImportWebMenu
        mmuImportPremium.Visible = gShow.PremiumDownloadLink
        ' The extract entry needs web import or premium download, plus the InstallPackages right.
        mmuImportExtract.Visible = (gShow.ImportWebMenu Or gShow.PremiumDownloadLink) And gAccess.InstallPackages
        mmuSepImportWeb.Visible = (gShow.ImportWebMenu Or gShow.PremiumDownloadLink) And (blnI Or gShow.Adopt)

        'u.a. auch mmuSepImport...
        For intA = 1 To 5
            ' Slots 1 to 5 of mmuImportVT match gShow.Convert(1) to gShow.Convert(5) one to one.
            mmuImportVT(intA).Visible = gShow.Convert(intA)
        Next

        mmuAdopt.Visible = gShow.Adopt
        ' The text-file separator appears only when converter or adopt entries sit above it.
        mmuSepImportTextFile.Visible = blnI And gShow.ImportTextFile
        mmuImportTextFile.Visible = gShow.ImportTextFile

        'Export:
        mmuExport.Visible = blnE
        mmuSmartAudio.Visible = gShow.SmartAudio
        mmuSmartMobile.Visible = gShow.SmartMobile
        mmuExportVF.Visible = gShow.ExportVF
        mmuExportTextFile.Visible = gShow.ExportTextFile
        mmuCompileMedia.Visible = False

        ' Menu steps 0 and 5 count as non-training. With AnyEdit true, step 3 shows Edit, but step
        ' 2 shows it only when media collections can be created or edited.
        blnTrain = Not (mshoMenuStep = 0 Or mshoMenuStep = 5)
        blnMenuStep12 = mshoMenuStep = 1 Or mshoMenuStep = 2

        'Edit
        mmuEdit.Visible = blnTrain And gShow.AnyEdit And (gShow.CreateMediaColls Or gShow.EditMediaColls Or Not blnMenuStep12)
        mmuEditVoc.Visible = gShow.DBEdit
        mmuEditMedia.Visible = gShow.Media
        mmuEditStyle.Visible = gShow.Style
        mmuEditFileInfo.Visible = gShow.FileInfo
        mmuSepEditMediaColls.Visible = gShow.CreateMediaColls Or gShow.EditMediaColls
        mmuEditCreateMedColls.Visible = gShow.CreateMediaColls
        mmuEditMediaColls.Visible = gShow.EditMediaColls
        mmuEditGrammarInfo.Visible = gShow.EditGrammarInfos

        'UnitStart:
        Call picTask.Invalidate()

        ' The visible-task counts per group decide the separators between the Learn, Train and
        ' Play entries. For example, Learn 0, Train 3 and Play 2 hide the first separator and show
        ' the second.
        intNLLearn = mTasks.Group(clsTaskGroup.menuTypeFrame.Learn).VisibleTasks()
        intNLTrain = mTasks.Group(clsTaskGroup.menuTypeFrame.Train).VisibleTasks()
        intNLPlay = mTasks.Group(clsTaskGroup.menuTypeFrame.Play).VisibleTasks()

        mmuSepUnitStart1.Visible = intNLLearn > 0 And (intNLTrain > 0 Or intNLPlay > 0)
        mmuSepUnitStart2.Visible = (intNLLearn > 0 Or intNLTrain > 0) And intNLPlay > 0

        'Unit:
        mmuUnitContinue.Visible = gShow.ContUnit
        mmuSepTut.Visible = gShow.ContUnit And (gShow.TutStartSimple Or gShow.TutStartComplex Or gShow.TutUnit)
        mmuTutNew.Visible = gShow.TutStartSimple Or gShow.TutStartComplex
        mmuTutUnit.Visible = gShow.TutUnit
        ' The give-up entries are only forced hidden here. When TutUnit is true, their visibility
        ' is left as it was.
        If Not gShow.TutUnit Then
            mmuSepTutGiveUp.Visible = False
            mmuTutGiveUp.Visible = False
        End If

        'Settings:
        mmuSettingsOptions.Visible = gShow.Options
        ' This separator follows the current Visible state of two items that this method does not
        ' set.
        mmuSepSettingsOutput.Visible = mmuSettingsOutput.Visible Or mmuSettingsTemplates.Visible
        mmuSettingsPrinter.Visible = gShow.Printer

        mmuSepSettingsSys.Visible = gShow.SysLearn Or gShow.SysTut
        mmuSettingsSysLearn.Visible = gShow.SysLearn
        mmuSettingsSysTut.Visible = gShow.SysTut

        mmuSepSettingsColors.Visible = gShow.Colors
        mmuSettingsColors.Visible = gShow.Colors

        mmuSepSettingsStatus.Visible = gShow.PicTaskNewCont Or gShow.Status
        mmuSettingsNewCont.Visible = gShow.PicTaskNewCont
        mmuSettingsStatus.Visible = gShow.Status

        'User:
        mmuUserSettings.Visible = gShow.UserSettings
        mmuUserLevel.Visible = gAccess.UserLevelSymbolAndMenu
        ' The level enum values L0 to L3 are used directly as indexes into mmuUserLevelL, then
        ' cast back to menuLevel for the access query.
        For intA = clsShow.menuLevel.L0 To clsShow.menuLevel.L3
            mmuUserLevelL(intA).Visible = gAccess.UserLevel_Show(CType(intA, clsShow.menuLevel))
        Next

        mmuSepUserInfo.Visible = gShow.InfoUser Or gShow.HallOfFame
        mmuUserInfo.Visible = gShow.InfoUser
        mmuUserHallOfFame.Visible = gShow.HallOfFame

        mmuSepUserAccount.Visible = gShow.Account Or gShow.Folders
        mmuUserAccount.Visible = gShow.Account
        mmuUserPaths.Visible = gShow.Folders

        mmuSepUserNetLicence.Visible = gShow.NetLicence
        mmuUserNetLicence.Visible = gShow.NetLicence

        mmuSepClearResults.Visible = gShow.ClearResult
        mmuUserClearResults.Visible = gShow.ClearResult

        'Extras:
        mmuExtraDict.Visible = gShow.Dict And gInstallInfo.mblnDictInstalled

        'Online:
        mmuOnlineUpdateCheck.Visible = gShow.UpdateCheck
        mmuOnlineUpdateHistory.Visible = gShow.UpdateHistory
        mmuSepOnlineInternet.Visible = gShow.Internet Or gShow.HelpForum
        mmuOnlineInternet.Visible = gShow.Internet
        mmuOnlineForum.Visible = gShow.HelpForum
        ' Ordering more is hidden when user levels are restricted, even if ordering is allowed.
        mmuOnlineOrderFull.Visible = gShow.Order And gAccess.OrderMore And Not gAccess.UserLevelsRestricted
        mmuOnlineOrderDemo.Visible = gShow.Order And gAccess.OrderFull
        mmuOnlineOrderTest.Visible = gShow.Order And gAccess.FullVersion
        mmuOnlineOrderLanveNex.Visible = gShow.Order And gAccess.OrderLanveNex
        ' blnP and blnE are reused here with a new meaning: whether the publisher or developer
        ' order URL is allowed and not empty.
        blnP = gAccess.Internet_URLPublisher And Not String.IsNullOrEmpty(clsURL.PublisherOrder(genuVersion.V5))
        blnE = gAccess.Internet_URLDeveloper And Not String.IsNullOrEmpty(clsURL.DeveloperOrder(genuVersion.V5))
        mmuOnlineOrderFullPublisher.Visible = blnP
        mmuOnlineOrderDemoPublisher.Visible = blnP
        mmuOnlineOrderFullDeveloper.Visible = blnE
        mmuOnlineOrderDemoDeveloper.Visible = blnE
        ' One item for each link of the URL configuration that has a menu slot (captions: UIChanged).
        blnI = mURLConfig IsNot Nothing AndAlso mURLConfig.mintNOnlineLink > 0
        mmuSepURLConfig.Visible = blnI
        For intA = 1 To intMMmuURLConfig
            ' AndAlso stops evaluation when blnI is false, so a missing configuration is never
            ' touched. Slots beyond the link count are hidden, and each remaining link needs
            ' EnableMenu set.
            mmuURLConfig(intA).Visible = blnI AndAlso intA <= mURLConfig.mintNOnlineLink AndAlso mURLConfig.mOnlineLink(intA).EnableMenu
        Next

        'Hilfe:
        mmuHelpContext.Visible = gShow.HelpContext
        mmuHelpContents.Visible = gShow.HelpContent
        mmuHelpIndex.Visible = gShow.HelpIndex
        mmuHelpGlossary.Visible = gShow.HelpGlossary

        ' These info items and their separator are only hidden here; nothing in this method shows
        ' them.
        If Not (gShow.InfoVF Or gShow.InfoAbbrev Or gShow.InfoMusic) Then
            mmuSepInfoVF.Visible = False
        End If

        If Not gShow.InfoVF Then mmuInfoVF.Visible = False
        If Not gShow.InfoAbbrev Then mmuInfoAbbrev.Visible = False
        If Not gShow.InfoMusic Then mmuInfoMusic.Visible = False

        mmuSepInfoSoftware.Visible = gShow.InfoSoftware Or gShow.Credits
        mmuInfoSoftware.Visible = gShow.InfoSoftware
        mmuInfoCredits.Visible = gShow.Credits

        picLogo.Visible = gAccess.FrameLogo

    End Sub

#End Region

#Region "Menu anzeigen, MenuStep-Wechsel"

    ''' <summary>
    ''' The first activation after load refreshes the three pictures, brings the form to the front,
    ''' focuses it and marks activation as completed. Before that mark, an activation that is not
    ''' the just-loaded one brings forward the first visible dialog, checked in the order login, new
    ''' user, convert. After the mark, BTFActivated handles it.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated

        If mblnJustLoaded Then

            picFile.Refresh()
            picLogo.Refresh()
            picFrameS.Refresh()

            mblnJustLoaded = False

            Call clsMonoProblem.FRM_BringToFront(Me)
            Call clsMonoProblem.FRM_Focus(Me)

            mblnActivatedCompleted = True

        Else
            If Not mblnActivatedCompleted Then
                'Me.Form_Activated - Frame.Activated wird mehrfach aufgerufen, erster Aufruf
                'mit ungültigem Frame.Active (im Vergleich zu .Visible), führt zum Fehler:
                'Me.cmdBook.Select ("Unable to set the focus to an invisible or disabled control.")

                If frmLogin.Visible Then
                    Call clsMonoProblem.FRM_BringToFront(frmLogin)

                ElseIf frmNewUser.Visible Then
                    Call clsMonoProblem.FRM_BringToFront(frmNewUser)

                ElseIf frmAskConvert.Visible Then
                    Call clsMonoProblem.FRM_BringToFront(frmAskConvert)
                End If

            Else
                Call BTFActivated(Me, genuForm.Frame)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Startup order after the form is shown: close the splash screen, show the special form, allow
    ''' package installation, enter menu step 0, and only then check whether a higher version is
    ''' required.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        ' The main window is there: the splash screen that Main showed goes, before the trial
        ' check and the login open their windows.
        Call frmSplashScreen.Close()

        Call ShowSpecialForm()

        mblnInstallPackages = True

        ' Step 0 counts as non-training in LevelChanged, so the Edit menu is hidden at this point.
        Call SetMenuStep(True, 0, False)

        'Labels anzeigen, wenn Dialog-Anzeige oder File-Neuadaption zu Ende ist:
        If gAccess.HigherVersionRequired > 0 Then

            Call VersionError("", gAccess.HigherVersionRequired)

        End If

    End Sub

    ''' <summary>
    ''' Does nothing when the title form is already the active child.
    ''' </summary>
    Private Sub SetMenuStepShowTitle()

        If Not Me.ActiveChildForm() = genuForm.Title Then

            'zeigen, aber nicht selektieren:
            Call modForms.frmTitle.CallShow()
            Call modForms.frmTitle.picTitle.Invalidate()

        End If

    End Sub

#End Region

#Region "Symbolleiste"

    ''' <summary>
    ''' Each symbol-menu handler first checks that its button is clickable and then calls the
    ''' button's handler with Nothing for sender and e, so those handlers must not use their
    ''' arguments.
    ''' </summary>
    Private Sub mmuSymbolBook_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mmuSymbolBook.Click

        If Not IsClickable(Me.cmdBook) Then Exit Sub

        Call cmdBook_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Toggles the bookmark of the entry for BookVocID. IDs outside 1..mintVocIDMax play the error
    ''' sound instead. With a maximum of 200, both 0 and 201 are rejected.
    ''' </summary>
    Private Sub cmdBook_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles cmdBook.Click

        Dim objFilterSort As clsFilterSort

        If Me.BookVocID <= 0 Or Me.BookVocID > mAct.mVF.mintVocIDMax Then

            ' Schutz für CorrectID > mintVocIDMax
            ' richtig: Korrektur enstpricht gesuchter Vokabel

            Call clsAudio.PlayErrorSound()

        Else

            ' The second argument is True in the lookup of the filter-sort entry by vocabulary ID.
            objFilterSort = mAct.mFilterSorts.ItemOfVocID(Me.BookVocID, True)
            objFilterSort.Bookmark = Not objFilterSort.Bookmark

            ' Assigns the same ID again so that the property setter runs once more now that the
            ' bookmark has flipped.
            Me.BookVocID = Me.BookVocID

            If Me.ActiveChildForm() = genuForm.DBEdit Then
            End If

        End If

        ' Focus is reset on both paths, including after the error sound.
        Call ResetFocus()

    End Sub

    Private Sub mmuSymbolDict_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mmuSymbolDict.Click

        If Not IsClickable(Me.cmdDict) Then Exit Sub

        Call cmdDict_MouseUp(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Uses neither sender nor e, so the Nothing arguments from mmuSymbolDict_Click are harmless.
    ''' In the editor, DictPre and DictPost bracket the dictionary call.
    ''' </summary>
    Private Sub cmdDict_MouseUp(ByVal sender As Object, _
                                ByVal e As MouseEventArgs) _
                                Handles cmdDict.MouseUp

        Dim blnEdit As Boolean
        Dim blnEnterToList As Boolean

        blnEdit = Me.ActiveChildForm() = genuForm.DBEdit

        If blnEdit Then
            Call modForms.frmDBEdit.DictPre()
            'im Edit: immer enterToVoc
        End If

        ' Whether entries go to the list comes from the access rights, not from the active form.
        blnEnterToList = gAccess.Dict_EnterToVoc_Show

        'SoI möglich, blnAuto:=False immer richtig
        Call frmDict.CallShow(mAct, Me.mstrFolder, blnEdit, blnEnterToList, False)

        If blnEdit Then
            Call modForms.frmDBEdit.DictPost()
        Else
            'Buttons "Lernen" und "Lerntext"
            If Me.mshoMenuStep = 3 Then Call ShowMenu(3, 3)
        End If

        Call ResetFocus()

    End Sub

    Private Sub mmuSymbolCorrect_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles mmuSymbolCorrect.Click

        If Not IsClickable(Me.cmdCorrect) Then Exit Sub

        Call cmdCorrect_MouseUp(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Not allowed from the editor, where it reaches UnexpectedCase. Otherwise write access is
    ''' required, and any open error other than None aborts before anything changes.
    ''' </summary>
    Private Sub cmdCorrect_MouseUp(ByVal sender As Object, _
                                   ByVal e As MouseEventArgs) _
                                   Handles cmdCorrect.MouseUp

        If Me.ActiveChildForm() = genuForm.DBEdit Then
            Call UnexpectedCase("")
            Call ResetFocus()
            Exit Sub
        Else
            If mAct.mVF.SetWriteAccess(mAct.meintLocation, mAct.PathFile, False) <> genuVFOpenError.None Then
                Call ResetFocus()
                Exit Sub
            End If
        End If

        ' The ID is stored as the editor's last ID only while it lies in 1..mintVocIDMax.
        If Me.CorrectVocID > 0 And Me.CorrectVocID <= mAct.mVF.mintVocIDMax Then
            ' Schutzmechanismus, falls CorrectID - Vokabel gelöscht wurde im Edit
            mAct.mOpt.mintEditLastVocId = Me.CorrectVocID
        End If

        ' The correct-entry action is set before the active form is cancelled or the editor
        ' opened. In Case Else it is cleared again at once, so other forms end with no pending
        ' action.
        Call gNotify.Frame_mAction.SetCorrectEntry()

        Select Case Me.ActiveChildForm()

            Case genuForm.Training
                ' Exercise forms are ended through their own cancel handlers, each called with its
                ' cancel menu item as sender.
                Call modForms.frmTraining.mmuCancel_Click(modForms.frmTraining.mmuCancel, New EventArgs())

            Case genuForm.Connect
                Call modForms.frmConnect.mmuCancel_Click(modForms.frmConnect.mmuCancel, New EventArgs())

            Case genuForm.Crossword
                Call modForms.frmCrossword.mmuCancel_Click(modForms.frmCrossword.mmuCancel, New EventArgs())

            Case genuForm.Memo
                Call modForms.frmMemo.mmuCancel_Click(modForms.frmMemo.mmuCancel, New EventArgs())

            Case genuForm.Filter_MdiChild, genuForm.Title, genuForm.TutUnit
                ' Filter, title and tutorial forms open the editor only while its menu item is
                ' enabled; otherwise nothing happens.
                If Me.mmuEditVoc.Enabled Then
                    Call Me.mmuEditVoc_Click(Me.mmuEditVoc, New EventArgs())
                End If

            Case Else
                Call gNotify.Frame_mAction.Clear()

        End Select

        ' Focus is reset after every branch that gets this far.
        Call ResetFocus()

    End Sub

    Private Sub mmuSymbolEdit_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles mmuSymbolEdit.Click

        'Edit am Seitenende ist am Drücker, egal wo klicken wir hin,
        '---------------------------------------------------------=
        'ist eben das Edit am Seitenende dran. Dieses wird aber nur bearbeitet,
        'wenn es aktiv ist:

        If IsClickable(cmdCorrect) Then
            ' The correct button takes priority; the edit button is used only when correct is not
            ' clickable, and when neither is clickable nothing runs.
            Call cmdCorrect_MouseUp(Nothing, Nothing)

        ElseIf IsClickable(cmdEdit) Then
            Call cmdEdit_MouseUp(Nothing, Nothing)

        End If

    End Sub

#End Region

End Class
