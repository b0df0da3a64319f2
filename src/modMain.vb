' Starts the program and holds its shared state. Main shows the splash screen. InitializeGlobals
' then builds the global objects in a fixed order and loads program-wide preferences, and the main
' window runs the message loop. Most g-prefixed fields are assigned in InitializeGlobals and read
' elsewhere; LoadUserResultsAndSettings reloads per-user settings into those same objects, and
' SaveUser writes them back. Ty sends displayed text through gUserInterface, so any code that
' calls it, ResolveConst included, needs that object built first. ErrorMsg, VersionError and the
' message-box helpers report problems, and the suffix functions map each data-file generation to
' its file extension.
Option Explicit On
Option Strict On
Imports System.IO
Imports VB = Microsoft.VisualBasic

Friend Module modMain

    Friend Const gblnWRITE_LOG As Boolean = False
    ''' <summary>
    ''' The enum form of the running generation; InitializeGlobals passes genuVersion.V5 explicitly
    ''' to several constructors, so changing this constant alone does not change what they receive.
    ''' </summary>
    Friend Const geintCUR_VERSION As genuVersion = genuVersion.V5
    ''' <summary>
    ''' Numeric build number that ErrorMsg and VersionError format through
    ''' clsInstallInfo.VersionString for display, and that VersionError compares with a file's
    ''' required version in its message.
    ''' </summary>
    Friend Const gintCUR_VERSION As Integer = 40050
    ''' <summary>
    ''' Appended directly after the formatted version in ErrorMsg's title; with an empty value the
    ''' title shows the bare version.
    ''' </summary>
    Friend Const gstrCUR_VERSION_REV As String = ""
    Friend Const gstrVERSION_DATE As String = "10.11.2011"

    Friend Const gintVERSION_DIF_V4_TO_V5 As Integer = 9975
    Friend Const gintVERSION_DIF_V4_TO_V6 As Integer = 19965

    ''' <summary>
    ''' These compile-time settings fix the edition's publisher, access level and test product;
    ''' InitializeGlobals branches on the publisher that gAccess reports and ShowSpecialForm on its
    ''' test product.
    ''' </summary>
    Friend Const geintV4_SET_PUBLISHER As genuPublisher = genuPublisher.LKG
    Friend Const geintV4_SET_ACCESS_TYPE As clsAccess.menuType = clsAccess.menuType.Full
    Friend Const geintV4_SET_TEST_PRODUCT As clsLimits.menuProduct = clsLimits.menuProduct.None

    Friend Const gblnSHOW_UNFINISHED As Boolean = False
    Friend Const geintV4_SET_TOOLS_LEVEL As clsAccessConstructor.menuToolsLevel = clsAccessConstructor.menuToolsLevel.T0_None
    Friend Const geintDEFAULT_PROGRAM_LEVEL As clsShow.menuLevel = clsShow.menuLevel.L3
    Friend Const geintCONVERT_PROGRAM_LEVEL As clsShow.menuLevel = clsShow.menuLevel.L3
    Friend Const gstrPUBLISHER_FOLDER As String = "Wellerel"
    Friend Const gblnUSE_HAPI_FROM_FILE As Boolean = True

    ''' <summary>
    ''' The current user and the access rights for this run; ErrorMsg, MsgBoxWithProgramTitle and
    ''' ShowSpecialForm read gAccess, so it must be set before those run.
    ''' </summary>
    Friend gUser As clsUser
    Friend gAccess As clsAccess

    Friend gCharSets As clsCharSets
    Friend gColors As clsColors
    Friend gDirStyles As clsDirStyles
    Friend gFontMap As clsFontMap
    Friend gFontSizes As clsFontSizes
    ''' <summary>
    ''' Two separate graph styles, one built for the learning systems and one for the tutor systems,
    ''' both chosen by publisher in InitializeGlobals.
    ''' </summary>
    Friend gGraphStyleLearn As clsGraphStyle
    Friend gGraphStyleTut As clsGraphStyle
    Friend gGrammarInfos As clsGrammarInfos
    Friend gHAPI As clsHAPI
    Friend gHelp As clsHelp
    Friend gInstallInfo As clsInstallInfo
    Friend gIPA As clsIPA
    Friend gLangInfos As clsLangInfos
    ''' <summary>
    ''' Both are clsSystems instances, one built with menuType.Learn and one with menuType.Tut, and
    ''' both are loaded twice: without a user at start-up and again with the user after login.
    ''' </summary>
    Friend gLearnSystems As clsSystems
    Friend gLicence As clsLicence
    ''' <summary>
    ''' Two independent managers of the same class, so collections registered in one are not visible
    ''' in the other.
    ''' </summary>
    Friend gMediaCollManager As clsMediaCollManager
    Friend gMediaCollManagerMusic As clsMediaCollManager
    Friend gShow As clsShow
    Friend gMP3 As clsMP3
    Friend gMusic As clsMusic
    Friend gNotify As clsNotify
    Friend gOptionsOpt As clsOptionsOpt
    Friend gPicColls As clsPicColls
    Friend gPrinter As clsPrinter
    Friend gPuzzleChars As clsPuzzleChars
    Friend gSpellWrong As clsSpellWrong
    Friend gStatus As clsStatus
    Friend gTrainDef As clsTrainDef
    Friend gTutor As clsTutor
    Friend gTutSystems As clsSystems
    Friend gUserInterface As clsUserInterface
    Friend gVFHashTables As clsVFHashTables
    ''' <summary>
    ''' Not assigned in InitializeGlobals; LoadUserResultsAndSettings therefore checks it for
    ''' Nothing before refreshing user references.
    ''' </summary>
    Friend gWikiRefs As clsWikiRefs
    Friend gWinOpt As clsWinOpt
    ''' <summary>
    ''' Set by a form while its constructor adds controls (frmWikiDownload); restored afterwards.
    ''' </summary>
    Friend busyLabelAddControl As Boolean

    Friend Const gblnALLOW_NETWORK_APP_PATH As Boolean = True
    Friend Const gblnALLOW_NET_LICENCE As Boolean = True

    Friend Const gblnFILE_DIR_IMAGES As Boolean = True

    ''' <summary>
    ''' Both drawing units are Point, so sizes given in this unit do not depend on screen DPI.
    ''' </summary>
    Friend Const gGraphicsUnitControl As System.Drawing.GraphicsUnit = System.Drawing.GraphicsUnit.Point   'GraphicsUnit bei Windows-Steuerelementen üblicherweise 'Point' (1/72 inch = 0.3528 mm), nicht 'inch'
    Friend Const gGraphicsUnitPaint As System.Drawing.GraphicsUnit = System.Drawing.GraphicsUnit.Point      'GraphicsUnit für Zeichnen üblicherweise 'Point' (1/72 inch)

    ''' <summary>
    ''' Reference DPI that the current values below are measured against.
    ''' </summary>
    Friend Const gsngBASE_DPI_X As Single = 96.0!            'Windows Standard
    Friend Const gsngBASE_DPI_Y As Single = 96.0!            'Windows Standard

    ''' <summary>
    ''' These hold 0 and a factor of 1.0 until the splash screen's first paint measures the screen,
    ''' so code that reads them earlier sees unscaled values.
    ''' </summary>
    Friend gsngCUR_DPI_X As Single = 0.0!
    Friend gsngCUR_DPI_Y As Single = 0.0!
    Friend gsngCUR_DPI_FAC_X As Single = 1.0!
    Friend gsngCUR_DPI_FAC_Y As Single = 1.0!

    Friend gintEFFECTIVE_SCREEN_WIDTH As Integer = 0
    Friend gintEFFECTIVE_SCREEN_HEIGHT As Integer = 0

    'Dateien:
    Const mstrLAME_FILE_WIN As String = "lame.exe"
    ''' <summary>
    ''' File name of the MP3 encoder executable on each platform; InitializeGlobals joins the
    ''' matching one to the local application path when it builds gMP3.
    ''' </summary>
    Const mstrLAME_FILE_MAC As String = "lame"

    Friend Const gstrSTANDARD_USER_NAME As String = "anonym"
    Friend Const gstrTHEO_FILE_SUFFIX As String = "-A"

    ''' <summary>
    ''' Text files are read and written as UTF-8, while binary readers use Encoding.Default, the
    ''' system code page; the two differ for non-ASCII text, so bytes written with one should not be
    ''' decoded with the other.
    ''' </summary>
    Friend gencIO As Text.Encoding = Text.Encoding.UTF8
    Friend gencBINARY_READER As Text.Encoding = Text.Encoding.Default

    'Standard-Namen von Dateien:
    Friend gstrDemoFolder As String                                          'Standard-Demo-Ordner (wird in ResolveConst definiert)
    ''' <summary>
    ''' Filled by ResolveConst in the user-interface language, so it stays Nothing until
    ''' InitializeGlobals has reached that call.
    ''' </summary>
    Friend gstrNameOfPersonalFile As String                                 'Name der Datei, die die rein persönlichen Daten eines Anwenders enthält (wird in ResolveConst definiert)
    ''' <summary>
    ''' Set in ResolveConst to a non-breaking space followed by the resolved marker text, so line
    ''' wrapping keeps the marker on the same line as the name in front of it.
    ''' </summary>
    Friend gstrStandardFileSuffix As String
    Friend Const gstrMEDIA_COLL_USER_SUFFIX_DEF As String = "Main"
    Friend Const gstrVF_WITHOUT_MED_REF_SUFFIX As String = "-m"                                 'Dateien, die ohne Mediendateispezifikation gespeichert sind

    'Dateiendungen:
    Friend Const gstrSUFFIX_PC2 As String = ".prc"
    Friend Const gstrSUFFIX_PL2 As String = ".prl"
    Friend Const gstrSUFFIX_TL2 As String = ".txl"
    Friend Const gstrSUFFIX_TS2 As String = ".txs"
    Friend Const gstrSUFFIX_ERR As String = ".err"
    Friend Const gstrSUFFIX_TMP As String = ".tmp"
    Friend Const gstrSUFFIX_HTM As String = ".htm"
    Friend Const gstrSUFFIX_VT_TEMP As String = ".vtt"

    ''' <summary>
    ''' Stored sort keys; each has a matching caption field below that ResolveConst fills in the
    ''' current language, so the stored key stays the same whatever the UI language is.
    ''' </summary>
    Friend Const gstrSORT_RANDOM_VAR As String = "Rnd-Var"
    Friend Const gstrSORT_RANDOM_FIX As String = "Rnd-Fix"
    Friend Const gstrSORT_USER_VALUE As String = "User_Value"
    Friend Const gstrSORT_USER_AGE As String = "User_Age"
    Friend Const gstrSORT_USER_FIRST_LEARNED As String = "User_FirstLearned"
    Friend Const gstrSORT_USER_LAST_LEARNED As String = "User_LastLearned"
    Friend Const gstrSORT_USER_BOOK As String = "User_Book"
    Friend Const gstrSORT_USER_UNITS As String = "User_Units"
    Friend Const gstrSORT_USER_TUT_BOX As String = "User_TutBox"
    Friend Const gstrSORT_USER_TUT_POS As String = "User_TutPos"
    Friend Const gstrSORT_USER_TUT_NEXT_DATE As String = "User_TutNextDate"

    ''' <summary>
    ''' Display captions for the sort keys and views; all of them are assigned in ResolveConst and
    ''' stay Nothing until it has run.
    ''' </summary>
    Friend gstrSortRandomVarCapt As String
    Friend gstrSortRandomFixCapt As String
    Friend gstrSortDateCreatedCapt As String
    Friend gstrSortDateChangedCapt As String
    Friend gstrSortUserValueCapt As String
    Friend gstrSortUserAgeCapt As String
    Friend gstrSortUserFirstLearnedCapt As String
    Friend gstrSortUserLastLearnedCapt As String
    Friend gstrSortUserBookCapt As String
    Friend gstrSortUserUnitsCapt As String
    Friend gstrSortUserTutBoxCapt As String
    Friend gstrSortUserTutPosCapt As String
    Friend gstrSortUserTutNextDateCapt As String
    Friend gstrViewDateCreatedCapt As String
    Friend gstrViewDateChangedCapt As String
    Friend gstrPrintListUnderscoreCapt As String
    Friend gstrPrintListNumberCapt As String

    Friend Const gintLOG_LINE_LEN As Integer = 0
    ''' <summary>
    ''' Upper bounds for unit sizes, delays, relative size steps and card counts; the learn and
    ''' tutor box delays have separate minimums, 3 and 0.5, that share a maximum of 1000.
    ''' </summary>
    Friend Const gintTUT_UNIT_SIZE_MAX As Integer = 250
    Friend Const gintSUPER_DELAY_MAX As Integer = 120
    Friend Const gshoSIZE_REL_MIN As Short = -10
    Friend Const gshoSIZE_REL_MAX As Short = 10
    Friend Const gsngDIA_OUTSIDE_X As Single = 0.0!
    Friend Const gsngDIA_OUTSIDE_Y As Single = 0.0!
    Friend Const gintMEMO_CARDS_MAX As Integer = 1000
    Friend Const gsngBOX_DELAY_MIN_LEARN As Single = 3.0!
    Friend Const gsngBOX_DELAY_MAX_LEARN As Single = 1000.0!
    Friend Const gsngBOX_DELAY_MIN_TUT As Single = 0.5!
    Friend Const gsngBOX_DELAY_MAX_TUT As Single = 1000.0!
    Friend Const gsngGRAPH_PERC_WRONG_LEARN As Single = 25.0!
    Friend Const gsngGRAPH_PERC_WRONG_TUT As Single = 25.0!
    Friend Const gsngGRAPH_TUT_UNIT_SIZE As Single = 24.0!
    ''' <summary>
    ''' Number of boxes in the box system, with an older limit of 8 kept beside it; gintM_BOX_PLUS1
    ''' is derived as 16 + 1 = 17.
    ''' </summary>
    Friend Const gintM_BOX As Integer = 16
    Friend Const gintM_BOX_OLD As Integer = 8
    Friend Const gintM_BOX_PLUS1 As Integer = gintM_BOX + 1
    Friend Const gsngTUT_SYS_QUOT_OLD As Single = 20.0!
    Friend Const gblnGRAPH_TEXT1_BOLD As Boolean = False
    Friend Const gblnGRAPH_TEXT2_BOLD As Boolean = True
    Friend Const gdblKEY_TIME_MAX As Double = 0.6
    Friend Const gblnSUPER_SHOW_PROGRESS As Boolean = True
    Friend Const gblnM_CHOICE_USE_SEL_BORDER As Boolean = False
    Friend Const gshoGROUP_CMD_ADD As Short = 2
    Friend Const gblnCMD_ADD_SINGLE As Boolean = True
    Friend Const gmbuMED_SHOW_BUTTON As MouseButtons = MouseButtons.Left
    Friend Const gshoN_ABF_CONN_INFO As Short = 5
    Friend Const gintFRAME_WIDTH As Integer = 12120
    Friend Const gintFRAME_HEIGHT As Integer = 9120
    Friend Const gblnSTATUS_BETW_PIC_LR As Boolean = True
    Friend Const gshoN_USER_LEVEL As Short = 3
    Friend Const gintM_FONT_MAP_MENU As Integer = 5
    Friend Const gshoCHAP_DIR_ALIGN As Short = 0
    Friend Const gblnDATE_CREATED_WITHOUT_TIME As Boolean = True
    Friend Const gblnDATE_CHANGED_WITHOUT_TIME As Boolean = True
    Friend Const gblnDATE_LEARNED_WITHOUT_TIME As Boolean = True
    Friend Const geintCHAP_DIR_STYLE As genuChapDirStyle = genuChapDirStyle.PlusMinusFolder
    Friend Const gblnUSE_UNLOAD_TRAIN As Boolean = True
    Friend Const gblnCAPT_STARTS_FROM_SORT As Boolean = True
    Friend Const gblnDICT_INCLUDE_PRON As Boolean = False
    Friend Const gblnWEB_SUBMIT_DATA As Boolean = False
    Friend Const gintLICENCE_TIMER_SEC As Integer = 60
    Friend Const gshoWIN_DEFAULT_CHAR_SET As Short = 0
    Friend Const gintITEM_COUNT_LIMIT As Integer = 100

    ''' <summary>
    ''' Message-box styles used across the program; the one named for questions is plain OkOnly.
    ''' </summary>
    Friend Const gmbsMSG_CRIT As MsgBoxStyle = MsgBoxStyle.Critical
    Friend Const gmbsMSG_QU As MsgBoxStyle = MsgBoxStyle.OkOnly
    Friend Const gmbsMSG_EXCL As MsgBoxStyle = MsgBoxStyle.Exclamation
    Friend Const gmbsMSG_INFO As MsgBoxStyle = MsgBoxStyle.Information

    Friend Const mciSuccessful As Short = 1

    ''' <summary>
    ''' gstrCR2 is two CR-LF pairs, which leave an empty line between paragraphs, as ErrorMsg uses
    ''' them after its support note.
    ''' </summary>
    Friend Const gstrCR1 As String = vbCrLf
    Friend Const gstrLf As String = vbLf
    Friend Const gstrCR2 As String = vbCrLf & vbCrLf
    Friend Const gstrFL_BRACK1 As String = "{"
    Friend Const gstrFL_BRACK2 As String = "}"
    Friend Const gintIME_REFRESH_KEY As Short = 44
    Friend Const gstrRIG_SEP_TEXT_NO_INDEX As String = "~"
    ''' <summary>
    ''' Pieces that surround and separate pronunciation variants when they are shown inside a word
    ''' or a phrase.
    ''' </summary>
    Friend Const gstrIPA_VIEW_PRE_IN_WRD As String = " ["
    Friend Const gstrIPA_VIEW_PRE_IN_PHR As String = "[par]["
    Friend Const gstrIPA_VIEW_MID As String = "; "
    Friend Const gstrIPA_VIEW_POST As String = "]"
    Friend Const gstrIPA_VIEW_VAR_BRACK_1 As String = "{"
    Friend Const gstrIPA_VIEW_VAR_BRACK_2 As String = "}"
    Friend Const gstrIPA_VIEW_VAR_SEP As String = "/"

    ''' <summary>
    ''' Sizes of enumerations declared below: gintN_APM is 13 for genuAudioPlayMode's values 0 to
    ''' 12, gintN_ADD_TYPES 5 for genuAT without None, gintN_MED_TYPE_VIEW 6 for genuMTView without
    ''' Unknown.
    ''' </summary>
    Friend Const gintN_VERSION As Integer = 6
    Friend Const gintN_TRAIN As Integer = 10
    Friend Const gintM_TRAIN As Integer = 20
    Friend Const gintM_TRAIN_VT2 As Integer = 20
    Friend Const gintN_LEARN_MODE As Integer = 3
    Friend Const gintN_APM As Integer = 13
    Friend Const gintN_ADD_TYPES As Integer = 5
    Friend Const gintN_MED_TYPES As Integer = 5
    Friend Const gintN_MED_TYPE_VIEW As Integer = 6

    ''' <summary>
    ''' Upper bounds are count minus one, giving gAddType indices 0 to 4 and gMedType indices 0 to
    ''' 5; these match the non-negative values of genuAT and genuMTView that InitializeGlobals
    ''' stores at each index.
    ''' </summary>
    Friend gAddType(gintN_ADD_TYPES - 1) As clsAddType
    Friend gMedType(gintN_MED_TYPE_VIEW - 1) As clsMedType

    ''' <summary>
    ''' Entry point. A failure during setup or anywhere in the message loop that reaches this level
    ''' is reported once by ErrorMsg at High level, and then Main returns.
    ''' </summary>
    Friend Sub Main()
        ' Seeds the Visual Basic random generator once per run, so Rnd-based shuffles (such as the
        ' random sort modes) differ between runs.
        Randomize()
        Try
            ' The splash screen stays up while the program sets itself up; its first paint measures
            ' the screen and its DPI (gintEFFECTIVE_SCREEN_WIDTH ...). frmFrame's Form_Shown closes it.
            frmSplashScreen.Show()
            ' Lets the splash screen paint before the long InitializeGlobals call blocks the
            ' thread; that paint also records the screen and DPI values.
            Application.DoEvents()
            InitializeGlobals()
            ' The main window registers itself as gfrmFrame; its Form_Shown runs the trial check
            ' (ShowSpecialForm) and the login.
            Application.Run(New frmFrame())
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the program's global objects and loads the settings; Main then opens the main window.
    ''' </summary>
    Friend Sub InitializeGlobals()
        ' Sets up the global objects in dependency order: language info, install info and the user
        ' interface come first, because ResolveConst and the later Ty calls need gUserInterface.
        ' The objects are constructed next, and files are loaded last.
        Dim blnReturn As Boolean
        modCommonControl.MousePointerHourglass()
        modForms.Initialize()
        modEntry.Initialize()
        gLangInfos = New clsLangInfos()
        gLangInfos.SetPrefs()
        blnReturn = False
        ' blnReturn is cleared before it is passed in; the constructor receives the application's
        ' directory and the fixed generation V5.
        gInstallInfo = New clsInstallInfo(My.Application.Info.DirectoryPath, True, blnReturn, genuVersion.V5, True, True)
        ' The default interface language has to be loaded before clsUserInterface is built,
        ' because its constructor takes mUIDefaultISOLang.
        gInstallInfo.LoadDefaultUserInterfaceLang()
        gUserInterface = New clsUserInterface(genuVersion.V5, gInstallInfo.mUIDefaultISOLang)
        ' Needs gUserInterface, because every caption here goes through Ty; it also has to run
        ' before any form reads the sort captions or the demo folder name.
        ResolveConst()
        gInstallInfo.CheckNetwork()
        gNotify = New clsNotify()
        ' Each index matches its genuAT value, e.g. gAddType(2) holds genuAT.Wro = 2, so code can
        ' index the array by the enum's integer value.
        gAddType(0) = New clsAddType(genuAT.Giv, gstrSfAdd(0))
        gAddType(1) = New clsAddType(genuAT.Rig, gstrSfAdd(1))
        gAddType(2) = New clsAddType(genuAT.Wro, gstrSfAdd(2))
        gAddType(3) = New clsAddType(genuAT.Inf, gstrSfAdd(3))
        gAddType(4) = New clsAddType(genuAT.Puz, gstrSfAdd(4))
        gCharSets = New clsCharSets()
        ' Picks the color and graph-style flags by publisher; the two non-default publishers share
        ' the True setting. Any other value reaches UnexpectedCase and leaves gColors and both
        ' graph styles unassigned.
        Select Case gAccess.Publisher
            Case genuPublisher.LKG
                gColors = New clsColors(False, False)
                gGraphStyleLearn = New clsGraphStyle(clsSystems.menuType.Learn, False, False)
                gGraphStyleTut = New clsGraphStyle(clsSystems.menuType.Tut, False, False)
            Case genuPublisher.BrVR, genuPublisher.VR
                gColors = New clsColors(True, False)
                gGraphStyleLearn = New clsGraphStyle(clsSystems.menuType.Learn, True, False)
                gGraphStyleTut = New clsGraphStyle(clsSystems.menuType.Tut, True, False)
            Case Else
                UnexpectedCase()
        End Select
        gDirStyles = New clsDirStyles(clsChapDirs.menuDirType.ChapDir, False)
        gFontMap = New clsFontMap()
        gFontSizes = New clsFontSizes()
        gGrammarInfos = New clsGrammarInfos()
        gHAPI = New clsHAPI()
        gHelp = New clsHelp(genuVersion.V5)
        gIPA = New clsIPA()
        gLearnSystems = New clsSystems(clsSystems.menuType.Learn)
        gLicence = New clsLicence(gInstallInfo)
        gMediaCollManager = New clsMediaCollManager()
        gMediaCollManagerMusic = New clsMediaCollManager()
        ' Each media type gets a distinct power-of-two value (1, 2, 4, 8, 16, 32) and its list of
        ' extensions. Both pronunciation views use ".pho", so the extension alone does not tell
        ' gMedType(4) from gMedType(5).
        gMedType(0) = New clsMedType(genuMTView.Aud, gstrSfMed(0), 1, New String() {".wav", ".mid", ".mp3"})
        gMedType(1) = New clsMedType(genuMTView.Pic, gstrSfMed(1), 2, New String() {".bmp", ".jpg", ".gif", ".png", ".wmf", ".emf", ".ico"})
        gMedType(2) = New clsMedType(genuMTView.Vid, gstrSfMed(2), 4, New String() {".avi", ".mpg", ".mpeg"})
        gMedType(3) = New clsMedType(genuMTView.Txt, gstrSfMed(3), 8, New String() {".txt", ".rtf"})
        gMedType(4) = New clsMedType(genuMTView.PhoHAPI, gstrSfMed(4), 16, New String() {".pho"})
        gMedType(5) = New clsMedType(genuMTView.PhoIPA, gstrSfMed(5), 32, New String() {".pho"})
        gShow = New clsShow()
        ' The encoder's file name depends on the platform: the Windows name carries ".exe" and the
        ' Mac name has no extension.
        If clsMonoProblem.IsMac() Then
            gMP3 = New clsMP3(PathAndFile(gInstallInfo.AppPathLocal(), mstrLAME_FILE_MAC))
        Else
            gMP3 = New clsMP3(PathAndFile(gInstallInfo.AppPathLocal(), mstrLAME_FILE_WIN))
        End If
        gMusic = New clsMusic()
        gOptionsOpt = New clsOptionsOpt()
        gPicColls = New clsPicColls()
        gPrinter = New clsPrinter()
        gPuzzleChars = New clsPuzzleChars()
        gSpellWrong = New clsSpellWrong()
        gStatus = New clsStatus()
        gTrainDef = New clsTrainDef()
        gTutor = New clsTutor()
        gTutSystems = New clsSystems(clsSystems.menuType.Tut)
        gWinOpt = New clsWinOpt()
        ' File loading starts only after every object above exists. gColors.Load comes before
        ' LoadPrefSettings, which passes gColors to the option and directory-style loaders.
        gInstallInfo.LoadOrCreatePrgID(gAccess)
        gInstallInfo.LoadInstFonts(True)
        gColors.Load(gInstallInfo, True)
        gLicence.LoadLangTable(genuVersion.V5)
        gPicColls.Load(gInstallInfo)
        ' Loads the program-wide preferences, with no user yet; after login,
        ' LoadUserResultsAndSettings loads them again for that user.
        LoadPrefSettings()
    End Sub

    ''' <summary>
    ''' Fills the translated caption globals through Ty. Date views reuse the sort captions with a
    ''' trailing non-breaking space, so "created" as a sort caption and as a view caption differ by
    ''' that one character.
    ''' </summary>
    Friend Sub ResolveConst()
        gstrSortRandomVarCapt = Ty("Zufall, wechselnd§05900§")
        gstrSortRandomFixCapt = Ty("Zufall, gleichbleibend§05901§")
        gstrSortDateCreatedCapt = Ty("Erstellt am§05902§")
        gstrSortDateChangedCapt = Ty("Geändert am§05903§")
        gstrDemoFolder = Ty("Demo§05904§")
        gstrNameOfPersonalFile = Ty("Persönlicher Wortschatz§05905§")
        gstrSortUserValueCapt = Ty("Wertung§05906§")
        gstrSortUserAgeCapt = Ty("Alter§05907§")
        gstrSortUserFirstLearnedCapt = Ty("Erstes Lerndatum§05908§")
        gstrSortUserLastLearnedCapt = Ty("Letztes Lerndatum§05909§")
        gstrSortUserBookCapt = Ty("Lesezeichen§05910§")
        gstrSortUserUnitsCapt = Ty("Anzahl Lektionen§05911§")
        gstrSortUserTutBoxCapt = Ty("Fläche im Tutorsystem§05912§")
        gstrSortUserTutPosCapt = Ty("Abfolge im Tutorsystem§05913§")
        gstrSortUserTutNextDateCapt = Ty("Nächstes Lerndatum§05914§")
        gstrStandardFileSuffix = ChrW(160) & Ty("(Standard)§05915§")
        gstrViewDateCreatedCapt = gstrSortDateCreatedCapt & ChrW(160)
        gstrViewDateChangedCapt = gstrSortDateChangedCapt & ChrW(160)
        gstrPrintListUnderscoreCapt = Ty("Unterstrich§05916§")
        gstrPrintListNumberCapt = Ty("Nummer§05917§")
    End Sub

    ''' <summary>
    ''' Runs only when access restricts usage time. RemainingDaysOfUsage below zero is treated as
    ''' expired, so a result of 0 still allows use and -1 does not.
    ''' </summary>
    Friend Sub ShowSpecialForm()
        If gAccess.RestrictUsageTime AndAlso gInstallInfo.RemainingDaysOfUsage() < 0 Then
            ' Every listed test product does the same thing: it shows the full-version form and
            ' then ends the process with End. A product that is not listed goes to UnexpectedCase,
            ' and the program carries on.
            Select Case gAccess.TestProduct
                Case clsLimits.menuProduct.Soldezo_En_OLD
                    My.Forms.frmFullVersion.CallShow()
                    End
                Case clsLimits.menuProduct.COM_En, clsLimits.menuProduct.COM_Fr, clsLimits.menuProduct.COM_It, clsLimits.menuProduct.COM_Sp, clsLimits.menuProduct.COM_Bu
                    My.Forms.frmFullVersion.CallShow()
                    End
                Case clsLimits.menuProduct.FAZ_Bu
                    My.Forms.frmFullVersion.CallShow()
                    End
                Case clsLimits.menuProduct.BriteTro_En, clsLimits.menuProduct.BriteTro_Fr, clsLimits.menuProduct.BriteTro_It, clsLimits.menuProduct.BriteTro_Sp, clsLimits.menuProduct.BriteTro_Bu
                    My.Forms.frmFullVersion.CallShow()
                    End
                Case clsLimits.menuProduct.Soldezo_En, clsLimits.menuProduct.Soldezo_Fr, clsLimits.menuProduct.Soldezo_It, clsLimits.menuProduct.Soldezo_Sp
                    My.Forms.frmFullVersion.CallShow()
                    End
                Case clsLimits.menuProduct.Welretra_Bu, clsLimits.menuProduct.Welretra_En
                    My.Forms.frmFullVersion.CallShow()
                    End
                Case clsLimits.menuProduct.Logisch_A1, clsLimits.menuProduct.Logisch_USA_A1
                    My.Forms.frmFullVersion.CallShow()
                    End
                Case Else
                    UnexpectedCase()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Passes Nothing as the user, so each object loads only settings that are not tied to a user.
    ''' Order matters where arguments depend on earlier loads; gColors is already loaded by
    ''' InitializeGlobals.
    ''' </summary>
    Friend Sub LoadPrefSettings()
        gOptionsOpt.Load(gInstallInfo, Nothing, gColors)
        gWinOpt.Load(gInstallInfo, Nothing)
        gPrinter.Load(gInstallInfo, True, Nothing)
        gLearnSystems.Load(gInstallInfo, True, Nothing)
        gTutSystems.Load(gInstallInfo, True, Nothing)
        gFontMap.GetFiles(gInstallInfo, Nothing)
        gDirStyles.Load(gInstallInfo, True, gColors, Nothing)
        gPuzzleChars.Load(gInstallInfo, True, Nothing)
        gTutor.Load(gInstallInfo, True, Nothing)
        gTrainDef.Load(gInstallInfo, True, Nothing)
        ' Sets the language names in the current interface language once the preferences are in
        ' place.
        gLangInfos.SetUserLangCurrentNames(gUserInterface.CurISOLang)
    End Sub

    ''' <summary>
    ''' Repeats the preference loads of LoadPrefSettings with vUser, adds the user's train results,
    ''' music list and grammar info, and then pushes the result into the main window through
    ''' OptionsSet.
    ''' </summary>
    Friend Sub LoadUserResultsAndSettings(ByVal vUser As clsUser)
        vUser.LoadTrainResults()
        gOptionsOpt.Load(gInstallInfo, vUser, gColors)
        gWinOpt.Load(gInstallInfo, vUser)
        gPrinter.Load(gInstallInfo, True, vUser)
        gLearnSystems.Load(gInstallInfo, True, vUser)
        gTutSystems.Load(gInstallInfo, True, vUser)
        ' Must follow gOptionsOpt.Load, because it reads mstrMusicDisable(0) and (1) from the
        ' options that were just loaded.
        gMusic.CreateFileList(vUser, gOptionsOpt.mstrMusicDisable(0), gOptionsOpt.mstrMusicDisable(1))
        gFontMap.GetFiles(gInstallInfo, vUser)
        gDirStyles.Load(gInstallInfo, True, gColors, vUser)
        gPuzzleChars.Load(gInstallInfo, True, vUser)
        gTutor.Load(gInstallInfo, True, vUser)
        gTrainDef.Load(gInstallInfo, True, vUser)
        gGrammarInfos.Load(vUser)
        ' Needs gfrmFrame to exist, so this runs only after the main window has been created.
        gfrmFrame.OptionsSet()
        If gWikiRefs IsNot Nothing Then
            gWikiRefs.LoadOrRefreshUserRefs()
        End If
    End Sub

    Friend Sub SaveUser(ByVal vUser As clsUser)
        ' Pulls the current window state into the option objects first, so the values saved next
        ' are the ones on screen.
        gfrmFrame.OptionsGet()
        gWinOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, vUser)
        vUser.Save()
    End Sub

    ''' <summary>
    ''' Reports an exception in a message box. Only High and Medium are shown; OnlyForDeveloper, or
    ''' any other value, leaves blnShow False and returns without output. The text is built inside a
    ''' Try whose Catch is empty, so a failure partway still shows whatever was built so far.
    ''' </summary>
    Friend Sub ErrorMsg(ByVal veintErrorLevel As genuErrorLevel, ByVal vEx As Exception, Optional ByVal vstrPathFile As String = "", Optional ByVal vstrExplanatoryMsg As String = "")
        Dim blnShow As Boolean
        Select Case veintErrorLevel
            Case genuErrorLevel.High
                blnShow = True
            Case genuErrorLevel.Medium
                blnShow = True
            Case genuErrorLevel.OnlyForDeveloper
                blnShow = False
        End Select
        If Not blnShow Then
            Exit Sub
        End If

        Dim sbMsg As New System.Text.StringBuilder()
        Dim strVersion As String = ""
        Dim strFile As String = ""
        Dim strStackTrace As String
        Dim strStackTraceEx As String
        Try
            ' Starts with the support note; Tx puts the support e-mail address in place of ~1.
            sbMsg.Append(Tx(Ty("Hinweis: Falls Sie sich an den Support wenden möchten, schicken Sie bitte einen Screenshot dieser Meldung an die Adresse ~1 und beschreiben Sie möglichst genau, wie es zu dem Fehler{{error}} gekommen ist (Screenshot = Taste 'Druck' betätigen; Grafik- oder Textverarbeitungsprogramm starten; Menü 'Bearbeiten / Einfügen'; Datei speichern und an E-Mail anhängen).§05918§"), clsURL.SupportEMail(genuVersion.V5)))
            sbMsg.Append(gstrCR2)
            If Not String.IsNullOrEmpty(vstrExplanatoryMsg) Then
                sbMsg.Append(vstrExplanatoryMsg & ": ")
            End If
            sbMsg.Append(vEx.Message)
            ' The file path is added only when the exception text does not already contain it;
            ' InStr returns 0 when it is not found.
            If Not String.IsNullOrEmpty(vstrPathFile) AndAlso InStr(vEx.Message, vstrPathFile) = 0 Then
                sbMsg.Append(" (" & vstrPathFile & ")")
            End If
            ' The exception's own trace and the current call stack are each flattened to one line
            ' with " | " between frames and joined with " || ", so the whole trace fits in the
            ' single message.
            strStackTraceEx = SReplace(vEx.StackTrace, vbCrLf & "   ", " | ", False)
            strStackTraceEx = Trim(SReplace(strStackTraceEx, gstrCR1, " | ", False))
            strStackTrace = SReplace(StackTrace(), gstrCR1, " | ", False)
            sbMsg.Append(" - " & strStackTraceEx & " || " & strStackTrace)
            strVersion = clsInstallInfo.VersionString(gintCUR_VERSION, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1) & gstrCUR_VERSION_REV
            ' Names the file that is open in the main window, and the book entry number when
            ' BookVocID is above 0; with no window or no open file it uses the resolved "no file"
            ' text.
            If gfrmFrame IsNot Nothing AndAlso gfrmFrame.mAct IsNot Nothing Then
                strFile = gfrmFrame.mAct.mstrFolder & DirSep() & clsFile.Prefix(gfrmFrame.mAct.meintLocation) & gfrmFrame.mAct(False)
                If gfrmFrame IsNot Nothing AndAlso gfrmFrame.BookVocID > 0 Then
                    strFile = strFile & ", " & Tx(Ty("Nr. ~1§05919§"), CultStr(gfrmFrame.BookVocID))
                End If
            Else
                strFile = Ty("keine V+datei§05920§")
            End If
        Catch ex As Exception
        End Try
        ' Shown outside the Try. In the title, Tx fills ~1 to ~4 with the exception source, the
        ' formatted version, gstrVERSION_DATE and the file description.
        MsgBoxNormal(sbMsg.ToString(), MsgBoxStyle.Exclamation, Tx(Ty("Fehler{{error}} in ~1 [Version ~2 vom ~3, ~4]§05921§"), vEx.Source, strVersion, gstrVERSION_DATE, strFile))
    End Sub

    ''' <summary>
    ''' Returns the current call stack, one frame per line, keeping only frames in the program's own
    ''' namespace (the prefix in the filter). It drops the frames of StackTrace, LogLine and
    ''' ErrorMsg themselves and removes the namespace prefix from each kept line. It returns "" if
    ''' anything fails.
    ''' </summary>
    Friend Function StackTrace() As String
        Dim strResult As String
        Dim sbTrace As System.Text.StringBuilder
        Dim strLine As String
        Dim astrLines() As String
        Dim strTrace As String
        Try
            sbTrace = New System.Text.StringBuilder()
            ' A trailing line feed is added before the split, so the last frame ends like the
            ' others; stray CRs are removed per line below.
            strTrace = My.Application.Info.StackTrace & vbLf
            astrLines = Split(strTrace, vbLf)
            For Each strLine In astrLines
                strLine = SReplace(strLine, vbCr, "", False)
                If InStr(strLine, "modMain.StackTrace") <= 0 AndAlso InStr(strLine, "modMain.LogLine") <= 0 AndAlso InStr(strLine, "modMain.ErrorMsg") <= 0 AndAlso InStr(strLine, "Vokabeltrainer.") <> 0 Then
                    If sbTrace.Length > 0 Then
                        sbTrace.Append(gstrCR1)
                    End If
                    sbTrace.Append(Trim(SReplace(strLine, " Vokabeltrainer.", " ", False)))
                End If
            Next
            strResult = sbTrace.ToString()
        Catch ex As Exception
            strResult = ""
        End Try
        Return strResult
    End Function

    ''' <summary>
    ''' Tells the user that a file needs a newer program: an empty path gives the general message
    ''' for "some files", and a given path is named in the message. Both messages compare the
    ''' required version with gintCUR_VERSION and end with the update hint and developer link.
    ''' </summary>
    Friend Sub VersionError(ByVal vstrPathFile As String, ByVal vintReqVersion As Integer)
        Dim strMsg As String
        If String.IsNullOrEmpty(vstrPathFile) Then
            strMsg = Tx(Ty("Einige Dateien konnten nicht geöffnet werden, da dazu mindestens Programm-Version ~1 erforderlich ist (gegenwärtig installiert: Version ~2)!§08805§"), clsInstallInfo.VersionString(vintReqVersion, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1), clsInstallInfo.VersionString(gintCUR_VERSION, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1))
        Else
            strMsg = Tx(Ty("Fehler{{error}} beim Öffnen der Datei '~1': Zum Öffnen dieser Datei ist mindestens Programm-Version ~2 erforderlich (gegenwärtig installiert: Version ~3)!§05922§"), vstrPathFile, clsInstallInfo.VersionString(vintReqVersion, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1), clsInstallInfo.VersionString(gintCUR_VERSION, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1))
        End If
        strMsg = strMsg & " " & Tx(Ty("Ein aktuelles Update erhalten Sie, indem Sie das Menü 'Online / Update suchen und installieren' aufrufen bzw. auf der Internetseite ~1.§05923§"), clsURL.DeveloperMain)
        MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Creates a one-byte marker file in the local application folder named
    ''' hour-minute-second.milliseconds_number, e.g. 09-05-03.007_2 for vintNum 2. DataStrDigits
    ''' pads the parts to 2 or 3 digits, so names sort in time order within a day.
    ''' </summary>
    Friend Sub LogFile(ByVal vintNum As Integer)
        Dim fs As FileStream
        Dim strPathFile As String
        strPathFile = PathAndFile(gInstallInfo.AppPathLocal(), DataStrDigits(Now.Hour, 2, True) & "-" & DataStrDigits(Now.Minute, 2, True) & "-" & DataStrDigits(Now.Second, 2, True) & "." & DataStrDigits(Now.Millisecond, 3, True) & "_" & DataStr(vintNum))
        fs = New FileStream(strPathFile, FileMode.Create, FileAccess.Write)
        fs.WriteByte(65)
        fs.Close()
    End Sub

    ''' <summary>
    ''' Accepts a message and a stack-trace flag; the other two overloads build their text and call
    ''' this one.
    ''' </summary>
    Friend Sub LogLine(ByVal vstrMsg As String, Optional ByVal vblnIncludeStackTrace As Boolean = False)
    End Sub

    ''' <summary>
    ''' Formats "name line" or "name line: message" without culture-specific grouping, e.g. "frmMain
    ''' 42: text", and passes it on.
    ''' </summary>
    Friend Sub LogLine(ByVal vstrFrm As String, ByVal vintCurLine As Integer, Optional ByVal vstrMsg As String = "", Optional ByVal vblnIncludeStackTrace As Boolean = False)
        If String.IsNullOrEmpty(vstrMsg) Then
            LogLine(vstrFrm & " " & CultStr(vintCurLine, False), vblnIncludeStackTrace)
        Else
            LogLine(vstrFrm & " " & CultStr(vintCurLine, False) & ": " & vstrMsg, vblnIncludeStackTrace)
        End If
    End Sub

    ''' <summary>
    ''' Uses the control's Name as the label for the line.
    ''' </summary>
    Friend Sub LogLine(ByVal vfrm As Control, ByVal vintCurLine As Integer, Optional ByVal vstrMsg As String = "", Optional ByVal vblnIncludeStackTrace As Boolean = False)
        LogLine(vfrm.Name, vintCurLine, vstrMsg, vblnIncludeStackTrace)
    End Sub

    ''' <summary>
    ''' True for every train type except None (-1).
    ''' </summary>
    Friend Function IsValidTrainType(ByVal veintTrainType As genuTT) As Boolean
        Return Not (veintTrainType = genuTT.None)
    End Function

    ''' <summary>
    ''' Turns a stored number into a train type. With vblnAllowTTNone, 0 becomes None; without it,
    ''' both 0 and -1 become the default train type. For example ValidTrainType(0, False) gives
    ''' DefaultTrainType() and ValidTrainType(3) gives Train. Other numbers are cast as they are.
    ''' </summary>
    Friend Function ValidTrainType(ByVal vintTrainTypeNum As Integer, Optional ByVal vblnAllowTTNone As Boolean = True) As genuTT
        Dim eintResult As genuTT
        Try
            If vblnAllowTTNone Then
                If vintTrainTypeNum = 0 Then
                    eintResult = genuTT.None
                Else
                    eintResult = CType(vintTrainTypeNum, genuTT)
                End If
            Else
                If vintTrainTypeNum = 0 Or vintTrainTypeNum = -1 Then
                    eintResult = clsTrainDef.DefaultTrainType()
                Else
                    eintResult = CType(vintTrainTypeNum, genuTT)
                End If
            End If
        Catch ex As Exception
            If vblnAllowTTNone Then
                eintResult = genuTT.None
            Else
                eintResult = clsTrainDef.DefaultTrainType()
            End If
        End Try
        Return eintResult
    End Function

    ''' <summary>
    ''' Both pronunciation views map to the single Pho type; Unknown and any other value fall back
    ''' to Aud.
    ''' </summary>
    Friend Function MedTypeOfMedTypeView(ByVal veintMedTypeView As genuMTView) As genuMT
        Select Case veintMedTypeView
            Case genuMTView.Aud
                Return genuMT.Aud
            Case genuMTView.Pic
                Return genuMT.Pic
            Case genuMTView.Vid
                Return genuMT.Vid
            Case genuMTView.Txt
                Return genuMT.Txt
            Case genuMTView.PhoHAPI
                Return genuMT.Pho
            Case genuMTView.PhoIPA
                Return genuMT.Pho
            Case Else
                Return genuMT.Aud
        End Select
    End Function

    ''' <summary>
    ''' Pho always maps back to PhoHAPI, so PhoIPA -&gt; Pho -&gt; PhoHAPI does not round-trip.
    ''' Unknown falls back to Aud here too.
    ''' </summary>
    Friend Function MedTypeViewOfMedType(ByVal veintMedType As genuMT) As genuMTView
        Select Case veintMedType
            Case genuMT.Aud
                Return genuMTView.Aud
            Case genuMT.Pic
                Return genuMTView.Pic
            Case genuMT.Vid
                Return genuMTView.Vid
            Case genuMT.Txt
                Return genuMTView.Txt
            Case genuMT.Pho
                Return genuMTView.PhoHAPI
            Case Else
                Return genuMTView.Aud
        End Select
    End Function

    ''' <summary>
    ''' Called on case values that no branch handles; its body is empty, so the caller goes on,
    ''' which is why the suffix functions still return "" after it.
    ''' </summary>
    Friend Sub UnexpectedCase(Optional ByVal vstrWhatIsUnexpected As String = "")
    End Sub

    Friend Sub SyntaxError()
    End Sub

    ''' <summary>
    ''' Sends a marked text string to gUserInterface.Resolve and returns the result; it throws if
    ''' gUserInterface has not been built yet.
    ''' </summary>
    Friend Function Ty(ByVal vstrText As String) As String
        Return gUserInterface.Resolve(vstrText)
    End Function

    Friend Sub Ty(ByVal cms As ContextMenuStrip, ByVal ttp As ToolTip, Optional ByVal veintMode As clsUserInterface.menuResolveMode = clsUserInterface.menuResolveMode.FirstTime)
        gUserInterface.Resolve(cms, ttp, veintMode)
    End Sub

    ''' <summary>
    ''' Sets the form's title through clsMonoProblem first and then resolves the texts of its
    ''' controls and tooltips.
    ''' </summary>
    Friend Sub Ty(ByVal frm As Form, ByVal ttp As ToolTip, ByVal veintForm As modForms.genuForm, Optional ByVal vstrTitle As String = "", Optional ByVal veintMode As clsUserInterface.menuResolveMode = clsUserInterface.menuResolveMode.FirstTime)
        clsMonoProblem.FRM_Text_set(frm, vstrTitle)
        gUserInterface.Resolve(frm, ttp, veintForm, veintMode)
    End Sub

    Friend Sub Ty(ByVal uct As UserControl, ByVal ttp As ToolTip, ByVal veintForm As modForms.genuForm, Optional ByVal veintMode As clsUserInterface.menuResolveMode = clsUserInterface.menuResolveMode.FirstTime)
        gUserInterface.Resolve(uct, ttp, veintForm, veintMode)
    End Sub

    ''' <summary>
    ''' Maps a data-file generation to its vocabulary-file extension. V4, V5 and V6 share ".vt4"; V7
    ''' or any unlisted value reaches UnexpectedCase and returns "". For example
    ''' gstrSUFFIX_VT(genuVersion.V2) gives ".vt2".
    ''' </summary>
    Friend Function gstrSUFFIX_VT(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V1
                Return ".voc"
            Case genuVersion.V2
                Return ".vt2"
            Case genuVersion.V3
                Return ".vt3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".vt4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' These three ignore the version and always return the same extension.
    ''' </summary>
    Friend Function gstrSUFFIX_OLD(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Return ".old"
    End Function

    Friend Function gstrSUFFIX_NEW(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Return ".new"
    End Function

    ''' <summary>
    ''' V1 and V2 share ".dat". gstrSUFFIX_MR, gstrSUFFIX_ST and gstrSUFFIX_SE also return ".dt3"
    ''' for V3 and ".dt4" for V4 to V6, so an extension alone does not tell these file kinds apart.
    ''' </summary>
    Friend Function gstrSUFFIX_DT(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V1
                Return ".dat"
            Case genuVersion.V2
                Return ".dat"
            Case genuVersion.V3
                Return ".dt3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".dt4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_HKT(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Return ".hkt"
    End Function

    ''' <summary>
    ''' Starts at V3: V1 and V2 return "" after UnexpectedCase.
    ''' </summary>
    Friend Function gstrSUFFIX_MI(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V3
                Return ".mi3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".mi4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_MD(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V3
                Return ".md3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".md4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Only V4 to V6 are defined; earlier generations return "".
    ''' </summary>
    Friend Function gstrSUFFIX_TF(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".tf4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_TP(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".tp4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Defined from V2 on: ".tro" for V2, ".to3" for V3 and ".to4" for V4 to V6; V1 gives "".
    ''' </summary>
    Friend Function gstrSUFFIX_TO(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V2
                Return ".tro"
            Case genuVersion.V3
                Return ".to3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".to4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_TR(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V2
                Return ".trt"
            Case genuVersion.V3
                Return ".tr3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".tr4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_TT(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V3
                Return ".tt3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".tt4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_TU(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V2
                Return ".tru"
            Case genuVersion.V3
                Return ".tu3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".tu4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_TV(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V2
                Return ".tut"
            Case genuVersion.V3
                Return ".tv3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".tv4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_MR(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V2
                Return ".dat"
            Case genuVersion.V3
                Return ".dt3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".dt4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' For V2 the extension is ".sty", unlike the ".dat" that gstrSUFFIX_MR gives for V2; from V3
    ''' on both share the ".dt" extensions.
    ''' </summary>
    Friend Function gstrSUFFIX_ST(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V2
                Return ".sty"
            Case genuVersion.V3
                Return ".dt3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".dt4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_VP(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V2
                Return ".vp2"
            Case genuVersion.V3
                Return ".vp3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".vp4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_LVX(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".lvx"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_BACKUP(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".backup"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_VC(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V3
                Return ".vc3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".vc4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' V2 uses ".idx", and from V3 the generation digit is at the end, e.g. ".ix3".
    ''' </summary>
    Friend Function gstrSUFFIX_IX(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V2
                Return ".idx"
            Case genuVersion.V3
                Return ".ix3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".ix4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_IH(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".ih4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_SE(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V3
                Return ".dt3"
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".dt4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    Friend Function gstrSUFFIX_TY(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Select Case veintVersion
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                Return ".ty4"
            Case Else
                UnexpectedCase()
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Uses V5, so ".vt4" is removed or added; WithSuffixVT lets the caller pick another
    ''' generation, e.g. ".vt2" for V2.
    ''' </summary>
    Friend Function NoSuffixVTCur(ByVal vstrText As String) As String
        Return NoSuffix(vstrText, gstrSUFFIX_VT(genuVersion.V5), False)
    End Function

    Friend Function WithSuffixVT(ByVal vstrText As String, ByVal veintVersion As genuVersion) As String
        Return WithSuffix(vstrText, gstrSUFFIX_VT(veintVersion))
    End Function

    Friend Function WithSuffixVTCur(ByVal vstrText As String) As String
        Return WithSuffix(vstrText, gstrSUFFIX_VT(genuVersion.V5))
    End Function

    ''' <summary>
    ''' Opens the main window's shared folder dialog, starting at the text box path. The text box
    ''' changes only on OK, so Cancel leaves it as it was; gfrmFrame must exist.
    ''' </summary>
    Friend Sub GetPath(ByVal txtPath As TextBox, Optional ByVal vblnShowNewFolderButton As Boolean = True)
        With gfrmFrame.dlgFolder
            .SelectedPath = txtPath.Text
            .ShowNewFolderButton = vblnShowNewFolderButton
        End With
        If gfrmFrame.dlgFolder.ShowDialog() = DialogResult.OK Then
            txtPath.Text = gfrmFrame.dlgFolder.SelectedPath
        End If
    End Sub

    Friend Sub ShowTime(ByVal vintID As Integer, Optional ByVal vstrMsg As String = "")
    End Sub

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Friend Function EarlyInitializeDone() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The title goes through clsMonoProblem.FRM_Text before it is shown, as the form titles do.
    ''' </summary>
    Friend Function MsgBoxNormal(ByVal vstrPrompt As String, Optional ByVal vmbsButtons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal vstrTitle As String = "") As MsgBoxResult
        Return MsgBox(vstrPrompt, vmbsButtons, clsMonoProblem.FRM_Text(vstrTitle))
    End Function

    ''' <summary>
    ''' Falls back to a message box without a title while any of the three globals is missing, e.g.
    ''' for errors before InitializeGlobals has built them. Otherwise the title is the program title
    ''' that gAccess determines.
    ''' </summary>
    Friend Function MsgBoxWithProgramTitle(ByVal vstrPrompt As String, Optional ByVal vmbsButtons As MsgBoxStyle = MsgBoxStyle.OkOnly) As MsgBoxResult
        If gInstallInfo Is Nothing Or gAccess Is Nothing Or gUserInterface Is Nothing Then
            Return MsgBox(vstrPrompt, vmbsButtons)
        End If
        Return MsgBox(vstrPrompt, vmbsButtons, clsMonoProblem.FRM_Text(gInstallInfo.ProgramTitle(False, False, gAccess)))
    End Function

    ''' <summary>
    ''' Values 0 to 4 are indices into gAddType; None (-1) is not.
    ''' </summary>
    Friend Enum genuAT As Integer
        None = -1
        Giv = 0
        Rig = 1
        Wro = 2
        Inf = 3
        Puz = 4
    End Enum

    ''' <summary>
    ''' Play contexts for audio; several train types appear twice, as separate question (Qu) and
    ''' answer (An) entries. gintN_APM counts the 13 values.
    ''' </summary>
    Friend Enum genuAudioPlayMode As Integer
        View = 0
        Super = 1
        Train = 2
        Connect = 3
        Dictation = 4
        MChoiceQu = 5
        MChoiceAn = 6
        Memo = 7
        SearchQu = 8
        SearchAn = 9
        CrossQu = 10
        CrossAn = 11
        Speak = 12
    End Enum

    Friend Enum genuCT As Integer
        Irrelevant = 0
        QU = 1
        AN = 2
        TR = 3
        MC = 4
        HAPIGiven = 5
        HAPIUser = 6
    End Enum

    Friend Enum genuChapDirStyle As Integer
        Books = 0
        PlusMinus = 1
        PlusMinusFolder = 2
    End Enum

    ''' <summary>
    ''' ErrorMsg shows High and Medium and stays silent for OnlyForDeveloper.
    ''' </summary>
    Friend Enum genuErrorLevel As Integer
        High = 0
        Medium = 1
        OnlyForDeveloper = 2
    End Enum

    ''' <summary>
    ''' Values are not in declaration order: 0 to 7 and 11 to 14 come first, 8 to 10 and 15 to 17 at
    ''' the end, and the negative values are separate. Do not rely on member order or assume the
    ''' values are contiguous.
    ''' </summary>
    Friend Enum genuFT As Integer
        VocID = 0
        VocEntry = 1
        Filter = 2
        Edited_OLD = 3
        Sort = 4
        VocCapt = 5
        DateCreated = 6
        DateChanged = 7
        SelRef = 11
        SelNum = 12
        SelText = 13
        SelAttr = 14
        Age = -1
        FirstLearned = -2
        LastLearned = -3
        Value = -4
        Group = -5
        Num = -6
        RefCont = -7
        Dummy = -8
        RandomVar = -9
        RandomFix = -10
        Book = -11
        TutBox = -12
        TutPos = -13
        Units = -14
        TutNextDate = -15
        Unknown = -100
        V_char = 8
        V_vab = 9
        V_idf = 10
        UserDefined = 15
        UserDefined1 = 16
        UserDefined2 = 17
    End Enum

    Friend Enum genuLearnMode As Integer
        Learn = 0
        Exam = 1
        Traz = 2
    End Enum

    ''' <summary>
    ''' Unknown is -1, so the media types 0 to 4 can serve as indices; genuMTView splits Pho into
    ''' its HAPI and IPA views.
    ''' </summary>
    Friend Enum genuMT As Integer
        Unknown = -1
        Aud = 0
        Pic = 1
        Vid = 2
        Txt = 3
        Pho = 4
    End Enum

    Friend Enum genuMTView As Integer
        Unknown = -1
        Aud = 0
        Pic = 1
        Vid = 2
        Txt = 3
        PhoHAPI = 4
        PhoIPA = 5
    End Enum

    ''' <summary>
    ''' The last two members alias the first two values, so they compare equal to them and match the
    ''' same Case branches.
    ''' </summary>
    Friend Enum genuPublisher As Integer
        LKG = 0
        BrVR = 1
        VR = 2
        WELRONOR = LKG
        FenraRel = BrVR
    End Enum

    ''' <summary>
    ''' Indices of frmOptions' cboPosControl and cboPosQA (top, bottom, left, right).
    ''' </summary>
    Friend Enum genuPosControl As Integer
        Up = 0
        Down = 1
        Left = 2
        Right = 3
    End Enum

    ''' <summary>
    ''' Same index layout as genuPosControl.
    ''' </summary>
    Friend Enum genuPosQA As Integer
        Up = 0
        Down = 1
        Left = 2
        Right = 3
    End Enum

    ''' <summary>
    ''' Indices of cboPosBox: 0 before the controls, 3 after them, in either list.
    ''' </summary>
    Friend Enum genuPosBox As Integer
        Up = 0
        Left = 0
        Down = 3
        Right = 3
    End Enum

    ''' <summary>
    ''' No member has the value 0; ValidTrainType maps a stored 0 to None or to the default type.
    ''' </summary>
    Friend Enum genuTT As Integer
        None = -1
        View = 1
        Super = 2
        Train = 3
        Connect = 4
        Dictation = 5
        MChoice = 6
        Memo = 7
        Search = 8
        Cross = 9
        Speak = 10
        Type = 11
    End Enum

    ''' <summary>
    ''' None is 0 and every failure kind is negative, so a test for a value below 0 catches any open
    ''' error.
    ''' </summary>
    Friend Enum genuVFOpenError As Integer
        None = 0
        NoRead = -1
        NoWrite = -2
        NoEngine = -3
        Other = -4
    End Enum

    ''' <summary>
    ''' Values equal the generation numbers. V7 has no case in the suffix functions, which therefore
    ''' return "" for it.
    ''' </summary>
    Friend Enum genuVersion As Integer
        V1 = 1
        V2 = 2
        V3 = 3
        V4 = 4
        V5 = 5
        V6 = 6
        V7 = 7
    End Enum

End Module
