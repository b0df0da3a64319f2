' Keeps a registry of the program's forms and user controls, indexed by genuForm: a table of class
' names, a visible-layer number per form and two flags per form. All of these arrays are sized in
' Initialize, which must run before any other member indexes them. FormShow and FormHide choose
' their behavior from FormType. Modal forms run through ShowDialog on a stack of open dialogs, so
' that when one closes the dialog below it, or gfrmFrame, is brought to the front. User controls
' are docked into the client panel of gfrmFrame or gfrmOutputFrame; their menu items are merged
' into the frame's strip and given back by HideUserControl. Lazily created properties hold the
' single instance of each user control, FormsClose releases the forms whose flags show they were
' used, and SetFrmBounds and the AutoScaleMode helpers size and center forms by the DPI factors
' and the screen's working area.
Option Strict On
Option Explicit On

Friend Module modForms

    ''' <summary>
    ''' Tells FormShow and FormHide how a form is handled. Modal goes through ShowDialog and the
    ''' form stack. UserControl is docked into a frame's client panel. MedShow and Hint are shown
    ''' and hidden modelessly, with no stack entry.
    ''' </summary>
    Friend Enum genuFormType
        Modal
        UserControl
        MedShow
        Hint
    End Enum

#Region "Declarations of Forms and UserControls"
    ''' <summary>
    ''' Each value is used directly as an index into mstrFormName, mintFormVisibleLayer and the two
    ''' flag arrays. Account is 0 and ZWavTrim is 140, which gives the 141 entries of mintN_FORM.
    ''' Adding or moving a member also means changing Initialize, mintN_FORM, FormOfForm and, for
    ''' user controls, the Select blocks in FormType, FormShow, FormInfo, FormsClose and
    ''' SetAutoScaleModeOfClientSize.
    ''' </summary>
    Friend Enum genuForm
        'negative values are still reserved for the special constants e.g. those of module modEnumeration
        None = -1

        'do not change the values of these numbers. Otherwise the settings of .NET Version will not work.
        Account
        AccountConfirm
        AskConvert
        AudioConvert
        AudioConvertOpt
        AudioCut
        AudioCutInfo
        AudioCutOpt
        AudioDatabase
        AudioList
        AudioMain
        AudioPrint
        BackgroundWorker
        [Break]
        Colors
        CompileMedia
        CompileMediaInfo
        Connect
        ContUnit
        ConvertVT1
        ConvertVT2
        ConvertVT3
        ConvertVT4
        Credits
        Crossword
        CrosswordCreate
        DBCat
        DBEdit
        DBEditOpt
        DBTable
        DBTables
        DBTwins
        DBView
        Dict
        DictOpt
        Empty
        Evaluate
        ExamResult
        ExportDB
        ExportDBInfo
        ExportSwap
        Extract
        FileInfo
        ''' <summary>
        ''' Filter_MdiChild and Filter_Modal share the name uctFilter in mstrFormName (indices 43
        ''' and 44). FormOfName decides between them from its vblnFilterModal argument, because the
        ''' name alone cannot.
        ''' </summary>
        Filter_MdiChild
        Filter_Modal
        FilterOpt
        Frame
        FullVersion
        GrammarInfo
        HallOfFame
        Hint
        ImportWeb
        InfoFolders
        InfoUser
        Internet
        Login
        Media
        MediaCompose
        MediaEdit
        MediaOpt
        MediaSelect
        MedNotFound
        MedShow
        Memo
        MemoImages
        NetLicence
        NewShortcut
        NewUser
        Options
        Output
        OutputFrame
        OutSimple
        Pause
        PicStyle
        Preview
        PrgInfo
        PrintCard
        PrintCardHeader
        PrintCardInfo
        PrintCross
        PrintCrossInfo
        PrintDoc
        Printer
        PrintList
        PrintListInfo
        ResourceForm
        SaveAs
        SaveSettings
        SmartAudio
        SmartAudioInfo
        SmartAudioSeq
        SmartAudioPreview
        SmartMobile
        SmartMobileInfo
        SmartMobilePreview
        Sort
        SpeakTest
        SplashScreen
        Style
        SubmitStat
        Sys
        Template
        TextFile
        Title
        Training
        TutEnd
        TutModel
        TutProgress
        TutRemark
        TutStart
        TutStartSimple
        TutUnit
        TutUnitOpt
        Unit
        UpdateCheck
        UpdateLoad
        UserLevel
        VFileCopy
        VFileSelect
        WikiDownload
        WikiRef
        WikiUpload
        ZAudioList
        ZCompress
        ZConfig
        ZCreateHelp
        ZDownload
        ZErgane
        ZEText
        ZHapiStat
        ZMediaColl
        ZMerge
        ZDalrarel
        ZReadVocVT2
        ZReadVocVT3
        ZTestWiki
        ZURLConfig
        ZVocToHtml
        ZWavClicks
        ZWavList
        ZWavTrim
    End Enum
#End Region

    Friend Enum menuBringToFrontMode
        FormActivated
        FormShown
        FormStack
    End Enum

    Private Const meintBRING_TO_FRONT_MODE As menuBringToFrontMode = menuBringToFrontMode.FormStack

#Region "Form names and visibilities"

    ''' <summary>
    ''' The class name for each genuForm index, filled in by Initialize. FormName reads it by index
    ''' and FormOfName searches it from index 0 upward.
    ''' </summary>
    Private mstrFormName() As String
    ''' <summary>
    ''' 0 means the form is hidden. FormShow stores the next value of mintLayer here, so among
    ''' visible forms a larger number means the form was shown later. FormIsVisible only tests for a
    ''' value greater than 0.
    ''' </summary>
    Private mintFormVisibleLayer() As Integer
    ''' <summary>
    ''' Only ever increases, by one for each FormShow call, and is never reset in this module.
    ''' </summary>
    Private mintLayer As Integer

    ''' <summary>
    ''' Modal dialogs that are open through FormShow. The depth is incremented before a slot is
    ''' written, so slot 0 is never used. Slots 1 to mintNFormStack hold the open dialogs, innermost
    ''' last; at depth 0, gfrmFrame is the window that returns to the front.
    ''' </summary>
    Private mcctFormStack() As ContainerControl

    ''' <summary>
    ''' The current number of open modal dialogs on mcctFormStack.
    ''' </summary>
    Private mintNFormStack As Integer
    ''' <summary>
    ''' The greatest depth reached so far, and so the upper bound of mcctFormStack. The array grows
    ''' when a deeper nesting occurs and never shrinks.
    ''' </summary>
    Private mintMFormStack As Integer

#End Region

    ''' <summary>
    ''' The two host windows for user controls: FormShow adds a control to pnlClient of whichever
    ''' one FormInfo names as its ParentForm. FormOfForm returns these fields for Frame and
    ''' OutputFrame.
    ''' </summary>
    Friend gfrmFrame As frmFrame
    Friend gfrmOutputFrame As frmOutputFrame

    ''' <summary>
    ''' Must run before any member that indexes the per-form arrays. ReDim creates new arrays, so
    ''' calling it again also clears every visible layer and both flags for every form. Each index
    ''' from 0 to 140 gets exactly one name, matching the enum order, although a few pairs are
    ''' assigned out of sequence.
    ''' </summary>
    Friend Sub Initialize()
        ' With an upper bound of mintN_FORM - 1, each array has mintN_FORM elements: 141, indices
        ' 0 to 140.
        ReDim mstrFormName(mintN_FORM - 1)
        ReDim mintFormVisibleLayer(mintN_FORM - 1)
        ReDim mblnFormTyDone(mintN_FORM - 1)
        ReDim mblnFormNewColorsDone(mintN_FORM - 1)

        mstrFormName(0) = "frmAccount"
        mstrFormName(1) = "frmAccountConfirm"
        mstrFormName(2) = "frmAskConvert"
        mstrFormName(3) = "frmAudioConvert"
        mstrFormName(4) = "frmAudioConvertOpt"
        mstrFormName(5) = "frmAudioCut"
        mstrFormName(6) = "frmAudioCutInfo"
        mstrFormName(7) = "frmAudioCutOpt"
        mstrFormName(8) = "frmAudioDatabase"
        mstrFormName(9) = "frmAudioList"
        mstrFormName(10) = "frmAudioMain"
        mstrFormName(11) = "frmAudioPrint"
        mstrFormName(12) = "frmBackgroundWorker"
        mstrFormName(13) = "frmBreak"
        mstrFormName(14) = "frmColors"
        ' Names starting with uct match the members that FormType reports as UserControl, with one
        ' exception: Filter_Modal at 44 shares uctFilter with Filter_MdiChild but is handled as a
        ' modal form.
        mstrFormName(15) = "uctCompileMedia"
        mstrFormName(16) = "frmCompileMediaInfo"
        mstrFormName(17) = "uctConnect"
        mstrFormName(18) = "frmContUnit"
        mstrFormName(19) = "frmConvertVT1"
        mstrFormName(20) = "frmConvertVT2"
        mstrFormName(21) = "frmConvertVT3"
        mstrFormName(22) = "frmConvertVT4"
        mstrFormName(23) = "frmCredits"
        mstrFormName(24) = "uctCrossword"
        mstrFormName(25) = "frmCrosswordCreate"
        mstrFormName(26) = "frmDBCat"
        mstrFormName(27) = "uctDBEdit"
        mstrFormName(28) = "frmDBEditOpt"
        mstrFormName(29) = "frmDBTable"
        mstrFormName(30) = "frmDBTables"
        mstrFormName(31) = "frmDBTwins"
        mstrFormName(32) = "frmDBView"
        mstrFormName(33) = "frmDict"
        mstrFormName(34) = "frmDictOpt"
        ' Evaluate (36) is written before Empty (35). Each index still gets the name of its own
        ' enum member.
        mstrFormName(36) = "frmEvaluate"
        mstrFormName(35) = "frmEmpty"
        mstrFormName(37) = "frmExamResult"
        mstrFormName(38) = "uctExportDB"
        mstrFormName(39) = "frmExportDBInfo"
        mstrFormName(40) = "uctExportSwap"
        mstrFormName(41) = "frmExtract"
        mstrFormName(42) = "frmFileInfo"
        ' Both filter entries hold the same name. Because FormOfName stops at the first match, a
        ' search for uctFilter always lands on 43 before its Select chooses the modal or docked
        ' value.
        mstrFormName(43) = "uctFilter"
        mstrFormName(44) = "uctFilter"
        mstrFormName(45) = "frmFilterOpt"
        mstrFormName(46) = "frmFrame"
        mstrFormName(47) = "frmFullVersion"
        mstrFormName(48) = "frmGrammarInfo"
        mstrFormName(49) = "frmHallOfFame"
        mstrFormName(50) = "frmHint"
        mstrFormName(51) = "frmImportWeb"
        mstrFormName(52) = "frmInfoFolders"
        mstrFormName(53) = "frmInfoUser"
        mstrFormName(54) = "frmInternet"
        mstrFormName(55) = "frmLogin"
        mstrFormName(56) = "frmMedia"
        mstrFormName(57) = "frmMediaCompose"
        mstrFormName(58) = "frmMediaEdit"
        mstrFormName(59) = "frmMediaOpt"
        mstrFormName(60) = "frmMediaSelect"
        mstrFormName(61) = "frmMedNotFound"
        mstrFormName(62) = "frmMedShow"
        mstrFormName(63) = "uctMemo"
        mstrFormName(64) = "frmMemoImages"
        mstrFormName(65) = "frmNetLicence"
        mstrFormName(66) = "frmNewShortcut"
        mstrFormName(67) = "frmNewUser"
        mstrFormName(68) = "frmOptions"
        mstrFormName(69) = "frmOutput"
        mstrFormName(70) = "frmOutputFrame"
        mstrFormName(71) = "frmOutSimple"
        mstrFormName(72) = "frmPause"
        mstrFormName(73) = "frmPicStyle"
        mstrFormName(74) = "frmPreview"
        mstrFormName(75) = "frmPrgInfo"
        mstrFormName(76) = "uctPrintCard"
        mstrFormName(77) = "frmPrintCardHeader"
        mstrFormName(78) = "frmPrintCardInfo"
        mstrFormName(79) = "uctPrintCross"
        mstrFormName(80) = "frmPrintCrossInfo"
        mstrFormName(81) = "uctPrintDoc"
        mstrFormName(82) = "frmPrinter"
        mstrFormName(83) = "uctPrintList"
        mstrFormName(84) = "frmPrintListInfo"
        mstrFormName(85) = "frmResourceForm"
        mstrFormName(86) = "frmSaveAs"
        mstrFormName(87) = "frmSaveSettings"
        mstrFormName(88) = "uctSmartAudio"
        mstrFormName(89) = "frmSmartAudioInfo"
        mstrFormName(90) = "frmSmartAudioSeq"
        mstrFormName(91) = "frmSmartAudioPreview"
        mstrFormName(92) = "uctSmartMobile"
        mstrFormName(93) = "frmSmartMobileInfo"
        mstrFormName(94) = "frmSmartMobilePreview"
        mstrFormName(95) = "frmSort"
        ' SplashScreen (97) is written before SpeakTest (96). Each index still matches its enum
        ' member.
        mstrFormName(97) = "frmSplashScreen"
        mstrFormName(96) = "frmSpeakTest"
        mstrFormName(98) = "frmStyle"
        mstrFormName(99) = "frmSubmitStat"
        mstrFormName(100) = "frmSys"
        mstrFormName(101) = "frmTemplate"
        mstrFormName(102) = "uctTextFile"
        mstrFormName(103) = "uctTitle"
        mstrFormName(104) = "uctTraining"
        mstrFormName(105) = "frmTutEnd"
        mstrFormName(106) = "frmTutModel"
        mstrFormName(107) = "frmTutProgress"
        mstrFormName(108) = "frmTutRemark"
        mstrFormName(109) = "frmTutStart"
        mstrFormName(110) = "frmTutStartSimple"
        mstrFormName(111) = "uctTutUnit"
        mstrFormName(112) = "frmTutUnitOpt"
        mstrFormName(113) = "frmUnit"
        mstrFormName(114) = "frmUpdateCheck"
        mstrFormName(115) = "frmUpdateLoad"
        mstrFormName(116) = "frmUserLevel"
        mstrFormName(117) = "frmVFileCopy"
        mstrFormName(118) = "frmVFileSelect"
        mstrFormName(119) = "frmWikiDownload"
        mstrFormName(120) = "frmWikiRef"
        mstrFormName(121) = "frmWikiUpload"
        mstrFormName(122) = "frmZAudioList"
        mstrFormName(123) = "frmZCompress"
        mstrFormName(124) = "frmZConfig"
        mstrFormName(125) = "frmZCreateHelp"
        mstrFormName(126) = "frmZDownload"
        mstrFormName(127) = "frmZErgane"
        mstrFormName(128) = "frmZEText"
        mstrFormName(129) = "frmZHapiStat"
        mstrFormName(130) = "frmZMediaColl"
        mstrFormName(131) = "frmZMerge"
        mstrFormName(132) = "frmZDalrarel"
        mstrFormName(133) = "frmZReadVocVT2"
        mstrFormName(134) = "frmZReadVocVT3"
        mstrFormName(135) = "frmZTestWiki"
        mstrFormName(136) = "frmZURLConfig"
        mstrFormName(137) = "frmZVocToHtml"
        mstrFormName(138) = "frmZWavClicks"
        mstrFormName(139) = "frmZWavList"
        mstrFormName(140) = "frmZWavTrim"

    End Sub

    ''' <summary>
    ''' Any value not listed, including None, every non-docked form and Filter_Modal, falls to
    ''' Modal. A new user control must be added here, or FormShow would call ShowDialog on it. For
    ''' example, FormType(genuForm.Filter_Modal) is Modal although its name is uctFilter, while
    ''' FormType(genuForm.Filter_MdiChild) is UserControl.
    ''' </summary>
    Friend Function FormType(ByVal veintForm As genuForm) As genuFormType
        Select Case veintForm
            Case genuForm.MedShow
                Return genuFormType.MedShow
            Case genuForm.Hint
                Return genuFormType.Hint

            Case genuForm.DBEdit, genuForm.Title
                Return genuFormType.UserControl
            Case genuForm.Filter_MdiChild
                Return genuFormType.UserControl
            Case genuForm.TutUnit
                Return genuFormType.UserControl
            Case genuForm.Connect,
                genuForm.Crossword,
                genuForm.Memo,
                genuForm.Training,
                genuForm.PrintCard,
                genuForm.PrintList,
                genuForm.PrintCross,
                genuForm.PrintDoc,
                genuForm.SmartAudio,
                genuForm.SmartMobile,
                genuForm.ExportDB,
                genuForm.TextFile,
                genuForm.CompileMedia,
                genuForm.ExportSwap
                Return genuFormType.UserControl
            Case Else
                Return genuFormType.Modal
        End Select
    End Function

    ''' <summary>
    ''' None gives an empty string. Every other value indexes mstrFormName directly, so this needs
    ''' Initialize to have run, and a value outside 0 to 140 raises IndexOutOfRangeException.
    ''' </summary>
    Friend Function FormName(ByVal veintForm As genuForm) As String

        If veintForm = genuForm.None Then
            Return ""
        Else
            Return mstrFormName(veintForm)
        End If
    End Function

    ''' <summary>
    ''' The reverse of FormName. An empty string or Nothing returns None without a report; otherwise
    ''' a linear search over all 141 names finds the index. The two filter values are then chosen by
    ''' vblnFilterModal, and an unknown name is reported unless vblnMayBeNone allows None.
    ''' </summary>
    Friend Function FormOfName(ByVal vstrFormName As String,
                               ByVal vblnFilterModal As Boolean,
                               ByVal vblnMayBeNone As Boolean) As genuForm

        If String.IsNullOrEmpty(vstrFormName) Then
            Return genuForm.None
        End If

        Dim lintForm As genuForm = genuForm.None

        ' The loop leaves at the first equal name, so a name that occurs twice always yields its
        ' lower index.
        For i As Integer = 0 To mintN_FORM - 1
            If mstrFormName(i) = vstrFormName Then
                lintForm = CType(i, genuForm)
                Exit For
            End If
        Next

        ' For example, FormOfName("uctFilter", True, False) first finds 43 (Filter_MdiChild) and
        ' then returns Filter_Modal (44); with False it keeps Filter_MdiChild.
        Select Case lintForm
            Case genuForm.Filter_Modal, genuForm.Filter_MdiChild
                If vblnFilterModal Then
                    lintForm = genuForm.Filter_Modal
                Else
                    lintForm = genuForm.Filter_MdiChild
                End If
            ' An unknown name still returns None. The only difference vblnMayBeNone makes is
            ' whether UnexpectedCase is called first.
            Case genuForm.None
                If Not vblnMayBeNone Then
                    Call UnexpectedCase("")
                End If
        End Select

        Return lintForm
    End Function

    ''' <summary>
    ''' Records the form as visible, then shows it in the way FormType selects. For Modal this call
    ''' blocks until the dialog closes, pushing and popping mcctFormStack around ShowDialog. For
    ''' UserControl it docks frm into its parent frame and merges menus; MedShow and Hint are just
    ''' shown.
    ''' </summary>
    Friend Sub FormShow(ByVal frm As System.Windows.Forms.ContainerControl,
                        ByVal veintForm As genuForm)

        ' The layer is set before anything is shown, so FormIsVisible is already True while a
        ' modal form loads inside ShowDialog. The layer is cleared only by FormHide or
        ' HideUserControl; closing a dialog does not clear it here.
        mintLayer += 1
        mintFormVisibleLayer(veintForm) = mintLayer

        Select Case FormType(veintForm)
            Case genuFormType.Modal
                ' The hint window is hidden before any modal dialog opens, so it does not stay on
                ' screen while the dialog runs.
                If frmHint.Visible Then
                    frmHint.HideForm()
                End If

                ' Push. The depth is raised before the slot is written, so the first dialog goes
                ' into slot 1. The array grows only past the greatest depth seen: the first dialog
                ' makes mintMFormStack 1 with slots 0 to 1, and a dialog opened from it makes it 2
                ' with slots 0 to 2.
                mintNFormStack += 1
                If mintNFormStack > mintMFormStack Then
                    mintMFormStack = mintNFormStack
                    ReDim Preserve mcctFormStack(mintMFormStack)
                End If

                ' These forms set the hourglass pointer before the blocking ShowDialog, so it is
                ' in place while they load.
                Select Case veintForm
                    Case genuForm.Account,
                        genuForm.AudioCut,
                        genuForm.Colors,
                        genuForm.Dict,
                        genuForm.Evaluate,
                        genuForm.FileInfo,
                        genuForm.Filter_Modal,
                        genuForm.GrammarInfo,
                        genuForm.HallOfFame,
                        genuForm.ImportWeb,
                        genuForm.InfoUser,
                        genuForm.Media,
                        genuForm.MediaCompose,
                        genuForm.MediaEdit,
                        genuForm.Options,
                        genuForm.Preview,
                        genuForm.TutStart,
                        genuForm.UpdateLoad
                        Call MousePointerHourglass()
                End Select
                ' For Filter_Modal the frm argument is not shown at all. frmFilterForm is pushed
                ' and shown in its place, and FormHide treats it the same way. Every other modal
                ' frm must be a Form, or DirectCast raises InvalidCastException.
                If veintForm = genuForm.Filter_Modal Then
                    mcctFormStack(mintNFormStack) = frmFilterForm
                    frmFilterForm.ShowDialog()
                Else
                    mcctFormStack(mintNFormStack) = frm
                    ' ShowDialog blocks. Any FormShow calls made while this dialog is open push
                    ' above this slot and pop again before they return, so mintNFormStack has its
                    ' value from the push again when control comes back here.
                    DirectCast(frm, System.Windows.Forms.Form).ShowDialog()
                End If
                ' The dialog has closed: the message boxes it owns are disposed (Mono), its slot
                ' is cleared so the stack keeps no reference to it, and the depth is popped.
                clsMonoProblem.FRM_DisposeOwnedForms(DirectCast(mcctFormStack(mintNFormStack), Form))
                ' The slot is read before it is cleared, because the cast above needs the dialog
                ' that has just closed.
                mcctFormStack(mintNFormStack) = Nothing

                ' Pop. The dialog that is now on top, if it is still visible, comes to the front.
                ' At depth 0 the main frame does. A negative depth means pushes and pops got out
                ' of step: it is reported and reset to 0. Any exception here is reported rather
                ' than passed to the caller.
                mintNFormStack -= 1
                Try
                    If mintNFormStack > 0 Then
                        If mcctFormStack(mintNFormStack).Visible Then
                            mcctFormStack(mintNFormStack).BringToFront()
                        End If
                    ElseIf mintNFormStack = 0 Then
                        If gfrmFrame IsNot Nothing Then
                            If gfrmFrame.Visible Then
                                gfrmFrame.BringToFront()
                            End If
                        End If
                    Else
                        Call UnexpectedCase("")
                        mintNFormStack = 0
                    End If
                Catch ex As System.Exception
                    Call UnexpectedCase("")
                End Try

            Case genuFormType.UserControl
#Region " Add UserControl to Form "
                ' The host is whichever frame FormInfo gives as ParentForm. The control is made
                ' invisible and docked to fill before it is added, so it first appears at frm.Show
                ' below. Its size is set to the panel's size so that it matches the panel at once.
                ' A parent that is neither frame is reported, and the control is then added to no
                ' panel.
                Dim mnsMain As MenuStrip
                Dim frmParent As Form

                ' FormInfo goes through the lazy property for this control, so it returns the same
                ' instance that the caller usually passes as frm. Every UserControl member of
                ' FormType has an entry in FormInfo.
                mnsMain = FormInfo(veintForm).MainMenuStrip
                frmParent = FormInfo(veintForm).ParentForm
                frm.Visible = False
                frm.Dock = DockStyle.Fill
                If frmParent Is gfrmOutputFrame Then
                    frm.Size = gfrmOutputFrame.pnlClient.Size
                    gfrmOutputFrame.pnlClient.Controls.Add(frm)
                ElseIf frmParent Is gfrmFrame Then
                    frm.Size = gfrmFrame.pnlClient.Size
                    gfrmFrame.pnlClient.Controls.Add(frm)
                    If mnsMain IsNot Nothing Then
                        If mnsMain.Items.Count > 0 Then
                            ' A non-empty mnuChild means the items of an earlier control were
                            ' never given back by HideUserControl. This is reported, and the array
                            ' is then overwritten by the new items.
                            If gfrmFrame.mnuChild IsNot Nothing Then
                                If gfrmFrame.mnuChild.Length > 0 Then
                                    Call UnexpectedCase("")
                                End If
                            End If
                            ' The items are copied into mnuChild before any are moved. Moving an
                            ' item onto the frame's strip takes it out of mnsMain.Items, so
                            ' indexing that collection during the move would skip items. mnuChild
                            ' also records what HideUserControl must give back.
                            ReDim gfrmFrame.mnuChild(mnsMain.Items.Count - 1)
                            For i As Integer = 0 To gfrmFrame.mnuChild.Length - 1
                                gfrmFrame.mnuChild(i) = mnsMain.Items(i)
                            Next

                            ' j starts at 0 and is raised for each item, so the items go to the
                            ' front of the frame's strip in their original order. For example, a
                            ' control strip of File and Edit and a frame strip of Help give File,
                            ' Edit, Help.
                            Dim j As Integer = 0
                            For i As Integer = 0 To gfrmFrame.mnuChild.Length - 1
                                If j < 0 Then
                                    ' Mono's Items.Add leaves the item in its former strip too.
                                    mnsMain.Items.Remove(gfrmFrame.mnuChild(i))
                                    gfrmFrame.mnsMain.Items.Add(gfrmFrame.mnuChild(i))
                                Else
                                    gfrmFrame.mnsMain.Items.Insert(j, gfrmFrame.mnuChild(i))
                                    j += 1
                                End If
                            Next

                        End If
                    End If
                Else
                    Call UnexpectedCase("")
                End If
                ' DBEdit and Filter_MdiChild set the hourglass pointer before they are shown, as
                ' the listed modal forms do.
                Select Case veintForm
                    Case genuForm.DBEdit, genuForm.Filter_MdiChild
                        Call MousePointerHourglass()
                End Select

                ' FormShown is called only after the control is in its panel and visible. The Case
                ' list matches the UserControl list of FormType, so Case Else is reached only if
                ' the two lists disagree.
                frm.Show()
                Select Case veintForm
                    Case genuForm.Title
                        frmTitle.FormShown()
                    Case genuForm.DBEdit
                        frmDBEdit.FormShown()
                    Case genuForm.Filter_MdiChild
                        frmFilterNormal.FormShown()
                    Case genuForm.TutUnit
                        frmTutUnit.FormShown()
                    Case genuForm.Training
                        frmTraining.FormShown()
                    Case genuForm.Connect
                        frmConnect.FormShown()
                    Case genuForm.Crossword
                        frmCrossword.FormShown()
                    Case genuForm.Memo
                        frmMemo.FormShown()
                    Case genuForm.ExportDB
                        frmExportDB.FormShown()
                    Case genuForm.ExportSwap
                        frmExportSwap.FormShown()
                    Case genuForm.TextFile
                        frmTextFile.FormShown()
                    Case genuForm.PrintCard
                        frmPrintCard.FormShown()
                    Case genuForm.PrintCross
                        frmPrintCross.FormShown()
                    Case genuForm.PrintDoc
                        frmPrintDoc.FormShown()
                    Case genuForm.PrintList
                        frmPrintList.FormShown()
                    Case genuForm.SmartAudio
                        frmSmartAudio.FormShown()
                    Case genuForm.SmartMobile
                        frmSmartMobile.FormShown()
                    Case genuForm.CompileMedia
                        frmCompileMedia.FormShown()
                    Case Else
                        Call UnexpectedCase("")
                End Select

                ' The frame title is refreshed after the control is shown, in the same frame that
                ' received it.
                If frmParent Is gfrmOutputFrame Then
                    gfrmOutputFrame.RefreshTitle()
                ElseIf frmParent Is gfrmFrame Then
                    gfrmFrame.RefreshTitle()
                Else
                    Call UnexpectedCase("")
                End If
#End Region
            ' Shown modelessly, with no stack entry and no hourglass pointer; the layer set above
            ' is all that records them.
            Case genuFormType.MedShow, genuFormType.Hint
                frm.Show()
        End Select
    End Sub

    ''' <summary>
    ''' Undoes FormShow for one form. For modal, hint and media forms the layer is reset here; for
    ''' user controls it is reset inside HideUserControl, which also undocks the control and gives
    ''' back its menu items. An unknown FormType is reported.
    ''' </summary>
    Friend Sub FormHide(ByVal frm As System.Windows.Forms.Control,
                        ByVal veintForm As genuForm)

        Select Case FormType(veintForm)
            Case genuFormType.Modal
#Region " Hide genuFormType.Modal Form "

                ' The layer is cleared before hiding, so FormIsVisible is False while the form's
                ' hide handlers run.
                mintFormVisibleLayer(veintForm) = 0
                ' Filter_Modal hides frmFilterForm, the window FormShow actually showed, and not
                ' the frm argument.
                If veintForm = genuForm.Filter_Modal Then
                    frmFilterForm.Hide()
                Else
                    frm.Hide()
                End If
                ' Mono gives back the forms that ShowDialog disabled only in FormClosed, which
                ' a modal form ended by Hide without a DialogResult never raises.
                Dim frmModal As Form = TryCast(IIf(veintForm = genuForm.Filter_Modal, frmFilterForm, frm), Form)
                If frmModal IsNot Nothing AndAlso frmModal.Modal AndAlso frmModal.DialogResult = DialogResult.None Then
                    frmModal.DialogResult = DialogResult.Cancel
                End If

#End Region
            Case genuFormType.UserControl
#Region " Hide genuFormType.UserControl "
                ' frm must be a UserControl, or DirectCast raises InvalidCastException.
                Call HideUserControl(DirectCast(frm, UserControl), veintForm)
#End Region
            Case genuFormType.Hint, genuFormType.MedShow
                mintFormVisibleLayer(veintForm) = 0
                frm.Hide()
            Case Else
                Call UnexpectedCase("")
        End Select
    End Sub

    ''' <summary>
    ''' Returns the clsUctInfo of one docked user control. It reads through the lazy property, so
    ''' asking for the information creates the control if it does not yet exist. Any other value is
    ''' reported and gives Nothing; FormShow and HideUserControl read MainMenuStrip from the result
    ''' without checking it.
    ''' </summary>
    Friend Function FormInfo(ByVal veintForm As genuForm) As clsUctInfo
        Select Case veintForm
            Case genuForm.Title
                Return frmTitle.mUctInfo
            Case genuForm.DBEdit
                Return frmDBEdit.mUctInfo
            Case genuForm.Filter_MdiChild
                Return frmFilterNormal.mUctInfo
            Case genuForm.TutUnit
                Return frmTutUnit.mUctInfo
            Case genuForm.Training
                Return frmTraining.mUctInfo
            Case genuForm.Connect
                Return frmConnect.mUctInfo
            Case genuForm.Crossword
                Return frmCrossword.mUctInfo
            Case genuForm.Memo
                Return frmMemo.mUctInfo
            Case genuForm.ExportDB
                Return frmExportDB.mUctInfo
            Case genuForm.ExportSwap
                Return frmExportSwap.mUctInfo
            Case genuForm.TextFile
                Return frmTextFile.mUctInfo
            Case genuForm.PrintCard
                Return frmPrintCard.mUctInfo
            Case genuForm.PrintCross
                Return frmPrintCross.mUctInfo
            Case genuForm.PrintDoc
                Return frmPrintDoc.mUctInfo
            Case genuForm.PrintList
                Return frmPrintList.mUctInfo
            Case genuForm.SmartAudio
                Return frmSmartAudio.mUctInfo
            Case genuForm.SmartMobile
                Return frmSmartMobile.mUctInfo
            Case genuForm.CompileMedia
                Return frmCompileMedia.mUctInfo
            Case Else
                Call UnexpectedCase("")
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Searches only the direct children of uct and returns the first MenuStrip found, or Nothing.
    ''' A strip nested inside a panel of the control is not found.
    ''' </summary>
    Friend Function FormMainMenuStrip(ByVal uct As System.Windows.Forms.UserControl) As MenuStrip

        Dim ctr As Control
        Dim mnsMain As MenuStrip = Nothing

        For Each ctr In uct.Controls
            If TypeOf ctr Is MenuStrip Then
                mnsMain = DirectCast(ctr, MenuStrip)
                Exit For
            End If
        Next

        Return mnsMain
    End Function

    ''' <summary>
    ''' Reads only the layer that FormShow, FormHide and HideUserControl keep; it does not look at
    ''' the control's own Visible property. None is reported and counts as not visible.
    ''' </summary>
    Friend Function FormIsVisible(ByVal veintForm As genuForm) As Boolean
        If veintForm = genuForm.None Then
            Call UnexpectedCase("")
            Return False
        Else
            Return mintFormVisibleLayer(veintForm) > 0
        End If
    End Function

#Region "Form initialized"

    ''' <summary>
    ''' A per-form flag, indexed by genuForm. The array exists only after Initialize. FormsClose
    ''' treats a form as used when this flag or FormNewColorsDone is set, and clears both when it
    ''' closes the form.
    ''' </summary>
    Friend Property FormTyDone(ByVal veintForm As genuForm) As Boolean
        Get
            Return mblnFormTyDone(veintForm)
        End Get
        Set(ByVal value As Boolean)
            mblnFormTyDone(veintForm) = value
        End Set
    End Property
    Private mblnFormTyDone() As Boolean = Nothing

    ''' <summary>
    ''' The second per-form flag, read together with FormTyDone by FormsClose to decide which forms
    ''' to visit. The filter properties clear both flags when they create a new uctFilter.
    ''' </summary>
    Friend Property FormNewColorsDone(ByVal veintForm As genuForm) As Boolean
        Get
            Return mblnFormNewColorsDone(veintForm)
        End Get
        Set(ByVal value As Boolean)
            mblnFormNewColorsDone(veintForm) = value
        End Set
    End Property
    Private mblnFormNewColorsDone() As Boolean = Nothing

    ''' <summary>
    ''' Must equal the number of genuForm members from Account to ZWavTrim, which is 141. It sets
    ''' the size of every per-form array and the bounds of the loops in FormOfName and FormsClose.
    ''' </summary>
    Private mintN_FORM As Integer = 141 'Anzahl der vorhandenen Formulare
#End Region

    ''' <summary>
    ''' Maps a genuForm to its instance. For user controls this goes through the lazy properties, so
    ''' a control is created if it does not yet exist. Frame and OutputFrame return the two frame
    ''' fields. Output, ZCompress, ZReadVocVT2, ZWavTrim and None return Nothing, so callers must
    ''' handle Nothing.
    ''' </summary>
    Private Function FormOfForm(ByVal veintForm As genuForm) As System.Windows.Forms.ContainerControl
        Select Case veintForm
            Case genuForm.Account
                Return frmAccount
            Case genuForm.AccountConfirm
                Return frmAccountConfirm
            Case genuForm.AskConvert
                Return frmAskConvert
            Case genuForm.AudioConvert
                Return frmAudioConvert
            Case genuForm.AudioConvertOpt
                Return frmAudioConvertOpt
            Case genuForm.AudioCut
                Return frmAudioCut
            Case genuForm.AudioCutInfo
                Return frmAudioCutInfo
            Case genuForm.AudioCutOpt
                Return frmAudioCutOpt
            Case genuForm.AudioDatabase
                Return frmAudioDatabase
            Case genuForm.AudioList
                Return frmAudioList
            Case genuForm.AudioMain
                Return frmAudioMain
            Case genuForm.AudioPrint
                Return frmAudioPrint
            Case genuForm.BackgroundWorker
                Return frmBackgroundWorker
            Case genuForm.Break
                Return frmBreak
            Case genuForm.Colors
                Return frmColors
            Case genuForm.CompileMedia
                Return frmCompileMedia
            Case genuForm.CompileMediaInfo
                Return frmCompileMediaInfo
            Case genuForm.Connect
                Return frmConnect
            Case genuForm.ContUnit
                Return frmContUnit
            Case genuForm.ConvertVT1
                Return frmConvertVT1
            Case genuForm.ConvertVT2
                Return frmConvertVT2
            Case genuForm.ConvertVT3
                Return frmConvertVT3
            Case genuForm.ConvertVT4
                Return frmConvertVT4
            Case genuForm.Credits
                Return frmCredits
            Case genuForm.Crossword
                Return frmCrossword
            Case genuForm.CrosswordCreate
                Return frmCrosswordCreate
            Case genuForm.DBCat
                Return frmDBCat
            Case genuForm.DBEdit
                Return frmDBEdit
            Case genuForm.DBEditOpt
                Return frmDBEditOpt
            Case genuForm.DBTable
                Return frmDBTable
            Case genuForm.DBTables
                Return frmDBTables
            Case genuForm.DBTwins
                Return frmDBTwins
            Case genuForm.DBView
                Return frmDBView
            Case genuForm.Dict
                Return frmDict
            Case genuForm.DictOpt
                Return frmDictOpt
            Case genuForm.Empty
                Return frmEmpty
            Case genuForm.Evaluate
                Return frmEvaluate
            Case genuForm.ExamResult
                Return frmExamResult
            Case genuForm.Extract
                Return frmExtract
            Case genuForm.ExportDB
                Return frmExportDB
            Case genuForm.ExportDBInfo
                Return frmExportDBInfo
            Case genuForm.ExportSwap
                Return frmExportSwap
            Case genuForm.FileInfo
                Return frmFileInfo
            Case genuForm.Filter_MdiChild
                Return frmFilterNormal
            ' This is the uctFilter user control. FormShow and FormsClose instead use
            ' frmFilterForm as the window for Filter_Modal.
            Case genuForm.Filter_Modal
                Return frmFilterModal
            Case genuForm.FilterOpt
                Return frmFilterOpt
            Case genuForm.Frame
                Return gfrmFrame
            Case genuForm.FullVersion
                Return frmFullVersion
            Case genuForm.GrammarInfo
                Return frmGrammarInfo
            Case genuForm.HallOfFame
                Return frmHallOfFame
            Case genuForm.Hint
                Return frmHint
            Case genuForm.ImportWeb
                Return frmImportWeb
            Case genuForm.InfoFolders
                Return frmInfoFolders
            Case genuForm.InfoUser
                Return frmInfoUser
            Case genuForm.Internet
                Return frmInternet
            Case genuForm.Login
                Return frmLogin
            Case genuForm.Media
                Return frmMedia
            Case genuForm.MediaCompose
                Return frmMediaCompose
            Case genuForm.MediaEdit
                Return frmMediaEdit
            Case genuForm.MediaOpt
                Return frmMediaOpt
            Case genuForm.MediaSelect
                Return frmMediaSelect
            Case genuForm.MedNotFound
                Return frmMedNotFound
            Case genuForm.MedShow
                Return frmMedShow
            Case genuForm.Memo
                Return frmMemo
            Case genuForm.MemoImages
                Return frmMemoImages
            Case genuForm.NetLicence
                Return frmNetLicence
            Case genuForm.NewShortcut
                Return frmNewShortcut
            Case genuForm.NewUser
                Return frmNewUser
            Case genuForm.Options
                Return frmOptions
            Case genuForm.Output
                Return Nothing
            Case genuForm.OutputFrame
                Return gfrmOutputFrame
            Case genuForm.OutSimple
                Return frmOutSimple
            Case genuForm.Pause
                Return frmPause
            Case genuForm.PicStyle
                Return frmPicStyle
            Case genuForm.Preview
                Return frmPreview
            Case genuForm.PrgInfo
                Return frmPrgInfo
            Case genuForm.PrintCard
                Return frmPrintCard
            Case genuForm.PrintCardHeader
                Return frmPrintCardHeader
            Case genuForm.PrintCardInfo
                Return frmPrintCardInfo
            Case genuForm.PrintCross
                Return frmPrintCross
            Case genuForm.PrintCrossInfo
                Return frmPrintCrossInfo
            Case genuForm.PrintDoc
                Return frmPrintDoc
            Case genuForm.Printer
                Return frmPrinter
            Case genuForm.PrintList
                Return frmPrintList
            Case genuForm.PrintListInfo
                Return frmPrintListInfo
            Case genuForm.ResourceForm
                Return frmResourceForm
            Case genuForm.SaveAs
                Return frmSaveAs
            Case genuForm.SaveSettings
                Return frmSaveSettings
            Case genuForm.SmartAudio
                Return frmSmartAudio
            Case genuForm.SmartAudioInfo
                Return frmSmartAudioInfo
            Case genuForm.SmartAudioSeq
                Return frmSmartAudioSeq
            Case genuForm.SmartAudioPreview
                Return frmSmartAudioPreview
            Case genuForm.SmartMobile
                Return frmSmartMobile
            Case genuForm.SmartMobileInfo
                Return frmSmartMobileInfo
            Case genuForm.SmartMobilePreview
                Return frmSmartMobilePreview
            Case genuForm.Sort
                Return frmSort
            Case genuForm.SpeakTest
                Return frmSpeakTest
            Case genuForm.SplashScreen
                Return frmSplashScreen
            Case genuForm.Style
                Return frmStyle
            Case genuForm.SubmitStat
                Return frmSubmitStat
            Case genuForm.Sys
                Return frmSys
            Case genuForm.Template
                Return frmTemplate
            Case genuForm.TextFile
                Return frmTextFile
            Case genuForm.Title
                Return frmTitle
            Case genuForm.Training
                Return frmTraining
            Case genuForm.TutEnd
                Return frmTutEnd
            Case genuForm.TutModel
                Return frmTutModel
            Case genuForm.TutProgress
                Return frmTutProgress
            Case genuForm.TutRemark
                Return frmTutRemark
            Case genuForm.TutStart
                Return frmTutStart
            Case genuForm.TutStartSimple
                Return frmTutStartSimple
            Case genuForm.TutUnit
                Return frmTutUnit
            Case genuForm.TutUnitOpt
                Return frmTutUnitOpt
            Case genuForm.Unit
                Return frmUnit
            Case genuForm.UpdateCheck
                Return frmUpdateCheck
            Case genuForm.UpdateLoad
                Return frmUpdateLoad
            Case genuForm.UserLevel
                Return frmUserLevel
            Case genuForm.VFileCopy
                Return frmVFileCopy
            Case genuForm.VFileSelect
                Return frmVFileSelect
            Case genuForm.WikiDownload
                Return frmWikiDownload
            Case genuForm.WikiRef
                Return frmWikiRef
            Case genuForm.WikiUpload
                Return frmWikiUpload
            Case genuForm.ZAudioList
                Return frmZAudioList
            Case genuForm.ZCompress
                Return Nothing
            Case genuForm.ZConfig
                Return frmZConfig
            Case genuForm.ZCreateHelp
                Return frmZCreateHelp
            Case genuForm.ZDownload
                Return frmZDownload
            Case genuForm.ZErgane
                Return frmZErgane
            Case genuForm.ZEText
                Return frmZEText
            Case genuForm.ZHapiStat
                Return frmZHapiStat
            Case genuForm.ZMediaColl
                Return frmZMediaColl
            Case genuForm.ZMerge
                Return frmZMerge
            Case genuForm.ZDalrarel
                Return frmZDalrarel
            Case genuForm.ZReadVocVT2
                Return Nothing
            Case genuForm.ZReadVocVT3
                Return frmZReadVocVT3
            Case genuForm.ZTestWiki
                Return frmZTestWiki
            Case genuForm.ZURLConfig
                Return frmZURLConfig
            Case genuForm.ZVocToHtml
                Return frmZVocToHtml
            Case genuForm.ZWavClicks
                Return frmZWavClicks
            Case genuForm.ZWavList
                Return frmZWavList
            Case genuForm.ZWavTrim
                Return Nothing
            Case Else
                'case genuForm.None
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Visits each form whose FormTyDone or FormNewColorsDone flag is set. Seven forms close only
    ''' if their argument says so; OutputFrame, SplashScreen and Frame stay open in the loop, and
    ''' every other used form is closed. A user control is released by clearing its field, so the
    ''' next property access creates a new one. A form goes to SecureUnload. Both flags are then
    ''' cleared, and OutputFrame and the filter controls are handled after the loop.
    ''' </summary>
    Friend Sub FormsClose(ByVal vblnCloseFrmHint As Boolean,
                          ByVal vblnCloseFrmLogin As Boolean,
                          ByVal vblnCloseFrmNewUser As Boolean,
                          ByVal vblnCloseFrmTitle As Boolean,
                          ByVal vblnCloseFrmColors As Boolean,
                          ByVal vblnCloseFrmFilter_MdiChild As Boolean,
                          ByVal vblnCloseFrmTutUnit As Boolean)

        For lintForm As Integer = 0 To mintN_FORM - 1
            ' Or evaluates both flags; a form counts as used if either one is set. Forms with
            ' neither flag set are skipped entirely.
            If mblnFormTyDone(lintForm) Or mblnFormNewColorsDone(lintForm) Then
                Dim leintForm As genuForm = CType(lintForm, genuForm)
                Dim lblnCloseForm As Boolean
                Select Case leintForm
                    ' OutputFrame is closed after the loop, outside the general path, and only if
                    ' it still exists.
                    Case genuForm.OutputFrame
                        'will be reused
                        lblnCloseForm = False
                    Case genuForm.SplashScreen, genuForm.Frame
                        'will NOT be reused
                        lblnCloseForm = False
                    Case genuForm.Hint
                        lblnCloseForm = vblnCloseFrmHint
                    Case genuForm.Login
                        lblnCloseForm = vblnCloseFrmLogin
                    Case genuForm.NewUser
                        lblnCloseForm = vblnCloseFrmNewUser
                    Case genuForm.Title
                        lblnCloseForm = vblnCloseFrmTitle
                    Case genuForm.Colors
                        lblnCloseForm = vblnCloseFrmColors
                    Case genuForm.Filter_MdiChild
                        lblnCloseForm = vblnCloseFrmFilter_MdiChild
                    Case genuForm.TutUnit
                        lblnCloseForm = vblnCloseFrmTutUnit
                    Case Else
                        lblnCloseForm = True
                End Select

                If lblnCloseForm Then
                    Dim lintFormType As genuFormType = FormType(leintForm)
                    ' The fields are cleared directly, not through the property setters, so
                    ' HideUserControl is not called and the control is not taken out of its panel
                    ' here. Title, Filter_MdiChild and TutUnit are reported when they reach this
                    ' point, but they are still released.
                    If lintFormType = genuFormType.UserControl Then
                        Select Case leintForm
                            Case genuForm.Title
                                Call UnexpectedCase("")
                                muctTitle = Nothing
                            Case genuForm.Filter_MdiChild
                                Call UnexpectedCase("")
                                muctFilterNormal = Nothing
                            Case genuForm.Filter_Modal
                                muctFilterModal = Nothing
                            Case genuForm.TutUnit
                                Call UnexpectedCase("")
                                muctTutUnit = Nothing
                            Case genuForm.DBEdit
                                muctDBEdit = Nothing
                            Case genuForm.Connect
                                muctConnect = Nothing
                            Case genuForm.Crossword
                                muctCrossword = Nothing
                            Case genuForm.Memo
                                muctMemo = Nothing
                            Case genuForm.Training
                                muctTraining = Nothing

                            Case genuForm.PrintCard
                                muctPrintCard = Nothing
                            Case genuForm.PrintList
                                muctPrintList = Nothing
                            Case genuForm.PrintCross
                                muctPrintCross = Nothing
                            Case genuForm.PrintDoc
                                muctPrintDoc = Nothing

                            Case genuForm.SmartAudio
                                muctSmartAudio = Nothing
                            Case genuForm.SmartMobile
                                muctSmartMobile = Nothing

                            Case genuForm.ExportDB
                                muctExportDB = Nothing
                            Case genuForm.TextFile
                                muctTextFile = Nothing
                            Case genuForm.CompileMedia
                                muctCompileMedia = Nothing

                            Case genuForm.ExportSwap
                                muctExportSwap = Nothing

                            Case Else
                                Call UnexpectedCase("")
                        End Select
                    Else
                        ' The modal filter closes the window that FormShow used for it, then drops
                        ' the uctFilter it held, so the next frmFilterModal access creates a new
                        ' one.
                        If leintForm = genuForm.Filter_Modal Then
                            SecureUnload(frmFilterForm)
                            muctFilterModal = Nothing
                        Else
                            ' FormOfForm gives the instance for each non-docked form. DirectCast
                            ' to Form lets a Nothing result through unchanged.
                            Dim lfrm As System.Windows.Forms.Form = DirectCast(FormOfForm(leintForm), Form)
                            SecureUnload(lfrm)
                        End If
                    End If
                    ' With both flags cleared, a later FormsClose skips this form until something
                    ' sets a flag again.
                    mblnFormTyDone(lintForm) = False
                    mblnFormNewColorsDone(lintForm) = False
                End If
            End If
        Next

        'special cases:
        If (mblnFormTyDone(genuForm.OutputFrame) Or mblnFormNewColorsDone(genuForm.OutputFrame)) And (gfrmOutputFrame IsNot Nothing) Then
            ' Closed only if it was used and still exists; its flags are then cleared as in the
            ' loop.
            gfrmOutputFrame.Close()
            mblnFormTyDone(genuForm.OutputFrame) = False
            mblnFormNewColorsDone(genuForm.OutputFrame) = False
        End If

        ' The reference is dropped whether or not the window was closed above.
        gfrmOutputFrame = Nothing
        ' Assigning through the property setter first calls HideUserControl on the current control
        ' and then clears the field.
        If vblnCloseFrmFilter_MdiChild Then
            frmFilterNormal = Nothing
        End If
        ' Always cleared, again through the setter, so the modal filter control is first hidden.
        frmFilterModal = Nothing
    End Sub

    ''' <summary>
    ''' Each user-control property follows the same pattern. The getter creates the single instance
    ''' on first access. The setter first hides the current instance and takes it out of its panel
    ''' through HideUserControl, then stores the new value. Assigning Nothing releases the control,
    ''' and the next read creates a fresh one.
    ''' </summary>
    Friend Property frmTitle() As uctTitle
        Get
            If muctTitle Is Nothing Then
                muctTitle = New uctTitle()
            End If
            Return muctTitle
        End Get
        Set(ByVal Value As uctTitle)
            Call HideUserControl(muctTitle, genuForm.Title)
            muctTitle = Value
        End Set
    End Property
    Private muctTitle As uctTitle

    ''' <summary>
    ''' With vblnCreateIfNothing False a caller can read the current control without creating one,
    ''' and gets Nothing if none exists. Creation clears both flags for Filter_MdiChild and sets
    ''' gNotify.Filter_mblnMdiChild to True before New, so the flag is already set while the new
    ''' control is constructed.
    ''' </summary>
    Friend Property frmFilterNormal(Optional ByVal vblnCreateIfNothing As Boolean = True) As uctFilter
        Get
            If muctFilterNormal Is Nothing And vblnCreateIfNothing Then
                mblnFormTyDone(genuForm.Filter_MdiChild) = False
                mblnFormNewColorsDone(genuForm.Filter_MdiChild) = False
                gNotify.Filter_mblnMdiChild = True
                muctFilterNormal = New uctFilter()
            End If

            Return muctFilterNormal
        End Get
        Set(ByVal value As uctFilter)
            Call HideUserControl(muctFilterNormal, genuForm.Filter_MdiChild)
            muctFilterNormal = value
        End Set
    End Property
    Private muctFilterNormal As uctFilter

    ''' <summary>
    ''' Matches frmFilterNormal, but for Filter_Modal, and sets gNotify.Filter_mblnMdiChild to False
    ''' before the uctFilter is constructed.
    ''' </summary>
    Friend Property frmFilterModal(Optional ByVal vblnCreateIfNothing As Boolean = True) As uctFilter
        Get
            If muctFilterModal Is Nothing And vblnCreateIfNothing Then
                mblnFormTyDone(genuForm.Filter_Modal) = False
                mblnFormNewColorsDone(genuForm.Filter_Modal) = False
                gNotify.Filter_mblnMdiChild = False
                muctFilterModal = New uctFilter()
            End If

            Return muctFilterModal
        End Get
        Set(ByVal value As uctFilter)
            Call HideUserControl(muctFilterModal, genuForm.Filter_Modal)
            muctFilterModal = value
        End Set
    End Property
    Private muctFilterModal As uctFilter

    ''' <summary>
    ''' Same lazy pattern as frmTitle. All of the properties below differ only in type and in the
    ''' genuForm passed to HideUserControl.
    ''' </summary>
    Friend Property frmTutUnit() As uctTutUnit
        Get
            If muctTutUnit Is Nothing Then
                muctTutUnit = New uctTutUnit()
            End If
            Return muctTutUnit
        End Get
        Set(ByVal Value As uctTutUnit)
            Call HideUserControl(muctTutUnit, genuForm.TutUnit)
            muctTutUnit = Value
        End Set
    End Property
    Private muctTutUnit As uctTutUnit

    Friend Property frmDBEdit() As uctDBEdit
        Get
            If muctDBEdit Is Nothing Then
                muctDBEdit = New uctDBEdit
            End If
            Return muctDBEdit
        End Get
        Set(ByVal Value As uctDBEdit)
            Call HideUserControl(muctDBEdit, genuForm.DBEdit)
            muctDBEdit = Value
        End Set
    End Property
    Private muctDBEdit As uctDBEdit

    Friend Property frmConnect() As uctConnect
        Get
            If muctConnect Is Nothing Then
                muctConnect = New uctConnect
            End If
            Return muctConnect
        End Get
        Set(ByVal Value As uctConnect)
            Call HideUserControl(muctConnect, genuForm.Connect)
            muctConnect = Value
        End Set
    End Property
    Private muctConnect As uctConnect

    Friend Property frmCrossword() As uctCrossword
        Get
            If muctCrossword Is Nothing Then
                muctCrossword = New uctCrossword
            End If
            Return muctCrossword
        End Get
        Set(ByVal Value As uctCrossword)
            Call HideUserControl(muctCrossword, genuForm.Crossword)
            muctCrossword = Value
        End Set
    End Property
    Private muctCrossword As uctCrossword

    Friend Property frmMemo() As uctMemo
        Get
            If muctMemo Is Nothing Then
                muctMemo = New uctMemo
            End If
            Return muctMemo
        End Get
        Set(ByVal Value As uctMemo)
            Call HideUserControl(muctMemo, genuForm.Memo)
            muctMemo = Value
        End Set
    End Property
    Private muctMemo As uctMemo

    Friend Property frmTraining() As uctTraining
        Get
            If muctTraining Is Nothing Then
                muctTraining = New uctTraining
            End If
            Return muctTraining
        End Get
        Set(ByVal Value As uctTraining)
            Call HideUserControl(muctTraining, genuForm.Training)
            muctTraining = Value
        End Set
    End Property
    Private muctTraining As uctTraining

    Friend Property frmPrintCard() As uctPrintCard
        Get
            If muctPrintCard Is Nothing Then
                muctPrintCard = New uctPrintCard
            End If
            Return muctPrintCard
        End Get
        Set(ByVal Value As uctPrintCard)
            Call HideUserControl(muctPrintCard, genuForm.PrintCard)
            muctPrintCard = Value
        End Set
    End Property
    Private muctPrintCard As uctPrintCard

    Friend Property frmPrintList() As uctPrintList
        Get
            If muctPrintList Is Nothing Then
                muctPrintList = New uctPrintList
            End If
            Return muctPrintList
        End Get
        Set(ByVal Value As uctPrintList)
            Call HideUserControl(muctPrintList, genuForm.PrintList)
            muctPrintList = Value
        End Set
    End Property
    Private muctPrintList As uctPrintList

    Friend Property frmPrintCross() As uctPrintCross
        Get
            If muctPrintCross Is Nothing Then
                muctPrintCross = New uctPrintCross
            End If
            Return muctPrintCross
        End Get
        Set(ByVal Value As uctPrintCross)
            Call HideUserControl(muctPrintCross, genuForm.PrintCross)
            muctPrintCross = Value
        End Set
    End Property
    Private muctPrintCross As uctPrintCross

    Friend Property frmPrintDoc() As uctPrintDoc
        Get
            If muctPrintDoc Is Nothing Then
                muctPrintDoc = New uctPrintDoc
            End If
            Return muctPrintDoc
        End Get
        Set(ByVal Value As uctPrintDoc)
            Call HideUserControl(muctPrintDoc, genuForm.PrintDoc)
            muctPrintDoc = Value
        End Set
    End Property
    Private muctPrintDoc As uctPrintDoc

    Friend Property frmSmartAudio() As uctSmartAudio
        Get
            If muctSmartAudio Is Nothing Then
                muctSmartAudio = New uctSmartAudio
            End If
            Return muctSmartAudio
        End Get
        Set(ByVal Value As uctSmartAudio)
            Call HideUserControl(muctSmartAudio, genuForm.SmartAudio)
            muctSmartAudio = Value
        End Set
    End Property
    Private muctSmartAudio As uctSmartAudio

    Friend Property frmSmartMobile() As uctSmartMobile
        Get
            If muctSmartMobile Is Nothing Then
                muctSmartMobile = New uctSmartMobile
            End If
            Return muctSmartMobile
        End Get
        Set(ByVal Value As uctSmartMobile)
            Call HideUserControl(muctSmartMobile, genuForm.SmartMobile)
            muctSmartMobile = Value
        End Set
    End Property
    Private muctSmartMobile As uctSmartMobile

    Friend Property frmExportDB() As uctExportDB
        Get
            If muctExportDB Is Nothing Then
                muctExportDB = New uctExportDB
            End If
            Return muctExportDB
        End Get
        Set(ByVal Value As uctExportDB)
            Call HideUserControl(muctExportDB, genuForm.ExportDB)
            muctExportDB = Value
        End Set
    End Property
    Private muctExportDB As uctExportDB

    Friend Property frmExportSwap() As uctExportSwap
        Get
            If muctExportSwap Is Nothing Then
                muctExportSwap = New uctExportSwap
            End If
            Return muctExportSwap
        End Get
        Set(ByVal Value As uctExportSwap)
            Call HideUserControl(muctExportSwap, genuForm.ExportSwap)
            muctExportSwap = Value
        End Set
    End Property
    Private muctExportSwap As uctExportSwap

    Friend Property frmTextFile() As uctTextFile
        Get
            If muctTextFile Is Nothing Then
                muctTextFile = New uctTextFile
            End If
            Return muctTextFile
        End Get
        Set(ByVal Value As uctTextFile)
            Call HideUserControl(muctTextFile, genuForm.TextFile)
            muctTextFile = Value
        End Set
    End Property
    Private muctTextFile As uctTextFile

    Friend Property frmCompileMedia() As uctCompileMedia
        Get
            If muctCompileMedia Is Nothing Then
                muctCompileMedia = New uctCompileMedia
            End If
            Return muctCompileMedia
        End Get
        Set(ByVal Value As uctCompileMedia)
            Call HideUserControl(muctCompileMedia, genuForm.CompileMedia)
            muctCompileMedia = Value
        End Set
    End Property
    Private muctCompileMedia As uctCompileMedia

    ''' <summary>
    ''' Reverses the docking done by FormShow. A Nothing control only has its layer reset. A control
    ''' without a parent is just hidden. A docked control has its merged menu items given back if
    ''' its host is gfrmFrame, is removed from the panel and hidden, and has its frame's title
    ''' refreshed. Layout of the control and of the panel is suspended while this happens.
    ''' </summary>
    Private Sub HideUserControl(ByVal vuctN As UserControl, ByVal veintForm As genuForm)
        If vuctN IsNot Nothing Then
            vuctN.SuspendLayout()
            Dim ctrParent As Control = vuctN.Parent
            If ctrParent Is Nothing Then
                vuctN.Hide()
            Else
                ctrParent.SuspendLayout()
                ' The strip is looked up for every docked control, but it is used only when the
                ' host is gfrmFrame.
                Dim mnsMain As MenuStrip = FormInfo(veintForm).MainMenuStrip
                If ctrParent Is gfrmFrame.pnlClient Then
                    ' Merged items go back onto the panel's own strip in the order they were
                    ' taken. mnuChild is then cleared so the next docked panel can merge its
                    ' own menus. Insert takes an item off the frame's strip; Mono's Add leaves it
                    ' there as well.
                    If mnsMain IsNot Nothing And gfrmFrame.mnuChild IsNot Nothing Then
                        For i As Integer = 0 To gfrmFrame.mnuChild.Length - 1
                            ' Insert at Count appends, so the items return in the order they were
                            ' taken. For example, mnuChild holding File and Edit gives back File
                            ' and Edit in that order onto the control's own strip.
                            mnsMain.Items.Insert(mnsMain.Items.Count, gfrmFrame.mnuChild(i))
                        Next
                        gfrmFrame.mnuChild = Nothing
                    End If
                ElseIf ctrParent Is gfrmOutputFrame.pnlClient Then

                Else
                    Call UnexpectedCase("")
                End If
                ' The control is removed from the panel before the title is refreshed, so the new
                ' title reflects what the panel still holds.
                ctrParent.Controls.Remove(vuctN)

                vuctN.Hide()

                If ctrParent Is gfrmOutputFrame.pnlClient Then
                    gfrmOutputFrame.RefreshTitle()
                ElseIf ctrParent Is gfrmFrame.pnlClient Then
                    gfrmFrame.RefreshTitle()
                Else
                    Call UnexpectedCase("")
                End If
                ctrParent.ResumeLayout()
            End If
            vuctN.ResumeLayout()
        End If
        ' Outside the If, so the layer is cleared even when vuctN is Nothing or has no parent.
        mintFormVisibleLayer(veintForm) = 0
    End Sub

    ''' <summary>
    ''' Sets the caption through clsMonoProblem.FRM_Text_set rather than assigning frm.Text here.
    ''' </summary>
    Friend Sub SetFrmTitle(ByVal frm As System.Windows.Forms.Form,
                           ByVal veintForm As genuForm,
                           ByVal vstrTitle As String)
        Call clsMonoProblem.FRM_Text_set(frm, vstrTitle)
    End Sub

    ''' <summary>
    ''' Sizes and centers a form on the primary screen's working area. The requested size is scaled
    ''' by the DPI factors when the form uses Dpi mode and both factors are positive, then clamped
    ''' to the area. On a Mac the height is reduced further, and the form is centered. Listed
    ''' controls that are hidden and have an anchor other than Top, Left are made visible during
    ''' SetBounds and hidden again afterwards.
    ''' </summary>
    Friend Sub SetFrmBounds(ByVal frm As System.Windows.Forms.Form,
                            ByVal vintWidth_px As Integer,
                            ByVal vintHeight_px As Integer,
                            ByVal ParamArray vctrInvisibleAnchored() As System.Windows.Forms.Control)
        Dim ctr As System.Windows.Forms.Control
        ' ctrInvisibles grows by one slot for each control made visible, and intN counts those
        ' controls, so only they are hidden again at the end.
        Dim ctrInvisibles() As System.Windows.Forms.Control = Nothing
        Dim intN As Integer
        If clsMonoProblem.AnchorInvisibleProblem() Then
            ' Before the form is shown, Visible is False for every control; Mono keeps the control's
            ' own flag in VisibleInternal, so only the controls hidden themselves are taken.
            Dim prpOwnVisible As System.Reflection.PropertyInfo = GetType(Control).GetProperty("VisibleInternal", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
            If vctrInvisibleAnchored IsNot Nothing AndAlso vctrInvisibleAnchored.Length > 0 Then
                For Each ctr In vctrInvisibleAnchored
                    ' If the VisibleInternal property is not found, the public Visible value is
                    ' used instead.
                    If Not CBool(If(prpOwnVisible Is Nothing, ctr.Visible, prpOwnVisible.GetValue(ctr, Nothing))) Then
                        ' Only controls with a non-default anchor are taken. A Top, Left anchor
                        ' keeps its position when the form is resized.
                        If ctr.Anchor <> (AnchorStyles.Top Or AnchorStyles.Left) Then
                            ReDim Preserve ctrInvisibles(intN)
                            ctrInvisibles(intN) = ctr
                            ctr.Visible = True
                            intN += 1
                        End If
                    End If
                Next
            End If
        End If

        Dim intAreaWidth_px As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim intAreaHeight_px As Integer = Screen.PrimaryScreen.WorkingArea.Height
        ' For example, 600 x 400 with both factors at 1.25 becomes 750 x 500. When a factor is 0
        ' or below, the size is used unscaled.
        If frm.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi And gsngCUR_DPI_FAC_X > 0 And gsngCUR_DPI_FAC_Y > 0 Then
            vintWidth_px = CInt(vintWidth_px * gsngCUR_DPI_FAC_X)
            vintHeight_px = CInt(vintHeight_px * gsngCUR_DPI_FAC_Y)
        End If

        ' Clamping keeps the form within the working area, so the centering offsets below cannot
        ' be negative.
        vintWidth_px = MinInt(vintWidth_px, intAreaWidth_px)
        vintHeight_px = MinInt(vintHeight_px, intAreaHeight_px)
        ' The reduction scales with the vertical factor, and the height never goes below 32. For
        ' example, a height of 500 at factor 1.25 loses CInt(16 * 1.25) = 20 and becomes 480.
        If clsMonoProblem.IsMac() Then
            Dim lintHeightReduction_px As Integer = 16
            If frm.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi And gsngCUR_DPI_FAC_X > 0 And gsngCUR_DPI_FAC_Y > 0 Then
                lintHeightReduction_px = CInt(lintHeightReduction_px * gsngCUR_DPI_FAC_Y)
            End If
            vintHeight_px = MaxInt(vintHeight_px - lintHeightReduction_px, 32)
        End If

        ' The form is centered using integer division, so a 750 x 500 form in a 1920 x 1040
        ' area at 0, 0 goes to 585, 270. After the clamping above, the offsets are never negative.
        Call frm.SetBounds(Screen.PrimaryScreen.WorkingArea.Left + (intAreaWidth_px - vintWidth_px) \ 2,
                           Screen.PrimaryScreen.WorkingArea.Top + (intAreaHeight_px - vintHeight_px) \ 2,
                           vintWidth_px,
                           vintHeight_px)

        ' Hides again exactly the controls made visible at the start, now that SetBounds has laid
        ' them out.
        If clsMonoProblem.AnchorInvisibleProblem() Then
            If intN > 0 Then
                For Each ctr In ctrInvisibles
                    ctr.Visible = False
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scales a design width by the horizontal DPI factor only for forms in Dpi mode; other modes
    ''' return it unchanged. CInt rounds to the nearest integer, so 101 at factor 1.25 gives 126.25
    ''' and then 126.
    ''' </summary>
    Friend Function NewWidth(ByVal vintWidth As Integer,
                             ByVal frm As Form,
                             Optional vblnInitializeDone As Boolean = True) As Integer
        Select Case frm.AutoScaleMode
            Case AutoScaleMode.Dpi
                Return CInt(vintWidth * gsngCUR_DPI_FAC_X)
            Case Else
                Return vintWidth
        End Select
    End Function

    ''' <summary>
    ''' Same as NewWidth, using the vertical factor.
    ''' </summary>
    Friend Function NewHeight(ByVal vintHeight As Integer,
                              ByVal frm As Form,
                              Optional vblnInitializeDone As Boolean = True) As Integer
        Select Case frm.AutoScaleMode
            Case AutoScaleMode.Dpi
                Return CInt(vintHeight * gsngCUR_DPI_FAC_Y)
            Case Else
                Return vintHeight
        End Select
    End Function

    ''' <summary>
    ''' Forwards the whole size to SetAutoScaleModeOfClientSize, which treats it as a client size.
    ''' </summary>
    Friend Sub SetAutoScaleModeOfSize(ByVal frm As Form,
                                      ByVal vsizSize As Size,
                                      ByVal vblnInitializeDone As Boolean,
                                      ByVal veintForm As genuForm,
                                      Optional ByVal vblnMsgBox As Boolean = False)

        SetAutoScaleModeOfClientSize(frm, vsizSize, vblnInitializeDone, veintForm, vblnMsgBox)

    End Sub

    ''' <summary>
    ''' Chooses the scaling mode of a form once, before its initialization is done; after that, the
    ''' call does nothing. Inherit is reported and left unchanged. A form whose size fits the
    ''' effective screen scales by DPI from a 96 DPI design basis, and a larger one does not scale.
    ''' For example, on an effective screen of 1024 x 768, a size of 800 x 600 gives Dpi and 1200 x
    ''' 600 gives None.
    ''' </summary>
    Friend Sub SetAutoScaleModeOfClientSize(ByVal frm As Form,
                                      ByVal vsizClientSize As Size,
                                      ByVal vblnInitializeDone As Boolean,
                                      ByVal veintForm As genuForm,
                                      Optional ByVal vblnMsgBox As Boolean = False)

        If vblnInitializeDone Then Exit Sub

        If frm.AutoScaleMode = Windows.Forms.AutoScaleMode.Inherit Then
            Call UnexpectedCase("")
            Exit Sub
        End If

        If vsizClientSize.Width + 0 <= gintEFFECTIVE_SCREEN_WIDTH And vsizClientSize.Height + 0 <= gintEFFECTIVE_SCREEN_HEIGHT Then
            ' AutoScaleDimensions of 96 x 96 declares that the form was laid out at 96 DPI, so Dpi
            ' mode scales it by the ratio of the current DPI to 96.
            frm.AutoScaleDimensions = New SizeF(96, 96)
            frm.AutoScaleMode = AutoScaleMode.Dpi
        Else
            frm.AutoScaleMode = AutoScaleMode.None
        End If
    End Sub

    ''' <summary>
    ''' Forwards to the user-control version of SetAutoScaleModeOfClientSize.
    ''' </summary>
    Friend Sub SetAutoScaleModeOfSize(ByVal uct As UserControl,
                                      ByVal vsizSize As Size,
                                      ByVal vblnInitializeDone As Boolean,
                                      ByVal veintForm As genuForm)

        SetAutoScaleModeOfClientSize(uct, vsizSize, vblnInitializeDone, veintForm)

    End Sub

    ''' <summary>
    ''' Unlike the form version, this does not use the size. A docked control takes the mode of its
    ''' host frame, so that it scales in the same way as the panel it fills. The modal filter
    ''' follows a flag in gNotify. An unlisted value is reported and the mode is left unchanged.
    ''' </summary>
    Friend Sub SetAutoScaleModeOfClientSize(ByVal uct As UserControl,
                                      ByVal vsizClientSize As Size,
                                      ByVal vblnInitializeDone As Boolean,
                                      ByVal veintForm As genuForm)

        If vblnInitializeDone Then Exit Sub

        If uct.AutoScaleMode = Windows.Forms.AutoScaleMode.Inherit Then
            Call UnexpectedCase("")
            Exit Sub
        End If

        Dim lblnDPI As Boolean
        Select Case veintForm
            Case genuForm.Connect, genuForm.Crossword, genuForm.DBEdit, genuForm.Filter_MdiChild,
                genuForm.Memo, genuForm.Title, genuForm.Training, genuForm.TutUnit
                ' gfrmFrame must already exist when one of these controls is initialized; the same
                ' holds for gfrmOutputFrame in the next group.
                lblnDPI = gfrmFrame.AutoScaleMode = AutoScaleMode.Dpi

            Case genuForm.CompileMedia, genuForm.ExportDB, genuForm.ExportSwap,
                genuForm.PrintCard, genuForm.PrintCross, genuForm.PrintDoc,
                genuForm.PrintList, genuForm.SmartAudio, genuForm.SmartMobile,
                genuForm.TextFile
                lblnDPI = gfrmOutputFrame.AutoScaleMode = AutoScaleMode.Dpi
            Case genuForm.Filter_Modal
                ' The modal filter has no docking frame, so its mode comes from
                ' gNotify.FilterModal_mblnFilterFormAutoScaleModeDpi.
                lblnDPI = gNotify.FilterModal_mblnFilterFormAutoScaleModeDpi
            Case Else
                Call UnexpectedCase("")
                Exit Sub
        End Select

        If lblnDPI Then
            ' The same 96 DPI design basis as for forms, so a control and its host frame scale by
            ' the same ratio.
            uct.AutoScaleDimensions = New SizeF(96, 96)
            uct.AutoScaleMode = AutoScaleMode.Dpi
        Else
            uct.AutoScaleMode = AutoScaleMode.None
        End If
    End Sub


    Friend Sub BTFShown(ByVal vuct As System.Windows.Forms.UserControl,
                        ByVal veintForm As genuForm)
    End Sub

    Friend Sub BTFShown(ByVal vfrm As System.Windows.Forms.Form,
                        ByVal veintForm As genuForm)
    End Sub

    Friend Sub BTFActivated(ByVal vuct As System.Windows.Forms.UserControl,
                            ByVal veintForm As genuForm)

    End Sub

    Friend Sub BTFActivated(ByVal vfrm As System.Windows.Forms.Form,
                            ByVal veintForm As genuForm)

    End Sub

End Module
