' Loads hard-coded default values into the option fields of clsWinOpt, with one SetPrefs method
' per preference area such as audio lists, version conversion, crossword printing, dictionary,
' media recording and tutor planning. Each method only assigns fields declared elsewhere in the
' class, and none of them calls another, so any single area can be reset on its own. A few
' defaults are computed when the method runs: install paths come from clsInstallInfo per
' genuVersion, two values depend on gAccess, and the hint flags depend on clsHelp.AskConvertTopic.
' A read-only property at the end exposes the filter color-scale value.
Option Strict Off
Option Explicit On

Partial Friend Class clsWinOpt
	Inherits clsOpt
	
	''' <summary>
	''' Resets the audio-cut metadata to blanks and turns off setting the file date. The
	''' destination-file name is the only text given a non-empty default, and it comes from a Ty
	''' call rather than a literal.
	''' </summary>
	Friend Sub SetPrefsAudioCutInfo()
		
		mstrAuCIDestFile = Ty("alle§06922§") 'Szenario und Stufe
		mstrAuCIArtist = ""
		mstrAuCIComment = ""
		mstrAuCICopyright = ""
		mstrAuCISoftware = ""
		mblnAuCISetFileDate = False
		mstrAuCIDateTime = ""
		
	End Sub
	
	''' <summary>
	''' Clears every audio-database text field. Keeping the old folder file is the one flag switched
	''' on, so a reset does not discard the previous location setting.
	''' </summary>
	Friend Sub SetPrefsAudioDatabase()
		
		mstrAuDaYear = ""
		mstrAuDaSpeaker = ""
		mstrAuDaSex = ""
		mstrAuDaCopyright = ""
		mstrAuDaAdd1 = ""
		mstrAuDaAdd2 = ""
		mstrAuDaAdd3 = ""
		mblnAuDaSaveOldFolderFile = True
		mstrAuDaDestPath_OLD = ""
		
	End Sub
	
	''' <summary>
	''' Word and phrase output use the same five flags: normal line, gap and form on, comment and
	''' additional info off. SetPrefsMediaCompose repeats this pattern for its own fields.
	''' </summary>
	Friend Sub SetPrefsAudioList()
		
		mstrAuLiLang = ""
		mstrAuLiVFile = ""
		
		mblnAuLiWrdLinNormal = True
		mblnAuLiWrdGap = True
		mblnAuLiWrdLinForm = True
		mblnAuLiWrdLinComment = False
		mblnAuLiWrdAddInfo = False
		
		mblnAuLiPhrLinNormal = True
		mblnAuLiPhrGap = True
		mblnAuLiPhrLinForm = True
		mblnAuLiPhrLinComment = False
		mblnAuLiPhrAddInfo = False
		
		' Words and phrases go to separate lists by default, while speakers of both sexes are kept
		' together.
		mblnAuLiSeparateWrdAndPhr = True
		mblnAuLiSeparateMaleAndFemale = False
		
		' List size caps. A source of 2600 words would fill three word lists (1000, 1000, 600),
		' and 600 phrases would fill three phrase lists (250, 250, 100).
		mintAuLiWrdsPerList = 1000
		mintAuLiPhrsPerList = 250
		mblnAuLiUseAudioLists = True
		mblnAuLiUseAudioPCM = True
		
		' Of the source switches, only the database is on; the installed, common and private media
		' collections all start off.
		mblnAuLiUseMedCollInstalled = False
		mblnAuLiUseMedCollCommon = False
		mblnAuLiUseMedCollPrivate = False
		mblnAuLiUseDatabase = True
		
		mstrAuLiDatabasePath_OLD = ""
		
	End Sub
	
	''' <summary>
	''' Starts in public mode with no language, filter 0 and no server path.
	''' </summary>
	Friend Sub SetPrefsAudioMain()
		
		mblnAuMaPublic = True
		mstrAuMaLang = ""
		mintAuMaFilter = 0
		mstrAuMaServerPath = ""
		
	End Sub
	
	''' <summary>
	''' Portrait layout in two columns. The text font (13) is set larger than the title font (12),
	''' and 0.3 is added per paragraph.
	''' </summary>
	Friend Sub SetPrefsAudioPrint()
		
		mblnAuPrLandscape = False
		mintAuPrNColumns = 2
		msngAuPrFontSizeTitle = 12
		msngAuPrFontSizeText = 13
		msngAuPrParAddText = 0.3
		mblnAuPrDrawMarks = True
		
	End Sub
	
	Friend Sub SetPrefsCompileMedia()
		
		mstrCompileMediaStandardFile = "" 'Kennung der letzten Datei
		
	End Sub
	
	Friend Sub SetPrefsColors()
		
		mblnColoShowRGB = True
		mblnColoShowHSB = True
		mblnColoIgnoreBlack = False
		mblnColoSortByHue = False
		mblnColoChangeIdenticalColors = False
		mblnColoAutoExample = True
		
		mstrColoCategory = ""
		mstrColoTransferFile = ""
		
	End Sub
	
	''' <summary>
	''' Defaults for converting data of the first version. The separator flags fill indices 0 to 2
	''' and the folder flags indices 0 to 1, so those arrays must already be sized at least that
	''' far.
	''' </summary>
	Friend Sub SetPrefsConvertVT1()
		
		mblnConv1Private = True
		mblnConv1Results = True
		mblnConv1ShowOptions = False
		
		mblnConv1SepAt(0) = True
		mblnConv1SepAt(1) = True
		mblnConv1SepAt(2) = True
		
		mblnConv1NoSepInBrack = True
		mblnConv1User = True
		
		mblnConv1LearnGiven = False
		mblnConv1LearnOwn = True
		
		mblnConv1Printer = True
		mblnConv1Folder(0) = True
		mblnConv1Folder(1) = True
		mblnConv1FolderMove(0) = False
		mblnConv1FolderMove(1) = False
		mshoConv1LearnHelp = 2
		
		' The main directory is the standard install path for V1. The vocabulary directory joins
		' that same path with the V1 vocabulary folder name through PathAndPath. VT2 to VT5 repeat
		' this with their own genuVersion member.
		mstrConv1DirMain = clsInstallInfo.StandardInstallPath(genuVersion.V1)
		mstrConv1DirVoc = PathAndPath(clsInstallInfo.StandardInstallPath(genuVersion.V1), clsInstallInfo.FolderNameVoc(genuVersion.V1))
		
	End Sub
	
	''' <summary>
	''' Every source flag for the second version is on, and removing the old audio/photo data and
	''' files is enabled as well.
	''' </summary>
	Friend Sub SetPrefsConvertVT2()
		
		mblnConv2VocPrivateVF = True
		mblnConv2PublicVF = True
		mblnConv2PublicMedia = True
		mblnConv2PublicData = True
		mblnConv2PrivateVF = True
		mblnConv2PrivateMedia = True
		mblnConv2PrivateTraining = True
		mblnConv2PrivateData = True
		mblnConv2PrivateText = True
		' Uses action code 1 for both public and private media, whereas VT3 to VT5 default every
		' media action to 0, according to the legend in these comments.
		mintConv2PublicMediaAction = 1 '0 OldImport, -1 Compatible, 1 MinReducation
		mintConv2PrivateMediaAction = 1 '0 OldImport, -1 Compatible, 1 MinReducation
		
		mstrConv2DirMain = clsInstallInfo.StandardInstallPath(genuVersion.V2)
		mstrConv2DirVoc = PathAndPath(clsInstallInfo.StandardInstallPath(genuVersion.V2), clsInstallInfo.FolderNameVoc(genuVersion.V2))
		mstrConv2Accounts = ""
		
		mblnConv2RemoveOldAudPhoData = True
		mblnConv2RemoveOldAudPhoVF = True
		
	End Sub
	
	''' <summary>
	''' For version three, the installed sources (files, media, data) start off while the public and
	''' private sources start on. VT4 and VT5 below use exactly the same layout and values.
	''' </summary>
	Friend Sub SetPrefsConvertVT3()
		
		mblnConv3VocPrivateVF = True
		
		mblnConv3InstalledVF = False
		mblnConv3InstalledMedia = False
		mblnConv3InstalledData = False
		
		mblnConv3PublicVF = True
		mblnConv3PublicMedia = True
		mblnConv3PublicData = True
		mblnConv3PrivateVF = True
		mblnConv3PrivateMedia = True
		mblnConv3PrivateData = True
		
		mblnConv3PrivateTraining = True
		
		mintConv3InstalledMediaAction = 0 '0 OldImport, -1 Compatible, 1 MinReducation
		mintConv3PublicMediaAction = 0 '0 OldImport, -1 Compatible, 1 MinReducation
		mintConv3PrivateMediaAction = 0 '0 OldImport, -1 Compatible, 1 MinReducation
		
		mstrConv3DirMain = clsInstallInfo.StandardInstallPath(genuVersion.V3)
		mstrConv3DirVoc = PathAndPath(clsInstallInfo.StandardInstallPath(genuVersion.V3), clsInstallInfo.FolderNameVoc(genuVersion.V3))
		mstrConv3Accounts = ""
		
	End Sub
	
	Friend Sub SetPrefsConvertVT4()
		
		mblnConv4VocPrivateVF = True
		
		mblnConv4InstalledVF = False
		mblnConv4InstalledMedia = False
		mblnConv4InstalledData = False
		
		mblnConv4PublicVF = True
		mblnConv4PublicMedia = True
		mblnConv4PublicData = True
		mblnConv4PrivateVF = True
		mblnConv4PrivateMedia = True
		mblnConv4PrivateData = True
		
		mblnConv4PrivateTraining = True
		
		mintConv4InstalledMediaAction = 0 '0 OldImport, -1 Compatible, 1 MinReducation
		mintConv4PublicMediaAction = 0 '0 OldImport, -1 Compatible, 1 MinReducation
		mintConv4PrivateMediaAction = 0 '0 OldImport, -1 Compatible, 1 MinReducation
		
		mstrConv4DirMain = clsInstallInfo.StandardInstallPath(genuVersion.V4)
		mstrConv4DirVoc = PathAndPath(clsInstallInfo.StandardInstallPath(genuVersion.V4), clsInstallInfo.FolderNameVoc(genuVersion.V4))
		mstrConv4Accounts = ""
		
	End Sub
	
	Friend Sub SetPrefsConvertVT5()
		
		mblnConv5VocPrivateVF = True
		
		mblnConv5InstalledVF = False
		mblnConv5InstalledMedia = False
		mblnConv5InstalledData = False
		
		mblnConv5PublicVF = True
		mblnConv5PublicMedia = True
		mblnConv5PublicData = True
		mblnConv5PrivateVF = True
		mblnConv5PrivateMedia = True
		mblnConv5PrivateData = True
		
		mblnConv5PrivateTraining = True
		
		mintConv5InstalledMediaAction = 0 '0 OldImport, -1 Compatible, 1 MinReducation
		mintConv5PublicMediaAction = 0 '0 OldImport, -1 Compatible, 1 MinReducation
		mintConv5PrivateMediaAction = 0 '0 OldImport, -1 Compatible, 1 MinReducation
		
		mstrConv5DirMain = clsInstallInfo.StandardInstallPath(genuVersion.V5)
		mstrConv5DirVoc = PathAndPath(clsInstallInfo.StandardInstallPath(genuVersion.V5), clsInstallInfo.FolderNameVoc(genuVersion.V5))
		mstrConv5Accounts = ""
		
	End Sub
	
	''' <summary>
	''' Fills two slots of parallel arrays: slot 0 holds the crossword print settings and slot 1 the
	''' word-search print settings. The slots differ only in type, twin words allowed (off vs on),
	''' text position (2 vs 0) and possibly text size. The scalar _OLD fields after them apply to
	''' both.
	''' </summary>
	Friend Sub SetPrefsCrossword()
		
		Const shoPRINT_CROSSWORD As Short = 0
		Const shoPRINT_SEARCH As Short = 1
		
		mshoCrwdType_OLD(shoPRINT_CROSSWORD) = clsCrossword.menuOption.solution
		mblnCrwdOptionsShow_OLD(shoPRINT_CROSSWORD) = False
		mblnCrwdUseAll_OLD(shoPRINT_CROSSWORD) = False
		mblnCrwdFillField_OLD(shoPRINT_CROSSWORD) = True
		mshoCrwdFieldSizeX_OLD(shoPRINT_CROSSWORD) = 32
		mshoCrwdFieldSizeY_OLD(shoPRINT_CROSSWORD) = 24
		mblnCrwdCapitals_OLD(shoPRINT_CROSSWORD) = True
		mblnCrwdReverse_OLD(shoPRINT_CROSSWORD) = False
		mblnCrwdStyleSens_OLD(shoPRINT_CROSSWORD) = False
		mblnCrwdAllowTwins_OLD(shoPRINT_CROSSWORD) = False
		mblnCrwdCutComma_OLD(shoPRINT_CROSSWORD) = False
		mblnCrwdShowMistakes(shoPRINT_CROSSWORD) = True
		mshoCrwdTextPos(shoPRINT_CROSSWORD) = 2
		' Only the crossword slot's text size depends on the access type: VerbTables and
		' SchoolGrammars get 3 and every other type gets 2. The search slot below always gets 2.
		Select Case gAccess.Type
			Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
				mshoCrwdTextSize(shoPRINT_CROSSWORD) = 3
			Case Else : mshoCrwdTextSize(shoPRINT_CROSSWORD) = 2
		End Select
		mshoCrwdFontSize(shoPRINT_CROSSWORD) = 1 'Start: 12 Schrift: Arial
		
		mshoCrwdType_OLD(shoPRINT_SEARCH) = clsCrossword.menuOption.search
		mblnCrwdOptionsShow_OLD(shoPRINT_SEARCH) = False
		mblnCrwdUseAll_OLD(shoPRINT_SEARCH) = False
		mblnCrwdFillField_OLD(shoPRINT_SEARCH) = True
		mshoCrwdFieldSizeX_OLD(shoPRINT_SEARCH) = 32
		mshoCrwdFieldSizeY_OLD(shoPRINT_SEARCH) = 24
		mblnCrwdCapitals_OLD(shoPRINT_SEARCH) = True
		mblnCrwdReverse_OLD(shoPRINT_SEARCH) = False
		mblnCrwdStyleSens_OLD(shoPRINT_SEARCH) = False
		mblnCrwdAllowTwins_OLD(shoPRINT_SEARCH) = True
		mblnCrwdCutComma_OLD(shoPRINT_SEARCH) = False
		mblnCrwdShowMistakes(shoPRINT_SEARCH) = True
		mshoCrwdTextPos(shoPRINT_SEARCH) = 0
		mshoCrwdTextSize(shoPRINT_SEARCH) = 2
		mshoCrwdFontSize(shoPRINT_SEARCH) = 1 'Start: 12 Schrift: Arial
		
		' The scalar layout defaults: landscape rather than portrait, two columns, a 15 by 25
		' size, 12-point font and borders of 3 on the left and 2 elsewhere.
		mshoCrwdContent_OLD = clsCrossword.menuContent.Standard
		mshoCrwdBlacks_OLD = clsCrossword.menuBlacks.Standard
		mshoCrwdNumFields_OLD = clsCrossword.menuNumFields.Standard
		mshoCrwdSearchLetters_OLD = clsCrossword.menuSearchLetters.Standard
		mshoCrwdSearchMarks_OLD = clsCrossword.menuSearchMarks.Standard
		mblnCrwdMaximum_OLD = True
		mblnCrwdPortrait_OLD = False
		mblnCrwdLandscape_OLD = True
		mshoCrwdHatchLines_OLD = 1
		mshoCrwdCols_OLD = 2
		mshoCrwdSearchText_OLD = clsCrossword.menuSearchText.PicOnly
		mblnCrwdLine_OLD = False
		msngCrwdWidth_OLD = 15
		msngCrwdHeight_OLD = 25
		msngCrwdFontSize_OLD = 12
		msngCrwdRowDist_OLD = 0.2
		msngCrwdBrdLeft_OLD = 3
		msngCrwdBrdRight_OLD = 2
		msngCrwdBrdUp_OLD = 2
		msngCrwdBrdDown_OLD = 2
		' The border and hatch texts are built by appending a fixed German label to a CultStr
		' result. The hatch default is the same text as the soft border.
		mstrCrwdBorderSolid_OLD = CultStr(04) & " (mittel)"
		mstrCrwdBorderSoft_OLD = CultStr(01) & " (dünn)"
		mstrCrwdHatch_OLD = CultStr(01) & " (dünn)"
		
	End Sub
	
	''' <summary>
	''' Editor section defaults. The word, phrase, additional-info and tab sections open with 4, 3,
	''' 5 and 3 lines. Both size factors are 1, so display and RTF heights start unscaled.
	''' </summary>
	Friend Sub SetPrefsDBEdit()
		
		mblnEditApplyFilter = False
		mblnEditEmpty = False
		mblnEditWrd1 = True
		mblnEditVok2_OLD = True
		mblnEditPhr1 = True
		mblnEditAdd1 = False
		mblnEditAdd2_OLD = False
		mblnEditView1 = True
		mblnEditView2_OLD = True
		mblnEditMed1 = False
		mblnEditMed2_OLD = False
		mblnEditStudio = True
		mblnEditTab = False
		mblnEditSearch = False
		mblnEditAutoComma = True
		
		mshoEditWrdLines = 4
		mshoEditPhrLines = 3
		mshoEditAddLines = 5
		mshoEditTabLines = 3
		msngEditDisplaySizeFac = 1
		msngEditRtfHeightFac = 1
		
		mblnEditShowSep = True
		' Paste-image naming starts at value 1, the constant named in the trailing comment.
		mintEditPasteImageName = 1 'eintWORT_MEANING
		
	End Sub
	
	''' <summary>
	''' Of the view-with options, only "only when a media file is available" starts on; infinitive,
	''' used meaning, crossword meaning, auto text and IPA all start off.
	''' </summary>
	Friend Sub SetPrefsDBEditOpt()
		
		mblnEditTransferCatEntries = False
		mblnEditPlayBackRecording = True
		mblnEditNoOverWriteCheck = True
		mblnEditShowImmediately = True
		mshoEditLayoutWrd = 0
		mshoEditLayoutPhr = 1
		mblnEditInsertFont = False
		mblnEditCorrectSGreek = True
		mblnEditCorrectSHebrew = True
		mblnEditCompressSave = True
		mblnEditDelEmptyEntries = True
		mblnEditViewWithInf = False 'Ansicht immer mit Infinitiv ...
		mblnEditViewWithRigWro = False 'Ansicht immer mit der benutzten Bedeutung ...
		mblnEditViewWithPuz = False 'Ansicht immer mit der von Crosswords benutzten Bedeutung ...
		mblnEditViewWithAutoTextRigPuz = False 'Ansicht immer mit Auto-Text RigPuz ...
		mblnEditViewWithMed = True 'Ansicht nur, wenn Mediadatei verfuegbar ...
		mblnEditViewWithIPA = False
		mblnEditViewRefreshPerm = False
		mblnEditAdjustPhrYPos = True
		' Minimum and maximum both start at 16, so the range begins as a single value until one of
		' them is changed.
		msngEditExpMin = 16
		msngEditExpMax = 16
		
		mshoEditDbgFontSize = 0
		
	End Sub
	
	''' <summary>
	''' Clears the remembered last-used table file.
	''' </summary>
	Friend Sub SetPrefsDBTable()
		
		mstrTablStandardFile = "" 'Kennung der letzten Datei
		
	End Sub
	
	''' <summary>
	''' Result columns default to on, except first-learned and last-learned.
	''' </summary>
	Friend Sub SetPrefsDBView()
		
		mblnViewFiDbCols = True
		mblnViewResultsValue = True
		mblnViewResultsFirstLearned = False
		mblnViewResultsLastLearned = False
		mblnViewResultsAge = True
		mblnViewResultsUnits = True
		mblnViewResultsTutBox = True
		mblnViewResultsBook = True
		
	End Sub
	
	''' <summary>
	''' Both language slots (0 and 1) get identical settings: meaning sentences on, group 1, at most
	''' 3 per group and at most 10 in total. Any of them can be changed per language later.
	''' </summary>
	Friend Sub SetPrefsDict()
		
		Const shoLANG_1 As Short = 0
		Const shoLANG_2 As Short = 1
		
		mblnDictOptions = False
		mblnDictAbbrev = False
		mblnDictCapitals = True
		mblnDictShowEnterToVoc = True
		mblnDictMeanSent(shoLANG_1) = True
		mshoDictGroup(shoLANG_1) = 1
		mshoDictMaxGroup(shoLANG_1) = 3
		mshoDictMaxSum(shoLANG_1) = 10
		mblnDictMeanSent(shoLANG_2) = True
		mshoDictGroup(shoLANG_2) = 1
		mshoDictMaxGroup(shoLANG_2) = 3
		mshoDictMaxSum(shoLANG_2) = 10
		
		mblnDictPhraseSingle = False
		mblnDictNoTwins = True
		mshoDictRtfFontSize = 4
		mblnDictEnterAdd = True
		mblnDictEnterMedRef = True
		mblnDictEnterMedFile = False
		mblnDictApprox = True
		mstrDictFileSelect = ""
		
		mblnDictMedSymbol = True
		mshoDictMedPlay = 0
		mintDictFocusAfterSearch = 0
		
		mblnDictEnterEnglishTo = True
		mblnDictEnterRomanceArticles = True
		mblnDictEnterGermanArticles = True
		mblnDictEnterPOS = True
		mblnDictGuessGapsLang1 = True
		mblnDictGuessGapsLang2 = True
		mblnDictSepParForSemicolon = True
		mblnDictSepParForComma = False
		
		' Conjugation patterns and grammar hints get code 1 and forms get code 2, matching the
		' meanings noted in the trailing comments.
		mintDictEnterConjPatterns = 1 'keine Anzeige
		mintDictEnterGrammarHints = 1 'keine Anzeige
		mintDictEnterForms = 2 'Normalanzeige
		
	End Sub
	
	''' <summary>
	''' Builds the evaluation tables, three arrays of weights indexed by position.
	''' </summary>
	Friend Sub SetPrefsEvaluate()
		
		Dim i As Short
		
		mblnEvalShowOptions = False
		
		' Zeroes indices 0 to 20 of all three arrays first. As a result, index 0 and indices 12 to
		' 20 stay 0 after the explicit assignments below, and each array must have an upper bound
		' of at least 20.
		For i = 0 To 20
			mshoEvalMisTime(i) = 0
			mshoEvalThisPrev(i) = 0
			mshoEvalWeight(i) = 0
		Next i
		
		' Entries 1 to 11 are read across the three arrays together. For example, index 3 gets 95
		' in mshoEvalMisTime, 40 in mshoEvalThisPrev and 90 in mshoEvalWeight, while index 1 keeps
		' 0 in mshoEvalMisTime.
		mshoEvalMisTime(1) = 0
		mshoEvalMisTime(2) = 100
		mshoEvalMisTime(3) = 95
		mshoEvalMisTime(4) = 90
		mshoEvalMisTime(5) = 95
		mshoEvalMisTime(6) = 90
		mshoEvalMisTime(7) = 100
		mshoEvalMisTime(8) = 100
		mshoEvalMisTime(9) = 100
		mshoEvalMisTime(10) = 100
		mshoEvalMisTime(11) = 90
		
		mshoEvalThisPrev(1) = 20
		mshoEvalThisPrev(2) = 20
		mshoEvalThisPrev(3) = 40
		mshoEvalThisPrev(4) = 30
		mshoEvalThisPrev(5) = 40
		mshoEvalThisPrev(6) = 30
		mshoEvalThisPrev(7) = 10
		mshoEvalThisPrev(8) = 10
		mshoEvalThisPrev(9) = 20
		mshoEvalThisPrev(10) = 20
		mshoEvalThisPrev(11) = 10
		
		mshoEvalWeight(1) = 40
		mshoEvalWeight(2) = 50
		mshoEvalWeight(3) = 90
		mshoEvalWeight(4) = 70
		mshoEvalWeight(5) = 90
		mshoEvalWeight(6) = 70
		mshoEvalWeight(7) = 30
		mshoEvalWeight(8) = 30
		mshoEvalWeight(9) = 50
		mshoEvalWeight(10) = 50
		mshoEvalWeight(11) = 40
		
	End Sub
	
	''' <summary>
	''' Export defaults: private data, style 2, category 0, duplicate categories and vocabulary
	''' suppressed, and the filter table exported.
	''' </summary>
	Friend Sub SetPrefsExportDB()
		
		mblnExDbNewFile = False
		mblnExDbPrivate = True
		mblnExDbvFile = False
		mshoExDbStyle = 2
		mshoExDbCat = 0
		mblnExDbNoDoubleCat = True
		mblnExDbNoDoubleVoc = True
		mblnExDbExportFiTab = True
		
		mstrExDbStandardFile = "" 'Kennung der letzten Datei
		
	End Sub
	
	Friend Sub SetPrefsExportSwap()
		
		mstrExSwStandardFile = "" 'Kennung der letzten Datei
		
	End Sub
	
	''' <summary>
	''' Clears the file-info texts. The loop blanks media-folder slots 0 to 10, so the array needs
	''' at least 11 elements.
	''' </summary>
	Friend Sub SetPrefsFileInfo()
		
		Dim ii As Short
		
		mblnFInfPrivate = False
		
		mstrFInfTrainType = ""
		mstrFInfTrainCont = ""
		For ii = 0 To 10
			mstrFInfMedFolder(ii) = ""
		Next ii
		
		mstrFInfCategory = ""

	End Sub
	
	Friend Sub SetPrefsFilter()
		
		mblnFiltFilterCount = True
		mblnFiltStatsLeft = False
		mblnFiltValFromLearned = True
		mblnFiltChapUnderline = True
		mblnFiltShowId = False
		
		mshoFiltFilterTab = 0
		
		' Six statistic columns at indices 0 to 5. Column 1 starts hidden, columns 0 and 3 show
		' text only, and columns 2, 4 and 5 show text and color.
		meintFiltStatColType(0) = clsChapDirs.menuStatColType.Text
		meintFiltStatColType(1) = clsChapDirs.menuStatColType.Hidden
		meintFiltStatColType(2) = clsChapDirs.menuStatColType.TextAndColor
		meintFiltStatColType(3) = clsChapDirs.menuStatColType.Text
		meintFiltStatColType(4) = clsChapDirs.menuStatColType.TextAndColor
		meintFiltStatColType(5) = clsChapDirs.menuStatColType.TextAndColor
		
		' The color scale of 5 is what the shoFiltColorScale property returns after this reset.
		mshoFiltColorScale = 5
		' Sets both the legacy short field and its enum-typed replacement, so code reading either
		' one sees a reset value.
		mshoFiltFurtherFilter_OLD = 1
		mintFiltFurtherFilter = clsVokFilter.FurtherFilter.Without
		mshoFiltDirStyleSizeAdd = 0
		
		mintFiltLimit = 25
		
	End Sub
	
	''' <summary>
	''' Starts with the beginner level, no full screen, and the new-content and status display both
	''' on. All import/export paths are cleared.
	''' </summary>
	Friend Sub SetPrefsFrame()
		
		UserLevel_OLD = menuUserLevel_OLD.Beginner
		
		mblnMdiFullScreen = False
		mblnMdiNewCont = True
		mblnMdiStatusShow = True
		
		mstrImportExcelPath = ""
		mstrImportXMLPath = ""
		mstrExportXMLPath = ""
		mstrImportPremiumPath = ""
		
	End Sub
	
	Friend Sub SetPrefsHallOfFame()
		
		mshoHallHallOfFame = 0
		
	End Sub
	
	''' <summary>
	''' Stores hint state as two strings of 169 characters, one character per hint topic, using
	''' Chr(0) for off and Chr(1) for on.
	''' </summary>
	Friend Sub SetPrefsHint()
		
		Dim strAuto As String
		
		mblnBlockAutoHints = True
		
		' No hint is marked as seen.
		mstrHintSeen = New String(Chr(0), 169)
		
		' Every topic starts with automatic display on, except the AskConvertTopic position, which
		' the Mid statement sets to Chr(0). Mid is 1-based, so that topic number must lie between
		' 1 and 169. If it were 5, the fifth character would become Chr(0) and the other 168 would
		' stay Chr(1).
		strAuto = New String(Chr(1), 169)
		Mid(strAuto, clsHelp.AskConvertTopic, 1) = Chr(0)
		mstrHintAuto = strAuto
		
	End Sub
	
	Friend Sub SetPrefsImportWeb()
		
		mblnIWebNewsAuto = True
		mblnIWebSubmitAllow = False
		mblnIWebSubmitAllowAsked = False
		
		mblnIWebFilterNew = False
		mblnIWebFilterDate = False
		
		mblnIWebPrivate = True
		' Sort slots 1 to 3 get 1, 2 and -1; index 0 is not touched here.
		mshoIWebSortWeb(1) = 1
		mshoIWebSortWeb(2) = 2
		mshoIWebSortWeb(3) = -1
		
		' The news date starts at DtmMinValue, so any real news date compares later. The web date
		' comes from CultDtm of a fixed text, and the group starts as "*" rather than empty.
		mdtmIWebNewsDate = DtmMinValue
		mdtmIWebDate = CultDtm(("1.8.2008"))
		mstrIWebGroup = "*"
		
		mstrIWebFolderSelection = ""
		
	End Sub
	
	''' <summary>
	''' Statistics view 1 with axis, graph type and period all 0, shown daily rather than weekly.
	''' </summary>
	Friend Sub SetPrefsInfoUser()
		
		mshoUInfStatistic = 1
		mshoUInfYAxis = 0
		mshoUInfGraphType = 0
		mshoUInfPeriod = 0
		mblnUInfWeekly = False
		
	End Sub
	
	Friend Sub SetPrefsMedia()
		
		Dim intVbr As Short
		
		' Marks all eleven copy-reference slots (0 to 10) as -1.
		For intVbr = 0 To 10
			mshoMediRepCopyRef(intVbr) = -1
		Next intVbr
		mshoMediPattern = 2
		
		mblnMediAudioShowOpt_OLD = False
		mshoMediStyle = 0
		mshoMediAlign = 0
		mblnMediBold = False
		mblnMediItalic = False
		mblnMediUnderline = False
		mblnMediStrikeThru = False
		mblnMediBullet = False
		
		' The legacy integer color and the newer Color field are both reset to black, so they
		' agree after a reset.
		mintMediColor_OLD = RGB(0, 0, 0)
		mcolMediColor = System.Drawing.Color.Black
		msngMediSize = 12
		
		mstrMediWavFindLang = ""
		
	End Sub
	
	''' <summary>
	''' Recording defaults: end, cut and format codes 2, normalize code 1, and playback after
	''' recording on.
	''' </summary>
	Friend Sub SetPrefsMediaOpt()
		
		mintMediRecordEnd = 2
		mintMediRecordCut = 2
		mintMediRecordNormalize = 1
		mintMediRecordingFormat = 2
		mblnMediPlayBackRecording = True
		mblnMediMoveMarkAfterRecord = False
		mblnMediAutoStartRecording = False
		mblnMediPlayBackOld = False
		msngMediRecordNoise_OLD = 0.025
		mstrMediMicrophone = ""
		
		' The noise level starts at 0.01, while the legacy field keeps 0.025. The noise-recorded
		' date is DtmMinValue, so any real recording time is later.
		msngMediNoise = 0.01
		mdtmMediNoiseRecorded = DtmMinValue
		msngMediGateCloseWidth = 0.3
		mshoMediOscStyle = 0
		mblnMediOscStyleLine_OLD = True
		mblnMediShowXAxis = True
		mblnMediShowDuration = True
		mblnMediShowManual = False
		mblnMediSoundFromFil = True
		
	End Sub
	
	''' <summary>
	''' Media-compose defaults. The source starts as Database1, and the word/phrase line flags copy
	''' the SetPrefsAudioList pattern.
	''' </summary>
	Friend Sub SetPrefsMediaCompose()
		
		mintMCCoMedType = 0
		mstrMCCoLang = ""
		mintMCCoSource = clsMediaCompose.menuSource.Database1 'Datenbank abarbeiten ...
		mstrMCCoSourceVF = "" 'Kennung der zuletzt verwendeten Vokabelkartei
		
		mblnMCCoWrdLinNormal = True
		mblnMCCoWrdGap = True
		mblnMCCoWrdLinForm = True
		mblnMCCoWrdLinComment = False
		mblnMCCoWrdAddInfo = False
		
		mblnMCCoPhrLinNormal = True
		mblnMCCoPhrGap = True
		mblnMCCoPhrLinForm = True
		mblnMCCoPhrLinComment = False
		mblnMCCoPhrAddInfo = False
		
		mblnMCCoUseRigForEndings = True
		
		mstrMCCoMedPath = "" 'Vorgabepfad bzw. letzter aufgerufener Pfad ...
		
		mstrMCCoSourceMedColl = "" 'Kennung der zuletzt verwendeten Mediensammlung
		mblnMCCoSourceMedCollFilter = False 'Mediensammlung filtern
		' Every filter is off, its bounds are cleared, and each enum filter is set to its Standard
		' member.
		mintMCCoFilterText = clsMediaCompose.menuFilterText.Standard
		mblnMCCoFilterTextMin = False
		mstrMCCoFilterTextMin = ""
		mblnMCCoFilterTextMax = False
		mstrMCCoFilterTextMax = ""
		mblnMCCoFilterDateMin = False
		mdtmMCCoFilterDateMin = Nothing
		mblnMCCoFilterDateMax = False
		mdtmMCCoFilterDateMax = Nothing
		mintMCCoFilterTested = clsMediaCompose.menuFilterTest.Standard
		mintMCCoFilterDeleted = clsMediaCompose.menuFilterDeleted.Standard
		mintMCCoFilterBookmark = clsMediaCompose.menuFilterBookmark.Standard
		
		mblnMCCoIgnoreIdentical = True
		mblnMCCoIgnoreSimilar = False
		mblnMCCoIgnore = True
		mstrMCCoIgnore = "" 'Lokale pref: Dont write to initi (Tools)
		
		' These destination fields are assigned only when gAccess.Tools is true. Without Tools,
		' this method leaves them at whatever value they held before the call.
		If gAccess.Tools Then
			
			mintMCCoFilter = clsMediaCompose.menuDestFilter.Standard
			mstrMCCoServerPath = ""
			mintMCCoVersion = clsStat.menuProjectVersion.GlobVok2
			mintMCCoProductType = clsStat.menuProductType.all
			mintMCCoProduct = clsStat.menuProduct.all
			
			mblnMCCoSeparateWrdAndPhr = True
			
		End If
		
		mblnMCCoDestFileNew = True 'neue Dateien neu anlegen (ist anders möglich) ...
		mstrMCCoDestFileNew = "" 'Dateiname neuer WAV CD-Datei (kann nicht verändert werden) ...
		mstrMCCoDestFileAppend = "" 'Dateiname bestehender WAV CD-Datei in der angehängt werden soll ...
		
		' New vocabulary files get the suffix "-m" appended by default.
		mblnMCCoVFNewSuffix = True 'Dateiname Endung anhängen ...
		mstrMCCoVFNewSuffix = "-m" 'Dateiname Endung anhängen ...
		
		' All four attributes of created entries (date, tested, deleted, bookmark) default to
		' Unchanged.
		mintMCCoDestEntrySetDate = clsMediaCompose.menuDestEntrySet.Unchanged 'Datum der erstellten Einträge setzen ...
		mintMCCoDestEntrySetTested = clsMediaCompose.menuDestEntrySet.Unchanged 'Getestet der erstellten Einträge setzen ...
		mintMCCoDestEntrySetDeleted = clsMediaCompose.menuDestEntrySet.Unchanged 'Gelöscht der erstellten Einträge setzen ...
		mintMCCoDestEntrySetBookmark = clsMediaCompose.menuDestEntrySet.Unchanged 'Bookmark der erstellten Einträge setzen ...
		
		' Audio is converted to PCM WAV, then cut, normalized and compressed by default.
		mblnMCCoConvertAudio = True
		mintMCCoConvertAudioFormat = clsMedia.menuFileAudioFormat.PCM_Wav
		mblnMCCoAudioCut = True
		mblnMCCoAudioNormalize = True
		mblnMCCoAudioCompress = True
		
	End Sub
	
	''' <summary>
	''' Media edit starts with all media types, no language or collections, all three sort keys at 0
	''' and Standard status and bookmark filters.
	''' </summary>
	Friend Sub SetPrefsMediaEdit()
		
		mstrMCEdLang = ""
		mintMCEdMedType = clsMediaCompose.menuMedTypeAll.all
		mstrMCEdMediaColls = ""
		mintMCEdSort_1 = 0
		mintMCEdSort_2 = 0
		mintMCEdSort_3 = 0
		mintMCEdFilterStatus = clsMediacomposeEdit.menuStatus.Standard
		mintMCEdFilterBookmark = clsMediacomposeEdit.menuBookMark.Standard
		
		mblnMCEdAutoPlay = True
		mblnMCEdAutoCheck = True
		
		mblnMCEdNormalizeWAV = False
		
	End Sub
	
	''' <summary>
	''' Memo card layout codes all start at the first option, except blocks at 1. Both image choices
	''' start as the text "0/".
	''' </summary>
	Friend Sub SetPrefsMemo()
		
		mshoMemoPref = 0 '0=Optimiert,...
		mshoMemoBlocks = 1 '0=Horizontal,...
		mshoMemoOrder = 0 '0=Originalfirst,...
		mshoMemoTextHeightPerc = 1
		mshoMemoCardStyle = 0 '0=Black,...
		mstrMemoWmfChoice(0) = "0/"
		mstrMemoWmfChoice(1) = "0/"
		
	End Sub
	
	''' <summary>
	''' Highlighting is off and the language-edit choice starts at option 0.
	''' </summary>
	Friend Sub SetPrefsOptions()
		
		mblnOptHighlight = False
		
		mshoOptHapiLangEdit = 0 '0=Fremdwort,...
		
	End Sub
	
	Friend Sub SetPrefsPrintCard()
		
		mstrPrCaStandardFile = "" 'Kennung der letzten Datei
		
	End Sub
	
	Friend Sub SetPrefsPrintCardInfo()
		
		mblnPrCiOneByOne = False
		
	End Sub
	
	Friend Sub SetPrefsPrintCross()
		
		mstrPrintCrossStandardFile = "" 'Kennung der letzten Datei
		mstrPrintSearchStandardFile = "" 'Kennung der letzten Datei
		
	End Sub
	
	Friend Sub SetPrefsPrintDoc()
		
		mstrPrintDocResultsStandardFile = "" 'Kennung der letzten Datei
		
	End Sub
	
	Friend Sub SetPrefsPrintList()
		
		mstrPrLiStandardFile = "" 'Kennung der letzten Datei
		
	End Sub
	
	''' <summary>
	''' Smart-audio numbering starts at file 1 with all four output paths (MP3, WAV, TXT, LRC)
	''' cleared.
	''' </summary>
	Friend Sub SetPrefsSmartAudio()
		
		mintSmAuFileNum = 1
		mstrSmAuPathMP3 = ""
		mstrSmAuPathWAV = ""
		mstrSmAuPathTXT = ""
		mstrSmAuPathLRC = ""
		mstrSmartAudioStandardFile = "" 'Kennung der letzten Datei
		
	End Sub
	
	Friend Sub SetPrefsSmartAudioInfo()
		
		mblnSmAIShowMP3Compression = False '64kbps Kompression
		
	End Sub
	
	''' <summary>
	''' Smart-mobile numbering starts at file 1 with the picture and video paths cleared.
	''' </summary>
	Friend Sub SetPrefsSmartMobile()
		
		mintSmMoFileNum = 1
		mstrSmMoPathPIC = ""
		mstrSmMoPathVID = ""
		mstrSmartMobileStandardFile = "" 'Kennung der letzten Datei
		
	End Sub
	
	Friend Sub SetPrefsSmartMobileInfo()
		
	End Sub
	
	''' <summary>
	''' Clears the text import and export paths and their remembered standard files.
	''' </summary>
	Friend Sub SetPrefsTextFile()
		
		mstrTextImportPath = ""
		mstrTextExportPath = ""
		mstrTextImportStandardFile = ""
		mstrTextExportStandardFile = ""
		
	End Sub
	
	''' <summary>
	''' The per-day and accept indicators start at 2 with their values at 0, and the refuse range
	''' runs from 0 to 30. The picture list selection starts at -1.
	''' </summary>
	Friend Sub SetPrefsTutStart()
		
		mshoTuStVocsPerDayInd = 2
		mshoTuStVocsPerDay = 0
		mshoTuStAcceptInd = 2
		mshoTuStAccept = 0
		mshoTuStRefuseMin = 0
		mshoTuStRefuseMax = 30
		mshoTuStSys = 9
		mshoTuStCboTutPic = 0
		mshoTuStLstTutPic = -1
		
		mblnTuStTodayPlanKeep = True
		
		mstrTuStPicImportPath = ""
		
		' Of the three throw-back options, only the Leitner one starts on.
		mblnTuStThrowBackEndDate = False
		mblnTuStThrowBackVocsPerDay = False
		mblnTuStThrowBackLeitner = True
		
	End Sub
	
	''' <summary>
	''' Unit-option defaults turn on every display and grouping flag. Chapter directories open at
	''' GroupMax, and filling units with learned vocabulary starts off.
	''' </summary>
	Friend Sub SetPrefsTutUnitOpt()
		
		mblnTuUnShowTutSys = True
		mblnTuUnShowChapDir = True
		mblnTuUnGroupByTutBox = True
		mblnTuUnGroupByChapters = True
		mintTuUnChapDirOpen = clsChapDir.menuOpen.GroupMax
		mblnTuUnShowStatus = True
		mblnTuUnShowPlanDif = True
		mblnTuUnShowRemainingDays = True
		mblnTuUnShowRemarks = True
		mblnTuUnShowBlinkingNames = True
		mintTuUnSuggestTutUnitSize = 1
		mblnTuUnIncludeNewVocs = True
		mblnTuUnSetLearnSys = True
		mblnTuUnFillWithLearnedVocs = False
		
	End Sub
	
	''' <summary>
	''' Update history display starts on.
	''' </summary>
	Friend Sub SetPrefsUpdateLoad()
		
		mblnUpLoShowHistory = True
	End Sub
	
	''' <summary>
	''' Clears the wiki target for new files and leaves the dialog open after upload.
	''' </summary>
	Friend Sub SetPrefsWikiUpload()
		
		mstrWiUpWikiForNewFiles = "" 'Kennung der letzten Datei
		mblnWiUpAutoClose = False
		
	End Sub
	
	''' <summary>
	''' Read-only access to the color-scale field; there is no setter, so the value changes only
	''' through SetPrefsFilter or other code that assigns mshoFiltColorScale.
	''' </summary>
	Friend ReadOnly Property shoFiltColorScale() As Short
		Get
			shoFiltColorScale = mshoFiltColorScale
		End Get
	End Property
End Class
