' Declares the per-instance option fields of clsWinOpt, a subclass of clsOpt, grouped under
' comments that name the option form each block belongs to. No field has an initializer, so each
' starts at its type's default (False, 0, Nothing, Date.MinValue or Color.Empty) until some code
' assigns it. The only constructor passes a fixed list of fourteen integers to the clsOpt
' constructor. Option Strict Off allows implicit narrowing conversions and late binding in this
' file, while Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Partial Class clsWinOpt
    Inherits clsOpt

    ''' <summary>
    ''' In a multi-name declaration the closing As clause applies to every name before it, so all
    ''' three are Boolean; this holds for every comma list in the class.
    ''' </summary>
    Friend mblnMdiFullScreen, mblnMdiNewCont, mblnMdiStatusShow As Boolean
    ''' <summary>
    ''' Private, so unlike the Friend fields around it, only code inside clsWinOpt can read or write
    ''' it.
    ''' </summary>
    Private meintUserLevel_OLD As menuUserLevel_OLD
    Friend mintUserLevelHintShown As Integer

    'frmOpts_AuCompress
    Friend mblnAuCOUseCompressor As Boolean
    ''' <summary>
    ''' The Min and Max values are independent Integer fields with no link between them, so any
    ''' ordering between the two is kept only by the code that assigns them.
    ''' </summary>
    Friend mintAuCOCompIntervalMin_ms, mintAuCOCompIntervalMax_ms As Integer
    ''' <summary>
    ''' Single holds about seven significant decimal digits, so a Double assigned here can come back
    ''' slightly rounded.
    ''' </summary>
    Friend msngAuCOCompThreshold, msngAuCOCompRatio As Single
    Friend mblnAuCOUseNormalizer As Boolean
    ''' <summary>
    ''' These three Singles hold 0 until something assigns them, so reading them first gives zeros
    ''' rather than working values.
    ''' </summary>
    Friend msngAuCONormNewRMS, msngAuCONormLimitTolerance, msngAuCONormLimitMin As Single


    'frmOpts_AuCuts
    Friend mblnAuCuViewWavBitsInfo, mblnAuCuViewShortcuts As Boolean
    Friend mblnAuCuViewPeak, mblnAuCuViewOscillation, mblnAuCuViewWavBitsOverview As Boolean
    Friend msngAuCuGateOpenHeight As Single
    ''' <summary>
    ''' The open-gate width, begin and end are plain Integers with no bounds, so negative or
    ''' reversed values can be stored.
    ''' </summary>
    Friend mintAuCuGateOpenWidth_ms, mintAuCuGateOpenBegin_ms, mintAuCuGateOpenEnd_ms As Integer
    Friend msngAuCuGateCloseHeight As Single
    ''' <summary>
    ''' This mirrors the open-gate set above in separate fields; changing one set leaves the other
    ''' untouched.
    ''' </summary>
    Friend mintAuCuGateCloseWidth_ms, mintAuCuGateCloseBegin_ms, mintAuCuGateCloseEnd_ms As Integer


    'frmOpts_AudioConv
    Friend mstrAuCIDestFile, mstrAuCIArtist, mstrAuCIComment, mstrAuCICopyright, mstrAuCISoftware As String
    Friend mblnAuCISetFileDate As Boolean
    ''' <summary>
    ''' The date and time is kept as a String, not a Date, so it is only parsed where it is read,
    ''' and it stays Nothing while unassigned.
    ''' </summary>
    Friend mstrAuCIDateTime As String


    'frmOpts_AudioListData
    Friend mstrAuDaISOLang, mstrAuDaYear, mstrAuDaSpeaker, mstrAuDaSex, mstrAuDaCopyright As String
    Friend mstrAuDaAdd1, mstrAuDaAdd2, mstrAuDaAdd3 As String
    Friend mblnAuDaSaveOldFolderFile As Boolean
    ''' <summary>
    ''' Friend despite the _OLD suffix, so code anywhere in the assembly can still reach it.
    ''' </summary>
    Friend mstrAuDaDestPath_OLD As String


    'frmOpts_AudioListLRC
    Friend mstrAuLiLang, mstrAuLiVFile As String
    ''' <summary>
    ''' The Wrd line and the Phr line below declare matching sets of five Booleans with the same
    ''' suffixes; they are separate storage, so setting a Wrd flag leaves its Phr counterpart as it
    ''' was.
    ''' </summary>
    Friend mblnAuLiWrdLinNormal, mblnAuLiWrdGap, mblnAuLiWrdLinForm, mblnAuLiWrdLinComment, mblnAuLiWrdAddInfo As Boolean
    Friend mblnAuLiPhrLinNormal, mblnAuLiPhrGap, mblnAuLiPhrLinForm, mblnAuLiPhrLinComment, mblnAuLiPhrAddInfo As Boolean
    Friend mblnAuLiSeparateWrdAndPhr, mblnAuLiSeparateMaleAndFemale As Boolean
    ''' <summary>
    ''' Nothing here bounds these counts, so zero or negative values can be stored.
    ''' </summary>
    Friend mintAuLiWrdsPerList, mintAuLiPhrsPerList As Integer
    Friend mblnAuLiUseAudioLists, mblnAuLiUseAudioPCM As Boolean
    ''' <summary>
    ''' Four independent Booleans; any rule that only some combinations may be True is not kept by
    ''' these declarations.
    ''' </summary>
    Friend mblnAuLiUseMedCollInstalled, mblnAuLiUseMedCollCommon, mblnAuLiUseMedCollPrivate, mblnAuLiUseDatabase As Boolean
    Friend mstrAuLiDatabasePath_OLD As String


    'frmOpts_AudioManag
    Friend mblnAuMaPublic As Boolean
    Friend mstrAuMaLang As String
    Friend mintAuMaFilter As Integer
    Friend mstrAuMaServerPath As String


    'frmOpts_AudioPrint
    Friend mblnAuPrLandscape As Boolean
    ''' <summary>
    ''' An Integer column count with no lower bound; it starts at 0.
    ''' </summary>
    Friend mintAuPrNColumns As Integer
    Friend msngAuPrFontSizeTitle, msngAuPrFontSizeText, msngAuPrParAddText As Single
    Friend mblnAuPrDrawMarks As Boolean


    'frmOpts_Accounts
    Friend mblnAccoOverwrite As Boolean
    ''' <summary>
    ''' All three Strings start as Nothing, not as empty text, so a call on one of them before
    ''' assignment throws NullReferenceException.
    ''' </summary>
    Friend mstrAccoLocalGroup, mstrAccoRemoteGroup, mstrAccoRemotePath As String


    'frmOpts_Colors
    Friend mblnColoShowRGB, mblnColoShowHSB, mblnColoIgnoreBlack, mblnColoSortByHue, mblnColoChangeIdenticalColors, mblnColoAutoExample As Boolean
    Friend mstrColoCategory As String
    Friend mstrColoTransferFile As String


    'frmOpts_Compile
    Friend mstrCompileMediaStandardFile As String


    'frmOpts_Convert1
    Friend mblnConv1Private, mblnConv1Results, mblnConv1ShowOptions, mblnConv1SepAt(2) As Boolean
    Friend mblnConv1NoSepInBrack As Boolean
    Friend mblnConv1User, mblnConv1LearnGiven, mblnConv1LearnOwn, mblnConv1Printer As Boolean
    ''' <summary>
    ''' Each of these is a two-element Boolean array with indexes 0 and 1, because a VB array bound
    ''' gives the highest index, not the count.
    ''' </summary>
    Friend mblnConv1Folder(1), mblnConv1FolderMove(1) As Boolean
    ''' <summary>
    ''' Short is 16-bit, so it accepts only -32768 to 32767; a larger value assigned under Option
    ''' Strict Off throws OverflowException at run time.
    ''' </summary>
    Friend mshoConv1LearnHelp As Short
    Friend mstrConv1DirMain, mstrConv1DirVoc As String


    'frmOpts_Convert2
    Friend mblnConv2VocPrivateVF, mblnConv2PublicVF, mblnConv2PublicMedia, mblnConv2PublicData As Boolean
    ''' <summary>
    ''' The Convert2 to Convert5 blocks declare parallel fields with matching suffixes; each block
    ''' is its own storage, so a value in one block is not seen through another.
    ''' </summary>
    Friend mblnConv2PrivateVF, mblnConv2PrivateMedia, mblnConv2PrivateTraining, mblnConv2PrivateData, mblnConv2PrivateText As Boolean
    Friend mblnConv2RemoveOldAudPhoData, mblnConv2RemoveOldAudPhoVF As Boolean
    ''' <summary>
    ''' The two media-action values are Integers with no range tied to them here.
    ''' </summary>
    Friend mintConv2PublicMediaAction, mintConv2PrivateMediaAction As Integer
    Friend mstrConv2DirMain, mstrConv2DirVoc As String
    Friend mstrConv2Accounts As String


    'frmOpts_Convert3
    Friend mblnConv3VocPrivateVF, mblnConv3InstalledVF, mblnConv3InstalledMedia, mblnConv3InstalledData As Boolean
    ''' <summary>
    ''' Convert3 adds Installed fields that Convert2 lacks, so the blocks do not line up one for
    ''' one.
    ''' </summary>
    Friend mblnConv3PublicVF, mblnConv3PublicMedia, mblnConv3PublicData As Boolean
    Friend mblnConv3PrivateVF, mblnConv3PrivateMedia, mblnConv3PrivateData, mblnConv3PrivateTraining As Boolean
    Friend mintConv3InstalledMediaAction, mintConv3PublicMediaAction, mintConv3PrivateMediaAction As Integer
    Friend mstrConv3DirMain, mstrConv3DirVoc As String
    Friend mstrConv3Accounts As String


    'frmOpts_Convert4
    Friend mblnConv4VocPrivateVF, mblnConv4InstalledVF, mblnConv4InstalledMedia, mblnConv4InstalledData As Boolean
    Friend mblnConv4PublicVF, mblnConv4PublicMedia, mblnConv4PublicData As Boolean
    Friend mblnConv4PrivateVF, mblnConv4PrivateMedia, mblnConv4PrivateData, mblnConv4PrivateTraining As Boolean
    Friend mintConv4InstalledMediaAction, mintConv4PublicMediaAction, mintConv4PrivateMediaAction As Integer
    Friend mstrConv4DirMain, mstrConv4DirVoc As String
    Friend mstrConv4Accounts As String


    'frmOpts_Convert5
    Friend mblnConv5VocPrivateVF, mblnConv5InstalledVF, mblnConv5InstalledMedia, mblnConv5InstalledData As Boolean
    Friend mblnConv5PublicVF, mblnConv5PublicMedia, mblnConv5PublicData As Boolean
    Friend mblnConv5PrivateVF, mblnConv5PrivateMedia, mblnConv5PrivateData, mblnConv5PrivateTraining As Boolean
    Friend mintConv5InstalledMediaAction, mintConv5PublicMediaAction, mintConv5PrivateMediaAction As Integer
    Friend mstrConv5DirMain, mstrConv5DirVoc As String
    Friend mstrConv5Accounts As String


    ''' <summary>
    ''' Each of these nine Boolean arrays has bound 1, giving two elements (0 and 1); only
    ''' mblnCrwdShowMistakes lacks the _OLD suffix.
    ''' </summary>
    Friend mblnCrwdOptionsShow_OLD(1), mblnCrwdUseAll_OLD(1), mblnCrwdFillField_OLD(1), mblnCrwdCapitals_OLD(1), mblnCrwdReverse_OLD(1), mblnCrwdStyleSens_OLD(1), mblnCrwdAllowTwins_OLD(1), mblnCrwdCutComma_OLD(1), mblnCrwdShowMistakes(1) As Boolean
    ''' <summary>
    ''' Six Short arrays, each two elements long; mshoCrwdTextPos, mshoCrwdTextSize and
    ''' mshoCrwdFontSize lack the _OLD suffix.
    ''' </summary>
    Friend mshoCrwdType_OLD(1), mshoCrwdFieldSizeX_OLD(1), mshoCrwdFieldSizeY_OLD(1), mshoCrwdTextPos(1), mshoCrwdTextSize(1), mshoCrwdFontSize(1) As Short
    ''' <summary>
    ''' From here through the border strings, the Crwd fields are Private scalars rather than Friend
    ''' arrays, so only code inside clsWinOpt can use them.
    ''' </summary>
    Private mblnCrwdMaximum_OLD, mblnCrwdPortrait_OLD, mblnCrwdLandscape_OLD, mblnCrwdLine_OLD As Boolean
    Private mshoCrwdContent_OLD, mshoCrwdBlacks_OLD, mshoCrwdNumFields_OLD, mshoCrwdSearchLetters_OLD, mshoCrwdSearchMarks_OLD, mshoCrwdHatchLines_OLD As Short
    Private mshoCrwdCols_OLD, mshoCrwdSearchText_OLD As Short
    Private msngCrwdWidth_OLD, msngCrwdHeight_OLD, msngCrwdFontSize_OLD, msngCrwdRowDist_OLD As Single
    Private msngCrwdBrdLeft_OLD, msngCrwdBrdRight_OLD, msngCrwdBrdUp_OLD, msngCrwdBrdDown_OLD As Single
    Private mstrCrwdBorderSolid_OLD, mstrCrwdBorderSoft_OLD, mstrCrwdHatch_OLD As String


    'frmOpts_Edit
    Friend mblnEditPlayBackRecording, mblnEditNoOverWriteCheck, mblnEditShowImmediately, mblnEditInsertFont, mblnEditCorrectSGreek, mblnEditCorrectSHebrew As Boolean
    Friend mblnEditCompressSave, mblnEditApplyFilter, mblnEditEmpty As Boolean
    ''' <summary>
    ''' _OLD and current flags share one declaration and are all Boolean; the suffix changes nothing
    ''' about their type or access.
    ''' </summary>
    Friend mblnEditWrd1, mblnEditVok2_OLD, mblnEditPhr1, mblnEditAdd1, mblnEditAdd2_OLD, mblnEditView1, mblnEditView2_OLD, mblnEditMed1, mblnEditMed2_OLD, mblnEditStudio As Boolean
    Friend mblnEditTab As Boolean
    Friend mblnEditSearch, mblnEditAutoComma, mblnEditShowSep As Boolean
    Friend mblnEditViewWithRigWro, mblnEditViewWithInf, mblnEditViewWithPuz, mblnEditViewWithAutoTextRigPuz, mblnEditViewWithMed, mblnEditViewWithIPA, mblnEditViewRefreshPerm As Boolean
    Friend mblnEditDelEmptyEntries As Boolean
    ''' <summary>
    ''' Six line and layout values, all Short and all starting at 0.
    ''' </summary>
    Friend mshoEditLayoutWrd, mshoEditLayoutPhr, mshoEditWrdLines, mshoEditPhrLines, mshoEditAddLines, mshoEditTabLines As Short
    Friend mshoEditDbgFontSize As Short
    Friend mintEditPasteImageName As Integer
    ''' <summary>
    ''' Like the other Single factors below, this starts at 0, so a multiplication by it before
    ''' assignment gives 0.
    ''' </summary>
    Friend msngEditDisplaySizeFac As Single
    Friend msngEditRtfHeightFac, msngEditExpMin, msngEditExpMax As Single
    Friend mblnEditAdjustPhrYPos As Boolean
    Friend mblnEditTransferCatEntries As Boolean
    Friend mstrTablStandardFile As String


    'frmOpts_Exam
    'frmOpts_Filters


    'frmOpts_Files
    Friend mblnViewFiDbCols, mblnViewResultsValue As Boolean
    Friend mblnViewResultsFirstLearned, mblnViewResultsLastLearned, mblnViewResultsAge, mblnViewResultsUnits, mblnViewResultsTutBox, mblnViewResultsBook As Boolean


    'frmOpts_Hall
    Friend mshoHallHallOfFame As Short


    'frmOpts_Hints
    Friend mblnBlockAutoHints As Boolean
    Friend mstrHintSeen, mstrHintAuto As String


    'frmOpts_Import
    Friend mblnDictOptions As Boolean
    Friend mblnDictAbbrev, mblnDictCapitals, mblnDictShowEnterToVoc As Boolean
    ''' <summary>
    ''' A two-element Boolean array, indexes 0 and 1.
    ''' </summary>
    Friend mblnDictMeanSent(1) As Boolean
    Friend mblnDictPhraseSingle, mblnDictNoTwins, mblnDictEnterAdd, mblnDictEnterMedRef, mblnDictEnterMedFile, mblnDictApprox As Boolean
    Friend mblnDictMedSymbol, mblnDictTextSource As Boolean
    ''' <summary>
    ''' Three Short arrays of two elements each; for example mshoDictGroup(1) is the last valid slot
    ''' and mshoDictGroup(2) throws IndexOutOfRangeException.
    ''' </summary>
    Friend mshoDictGroup(1), mshoDictMaxGroup(1), mshoDictMaxSum(1) As Short
    Friend mshoDictRtfFontSize As Short
    Friend mshoDictMedPlay As Short
    Friend mintDictFocusAfterSearch As Integer
    Friend mstrDictFileSort, mstrDictFileSelect, mstrDictFolderFont As String


    'frmOpts_ImportEntries1
    Friend mblnDictEnterEnglishTo, mblnDictEnterRomanceArticles, mblnDictEnterGermanArticles As Boolean
    Friend mblnDictGuessGapsLang1, mblnDictGuessGapsLang2 As Boolean

    'frmOpts_ImportEntries2
    Friend mblnDictEnterPOS, mblnDictSepParForSemicolon, mblnDictSepParForComma As Boolean
    ''' <summary>
    ''' Three Integer settings with no range given here.
    ''' </summary>
    Friend mintDictEnterConjPatterns, mintDictEnterGrammarHints, mintDictEnterForms As Integer


    'frmOpts_Info
    'frmOpts_Play


    'frmOpts_Print
    'frmOpts_PrintCross
    'frmOpts_PrintLearn
    'frmOpts_PrintList
    'frmOpts_PrintOptions
    'frmOpts_PrintSearch
    'frmOpts_PrintSelect
    'frmOpts_PrintTest


    'frmOpts_PCEvalua
    Friend mblnEvalShowOptions As Boolean
    Friend mblnEvalMisTimeCorrected, mblnEvalThisPrevCorrected, mblnEvalMisTimeCorrected2 As Boolean
    ''' <summary>
    ''' Each of these three Short arrays has bound 20, so 21 elements indexed 0 through 20;
    ''' mshoEvalWeight(20) is valid and mshoEvalWeight(21) throws IndexOutOfRangeException.
    ''' </summary>
    Friend mshoEvalMisTime(20), mshoEvalThisPrev(20), mshoEvalWeight(20) As Short


    'frmOpts_PCExport
    Friend mblnExDbNewFile As Boolean
    Friend mblnExDbPrivate As Boolean
    Friend mblnExDbvFile As Boolean
    Friend mblnExDbNoDoubleCat, mblnExDbNoDoubleVoc As Boolean
    Friend mblnExDbExportFiTab As Boolean
    ''' <summary>
    ''' Two Short values declared together; both start at 0.
    ''' </summary>
    Friend mshoExDbStyle, mshoExDbCat As Short
    Friend mstrExDbStandardFile As String
    Friend mstrExSwStandardFile As String


    'frmOpts_PCFilter
    Friend mblnFInfPrivate As Boolean
    Friend mstrFInfTrainType, mstrFInfTrainCont As String
    ''' <summary>
    ''' Eleven String slots, indexes 0 to 10, each Nothing until assigned.
    ''' </summary>
    Friend mstrFInfMedFolder(10) As String
    Friend mstrFInfCategory As String
    'frmOpts_Filters


    'frmOpts_FImp400
    'frmOpts_FExp400
    '(siehe frmOpts_AudioListData)


    Friend mblnFiltFilterCount, mblnFiltStatsLeft As Boolean
    Friend mblnFiltValFromLearned As Boolean
    Friend mblnFiltChapUnderline As Boolean
    Friend mblnFiltShowId As Boolean
    Friend mshoFiltFilterTab As Short
    ''' <summary>
    ''' Bound 4, so five elements, while meintFiltStatColType below has bound 5 and six elements;
    ''' index 5 exists only in the Friend array.
    ''' </summary>
    Private meintFiltStatColType_OLD(4) As clsChapDirs.menuStatColType
    Friend meintFiltStatColType(5) As clsChapDirs.menuStatColType
    Friend mshoFiltColorScale As Short
    Friend mshoFiltFurtherFilter_OLD As Short
    Friend mshoFiltDirStyleSizeAdd As Short
    ''' <summary>
    ''' Two Integers next to mshoFiltFurtherFilter_OLD, which is a Short; a value moved from this
    ''' Integer into that Short overflows if it is above 32767.
    ''' </summary>
    Friend mintFiltLimit, mintFiltFurtherFilter As Integer


    'frmOpts_ImportExcel
    Friend mstrImportExcelPath, mstrImportXMLPath, mstrExportXMLPath, mstrImportPremiumPath As String


    'frmOpts_ImportText
    'frmOpts_ISelect
    'frmOpts_IWebNews
    'frmOpts_IWebOptions
    'frmOpts_IWebSearch
    'frmOpts_IWebShare
    Friend mblnIWebNewsAuto, mblnIWebFilterNew, mblnIWebFilterDate, mblnIWebPrivate, mblnIWebSubmitAllow, mblnIWebSubmitAllowAsked As Boolean
    ''' <summary>
    ''' Bound 3, so four Short elements, indexes 0 to 3.
    ''' </summary>
    Friend mshoIWebSortWeb(3) As Short
    ''' <summary>
    ''' The _OLD date values are Singles while the matching fields below are Dates, so moving a
    ''' value between them needs an explicit conversion.
    ''' </summary>
    Friend msngIWebNewsDate_OLD As Single
    Friend msngIWebDate_OLD As Single
    ''' <summary>
    ''' Date fields start at Date.MinValue, so an unassigned one compares earlier than any date that
    ''' has been set.
    ''' </summary>
    Friend mdtmIWebNewsDate As Date
    Friend mdtmIWebDate As Date
    ''' <summary>
    ''' Strings start as Nothing until assigned.
    ''' </summary>
    Friend mstrIWebFolderSelection As String
    Friend mstrIWebGroup As String
    'frmOpts_IWebUpload


    'frmOpts_Learning
    'frmOpts_List


    'frmOpts_Print


    'frmOpts_UserInformation
    Friend mblnUInfWeekly As Boolean
    ''' <summary>
    ''' Four Short settings over these two lines, all starting at 0.
    ''' </summary>
    Friend mshoUInfStatistic, mshoUInfYAxis As Short
    Friend mshoUInfGraphType, mshoUInfPeriod As Short


    'frmOpts_WiKideASup
    'frmOpts_WordForms
    'frmOpts_WordGroups


    'frmOpts_MediaAu
    Friend mblnMediAudioShowOpt_OLD As Boolean
    Friend mblnMediBold, mblnMediItalic, mblnMediUnderline, mblnMediStrikeThru, mblnMediBullet As Boolean
    ''' <summary>
    ''' Bound 10, so eleven Short elements, indexes 0 to 10.
    ''' </summary>
    Friend mshoMediRepCopyRef(10) As Short
    Friend mshoMediPattern, mshoMediStyle, mshoMediAlign As Short
    ''' <summary>
    ''' An Integer colour value, while mcolMediColor below is a Color structure; the two are
    ''' separate fields and neither updates the other.
    ''' </summary>
    Friend mintMediColor_OLD As Integer
    Friend msngMediSize As Single
    Friend mstrMediWavFindLang As String
    ''' <summary>
    ''' Color is a structure, so while unassigned it is Color.Empty rather than Nothing, and its
    ''' IsEmpty property tells that case apart.
    ''' </summary>
    Friend mcolMediColor As Color
    ''' <summary>
    ''' Four Integer recording settings; no enumeration restricts their values here.
    ''' </summary>
    Friend mintMediRecordEnd, mintMediRecordCut, mintMediRecordNormalize, mintMediRecordingFormat As Integer
    Friend mblnMediPlayBackRecording, mblnMediMoveMarkAfterRecord, mblnMediAutoStartRecording, mblnMediPlayBackOld As Boolean
    Friend msngMediRecordNoise_OLD As Single
    ''' <summary>
    ''' A Boolean _OLD flag next to the Short mshoMediOscStyle; the Short can hold more than the two
    ''' states a Boolean can.
    ''' </summary>
    Friend mblnMediOscStyleLine_OLD As Boolean
    Friend mshoMediOscStyle As Short
    Friend mblnMediShowXAxis, mblnMediShowDuration, mblnMediShowManual, mblnMediSoundFromFil As Boolean
    Friend mstrMediMicrophone As String
    Friend msngMediNoise As Single
    ''' <summary>
    ''' Starts at Date.MinValue, so code can compare against that value to see whether a time has
    ''' been set.
    ''' </summary>
    Friend mdtmMediNoiseRecorded As Date
    ''' <summary>
    ''' Declared Single, unlike the Integer gate widths of the AuCuts block, so it can hold
    ''' fractional values.
    ''' </summary>
    Friend msngMediGateCloseWidth As Single


    'frmOpts_MediaAC
    Private mstrMCCoLang, mstrMCCoSourceVF As String
    ''' <summary>
    ''' Among the MCCo fields only mstrMCCoServerPath is Friend; all the others are Private to
    ''' clsWinOpt.
    ''' </summary>
    Private mblnMCCoWrdLinNormal, mblnMCCoWrdGap, mblnMCCoWrdLinForm, mblnMCCoWrdLinComment, mblnMCCoWrdAddInfo As Boolean
    Private mblnMCCoPhrLinNormal, mblnMCCoPhrGap, mblnMCCoPhrLinForm, mblnMCCoPhrLinComment, mblnMCCoPhrAddInfo As Boolean
    Private mblnMCCoSeparateWrdAndPhr, mblnMCCoUseRigForEndings, mblnMCCoIgnoreIdentical, mblnMCCoIgnoreSimilar, mblnMCCoIgnore As Boolean
    Private mblnMCCoDestFileNew, mblnMCCoVFNewSuffix, mblnMCCoConvertAudio, mblnMCCoAudioCut, mblnMCCoAudioNormalize, mblnMCCoAudioCompress As Boolean
    ''' <summary>
    ''' Seven Integer selectors declared together, each starting at 0.
    ''' </summary>
    Private mintMCCoMedType, mintMCCoSource, mintMCCoVersion, mintMCCoProductType, mintMCCoProduct, mintMCCoConvertAudioFormat, mintMCCoFilter As Integer
    Private mstrMCCoMedPath, mstrMCCoSourceMedColl, mstrMCCoIgnore, mstrMCCoDestFileNew, mstrMCCoDestFileAppend, mstrMCCoVFNewSuffix As String
    Friend mstrMCCoServerPath As String
    Private mblnMCCoSourceMedCollFilter, mblnMCCoFilterTextMin, mblnMCCoFilterTextMax, mblnMCCoFilterDateMin, mblnMCCoFilterDateMax As Boolean
    ''' <summary>
    ''' Eight Integer filter and destination values; none is bound to a range here.
    ''' </summary>
    Private mintMCCoFilterText, mintMCCoFilterTested, mintMCCoFilterDeleted, mintMCCoFilterBookmark, mintMCCoDestEntrySetDate, mintMCCoDestEntrySetTested, mintMCCoDestEntrySetDeleted, mintMCCoDestEntrySetBookmark As Integer
    ''' <summary>
    ''' Both filter dates start at Date.MinValue, so an unassigned minimum lets every date through
    ''' and an unassigned maximum lets none through, if they are compared directly.
    ''' </summary>
    Private mdtmMCCoFilterDateMin, mdtmMCCoFilterDateMax As Date
    Private mstrMCCoFilterTextMin, mstrMCCoFilterTextMax As String
    Private mintMCCoDestFileNewLocation As Integer
    'frmOpts_MediaCD


    'frmOpts_MediaEd
    Private mstrMCEdMediaColls As String
    ''' <summary>
    ''' Every MCEd field is Private, so only code inside clsWinOpt can reach them.
    ''' </summary>
    Private mintMCEdSort_1, mintMCEdSort_2, mintMCEdSort_3, mintMCEdFilterStatus, mintMCEdFilterBookmark As Integer
    Private mblnMCEdAutoPlay, mblnMCEdAutoCheck As Boolean
    Private mstrMCEdLang As String
    Private mintMCEdMedType As Integer
    Private mblnMCEdNormalizeWAV As Boolean


    'frmOpts_MedVideoPaint
    Friend mintMedSFrmPos(4) As Integer


    'frmOpts_MemoGetInfo
    Friend mshoMemoPref, mshoMemoBlocks, mshoMemoOrder, mshoMemoTextHeightPerc, mshoMemoCardStyle As Short


    'frmOpts_MemoLoadFolder


    'frmOpts_MemoStyles
    Friend mstrMemoWmfChoice(1) As String


    'frmOpts_Multi


    'frmOpts_Highlight
    Friend mblnOptHighlight As Boolean


    'frmOpts_MusicHAPI
    Friend mshoOptHapiLangEdit As Short


    'frmOpts_OptsMusicImpor
    Friend mstrOptsMusicImportPath As String


    'frmOpts_PrCaSel
    Friend mstrPrCaStandardFile As String


    'frmOpts_PrCaIdFi
    Friend mblnPrCiOneByOne As Boolean


    'frmOpts_PrCrossword
    Friend mstrPrintCrossStandardFile, mstrPrintSearchStandardFile, mstrPrintDocResultsStandardFile As String


    'frmOpts_PrLiSource
    Friend mstrPrLiStandardFile As String


    'frmOpts_SmartAudio
    Friend mintSmAuFileNum As Integer
    ''' <summary>
    ''' Five path and file Strings, all Nothing until assigned.
    ''' </summary>
    Friend mstrSmAuPathMP3, mstrSmAuPathWAV, mstrSmAuPathTXT, mstrSmAuPathLRC, mstrSmartAudioStandardFile As String
    Friend mblnSmAIShowMP3Compression As Boolean


    'frmOpt_SmartMobile
    Friend mintSmMoFileNum As Integer
    ''' <summary>
    ''' Three Strings, Nothing until assigned.
    ''' </summary>
    Friend mstrSmMoPathPIC, mstrSmMoPathVID, mstrSmartMobileStandardFile As String


    'frmOpts_TextExImportSt
    Friend mstrTextImportPath, mstrTextExportPath As String
    ''' <summary>
    ''' The import and export standard-file Strings are independent of the path Strings above.
    ''' </summary>
    Friend mstrTextImportStandardFile, mstrTextExportStandardFile As String


    'frmOpts_Timer


    'frmOpts_TuMoReset
    Friend meintTuMoModel As clsTutorial.menuModel


    'frmOpts_TuMoSyste-La


    'frmOpts_TuMoSyste-Un


    'frmOpts_TuStartTest
    'frmOpts_TutorialReset


    'frmOpts_TuStudPlan
    Friend mblnTuStTodayPlanKeep, mblnTuStThrowBackEndDate, mblnTuStThrowBackVocsPerDay, mblnTuStThrowBackLeitner As Boolean
    ''' <summary>
    ''' Six Short plan values; nothing here keeps RefuseMin at or below RefuseMax.
    ''' </summary>
    Friend mshoTuStVocsPerDayInd, mshoTuStVocsPerDay, mshoTuStAcceptInd, mshoTuStAccept, mshoTuStRefuseMin, mshoTuStRefuseMax As Short
    Friend mshoTuStSys, mshoTuStCboTutPic, mshoTuStLstTutPic As Short
    ''' <summary>
    ''' Nothing until assigned.
    ''' </summary>
    Friend mstrTuStPicImportPath As String


    'frmOpts_TuUnits
    Friend mblnTuUnShowTutSys As Boolean
    ''' <summary>
    ''' Each TuUn flag is declared on its own line, but they are ordinary Boolean fields like the
    ''' comma lists above.
    ''' </summary>
    Friend mblnTuUnShowChapDir As Boolean
    Friend mblnTuUnGroupByTutBox As Boolean
    Friend mblnTuUnGroupByChapters As Boolean
    Friend mblnTuUnIncludeNewVocs As Boolean
    Friend mblnTuUnSetLearnSys As Boolean
    Friend mblnTuUnFillWithLearnedVocs As Boolean
    ''' <summary>
    ''' An Integer among the Booleans; it starts at 0.
    ''' </summary>
    Friend mintTuUnChapDirOpen As Integer
    Friend mblnTuUnShowStatus As Boolean
    Friend mblnTuUnShowPlanDif As Boolean
    Friend mblnTuUnShowRemainingDays As Boolean
    Friend mblnTuUnShowRemarks As Boolean
    Friend mblnTuUnShowBlinkingNames As Boolean
    ''' <summary>
    ''' An Integer size with no bound, so 0 and negative values are storable.
    ''' </summary>
    Friend mintTuUnSuggestTutUnitSize As Integer


    'frmOpts_UpLoadServer
    Friend mblnUpLoShowHistory As Boolean


    'frmOpts_WikiUpload
    Friend mstrWiUpWikiForNewFiles As String
    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Friend mblnWiUpAutoClose As Boolean


    ''' <summary>
    ''' Friend, so only code in the same assembly can create a clsWinOpt.
    ''' </summary>
    Friend Sub New()
        ' A VB constructor must call the base constructor as its first statement; the same
        ' fourteen literal integers go to clsOpt on every construction, so every instance starts
        ' from the same base arguments.
        MyBase.New(1, 334, 0, 219, 68, 1, 0, 38, 0, 5, 0, 0, 127, 0)
    End Sub
End Class
