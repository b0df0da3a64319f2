' Switches the main frame to another child form, sets up the button bars above it and shows it.
' ShowWithCmdGen first calls CloseForms and MenuEnable for most non-modal forms, then clears the
' navigation bars, and then picks buttons and the train and file panel states for each form. After
' that it applies them with SetFrame, redraws the bars and finally shows the form in one of four
' ways: modal, DBEdit after a write-access check, MedShow docked beside the frame, or plain.
' ContUnitStart loads a lesson into the shared mUnitOpt. The button setup and ShowCmdGenTrain read
' that object's IsTraz and meintTrainType, so a lesson must be loaded before the training forms
' are shown. VFileMove moves a vocabulary file and closes it first when it is the active one.
Option Explicit On
Partial Friend Class frmFrame
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of the steps matters: bar reset, button choice and SetFrame all run before
    ''' FormShow, so the form appears with its bars already set. blnModal is computed once and
    ''' steers closing, bar reset and the display branch alike.
    ''' </summary>
    Friend Sub ShowWithCmdGen(ByVal vfrm As System.Windows.Forms.ContainerControl, ByVal veintForm As modForms.genuForm)
        'Beendet alle Funktionen, die im Frame gestartet wurden.

        Const cstrSub As String = "frmFrame_ShowWithCmdGen"
        Dim blnModal As Boolean

        LogLine("ShowWithCmdGen " & vfrm.Name, False)

        ' UnexpectedCase only reports the value; the method then goes on with None like any other
        ' form.
        If veintForm = modForms.genuForm.None Then
            UnexpectedCase(cstrSub)
        End If

        'Funktionen beenden, die nicht in einem anderen Fenster weiterlaufen dürfen:
        blnModal = FormType(veintForm) = genuFormType.Modal
        Select Case veintForm
        ' The forms listed here, and MedShow, do nothing at this point: neither CloseForms nor
        ' MenuEnable runs for them, whether they are modal or not.
        Case _
                modForms.genuForm.CompileMedia, _
                modForms.genuForm.ExportDB, _
                modForms.genuForm.ExportDBInfo, _
                modForms.genuForm.OutSimple, _
                modForms.genuForm.Preview, _
                modForms.genuForm.PrintCard, _
                modForms.genuForm.PrintCardHeader, _
                modForms.genuForm.PrintCardInfo, _
                modForms.genuForm.PrintCross, _
                modForms.genuForm.PrintCrossInfo, _
                modForms.genuForm.PrintDoc, _
                modForms.genuForm.PrintList, _
                modForms.genuForm.PrintListInfo, _
                modForms.genuForm.SmartAudio, _
                modForms.genuForm.SmartAudioInfo, _
                modForms.genuForm.SmartMobile, _
                modForms.genuForm.SmartMobileInfo, _
                modForms.genuForm.TextFile
            'Bei älteren Fenstern nur die Buttons ein- oder ausblenden, das Fenster aber nicht deaktivieren.

        Case modForms.genuForm.MedShow
            'Das ist eine Ausnahme und nur für den nächsten Programmzweig.

        Case Else
            ' Only non-modal forms close what the frame started; a modal form opens on top and
            ' leaves the forms beneath as they are.
            If Not blnModal Then

                'alle aus dem Frame gestarteten Funktionen beenden
                CloseForms(veintForm)

                'Menüelemente aktivieren / deaktivieren
                MenuEnable(veintForm)

            End If
        End Select

        'Buttonleiste (neu) initialisieren:
        Dim blnNavigationBar As Boolean
        ' Modal forms and MedShow keep the current bars. For every other form the bars are
        ' emptied, and blnNavigationBar is set so that ShowCmdGen(True) redraws them further down;
        ' the Case branches below only add buttons to the emptied bars.
        If blnModal Or veintForm = modForms.genuForm.MedShow Then
            'Buttonleiste oberhalb des Formulars nicht neu initialisieren.
        Else
            'Buttonleiste oberhalb des Formulars bei der Umschaltung auf ein anderes Formular neu initialisieren.
            mSymbolsRight.Hide(clsImageButton.menuType.FrameFullScreen, False)
            mSymbolsGen.HideAll()
            mSymbolsRight.HideAll()
            blnNavigationBar = True
        End If

        'Buttonleiste initialisieren:
        Dim blnOptTrain As TriState
        Dim blnOptFile As TriState
        ' UseDefault means the panel keeps its current visibility; this is resolved from picTrain
        ' and picFile just before SetFrame, while True and False force the panel on or off.
        blnOptTrain = TriState.UseDefault
        blnOptFile = TriState.UseDefault

        Select Case veintForm
        ' Title hides the general bar even when it was already emptied above, so this also holds
        ' for a modal Title.
        Case genuForm.Title
            mSymbolsGen.HideAll()
            'Alle Symbole verstecken.

        Case genuForm.Filter_MdiChild
            ' mshoMenuStep is set to 3 for filter and tutorial views, 4 for Unit and 5 for the
            ' training forms; the DBEdit branch below reads it back when write access is refused.
            mshoMenuStep = 3
            ShowCmdGenFilter_MdiChild()
            blnOptTrain = TriState.True
            blnOptFile = TriState.True

        ' Filter_Modal adds no buttons and leaves both panels at UseDefault, so they stay as they
        ' are.
        Case genuForm.Filter_Modal

        Case genuForm.TutUnit
            mshoMenuStep = 3
            blnOptTrain = TriState.True
            blnOptFile = TriState.True
            ShowCmdGenTutUnit()

        Case genuForm.Unit
            mshoMenuStep = 4

        Case genuForm.Connect

            mshoMenuStep = 5
            ' In full screen both panels are hidden, otherwise both are shown; Memo and Training
            ' use the same rule.
            blnOptTrain = IIfTri(FullScreen, TriState.False, TriState.True)
            blnOptFile = IIfTri(FullScreen, TriState.False, TriState.True)

            With mSymbolsGen

                'Buttons der Buttonleiste oberhalb des Formulars ein- oder ausblenden:
                .ShowBackPauseStat()
                .ShowTextAndIPA(mUnitOpt)
                .Show(clsImageButton.menuType.FramePrint, False)
                ' For a Traz lesson the full-screen state is refreshed before its button is shown.
                If mUnitOpt.IsTraz Then
                    RefreshCmdGenTrazFullScreen()
                    .Show(clsImageButton.menuType.FrameTrazFullScreen, False)
                End If

            End With

            With mSymbolsRight
                .Show(clsImageButton.menuType.FrameFullScreen, False)
            End With

        ' Crossword always shows both panels, whether or not the frame is in full screen. The five
        ' base buttons are added first, and the training type then adds more.
        Case genuForm.Crossword

            mshoMenuStep = 5
            blnOptTrain = TriState.True
            blnOptFile = TriState.True
            With mSymbolsGen
                .Show(clsImageButton.menuType.FrameBack, False)
                .Show(clsImageButton.menuType.FramePause, False)
                .Show(clsImageButton.menuType.FrameTipps, False)
                .Show(clsImageButton.menuType.FrameSolve, False)
                .Show(clsImageButton.menuType.FramePrint, False)
            End With

            'Buttons der Buttonleiste oberhalb des Formulars anzeigen:
            Select Case mUnitOpt.meintTrainType
            ' For the Cross type, text and IPA buttons are added and the IPA answer button is
            ' hidden again right after; the Search type adds nothing.
            Case modMain.genuTT.Cross
                With mSymbolsGen
                    .ShowTextAndIPA(mUnitOpt)
                    .Hide(clsImageButton.menuType.FrameIPAAN, False)
                    .Show(clsImageButton.menuType.FramePause, False)
                    .Show(clsImageButton.menuType.FrameTipp, False)
                End With
            Case modMain.genuTT.Search
            End Select

            With mSymbolsRight
                .Show(clsImageButton.menuType.FrameFullScreen, False)
            End With

        ' Memo shows a fixed button set; unlike Training it does not depend on the training type
        ' or on Traz.
        Case genuForm.Memo

            mshoMenuStep = 5
            blnOptTrain = IIfTri(FullScreen, TriState.False, TriState.True)
            blnOptFile = IIfTri(FullScreen, TriState.False, TriState.True)

            'Buttons der Buttonleiste oberhalb des Formulars anzeigen:
            With mSymbolsGen
                .Show(clsImageButton.menuType.FrameBack, False)
                .Show(clsImageButton.menuType.FramePause, False)
                .ShowTextAndIPA(mUnitOpt)
                .Show(clsImageButton.menuType.FrameTipp, False)
                .Show(clsImageButton.menuType.FramePrint, False)
            End With

            With mSymbolsRight
                .Show(clsImageButton.menuType.FrameFullScreen, False)
            End With

        ' Training always gets back, pause, statistics and print. Train adds FrameInput, plus the
        ' tip buttons only when the input option is on; Dictation adds translation and both tip
        ' buttons without a condition; every other type gets only text and IPA.
        Case genuForm.Training

            mshoMenuStep = 5
            blnOptTrain = IIfTri(FullScreen, TriState.False, TriState.True)
            blnOptFile = IIfTri(FullScreen, TriState.False, TriState.True)

            With mSymbolsGen

                'Buttons der Buttonleiste oberhalb des Formulars anzeigen:
                .ShowBackPauseStat()
                .Show(clsImageButton.menuType.FramePrint, False)
                Select Case mUnitOpt.meintTrainType
                Case genuTT.Train
                    .ShowTextAndIPA(mUnitOpt)
                    .Show(clsImageButton.menuType.FrameInput, False)
                    If gOptionsOpt.mblnInputOn Then
                        .Show(clsImageButton.menuType.FrameTipps, False)
                        .Show(clsImageButton.menuType.FrameTipp, False)
                    End If
                Case genuTT.Dictation
                    .ShowTextAndIPA(mUnitOpt)
                    .Show(clsImageButton.menuType.FrameTranslation, False)
                    .Show(clsImageButton.menuType.FrameTipps, False)
                    .Show(clsImageButton.menuType.FrameTipp, False)
                Case Else
                    .ShowTextAndIPA(mUnitOpt)
                End Select
                If mUnitOpt.IsTraz Then
                    RefreshCmdGenTrazFullScreen()
                    .Show(clsImageButton.menuType.FrameTrazFullScreen, False)
                End If

            End With

            With mSymbolsRight
                .Show(clsImageButton.menuType.FrameFullScreen, False)
            End With

        ' DBEdit forces both panels hidden and offers only Back and OK.
        Case genuForm.DBEdit

            'Buttons der Buttonleiste oberhalb des Formulars anzeigen:
            With mSymbolsGen

                blnOptTrain = TriState.False
                blnOptFile = TriState.False

                .Show(clsImageButton.menuType.FrameBack, False)
                .Show(clsImageButton.menuType.FrameOK, False)

            End With

        Case genuForm.MedShow

            'Buttons der Buttonleiste oberhalb des Formulars nicht anzeigen. 
            'Sie werden beim Refresh gesetzt.

        Case genuForm.Account

        ' Every case from Account to ZWavClicks adds no buttons and leaves both panels at
        ' UseDefault, so they behave the same as the forms not named at all.
        Case genuForm.AccountConfirm

        Case genuForm.AskConvert

        Case genuForm.AudioConvert

        Case genuForm.AudioConvertOpt

        Case genuForm.AudioCut

        Case genuForm.AudioCutInfo

        Case genuForm.AudioCutOpt

        Case genuForm.AudioDatabase

        Case genuForm.AudioList

        Case genuForm.AudioMain

        Case genuForm.AudioPrint

        Case genuForm.BackgroundWorker

        Case genuForm.Break

        Case genuForm.Colors

        Case genuForm.CompileMediaInfo

        Case genuForm.ContUnit

        Case genuForm.ConvertVT1

        Case genuForm.ConvertVT2

        Case genuForm.ConvertVT3

        Case genuForm.ConvertVT4

        Case genuForm.Credits

        Case genuForm.CrosswordCreate

        Case genuForm.DBCat

        Case genuForm.DBEditOpt

        Case genuForm.DBTable

        Case genuForm.DBTables

        Case genuForm.DBTwins

        Case genuForm.DBView

        Case genuForm.Dict

        Case genuForm.DictOpt

        Case genuForm.Evaluate

        Case genuForm.ExamResult

        Case genuForm.ExportSwap

        Case genuForm.Extract

        Case genuForm.FileInfo

        Case genuForm.FilterOpt

        Case genuForm.FullVersion

        Case genuForm.GrammarInfo

        Case genuForm.HallOfFame

        Case genuForm.Hint


        Case genuForm.ImportWeb

        Case genuForm.InfoFolders

        Case genuForm.InfoUser

        Case genuForm.Internet

        Case genuForm.Login

        Case genuForm.Media

        Case genuForm.MediaCompose

        Case genuForm.MediaEdit

        Case genuForm.MediaOpt

        Case genuForm.MediaSelect

        Case genuForm.MedNotFound

        Case genuForm.MemoImages

        Case genuForm.NetLicence

        Case genuForm.NewShortcut

        Case genuForm.NewUser

        Case genuForm.Options

        Case genuForm.Output

        Case genuForm.OutputFrame

        Case genuForm.OutSimple

        Case genuForm.Pause

        Case genuForm.PicStyle

        Case genuForm.PrgInfo

        Case genuForm.Printer

        Case genuForm.SaveAs

        Case genuForm.SaveSettings

        Case genuForm.Sort

        Case genuForm.SubmitStat

        Case genuForm.Style

        Case genuForm.Sys

        Case genuForm.Template

        Case genuForm.TutEnd

        Case genuForm.TutModel

        Case genuForm.TutProgress

        Case genuForm.TutRemark

        Case genuForm.TutStart

        Case genuForm.TutStartSimple

        Case genuForm.TutUnitOpt

        Case genuForm.UpdateCheck

        Case genuForm.UpdateLoad

        Case genuForm.UserLevel

        Case genuForm.VFileCopy

        Case genuForm.VFileSelect

        Case genuForm.WikiDownload

        Case genuForm.WikiRef

        Case genuForm.WikiUpload

        Case genuForm.ZAudioList

        Case genuForm.ZCreateHelp

        Case genuForm.ZEText

        Case genuForm.ZHapiStat

        Case genuForm.ZURLConfig

        Case genuForm.ZVocToHtml

        Case genuForm.ZWavClicks

        End Select

        'Buttonleiste oberhalb des Formulars initialisieren:
        If blnOptTrain = TriState.UseDefault Then
            ' Example: for Filter_Modal with picTrain visible and picFile hidden, the calls
            ' resolve to SetFrame(False, True); note that SetFrame takes the file flag first and
            ' the train flag second.
            blnOptTrain = IIfTri(picTrain.Visible, TriState.True, TriState.False)
        End If
        If blnOptFile = TriState.UseDefault Then
            blnOptFile = IIfTri(picFile.Visible, TriState.True, TriState.False)
        End If
        SetFrame(blnOptFile = TriState.True, blnOptTrain = TriState.True)

        'Buttonleiste oberhalb des Formulars neu zeichnen
        If blnNavigationBar Then
            ' The redraw runs only when the bars were emptied above, so modal forms and MedShow
            ' keep the bar that is already drawn.
            ShowCmdGen(True)
        End If

        MoveStatus()

        'Formular anzeigen:
        If blnModal Then
            ' Modal display: if the frame has no active child afterwards, the help topic is set on
            ' the frame without unit options. UserLevel keeps the current topic.
            LogLine("ShowWithCmdGen 2 " & vfrm.Name, False)
            FormShow(vfrm, veintForm)

            'Hilfetext setzen
            If ActiveChildControl() Is Nothing Then
                gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
            Else
                If veintForm = genuForm.UserLevel Then
                    'nichts tun
                Else
                    gHelp.SetTopic(ActiveChildControl(), gUser, gWinOpt, mUnitOpt, genuVersion.V1, clsSystems.menuType.Learn)
                End If
            End If

        Else

            Select Case veintForm
            Case genuForm.DBEdit

                'Das Formular nur anzeigen, wenn der Benutzer für die VoklistenTabelle Schreibzugriff hat.
                'Ist das nicht der Fall, z.B. weil der Kunde nur eine Probeversion hat:
                With mAct.mVF
                    ' The highest vocabulary ID is calculated before write access is requested. If
                    ' access fails, the menu step is reset from the current step with MinMaxSho
                    ' and the bounds 3 and 4, and the method leaves without showing the form; the
                    ' bars have already been changed at that point.
                    .CalcVocIDMax()
                    If .SetWriteAccess(mAct.meintLocation, mAct.PathFile, False) <> genuVFOpenError.None Then
                        SetMenuStep(True, MinMaxSho(mshoMenuStep, 3, 4), False)
                        Exit Sub
                    End If
                    ' The author table is created with the current user's name and shortcut before
                    ' the editor appears.
                    If .mblnEnterAuthor Then
                        .CreateTableAuthor(gUser.mstrName, gUser.Shortcut, mAct.mOpt)
                    End If
                End With

                ' SuspendLayout and ResumeLayout bracket FormShow, the help topic and MenuEnable,
                ' so the frame lays out its controls once after all three are done.
                Me.SuspendLayout()
                FormShow(vfrm, veintForm)

                'Hilfetext setzen
                If ActiveChildControl() Is Nothing Then
                    gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
                Else
                    gHelp.SetTopic(ActiveChildControl(), gUser, gWinOpt, mUnitOpt, genuVersion.V1, clsSystems.menuType.Learn)
                End If

                MenuEnable()
                Me.ResumeLayout()

                'Anzeigeknopf müssde deaktiviert sein:
                mSymbolsLeft.Hide(clsImageButton.menuType.FrameEdit, False)
            Case genuForm.MedShow

                ' With the docking option on, the code takes the bounding box of the frame and, if
                ' MedShow is visible, of MedShow too. Example: frame at 100/50 with right 900 and
                ' bottom 650, MedShow at 50/100 with right 950 and bottom 700: the box is then
                ' 50/50, 900 wide and 650 high.
                If gOptionsOpt.mblnFrmMedShowMove Then
                    Dim min As Integer
                    Dim mint As Integer
                    Dim mintWB As Integer
                    Dim mintHB As Integer
                    Dim mintWT As Integer
                    Dim mintHT As Integer
                    Dim lngBottom As Integer
                    Dim lngRight As Integer
                    Dim shoPos As Short

                    'Form positionieren:
                    min = Me.Left
                    mint = Me.Top
                    mintWB = Me.Width
                    mintHB = Me.Height
                    ' The box is measured before this step, so a MedShow that is only opened now
                    ' does not widen it; an already visible MedShow is just activated.
                    If frmMedShow.Visible Then
                        min = MinInt(min, frmMedShow.Left)
                        mint = MinInt(mint, frmMedShow.Top)
                        lngRight = MaxInt(Me.Right, frmMedShow.Right)
                        lngBottom = MaxInt(Me.Bottom, frmMedShow.Bottom)
                        mintWB = lngRight - min
                        mintHB = lngBottom - mint
                    End If

                    'Form anzeigen:
                    If frmMedShow.Visible Then
                        frmMedShow.ActivateForm()
                    Else
                        FormShow(vfrm, veintForm)
                    End If


                    'Form positionieren:
                    shoPos = gOptionsOpt.mshoFrmMedShowPos
                    ' mshoFrmMedShowPos picks the side and mshoFrmMedShowSize gives MedShow's
                    ' share in percent. The frame gets the rest of the box, so together the two
                    ' windows fill the box exactly.
                    Select Case shoPos

                    Case 0, 1 'Oben oder Unten anordnen:
                        mintWT = mintWB
                        ' Example: box height 650 and size 30 give mintHT = 195. For 0, MedShow
                        ' sits at top 50 with height 195 and the frame at 245 with height 455; for
                        ' 1, MedShow sits at 505 and the frame at 50.
                        mintHT = CInt(mintHB / 100.0# * gOptionsOpt.mshoFrmMedShowSize)
                        MoveFrmIfChanging(frmMedShow, min, IIfInt(shoPos = 0, mint, mint + mintHB - mintHT), mintWB, mintHT)
                        MoveFrmIfChanging(Me, min, IIfInt(shoPos = 0, mint + mintHT, mint), mintWB, mintHB - mintHT)

                    Case 2, 3 'Links oder Rechts anordnen:
                        ' Example: box width 900 and size 25 give mintWT = 225. For 3, MedShow
                        ' sits at left 725 and the frame at 50 with width 675; for 2, MedShow sits
                        ' at 50 and the frame at 275.
                        mintWT = CInt(mintWB / 100.0# * gOptionsOpt.mshoFrmMedShowSize)
                        mintHT = mintHB
                        MoveFrmIfChanging(frmMedShow, IIfInt(shoPos = 2, min, min + mintWB - mintWT), mint, mintWT, mintHB)
                        MoveFrmIfChanging(Me, IIfInt(shoPos = 2, min + mintWT, min), mint, mintWB - mintWT, mintHB)

                    ' For any other position value neither window is moved; MedShow has already
                    ' been shown or activated.
                    Case Else 'Andere Maßnahmen:

                    End Select

                Else

                    ' Without the docking option MedShow is just shown; no help topic is set and
                    ' MenuEnable is not called here.
                    FormShow(vfrm, veintForm)

                End If

            Case Else

                ' Other non-modal forms: unlike the branches above, the help topic is set on vfrm
                ' itself rather than on ActiveChildControl().
                Me.SuspendLayout()
                FormShow(vfrm, veintForm)

                'Hilfetext setzen
                gHelp.SetTopic(vfrm, gUser, gWinOpt, mUnitOpt, genuVersion.V1, clsSystems.menuType.Learn)

                MenuEnable()
                Me.ResumeLayout()

                ' Crossword redraws the bar once more after the form is shown, in addition to the
                ' redraw made after the bar reset.
                If veintForm = genuForm.Crossword Then
                    ShowCmdGen(True)
                End If

                ResetFocus()

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Called only for Filter_MdiChild, after the bars were emptied. Back is always shown. With an
    ''' active file, a wiki file gets Refresh when gShow.WikiDownload allows it and any other file
    ''' gets Upload when gShow.WikiUpload allows it; print depends on gShow.PrintDoc_Results.
    ''' </summary>
    Private Sub ShowCmdGenFilter_MdiChild()
        'Buttonleiste oberhalb des Formulars für die Anzeige eines Templates oder Filters einrichten:

        With mSymbolsGen
            .Show(clsImageButton.menuType.FrameBack, False)
            If Not mAct Is Nothing Then
                If Not mAct.mVF Is Nothing Then
                    If mAct.mVF.IsWikiFile Then
                        If gShow.WikiDownload Then
                            .Show(clsImageButton.menuType.FrameRefresh, False)
                        End If
                    Else
                        If gShow.WikiUpload(mAct) Then
                            .Show(clsImageButton.menuType.FrameUpload, False)
                        End If
                    End If
                End If
            End If
            If gShow.PrintDoc_Results Then
                .Show(clsImageButton.menuType.FramePrint, False)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Like the filter setup, but without the wiki buttons; it adds only Back and, if allowed,
    ''' Print.
    ''' </summary>
    Private Sub ShowCmdGenTutUnit()
        'Buttonleiste oberhalb des Formulars für die Anzeige einer Tutoriallektion einrichten:

        With mSymbolsGen
            .Show(clsImageButton.menuType.FrameBack, False)
            If gShow.PrintDoc_Results Then
                .Show(clsImageButton.menuType.FramePrint, False)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the training bar directly from the three flags instead of going through
    ''' ShowWithCmdGen. It does not call SetFrame or RefreshCmdGenTrazFullScreen, and it needs
    ''' mUnitOpt to be set because IsTraz is read.
    ''' </summary>
    Friend Sub ShowCmdGenTrain( _
            ByVal vblnShowInput As Boolean, _
            ByVal vblnShowTipps As Boolean, _
            ByVal vblnShowCmdTranslation As Boolean)
        'Stellt die Symbole oberhalb des Unterrichrsformulars ein:

        With mSymbolsGen

            ' Emptying the bar first means repeated calls replace the button set instead of adding
            ' to it.
            .HideAll()

            .Show(clsImageButton.menuType.FrameBack, False)

            .Show(clsImageButton.menuType.FramePause, False)
            .Show(clsImageButton.menuType.FrameStat, False)
            .Show(clsImageButton.menuType.FrameIPAQU, False)
            .Show(clsImageButton.menuType.FrameTextQU, False)
            .Show(clsImageButton.menuType.FrameTextAN, False)
            .Show(clsImageButton.menuType.FrameIPAAN, False)
            If vblnShowInput Then
                .Show(clsImageButton.menuType.FrameInput, False)
            End If
            If vblnShowCmdTranslation Then
                .Show(clsImageButton.menuType.FrameTranslation, False)
            End If

            If vblnShowTipps Then
                .Show(clsImageButton.menuType.FrameTipps, False)
                .Show(clsImageButton.menuType.FrameTipp, False)
            End If

            .Show(clsImageButton.menuType.FramePrint, False)
            If mUnitOpt.IsTraz Then
                mSymbolsGen.Show(clsImageButton.menuType.FrameTrazFullScreen, False)
            End If
        End With

        With mSymbolsRight
            .Show(clsImageButton.menuType.FrameFullScreen, False)
        End With

        ' ShowCmdGen(False) redraws the bar, unlike the True argument used in ShowWithCmdGen.
        ShowCmdGen(False)

    End Sub

    ''' <summary>
    ''' Loads a lesson file into a new mUnitOpt and switches to menu step 5. Every failure clears
    ''' mUnitOpt, shows an error message and returns to step 3.
    ''' </summary>
    Private Sub ContUnitStart(ByVal vstrIContPath As String, ByVal vstrIContFile As String, ByVal vblnForTutUnit As Boolean)
        'Trazunterricht beginnen.
        Dim strPathFile As String = ""
        Dim strPathFileErr As String

        Try
            ' This check runs before the hourglass is set, so an early exit has no mouse pointer
            ' to restore.
            If NoFileOrVocs() Then Exit Sub
            MousePointerHourglass()
            Refresh()

            'Pfad ermitteln
            If InStr(vstrIContFile, "*") > 0 Then
                'Datei ist kein eindeutiger Dateiname, Pfad ermitteln. 
                strPathFile = FirstMatchingPathFile(vstrIContPath, vstrIContFile)
                ' A name with "*" is resolved to the first matching file. If nothing matches, the
                ' exception goes to Catch, where ErrorMsg receives an empty path.
                If strPathFile = "" Then
                    Throw New ApplicationException
                End If
            Else
                strPathFile = PathAndFile(vstrIContPath, vstrIContFile)
            End If

            'Lektion laden
            mUnitOpt = New clsUnitOpt
            ' Load returns a negative value on failure. The file is then renamed with ".err"
            ' appended, and an existing file of that name is deleted first so the move does not
            ' meet an existing target; the result of the move is not checked.
            If mUnitOpt.Load(genuVersion.V5, strPathFile, mAct.mTutorial) < 0 Then

                'Lektion kann nicht geladen werden.
                mUnitOpt = Nothing
                strPathFileErr = strPathFile & ".err"
                If FileExists(strPathFileErr) Then
                    SecureKill(strPathFileErr)
                End If
                SecureMoveFile(strPathFile, strPathFileErr, False)
                Throw New ApplicationException
            End If

            ' HAPI is set up only for lessons whose mstrHapiInitSum is not empty.
            If mUnitOpt.mstrHapiInitSum <> "" Then
                gHAPI.InitAndCalibrate(mUnitOpt, gOptionsOpt, gMusic, gUser, lblStatus, gUser.Path(clsFile.menuFolder.Data_Hapi))
            End If

            MousePointerDefault()

            mUnitOpt.mblnThisIsTutUnit = vblnForTutUnit
            gNotify.Train_mstrSaveUnitPathFile = strPathFile
            ' The save date is stored as two days before the current time.
            gNotify.Train_mdtmSaveUnitDate = Now.Subtract(New TimeSpan(2, 0, 0, 0))
            gNotify.MedNotFound_mblnDisabled = False

            PicTrainInit(mUnitOpt.meintTrainType)
            If vblnForTutUnit Then
                TutPicShow(mAct.mTutorial)
            Else
                TutPicShow(Nothing)
            End If


            'Sounddateien der Lektion verbinden oder trennen, Unterrichtsbildschirm einblenden
            gStatus.mintSelected = mUnitOpt.mAbfs.CountAbfSum
            gStatus.mstrTopic = mUnitOpt.mstrTopic
            gMusic.Play(clsMusic.menuEvent.Train, gOptionsOpt, gUser, mUnitOpt.meintTrainType)
            SetMenuStep(False, 5, True)

        Catch ex As System.Exception

            ' Clearing mUnitOpt means no partly loaded lesson is left for the button setup to
            ' read.
            mUnitOpt = Nothing
            ErrorMsg(genuErrorLevel.High, ex, strPathFile, _
              Ty("Die unterbrochene Lektion konnte nicht geladen werden.§01859§"))
            MousePointerDefault()
            SetMenuStep(False, 3, False)

        End Try

    End Sub

    ''' <summary>
    ''' Applies the stored window options in gWinOpt to this frame; OptionsGet works in the opposite
    ''' direction.
    ''' </summary>
    Friend Sub OptionsSet()
        'Fensteroptionen an das Formular anpassen:

        gWinOpt.SetToFrm(Me)

    End Sub

    ''' <summary>
    ''' Copies the frame's current window state into gWinOpt.
    ''' </summary>
    Friend Sub OptionsGet()
        'Fensteroptionen an das Formular anpassen:

        gWinOpt.GetFromFrm(Me)

    End Sub

    ''' <summary>
    ''' The result is -1 when the target already exists or the move fails, and 0 on success. Only a
    ''' successful move changes the menu step, setting it to 2.
    ''' </summary>
    Private Function VFileMove(ByVal vstrCurFile As String, ByVal vstrNewFile As String) As Short
        'Speicher der VokTrainer-Datei mit vstrCurFile als vstrNewFile.
        'INPUT   :  strCurFile      Dateiname der Vokabeldatei, die gespeichert wird.
        '           strNewFile      Zielname der Datei
        'RETURN  :                  -1  Datei konnnte nicht gespeichert werden.
        '                           0   ok.

        Dim strMsg As String

        ' The target's folders are created before the existence check, so they remain even when
        ' the move is refused.
        CreateDirTree(vstrNewFile, True)
        If FileExists(vstrNewFile) Then
            VFileMove = -1
            Exit Function
        End If
        If Not mAct Is Nothing Then
            ' If the file is the active one, it is closed through the menu handler, so the same
            ' steps run as for a user close before the file is moved.
            If mAct.IsSamePathFileAs(vstrCurFile) Then
                'mAct.Close() wird bei der Vereinigung in einer virtuelken Datei überflüssigerweise ausgeführt: 
                mmuClose_Click(mmuClose, New System.EventArgs())
            End If
        End If
        ' A negative result from SecureMoveFile counts as failure; the message names the source
        ' file and lists likely causes.
        If SecureMoveFile(vstrCurFile, vstrNewFile, False) < 0 Then
            strMsg = Tx(Ty("Fehler{{error}} beim Verschieben der Datei ~1!§01860§"), vstrCurFile) & vbNewLine & vbNewLine
            strMsg = strMsg & Ty("Die V+datei ist bereits von einer anderen Anwendung oder einem anderen Anwender geöffnet, ist schreibgeschützt oder befindet sich in einem Verzeichnis, auf das Sie keinen Schreibzugriff haben.§01861§") & " "
            MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
            VFileMove = -1
        Else
            SetMenuStep(True, 2, False)
            VFileMove = 0
        End If

    End Function

End Class
