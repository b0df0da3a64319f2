''' <summary>
''' Decides, for a chosen user level, which menus, buttons, frame symbols and option controls are
''' shown. SetLevel turns a menuLevel into one private Boolean per feature. It uses cumulative level
''' tests, the highest level gAccess reports as available, and the gAccess type and version. The
''' constructor allocates the flag arrays and applies L3 before any property can be read. The
''' read-only properties combine each stored level flag with a gAccess check made on every read, or
''' return the flag or the gAccess answer alone; aggregates such as AnyPrint, AnyEdit, AnySettings
''' and SymbolPrint OR several of these together. Stored flags change only when SetLevel runs again,
''' so a later change in gAccess type, version or available level reaches them only through another
''' SetLevel call.
''' </summary>
Friend Class clsShow
    '***************************************************************************************
    'Description:       If a menu or button at a user level is to be shown
    '***************************************************************************************

    Friend Enum menuLevel
        ''' <summary>
        ''' The values run 0 to 3 in declaration order. SetLevel treats L0 as an exact match for a
        ''' few items and tests the others with &gt;=, so from L1 upward each level includes
        ''' everything the lower ones show.
        ''' </summary>
        L0
        L1
        L2
        L3
    End Enum

    ''' <summary>
    ''' The private flags hold only the level part of each decision and are written in SetLevel; the
    ''' matching properties add any gAccess check when they are read.
    ''' </summary>
    Private mblnFileNew As Boolean                     'ADDNEW DS.FIRSTNAME FIN: 110301
    Private mblnSaveAs As Boolean
    Private mblnFilterNormal As Boolean
    Private mblnPrintCard As Boolean
    Private mblnPrintList As Boolean
    Private mblnPrintCross As Boolean
    Private mblnPrintSearch As Boolean
    Private mblnPrintDoc_Results As Boolean
    Private mblnPrintDoc_Results_Fonts As Boolean
    Private mblnPrintDoc_Results_Layout As Boolean
    Private mblnSmartAudio As Boolean       '„MP3“
    Private mblnSmartAudioComplex As Boolean
    Private mblnSmartAudio_BackgroundMusic As Boolean
    Private mblnSmartAudio_BackgroundTalk As Boolean
    Private mblnSmartAudio_Spell As Boolean
    Private mblnSmartMobile As Boolean
    Private mblnSmartMobileComplex As Boolean
    Private mblnSmartMobile_BackgroundMusic As Boolean
    Private mblnExportVF As Boolean        'MEMO VOEGA FIN: 101009
    Private mblnExportTextFile As Boolean
    Private mblnCompileMedia As Boolean        'CONVERT ALL FIN: 140209
    Private mblnExportSwap As Boolean
    Private mblnImportWebMenu As Boolean
    Private mblnImportWebTask As Boolean
    ''' <summary>
    ''' Indexed by source version. The constructor sizes it 0 to 5 and SetLevel fills 1 to 5, so
    ''' index 0 keeps its default False.
    ''' </summary>
    Private mblnConvert() As Boolean   'mintN_GENU_VERSION = 5
    Private mblnAdopt As Boolean
    Private mblnImportTextFile As Boolean
    Private mblnImportTextFileSep As Boolean
    Private mblnDBEdit As Boolean
    Private mblnMedia As Boolean 'OTHERMEDIA PIC MP3 VIDEO TEXT PRES
    Private mblnStyle As Boolean 'STYLE NEW COLORS FONTS SETINPUT GROUPSET FONTSIZE
    Private mblnFileInfo As Boolean
    Private mblnCreateMediaColls As Boolean
    Private mblnEditMediaColls As Boolean
    Private mblnEditGrammarInfos As Boolean
    ''' <summary>
    ''' Indexed by training type 1 to 10 after the constructor's ReDim; index 0 is never written and
    ''' stays False. TrainTypeCount and TrainTypeName read this array directly, without the gAccess
    ''' check that TrainType applies.
    ''' </summary>
    Private mblnTrainType() As Boolean
    Private mblnContUnit As Boolean
    Private mblnTutStartSimple As Boolean
    Private mblnTutStartComplex As Boolean
    Private mblnTutUnit As Boolean
    Private mblnOptions As Boolean    'THROUGH EXTRASHOW
    Private mblnPrinter As Boolean
    Private mblnSysLearn As Boolean
    Private mblnSysTut As Boolean
    Private mblnColors As Boolean
    Private mblnPicTaskNewCont As Boolean
    Private mblnStatus As Boolean
    Private mblnDict As Boolean
    Private mblnInfoUser As Boolean
    Private mblnHallOfFame As Boolean
    Private mblnUserSettings As Boolean
    Private mblnAccount As Boolean
    Private mblnNetLicence As Boolean
    Private mblnClearResult As Boolean
    Private mblnUpdateCheck As Boolean
    Private mblnUpdateHistory As Boolean
    Private mblnHelpContext As Boolean
    Private mblnHelpContent As Boolean
    Private mblnHelpIndex As Boolean
    Private mblnHelpGlossary As Boolean
    Private mblnHelpForum As Boolean
    Private mblnInfoVF As Boolean
    Private mblnInfoAbbrev As Boolean
    Private mblnInfoMusic As Boolean
    Private mblnOrder As Boolean
    Private mblnInternet As Boolean
    Private mblnFolders As Boolean
    Private mblnInfoSoftware As Boolean
    Private mblnCredits As Boolean
    Private mblnSymbolInfo As Boolean
    Private mblnSymbolFullScreen As Boolean
    Private mblnSymbolBook As Boolean
    Private mblnSymbolCorrect As Boolean
    Private mblnSymbolPause As Boolean
    Private mblnSymbolIPA As Boolean
    Private mblnSymbolText As Boolean
    Private mblnSymbolInput As Boolean
    Private mblnSymbolStat As Boolean
    Private mblnSymbolPrint As Boolean
    Private mblnSymbolSolve As Boolean
    Private mblnSymbolTipp As Boolean
    Private mblnSymbolTipps As Boolean
    Private mblnSymbolTranslation As Boolean
    Private mblnNewUser_Colors As Boolean
    Private mblnEdit_View As Boolean
    Private mblnEdit_Sort As Boolean
    Private mblnEdit_Filter As Boolean
    Private mblnEdit_Change As Boolean      'SEARCH
    Private mblnEdit_Twins As Boolean
    Private mblnEdit_TableFill As Boolean
    Private mblnEdit_CutCopyPaste As Boolean
    Private mblnEdit_PasteNoFormat As Boolean
    Private mblnEdit_AddEntry As Boolean
    Private mblnEdit_DeleteEntry As Boolean
    Private mblnEdit_AddLine As Boolean
    Private mblnEdit_AddRemoveGap As Boolean
    Private mblnEdit_CatCreate As Boolean
    Private mblnEdit_CatEdit As Boolean
    Private mblnEdit_Styles As Boolean
    Private mblnEdit_BookSet As Boolean
    Private mblnEdit_BookMove As Boolean
    Private mblnEdit_Empty As Boolean
    Private mblnEdit_InfoTable As Boolean
    Private mblnEdit_AddSort As Boolean
    Private mblnEdit_LineCount As Boolean
    Private mblnEdit_LineHeight As Boolean
    Private mblnEdit_LineFontSize As Boolean
    Private mblnEdit_Cat As Boolean
    Private mblnEdit_Search As Boolean
    Private mblnEdit_Settings As Boolean
    Private mblnEdit_AutoComma As Boolean
    Private mblnEdit_MedControls As Boolean
    Private mblnEdit_SepControls As Boolean
    Private mblnEdit_ChkShowSep As Boolean
    Private mblnMedia_MarkGapAndAdd As Boolean
    Private mblnMedia_AudioOscStyle As Boolean
    Private mblnEval_Detailed As Boolean
    Private mblnEval_Settings As Boolean
    Private mblnFileInfo_Lang_Media As Boolean
    Private mblnFileInfo_Input_Sty As Boolean
    Private mblnFileInfo_Input_DefSty As Boolean
    Private mblnFileInfo_Input_Input As Boolean
    Private mblnFileInfo_Input_VocCapt As Boolean
    Private mblnFileInfo_Cat As Boolean
    Private mblnFileInfo_Med As Boolean
    Private mblnFileInfo_Train As Boolean
    Private mblnFileInfo_Auto As Boolean
    Private mblnFileInfo_Sort As Boolean
    Private mblnFileInfo_Info As Boolean
    Private mblnFileInfo_Stat As Boolean
    Private mblnFilter_Chapter As Boolean
    Private mblnFilter_Filter As Boolean
    Private mblnFilter_Crit As Boolean
    Private mblnFilter_Limit As Boolean
    Private mblnFilter_Options As Boolean
    Private mblnFilter_Boole As Boolean
    ''' <summary>
    ''' Sized 0 to 6, but SetLevel writes only 0 to 5, so index 6 stays False and Filter_StatCol
    ''' returns False for it whatever gAccess says.
    ''' </summary>
    Private mblnFilter_StatCol() As Boolean
    Private mblnTutUnit_UnitNumber As Boolean
    Private mblnTutUnit_RemainingDays As Boolean
    Private mblnTutUnit_ProgressPerc As Boolean
    Private mblnTutUnit_Target As Boolean
    Private mblnTutUnit_ChapDir As Boolean
    Private mblnTutUnit_Skip As Boolean
    Private mblnTutProgress As Boolean
    Private mblnTutUnitOpt As Boolean
    Private mblnUnit_ContGap As Boolean
    Private mblnUnit_Exam As Boolean
    Private mblnUnit_Traz As Boolean
    Private mblnUnit_HAPI As Boolean
    Private mblnUnit_PuzzleFieldForm As Boolean
    Private mblnUnit_PuzzleFieldSize As Boolean
    Private mblnUnit_ShowAdd As Boolean
    Private mblnUnit_Ask As Boolean
    Private mblnUnit_Sys As Boolean
    Private mblnUnit_Limit As Boolean
    Private mblnUnit_OptView As Boolean
    Private mblnUnit_OptSuper As Boolean
    Private mblnUnit_OptWritten As Boolean
    Private mblnUnit_OptConnect As Boolean
    Private mblnUnit_OptMChoice As Boolean
    Private mblnUnit_OptWrong As Boolean
    Private mblnUnit_OptPuzzle As Boolean
    Private mblnTraining_SelStyle As Boolean
    Private mblnTraining_TutRemove As Boolean
    Private mblnCrossword_FontSize As Boolean
    Private mblnCrossword_TextPos As Boolean
    Private mblnCrossword_TextSize As Boolean
    Private mblnCrossword_ShowMistakes As Boolean
    Private mblnMemo_TextSize As Boolean
    Private mblnMemo_CardsWmf As Boolean
    Private mblnMemo_MultiPlayer As Boolean
    Private mblnMemoImages_Order As Boolean
    Private mblnImportWeb_Sort As Boolean
    Private mblnImportWeb_Filter As Boolean
    Private mblnImportWeb_Group As Boolean
    Private mblnImportWeb_News As Boolean
    Private mblnImportWeb_Preview As Boolean
    Private mblnImportWeb_Stats As Boolean
    Private mblnOutputFrame_Settings As Boolean
    Private mblnTextFile_ExportFirstLast As Boolean
    Private mblnTextFile_ExportSettings As Boolean
    Private mblnTextFile_ImportFirstLast As Boolean
    Private mblnTextFile_ImportTipp As Boolean
    Private mblnTextFile_ImportSettings As Boolean
    Private mblnDict_TextSource As Boolean
    Private mblnGraphState_Delay As Boolean

    ''' <summary>
    ''' Equals the number of menuLevel members, L0 through L3.
    ''' </summary>
    Friend Const mintN_USER_LEVEL As Integer = 4
    ''' <summary>
    ''' The arrays are allocated before SetLevel because SetLevel writes into them by index, and a
    ''' Nothing array would throw there. Applying L3 gives a new instance the fullest level until a
    ''' caller picks another.
    ''' </summary>
    Friend Sub New()
        ReDim Me.mblnConvert(5)
        ReDim Me.mblnTrainType(10)
        ReDim Me.mblnFilter_StatCol(6)

        Call Me.SetLevel(clsShow.menuLevel.L3)
    End Sub

    ''' <summary>
    ''' Recomputes the level part of each flag from veintLevel, so the scalar flags keep nothing
    ''' from an earlier call. It reads gAccess.HighestAvailableUserLevel, gAccess.Type,
    ''' gAccess.Version and clsMonoProblem.HelpCHMProblem once, during the call, and the stored
    ''' flags keep those values until the next call.
    ''' </summary>
    Friend Sub SetLevel(ByVal veintLevel As menuLevel)

        Dim Letztes As Boolean
        Dim AvailLevel As Boolean

        ' L0 is an exact match and the others are cumulative. At L2, for example, LAll, L1 and L2
        ' are True while L0 and L3 are False. LAll is True for every menuLevel value. L4 reuses
        ' L3, so items tied to L4 appear exactly where L3 items do.
        Dim L0 As Boolean = veintLevel = clsShow.menuLevel.L0
        Dim LAll As Boolean = veintLevel >= clsShow.menuLevel.L0
        Dim L1 As Boolean = veintLevel >= clsShow.menuLevel.L1 'Wichtigstes
        Dim L2 As Boolean = veintLevel >= clsShow.menuLevel.L2
        Dim L3 As Boolean = veintLevel >= clsShow.menuLevel.L3
        Dim L4 As Boolean = L3
        ' Nothing assigns this again, so mblnCompileMedia below is always False and CompileMedia
        ' never shows.
        Dim LiteAvailable As Boolean = False
        ' True when the chosen level equals the highest level gAccess reports as available. A term
        ' such as L0 Or L2 Or AvailLevel therefore shows an item at L0, L2 and L3, and at L1 only
        ' when L1 is that highest level.
        AvailLevel = (veintLevel = modMain.gAccess.HighestAvailableUserLevel(3))
        ' This is AvailLevel limited to levels above L0. Example: with L2 as the highest available
        ' level, choosing L2 gives True, so L3 Or Letztes items such as mblnStyle appear. Choosing
        ' L1 gives False and they stay hidden.
        Letztes = AvailLevel And (L0 = False)

        mblnSaveAs = L3
        mblnFilterNormal = L1

        ' For the VerbTables and SchoolGrammars types, card printing is offered at every level.
        ' Other types use the same L0 Or L2 Or AvailLevel rule as list printing.
        If gAccess.Type = clsAccess.menuType.VerbTables OrElse
                gAccess.Type = clsAccess.menuType.SchoolGrammars Then
            mblnPrintCard = LAll
        Else
            mblnPrintCard = L0 Or L2 Or AvailLevel
        End If
        mblnPrintList = L0 Or L2 Or AvailLevel
        mblnPrintCross = L2
        mblnPrintSearch = L2
        mblnPrintDoc_Results = L0 Or L2 Or AvailLevel
        mblnPrintDoc_Results_Fonts = L2
        mblnPrintDoc_Results_Layout = L2

        ' The base audio and mobile flags are LAll, so gAccess alone decides them. Their
        ' sub-features add their own level on top, and the properties also require the base flag,
        ' so a sub-feature cannot appear without its parent.
        mblnSmartAudio = LAll
        mblnSmartAudioComplex = L1
        mblnSmartAudio_BackgroundMusic = L1
        mblnSmartAudio_BackgroundTalk = L3
        mblnSmartAudio_Spell = L3

        mblnSmartMobile = LAll
        mblnSmartMobileComplex = L1
        mblnSmartMobile_BackgroundMusic = L1

        mblnExportVF = L3
        ' Because L4 equals L3, text export shows at L3, or at any level that is the highest
        ' available one.
        mblnExportTextFile = L4 Or AvailLevel
        mblnCompileMedia = LiteAvailable
        ' This holds only the level part; ExportSwap adds conditions on the open act when read.
        mblnExportSwap = L4

        mblnImportWebMenu = L0 Or L2 Or AvailLevel
        mblnImportWebTask = LAll

        Dim i As Integer
        ' Conversion from version i is offered only at L2 or above and only for versions below
        ' gAccess.Version. Example: with Version 5 at level L2, indices 1 to 4 become True and 5
        ' stays False. At L1 all five are False.
        For i = 1 To 5
            mblnConvert(i) = L2 And (i < gAccess.Version)
        Next i

        mblnAdopt = L3
        mblnImportTextFile = L0 Or L3 Or AvailLevel 'Vokabeln Import
        mblnImportTextFileSep = L3

        mblnDBEdit = LAll
        mblnMedia = L0 Or L3 Or AvailLevel
        mblnStyle = L3 Or Letztes
        ' FileNew and FileInfo copy mblnDBEdit, so these lines must stay after the mblnDBEdit
        ' assignment. Placed earlier, they would take the value left by the previous call, or the
        ' default False.
        mblnFileNew = mblnDBEdit
        mblnFileInfo = mblnDBEdit
        mblnCreateMediaColls = L3
        mblnEditMediaColls = L0 Or L3 Or AvailLevel
        mblnEditGrammarInfos = L3

        Dim intTT As Integer
        For intTT = 1 To 10
            mblnTrainType(intTT) = True
        Next intTT

        ' For VerbTables and SchoolGrammars, training types 5, 7, 8 and 10 are off at every level
        ' and the others appear from L1. For other types, type 3 shows at every level and type 1
        ' from L1. Type 7 shows from L2 or at the highest available level, and the rest from L2.
        If gAccess.Type = clsAccess.menuType.VerbTables OrElse
                gAccess.Type = clsAccess.menuType.SchoolGrammars Then

            'Quick fix!
            mblnTrainType(1) = L1
            mblnTrainType(2) = L1
            mblnTrainType(3) = L1
            mblnTrainType(4) = L1
            mblnTrainType(5) = False
            mblnTrainType(6) = L1
            mblnTrainType(7) = False
            mblnTrainType(8) = False
            mblnTrainType(9) = L1
            mblnTrainType(10) = False
        Else
            mblnTrainType(1) = L1
            mblnTrainType(2) = L2
            mblnTrainType(3) = LAll
            mblnTrainType(4) = L2
            mblnTrainType(5) = L2
            mblnTrainType(6) = L2
            mblnTrainType(7) = L2 Or Letztes
            mblnTrainType(8) = L2
            mblnTrainType(9) = L2
            mblnTrainType(10) = L2
        End If

        mblnContUnit = LAll
        ' True only at L0, while TutStartComplex is True from L1 upward, so exactly one of the two
        ' start modes is on at any level.
        mblnTutStartSimple = L0
        mblnTutStartComplex = L1
        mblnTutUnit = LAll


        'This allows that the options can be opened ONLY THROUGH EXTRASHOW:
        mblnOptions = L3
        ' The settings entries from here on come from L3 or L4 and are gathered by AnySettings.
        mblnPrinter = L4
        mblnSysLearn = L4
        mblnSysTut = L4
        mblnColors = L3
        mblnPicTaskNewCont = L4
        mblnStatus = L4
        mblnDict = LAll
        mblnInfoUser = L2
        mblnHallOfFame = L3
        mblnUserSettings = LAll
        mblnAccount = L3
        ' For the Logisch_USA type, the network licence entry ignores the level. NetLicence still
        ' requires gAccess.NetLicence_Show when read.
        If gAccess.Type = clsAccess.menuType.Logisch_USA Then
            mblnNetLicence = True
        Else
            mblnNetLicence = L3
        End If
        mblnClearResult = L4
        mblnUpdateCheck = LAll
        mblnUpdateHistory = L3
        mblnHelpContext = LAll
        mblnHelpContent = L2
        ' HelpCHMProblem is asked only here, so its result stays frozen in the flag until the next
        ' SetLevel call.
        mblnHelpIndex = L2 And Not clsMonoProblem.HelpCHMProblem()
        mblnHelpGlossary = L2
        mblnHelpForum = LAll
        mblnInfoVF = L3
        mblnInfoAbbrev = L1
        mblnInfoMusic = L4
        mblnOrder = LAll
        mblnInternet = LAll
        mblnFolders = L3 Or Letztes
        mblnInfoSoftware = LAll
        mblnCredits = L1

        'Symbole
        mblnSymbolInfo = LAll
        mblnSymbolFullScreen = L2
        mblnSymbolBook = L2
        mblnSymbolCorrect = L2
        mblnSymbolPause = L2
        mblnSymbolIPA = L3
        mblnSymbolText = L2
        mblnSymbolInput = LAll
        mblnSymbolStat = L4
        ' This holds only the level part. SymbolPrint also needs at least one output feature to
        ' pass its own checks.
        mblnSymbolPrint = L0 Or L2 Or AvailLevel
        ' For VerbTables and SchoolGrammars, the solve and tip buttons appear from L1 instead of
        ' L2.
        If gAccess.Type = clsAccess.menuType.VerbTables OrElse
                gAccess.Type = clsAccess.menuType.SchoolGrammars Then
            mblnSymbolSolve = L1
            mblnSymbolTipp = L1
            mblnSymbolTipps = L1
        Else
            mblnSymbolSolve = L2
            mblnSymbolTipp = L2
            mblnSymbolTipps = L2
        End If

        mblnSymbolTranslation = LAll

        mblnNewUser_Colors = L1
        mblnEdit_View = L3
        mblnEdit_Sort = L3
        mblnEdit_Filter = L3
        mblnEdit_Change = L3
        mblnEdit_Twins = L4
        mblnEdit_TableFill = L3
        mblnEdit_CutCopyPaste = L2
        mblnEdit_PasteNoFormat = L2
        mblnEdit_AddEntry = LAll
        mblnEdit_DeleteEntry = L2
        mblnEdit_AddLine = L2
        mblnEdit_AddRemoveGap = L2
        mblnEdit_CatCreate = L2
        mblnEdit_CatEdit = L2
        ' Copies mblnStyle, assigned above, so the two agree after each SetLevel; this line must
        ' stay after that assignment.
        mblnEdit_Styles = Me.mblnStyle
        mblnEdit_BookSet = L2
        mblnEdit_BookMove = L2
        mblnEdit_Empty = L2
        mblnEdit_InfoTable = L3
        mblnEdit_AddSort = L3
        mblnEdit_LineCount = L3
        mblnEdit_LineHeight = L3
        mblnEdit_LineFontSize = L3
        mblnEdit_Cat = L3
        ' With Letztes, search appears at L1 only when L1 is the highest available level.
        mblnEdit_Search = L2 Or Letztes
        mblnEdit_Settings = L3
        mblnEdit_AutoComma = L3
        mblnEdit_MedControls = L3
        ' Both separator flags come from L1, and Edit_ChkShowSep also ANDs them together when
        ' read.
        mblnEdit_SepControls = L1
        mblnEdit_ChkShowSep = L1
        mblnMedia_MarkGapAndAdd = L3
        mblnMedia_AudioOscStyle = L3
        mblnEval_Detailed = L2
        mblnEval_Settings = L3

        mblnFileInfo_Lang_Media = L2
        mblnFileInfo_Input_Sty = L2
        mblnFileInfo_Input_DefSty = L2
        mblnFileInfo_Input_Input = L2
        mblnFileInfo_Input_VocCapt = L2
        mblnFileInfo_Cat = LAll
        mblnFileInfo_Med = L2
        mblnFileInfo_Train = L2
        mblnFileInfo_Auto = L2
        mblnFileInfo_Sort = L2
        mblnFileInfo_Info = LAll
        mblnFileInfo_Stat = L3

        'Filter
        If gAccess.Type = clsAccess.menuType.VerbTables OrElse
                gAccess.Type = clsAccess.menuType.SchoolGrammars Then
            ' The chapter filter appears from L1 for VerbTables and SchoolGrammars, and only at L3
            ' for other types.
            mblnFilter_Chapter = L1
        Else
            mblnFilter_Chapter = L3
        End If
        mblnFilter_Filter = L3
        mblnFilter_Crit = L3
        mblnFilter_Limit = L2
        mblnFilter_Options = L4
        mblnFilter_Boole = L4
        ' Worked case: at level L1 with L3 as the highest available level, columns 0 and 4 are
        ' True and columns 1, 2, 3 and 5 are False. At L0, column 2 also turns True through its L0
        ' term, while column 5 stays False because Letztes excludes L0.
        mblnFilter_StatCol(0) = LAll
        mblnFilter_StatCol(1) = L2
        mblnFilter_StatCol(2) = L0 Or L2
        mblnFilter_StatCol(3) = L2
        mblnFilter_StatCol(4) = LAll
        mblnFilter_StatCol(5) = L2 Or Letztes

        mblnTutUnit_UnitNumber = L1
        mblnTutUnit_RemainingDays = L1
        mblnTutUnit_ProgressPerc = L1
        mblnTutUnit_Target = L1
        mblnTutUnit_ChapDir = L1
        mblnTutUnit_Skip = L2
        mblnTutProgress = L1
        mblnTutUnitOpt = L1
        mblnUnit_ContGap = L2
        mblnUnit_Exam = L2
        mblnUnit_Traz = L2
        mblnUnit_HAPI = L2 Or Letztes
        mblnUnit_PuzzleFieldForm = L2
        mblnUnit_PuzzleFieldSize = L2
        mblnUnit_ShowAdd = L3
        mblnUnit_Ask = L3
        mblnUnit_Sys = L2
        mblnUnit_Limit = L3
        mblnUnit_OptView = L3
        mblnUnit_OptSuper = L2
        mblnUnit_OptWritten = L4
        mblnUnit_OptConnect = L3
        mblnUnit_OptMChoice = L3
        mblnUnit_OptWrong = L4
        mblnUnit_OptPuzzle = L3
        mblnTraining_SelStyle = L3
        mblnTraining_TutRemove = L3
        mblnCrossword_FontSize = L3
        mblnCrossword_TextPos = L4
        mblnCrossword_TextSize = L3
        mblnCrossword_ShowMistakes = L2
        mblnMemo_TextSize = L3
        mblnMemo_CardsWmf = L3
        ' Unlike the L0 Or L2 Or AvailLevel items, this one is False at L0 unless L0 is the
        ' highest available level.
        mblnMemo_MultiPlayer = L2 Or AvailLevel

        mblnMemoImages_Order = L4

        mblnImportWeb_Sort = L3
        mblnImportWeb_Filter = L3
        mblnImportWeb_Group = L2
        mblnImportWeb_News = L2
        mblnImportWeb_Preview = L2
        mblnImportWeb_Stats = L2
        mblnOutputFrame_Settings = L1

        mblnTextFile_ExportFirstLast = L2
        mblnTextFile_ExportSettings = L2
        mblnTextFile_ImportFirstLast = L2
        mblnTextFile_ImportTipp = L3
        mblnTextFile_ImportSettings = L2

        mblnDict_TextSource = L2

        mblnGraphState_Delay = L1
    End Sub

#Region "   - - -   Abgeleitete auswerten   - - -"
    ''' <summary>
    ''' Returns only the stored level flag (L3) with no gAccess check.
    ''' </summary>
    Friend ReadOnly Property SaveAs() As Boolean
        Get
            SaveAs = mblnSaveAs
        End Get
    End Property
    ''' <summary>
    ''' Set from L1, so the normal filter appears at every level except L0; no gAccess check
    ''' applies.
    ''' </summary>
    Friend ReadOnly Property FilterNormal() As Boolean
        Get
            FilterNormal = mblnFilterNormal
        End Get
    End Property
    ''' <summary>
    ''' Reads the print properties, not the raw flags, so each term already includes its gAccess
    ''' check. AnyPrint and AnyPrintOrExportOrSmart build on this, so a change to one print property
    ''' moves all three.
    ''' </summary>
    Friend ReadOnly Property AnyPrintVF() As Boolean
        Get
            AnyPrintVF = Me.PrintCard Or Me.PrintList Or Me.PrintCross Or Me.PrintSearch
        End Get
    End Property
    Friend ReadOnly Property AnyPrint() As Boolean
        Get
            AnyPrint = Me.AnyPrintVF Or Me.PrintDoc_Results
        End Get
    End Property
    Friend ReadOnly Property AnyPrintOrExportOrSmart() As Boolean
        Get
            AnyPrintOrExportOrSmart = (Me.AnyPrint Or
                    Me.ExportVF Or
                    Me.ExportTextFile Or
                    Me.SmartAudio Or
                    Me.SmartMobile)
        End Get
    End Property
    ''' <summary>
    ''' Adds text file import to the output checks. The frame is wanted when any of them passes, so
    ''' it is hidden only when every listed feature is False.
    ''' </summary>
    Friend ReadOnly Property OutputFrame() As Boolean
        Get
            Return (Me.AnyPrintOrExportOrSmart = True Or
                    Me.ImportTextFile = True)
        End Get
    End Property
#End Region

    'printmenu
    Friend ReadOnly Property PrintCard() As Boolean
        Get
            ' Each print property ANDs the gAccess answer, asked on every read, with the level
            ' flag stored by SetLevel. If either side is False, the entry is hidden.
            PrintCard = gAccess.PrintCard() And mblnPrintCard
        End Get
    End Property
    Friend ReadOnly Property PrintList() As Boolean
        Get
            PrintList = gAccess.PrintList And mblnPrintList
        End Get
    End Property
    Friend ReadOnly Property PrintCross() As Boolean
        Get
            PrintCross = gAccess.PrintCross And mblnPrintCross
        End Get
    End Property
    Friend ReadOnly Property PrintSearch() As Boolean
        Get
            PrintSearch = gAccess.PrintSearch And mblnPrintSearch
        End Get
    End Property
    Friend ReadOnly Property PrintDoc_Results() As Boolean
        Get
            PrintDoc_Results = gAccess.PrintDoc_Results And mblnPrintDoc_Results
        End Get
    End Property
    ''' <summary>
    ''' Built on PrintDoc_Results rather than its flag, so the font and layout options never show
    ''' without results printing itself.
    ''' </summary>
    Friend ReadOnly Property PrintDoc_Results_Fonts() As Boolean
        Get
            PrintDoc_Results_Fonts = Me.PrintDoc_Results And mblnPrintDoc_Results_Fonts
        End Get
    End Property
    Friend ReadOnly Property PrintDoc_Results_Layout() As Boolean
        Get
            PrintDoc_Results_Layout = Me.PrintDoc_Results And mblnPrintDoc_Results_Layout
        End Get
    End Property

    Friend ReadOnly Property SmartAudio() As Boolean
        Get
            SmartAudio = gAccess.SmartAudio And mblnSmartAudio
        End Get
    End Property
    Friend ReadOnly Property SmartAudioComplex() As Boolean
        Get
            ' Also checks the base SmartAudio access and flag, so the complex view can only appear
            ' together with SmartAudio.
            SmartAudioComplex = gAccess.SmartAudio And mblnSmartAudio And mblnSmartAudioComplex
        End Get
    End Property
    Friend ReadOnly Property SmartAudio_Background() As Boolean
        Get
            ' True when gAccess.SmartAudio and the base flag hold and at least one of background
            ' music or background talk passes its own gAccess check and level flag.
            SmartAudio_Background = gAccess.SmartAudio And mblnSmartAudio And (Me.SmartAudio_BackgroundMusic Or Me.SmartAudio_BackgroundTalk)
        End Get
    End Property
    Friend ReadOnly Property SmartAudio_BackgroundMusic() As Boolean
        Get
            ' Uses its own gAccess check rather than gAccess.SmartAudio, together with both the
            ' base flag and the background-music flag.
            SmartAudio_BackgroundMusic = gAccess.SmartAudio_BackgroundMusic And mblnSmartAudio And mblnSmartAudio_BackgroundMusic
        End Get
    End Property
    Friend ReadOnly Property SmartAudio_BackgroundTalk() As Boolean
        Get
            SmartAudio_BackgroundTalk = gAccess.SmartAudio_BackgroundTalk And mblnSmartAudio And mblnSmartAudio_BackgroundTalk
        End Get
    End Property
    Friend ReadOnly Property SmartAudio_Spell() As Boolean
        Get
            SmartAudio_Spell = gAccess.SmartAudio_Spell And mblnSmartAudio And mblnSmartAudio_Spell
        End Get
    End Property

    Friend ReadOnly Property SmartMobile() As Boolean
        Get
            SmartMobile = gAccess.SmartMobile And mblnSmartMobile
        End Get
    End Property
    Friend ReadOnly Property SmartMobileComplex() As Boolean
        Get
            ' Mirrors SmartAudioComplex: the mobile access and base flag must hold as well as the
            ' L1 complex flag.
            SmartMobileComplex = gAccess.SmartMobile And mblnSmartMobile And mblnSmartMobileComplex
        End Get
    End Property
    Friend ReadOnly Property SmartMobile_BackgroundMusic() As Boolean
        Get
            SmartMobile_BackgroundMusic = gAccess.SmartMobile_BackgroundMusic And mblnSmartMobile And mblnSmartMobile_BackgroundMusic
        End Get
    End Property

    Friend ReadOnly Property ExportVF() As Boolean
        Get
            ExportVF = gAccess.ExportVF And mblnExportVF
        End Get
    End Property
    Friend ReadOnly Property ExportTextFile() As Boolean
        Get
            ExportTextFile = gAccess.ExportTextFile And mblnExportTextFile
        End Get
    End Property
    Friend ReadOnly Property CompileMedia() As Boolean
        Get
            ' No gAccess check applies; the value is what SetLevel stored, which comes from
            ' LiteAvailable.
            CompileMedia = mblnCompileMedia
        End Get
    End Property

    Friend ReadOnly Property ImportWeb() As Boolean
        Get
            ' Depends on gAccess alone and ignores the user level. ImportWebMenu and ImportWebTask
            ' also need their level flags.
            ImportWeb = gAccess.ImportWeb_Show
        End Get
    End Property
    Friend ReadOnly Property ImportWebMenu() As Boolean
        Get
            ImportWebMenu = gAccess.ImportWeb_Show And mblnImportWebMenu
        End Get
    End Property
    Friend ReadOnly Property ImportWebTask() As Boolean
        Get
            Return gAccess.ImportWeb_Show And mblnImportWebTask
        End Get
    End Property

    ''' <summary>
    ''' A default property, so an instance can be indexed directly by a genuVersion. The version
    ''' value indexes mblnConvert, so it must lie in 0 to 5 or an IndexOutOfRangeException follows.
    ''' Index 0 always returns False.
    ''' </summary>
    Default Friend ReadOnly Property Convert(ByVal veintSourceVersion As genuVersion) As Boolean
        Get
            Convert = gAccess(veintSourceVersion) And mblnConvert(veintSourceVersion)
        End Get
    End Property
    Friend ReadOnly Property Adopt() As Boolean
        Get
            Adopt = gAccess.Adopt And mblnAdopt
        End Get
    End Property
    Friend ReadOnly Property ImportTextFile() As Boolean
        Get
            ' ImportTextFile is also a term of OutputFrame, so hiding text import at a level can
            ' hide the output frame when no print, export or smart output remains.
            ImportTextFile = gAccess.ImportTextFile And mblnImportTextFile
        End Get
    End Property

    Friend ReadOnly Property AnyEdit() As Boolean
        Get
            ' ORs six edit-related properties, each with its own gAccess check, to decide whether
            ' any edit entry is needed at all.
            Return (DBEdit Or Media Or Style Or FileInfo Or CreateMediaColls Or EditMediaColls)
        End Get
    End Property
    Friend ReadOnly Property AnyExtra() As Boolean
        Get
            ' Only Dict feeds this aggregate, so it follows Dict's gAccess check and LAll flag.
            Return Dict
        End Get
    End Property

    ''' <summary>
    ''' The flag is LAll, so gAccess.DBEdit decides in practice. FileNew and FileInfo take their
    ''' level flags from it in SetLevel.
    ''' </summary>
    Friend ReadOnly Property DBEdit() As Boolean
        Get
            DBEdit = gAccess.DBEdit And mblnDBEdit
        End Get
    End Property
    Friend ReadOnly Property Media() As Boolean 'OTHERMEDIA PIC MP3 VIDEO TEXT PRES
        Get
            Media = gAccess.Media And mblnMedia
        End Get
    End Property
    Friend ReadOnly Property Style() As Boolean 'STYLE NEW COLORS FONTS SETINPUT GROUPSET FONTSIZE
        Get
            Style = gAccess.Style And mblnStyle
        End Get
    End Property
    Friend ReadOnly Property FileNew() As Boolean
        Get
            FileNew = gAccess.FileNew And mblnFileNew
        End Get
    End Property
    Friend ReadOnly Property FileInfo() As Boolean
        Get
            ' Gated by gAccess.DBEdit, the same check DBEdit uses, plus a flag that SetLevel
            ' copies from mblnDBEdit, so FileInfo always equals DBEdit.
            FileInfo = gAccess.DBEdit And mblnFileInfo
        End Get
    End Property
    Friend ReadOnly Property CreateMediaColls() As Boolean
        Get
            CreateMediaColls = gAccess.CreateMediaColls And mblnCreateMediaColls
        End Get
    End Property
    Friend ReadOnly Property EditMediaColls() As Boolean
        Get
            EditMediaColls = gAccess.EditMediaColls And mblnEditMediaColls
        End Get
    End Property

    Friend ReadOnly Property TrainType(ByVal veintTT As genuTT) As Boolean
        Get
            ' Indexes mblnTrainType with the genuTT value. Values outside 0 to 10 raise
            ' IndexOutOfRangeException, and 0 returns False.
            TrainType = gAccess.TrainType(veintTT) And mblnTrainType(veintTT)
        End Get
    End Property

    ''' <summary>
    ''' Counts only the level flags 1 to 10, without gAccess.TrainType, so the count can include
    ''' types that TrainType reports as False. Example: VerbTables at L1 gives six (types 1, 2, 3,
    ''' 4, 6 and 9).
    ''' </summary>
    Friend ReadOnly Property TrainTypeCount() As Integer
        Get
            Dim intTT As Integer
            TrainTypeCount = 0
            For intTT = 1 To 10
                If Me.mblnTrainType(intTT) Then TrainTypeCount += 1
            Next intTT
        End Get
    End Property
    ''' <summary>
    ''' Gives a name only when exactly one training type flag is set. Otherwise it calls
    ''' UnexpectedCase and returns an empty string. With a single type, the loop finds its index and
    ''' asks gfrmFrame for that index's name.
    ''' </summary>
    Friend ReadOnly Property TrainTypeName() As String

        Get
            If Me.TrainTypeCount <> 1 Then
                UnexpectedCase("")
                Return ""
            End If

            Dim i As Integer
            Dim strResult As String
            strResult = ""

            For i = 1 To 10
                If Me.mblnTrainType(i) = True Then
                    strResult = gfrmFrame.NameOfTrainType(i)
                    Exit For
                End If
            Next i
            TrainTypeName = strResult
        End Get
    End Property

    ''' <summary>
    ''' ContUnit, TutStartSimple, TutStartComplex and TutUnit return their flags with no gAccess
    ''' check. At L0, ContUnit, TutStartSimple and TutUnit are True and TutStartComplex is False.
    ''' </summary>
    Friend ReadOnly Property ContUnit() As Boolean
        Get
            ContUnit = mblnContUnit
        End Get
    End Property
    Friend ReadOnly Property TutStartSimple() As Boolean
        Get
            TutStartSimple = mblnTutStartSimple
        End Get
    End Property
    Friend ReadOnly Property TutStartComplex() As Boolean
        Get
            TutStartComplex = mblnTutStartComplex
        End Get
    End Property

    Friend ReadOnly Property TutUnit() As Boolean
        Get
            TutUnit = mblnTutUnit
        End Get
    End Property

    Friend ReadOnly Property AnySettings() As Boolean
        Get
            ' ORs the seven settings entries. Each comes from L3 or L4, and PicTaskNewCont also
            ' needs gAccess, so below L3 all are False and the settings group disappears.
            Return (Me.Options Or Me.Printer Or Me.SysLearn Or Me.SysTut Or Me.Colors Or Me.Status Or Me.PicTaskNewCont)
        End Get
    End Property
    Friend ReadOnly Property Options() As Boolean
        Get
            Options = mblnOptions
        End Get
    End Property
    Friend ReadOnly Property Printer() As Boolean
        Get
            Printer = mblnPrinter
        End Get
    End Property
    Friend ReadOnly Property SysLearn() As Boolean
        Get
            SysLearn = mblnSysLearn
        End Get
    End Property
    Friend ReadOnly Property SysTut() As Boolean
        Get
            SysTut = mblnSysTut
        End Get
    End Property
    Friend ReadOnly Property Colors() As Boolean
        Get
            Colors = mblnColors
        End Get
    End Property
    Friend ReadOnly Property PicTaskNewCont() As Boolean
        Get
            PicTaskNewCont = gAccess.PicTaskNewCont() And mblnPicTaskNewCont
        End Get
    End Property
    Friend ReadOnly Property Status() As Boolean
        Get
            Status = mblnStatus
        End Get
    End Property

    ''' <summary>
    ''' The flag is LAll, so gAccess.Dict decides. AnyExtra and the FrameDict symbol both follow
    ''' this property.
    ''' </summary>
    Friend ReadOnly Property Dict() As Boolean
        Get
            Dict = gAccess.Dict() And mblnDict
        End Get
    End Property
    ''' <summary>
    ''' InfoUser appears from L2, HallOfFame and Account only at L3, and UserSettings at every
    ''' level; none of them asks gAccess.
    ''' </summary>
    Friend ReadOnly Property InfoUser() As Boolean
        Get
            InfoUser = mblnInfoUser
        End Get
    End Property
    Friend ReadOnly Property HallOfFame() As Boolean
        Get
            HallOfFame = mblnHallOfFame
        End Get
    End Property
    Friend ReadOnly Property UserSettings() As Boolean
        Get
            UserSettings = mblnUserSettings
        End Get
    End Property

    Friend ReadOnly Property Account() As Boolean
        Get
            Account = mblnAccount
        End Get
    End Property
    Friend ReadOnly Property NetLicence() As Boolean
        Get
            Dim ValidUserLicence As Boolean
            ValidUserLicence = True
            ' Combines gAccess.NetLicence_Show with the level flag, which SetLevel sets regardless
            ' of level for the Logisch_USA type.
            NetLicence = gAccess.NetLicence_Show And mblnNetLicence And ValidUserLicence
        End Get
    End Property
    Friend ReadOnly Property ClearResult() As Boolean
        Get
            ClearResult = mblnClearResult
        End Get
    End Property

    Friend ReadOnly Property UpdateCheck() As Boolean
        Get
            ' Both update entries share the gAccess.UpdateCheckAndLoad gate. The check appears at
            ' every level and the history only at L3.
            UpdateCheck = gAccess.UpdateCheckAndLoad() And mblnUpdateCheck
        End Get
    End Property
    Friend ReadOnly Property UpdateHistory() As Boolean
        Get
            UpdateHistory = gAccess.UpdateCheckAndLoad() And mblnUpdateHistory
        End Get
    End Property

    ''' <summary>
    ''' Context help and the forum show at every level; content, index and glossary show from L2.
    ''' Only the forum also asks gAccess.
    ''' </summary>
    Friend ReadOnly Property HelpContext() As Boolean
        Get
            HelpContext = mblnHelpContext
        End Get
    End Property
    Friend ReadOnly Property HelpContent() As Boolean
        Get
            HelpContent = mblnHelpContent
        End Get
    End Property
    Friend ReadOnly Property HelpIndex() As Boolean
        Get
            ' Returns the stored flag, which already includes the clsMonoProblem.HelpCHMProblem
            ' result taken in SetLevel.
            HelpIndex = mblnHelpIndex
        End Get
    End Property
    Friend ReadOnly Property HelpGlossary() As Boolean
        Get
            HelpGlossary = mblnHelpGlossary
        End Get
    End Property
    Friend ReadOnly Property HelpForum() As Boolean
        Get
            HelpForum = gAccess.HelpForum() And mblnHelpForum
        End Get
    End Property

    ''' <summary>
    ''' InfoVF needs L3, InfoAbbrev needs L1 plus gAccess.InfoAbbrev, and InfoMusic needs L4, which
    ''' equals L3.
    ''' </summary>
    Friend ReadOnly Property InfoVF() As Boolean
        Get
            InfoVF = mblnInfoVF
        End Get
    End Property
    Friend ReadOnly Property InfoAbbrev() As Boolean
        Get
            InfoAbbrev = gAccess.InfoAbbrev() And mblnInfoAbbrev
        End Get
    End Property
    Friend ReadOnly Property InfoMusic() As Boolean
        Get
            InfoMusic = mblnInfoMusic
        End Get
    End Property

    ''' <summary>
    ''' Order and InfoSoftware show at every level and Credits from L1, with no gAccess check.
    ''' Internet and Folders add gAccess, and Folders also needs L3 or the highest available level.
    ''' </summary>
    Friend ReadOnly Property Order() As Boolean
        Get
            Order = mblnOrder
        End Get
    End Property
    Friend ReadOnly Property Internet() As Boolean
        Get
            Internet = gAccess.Internet() And mblnInternet
        End Get
    End Property
    Friend ReadOnly Property Folders() As Boolean
        Get
            Folders = gAccess.Folders() And mblnFolders
        End Get
    End Property
    Friend ReadOnly Property InfoSoftware() As Boolean
        Get
            InfoSoftware = mblnInfoSoftware
        End Get
    End Property
    Friend ReadOnly Property Credits() As Boolean
        Get
            Credits = mblnCredits
        End Get
    End Property

    ''' <summary>
    ''' The frame symbols mostly return their level flag. SymbolInfo, SymbolText and
    ''' SymbolTranslation also ask gAccess, and Symbol below maps button types onto these
    ''' properties.
    ''' </summary>
    Friend ReadOnly Property SymbolInfo() As Boolean
        Get
            SymbolInfo = gAccess.SymbolInfo() And mblnSymbolInfo
        End Get
    End Property
    Friend ReadOnly Property SymbolFullScreen() As Boolean
        Get
            SymbolFullScreen = mblnSymbolFullScreen
        End Get
    End Property
    Friend ReadOnly Property SymbolBook() As Boolean
        Get
            SymbolBook = mblnSymbolBook
        End Get
    End Property
    Friend ReadOnly Property SymbolCorrect() As Boolean
        Get
            SymbolCorrect = mblnSymbolCorrect
        End Get
    End Property
    Friend ReadOnly Property SymbolPause() As Boolean
        Get
            SymbolPause = mblnSymbolPause
        End Get
    End Property
    Friend ReadOnly Property SymbolIPA() As Boolean
        Get
            SymbolIPA = mblnSymbolIPA
        End Get
    End Property
    Friend ReadOnly Property SymbolText() As Boolean
        Get
            SymbolText = gAccess.SymbolText() And mblnSymbolText
        End Get
    End Property
    Friend ReadOnly Property SymbolInput() As Boolean
        Get
            SymbolInput = mblnSymbolInput
        End Get
    End Property
    Friend ReadOnly Property SymbolStat() As Boolean
        Get
            SymbolStat = mblnSymbolStat
        End Get
    End Property

    Friend ReadOnly Property SymbolPrint() As Boolean
        Get
            ' The print symbol needs its level flag plus at least one output property, each with
            ' its gAccess checks. CompileMedia is among the terms but is always False, so it never
            ' makes the symbol appear on its own.
            Return (Me.mblnSymbolPrint And (Me.PrintCard Or Me.PrintList Or Me.PrintCross Or Me.PrintSearch _
                    Or Me.PrintDoc_Results Or Me.SmartAudio Or Me.SmartMobile Or Me.ExportVF Or Me.ExportTextFile Or Me.CompileMedia))
        End Get
    End Property
    Friend ReadOnly Property SymbolSolve() As Boolean
        Get
            SymbolSolve = mblnSymbolSolve
        End Get
    End Property
    Friend ReadOnly Property SymbolTipp() As Boolean
        Get
            SymbolTipp = mblnSymbolTipp
        End Get
    End Property
    Friend ReadOnly Property SymbolTipps() As Boolean
        Get
            SymbolTipps = mblnSymbolTipps
        End Get
    End Property
    Friend ReadOnly Property SymbolTranslation() As Boolean
        Get
            SymbolTranslation = gAccess.SymbolTranslation() And mblnSymbolTranslation
        End Get
    End Property
    ''' <summary>
    ''' Maps an image button type to the matching property, so callers can test any frame button
    ''' through one call. Continue, OK and Back are always shown, and a type not listed also gives
    ''' True.
    ''' </summary>
    Friend ReadOnly Property Symbol(ByVal veintType As clsImageButton.menuType) As Boolean
        Get
            'This is for simpler code lines.

            Select Case veintType
                Case clsImageButton.menuType.FrameCont, clsImageButton.menuType.FrameOK, clsImageButton.menuType.FrameBack
                    Symbol = True
                Case clsImageButton.menuType.FrameStat
                    Symbol = Me.SymbolStat
                Case clsImageButton.menuType.FrameTipp
                    Symbol = Me.SymbolTipp
                Case clsImageButton.menuType.FrameTipps
                    Symbol = Me.SymbolTipps
                Case clsImageButton.menuType.FramePrint
                    Symbol = Me.SymbolPrint
                Case clsImageButton.menuType.FrameSolve
                    Symbol = Me.SymbolSolve
                Case clsImageButton.menuType.FrameInput
                    Symbol = Me.SymbolInput
                Case clsImageButton.menuType.FramePause
                    Symbol = Me.SymbolPause
                Case clsImageButton.menuType.FrameIPAQU, clsImageButton.menuType.FrameIPAAN
                    Symbol = Me.SymbolIPA
                Case clsImageButton.menuType.FrameTextQU, clsImageButton.menuType.FrameTextAN
                    Symbol = Me.SymbolText
                Case clsImageButton.menuType.FrameTranslation
                    Symbol = Me.SymbolTranslation
                Case clsImageButton.menuType.FrameInfo
                    Symbol = Me.SymbolInfo
                Case clsImageButton.menuType.FrameDict
                    Symbol = Me.Dict
                Case clsImageButton.menuType.FrameBookmark
                    Symbol = Me.SymbolBook
                Case clsImageButton.menuType.FrameCorrect
                    Symbol = Me.SymbolCorrect
                Case clsImageButton.menuType.FrameEdit
                    'Be careful as this shows Replace and ADDSAVE
                    Symbol = Me.DBEdit
                Case clsImageButton.menuType.FrameUpload
                    ' Passing Nothing skips the act-specific condition in WikiUpload, so only the
                    ' gAccess wiki checks decide the upload button.
                    Symbol = Me.WikiUpload(Nothing)
                Case clsImageButton.menuType.FrameRefresh
                    Symbol = Me.WikiDownload
                Case Else
                    Symbol = True 'Fehlersituation
            End Select
        End Get
    End Property

    Friend ReadOnly Property NewUser_Colors() As Boolean
        Get
            NewUser_Colors = mblnNewUser_Colors
        End Get
    End Property

    ''' <summary>
    ''' The Edit_ entries return level flags only. View, sort, filter, change and table fill come
    ''' from L3 and Twins from L4, so all of them appear only at L3.
    ''' </summary>
    Friend ReadOnly Property Edit_View() As Boolean
        Get
            Edit_View = mblnEdit_View
        End Get
    End Property
    Friend ReadOnly Property Edit_Sort() As Boolean
        Get
            Edit_Sort = mblnEdit_Sort
        End Get
    End Property
    Friend ReadOnly Property Edit_Filter() As Boolean
        Get
            Edit_Filter = mblnEdit_Filter
        End Get
    End Property
    Friend ReadOnly Property Edit_Change() As Boolean
        Get
            Edit_Change = mblnEdit_Change       'SEARCH
        End Get
    End Property
    Friend ReadOnly Property Edit_Twins() As Boolean
        Get
            Edit_Twins = mblnEdit_Twins
        End Get
    End Property
    Friend ReadOnly Property Edit_TableFill() As Boolean
        Get
            Edit_TableFill = mblnEdit_TableFill
        End Get
    End Property
    Friend ReadOnly Property Edit_CutCopyPaste() As Boolean
        Get
            Edit_CutCopyPaste = mblnEdit_CutCopyPaste
        End Get
    End Property
    Friend ReadOnly Property Edit_PasteNoFormat() As Boolean
        Get
            Edit_PasteNoFormat = mblnEdit_PasteNoFormat
        End Get
    End Property

    ''' <summary>
    ''' Adding an entry is allowed at every level. Deleting entries, adding lines, adding or
    ''' removing gaps, and creating or editing categories need L2.
    ''' </summary>
    Friend ReadOnly Property Edit_AddEntry() As Boolean
        Get
            Edit_AddEntry = mblnEdit_AddEntry
        End Get
    End Property
    Friend ReadOnly Property Edit_DeleteEntry() As Boolean
        Get
            Edit_DeleteEntry = mblnEdit_DeleteEntry
        End Get
    End Property
    Friend ReadOnly Property Edit_AddLine() As Boolean
        Get
            Edit_AddLine = mblnEdit_AddLine
        End Get
    End Property
    Friend ReadOnly Property Edit_AddRemoveGap() As Boolean
        Get
            Edit_AddRemoveGap = mblnEdit_AddRemoveGap
        End Get
    End Property
    Friend ReadOnly Property Edit_CatCreate() As Boolean
        Get
            Edit_CatCreate = mblnEdit_CatCreate
        End Get
    End Property
    Friend ReadOnly Property Edit_CatEdit() As Boolean
        Get
            Edit_CatEdit = mblnEdit_CatEdit
        End Get
    End Property
    ''' <summary>
    ''' Equals the level part of mblnStyle, so it follows the L3 Or Letztes rule without the
    ''' gAccess.Style check that Style applies.
    ''' </summary>
    Friend ReadOnly Property Edit_Styles() As Boolean
        Get
            Edit_Styles = mblnEdit_Styles
        End Get
    End Property
    Friend ReadOnly Property Edit_BookSet() As Boolean
        Get
            Edit_BookSet = mblnEdit_BookSet
        End Get
    End Property
    Friend ReadOnly Property Edit_BookMove() As Boolean
        Get
            Edit_BookMove = mblnEdit_BookMove
        End Get
    End Property
    Friend ReadOnly Property Edit_Empty() As Boolean
        Get
            Edit_Empty = mblnEdit_Empty
        End Get
    End Property
    Friend ReadOnly Property Edit_InfoTable() As Boolean
        Get
            Edit_InfoTable = mblnEdit_InfoTable
        End Get
    End Property
    Friend ReadOnly Property Edit_AddSort() As Boolean
        Get
            Edit_AddSort = mblnEdit_AddSort
        End Get
    End Property
    Friend ReadOnly Property Edit_LineCount() As Boolean
        Get
            Edit_LineCount = mblnEdit_LineCount
        End Get
    End Property
    Friend ReadOnly Property Edit_LineHeight() As Boolean
        Get
            Edit_LineHeight = mblnEdit_LineHeight
        End Get
    End Property
    Friend ReadOnly Property Edit_LineFontSize() As Boolean
        Get
            Edit_LineFontSize = mblnEdit_LineFontSize
        End Get
    End Property
    Friend ReadOnly Property Edit_Cat() As Boolean
        Get
            Edit_Cat = mblnEdit_Cat
        End Get
    End Property
    ''' <summary>
    ''' L2 Or Letztes: at L1 search shows only when L1 is the highest available level, and at L0
    ''' never.
    ''' </summary>
    Friend ReadOnly Property Edit_Search() As Boolean
        Get
            Edit_Search = mblnEdit_Search   'SEARCH
        End Get
    End Property
    Friend ReadOnly Property Edit_Settings() As Boolean
        Get
            Edit_Settings = mblnEdit_Settings
        End Get
    End Property
    Friend ReadOnly Property Edit_AutoComma() As Boolean
        Get
            Edit_AutoComma = mblnEdit_AutoComma
        End Get
    End Property
    Friend ReadOnly Property Edit_MedControls() As Boolean
        Get
            Edit_MedControls = mblnEdit_MedControls
        End Get
    End Property
    Friend ReadOnly Property Edit_SepControls() As Boolean
        Get
            Edit_SepControls = mblnEdit_SepControls
        End Get
    End Property
    Friend ReadOnly Property Edit_ChkShowSep() As Boolean
        Get
            ' Also requires the separator-controls flag, so the show-separator checkbox cannot be
            ' offered while those controls are hidden; SetLevel sets both flags from L1.
            Edit_ChkShowSep = mblnEdit_ChkShowSep And mblnEdit_SepControls
        End Get
    End Property
    Friend ReadOnly Property Media_MarkGapAndAdd() As Boolean
        Get
            Media_MarkGapAndAdd = mblnMedia_MarkGapAndAdd
        End Get
    End Property
    Friend ReadOnly Property Media_AudioOscStyle() As Boolean
        Get
            Media_AudioOscStyle = mblnMedia_AudioOscStyle
        End Get
    End Property

    ''' <summary>
    ''' Detailed evaluation shows from L2 and its settings only at L3; neither asks gAccess.
    ''' </summary>
    Friend ReadOnly Property Eval_Detailed() As Boolean
        Get
            Eval_Detailed = mblnEval_Detailed
        End Get
    End Property
    Friend ReadOnly Property Eval_Settings() As Boolean
        Get
            Eval_Settings = mblnEval_Settings
        End Get
    End Property

    Friend ReadOnly Property FileInfo_Lang_Media() As Boolean
        Get
            FileInfo_Lang_Media = mblnFileInfo_Lang_Media
        End Get
    End Property

    Friend ReadOnly Property FileInfo_Input_Any() As Boolean
        Get
            ' ORs the four input sub-flags. All four come from L2, so this is True exactly from L2
            ' upward.
            FileInfo_Input_Any = Me.FileInfo_Input_Sty Or Me.FileInfo_Input_DefSty Or Me.FileInfo_Input_Input Or Me.FileInfo_Input_VocCapt
        End Get
    End Property
    Friend ReadOnly Property FileInfo_Input_Sty() As Boolean
        Get
            FileInfo_Input_Sty = mblnFileInfo_Input_Sty
        End Get
    End Property
    Friend ReadOnly Property FileInfo_Input_DefSty() As Boolean
        Get
            FileInfo_Input_DefSty = mblnFileInfo_Input_DefSty
        End Get
    End Property
    Friend ReadOnly Property FileInfo_Input_Input() As Boolean
        Get
            FileInfo_Input_Input = mblnFileInfo_Input_Input
        End Get
    End Property
    Friend ReadOnly Property FileInfo_Input_VocCapt() As Boolean
        Get
            FileInfo_Input_VocCapt = mblnFileInfo_Input_VocCapt
        End Get
    End Property

    ''' <summary>
    ''' Categories and general info show at every level, most other FileInfo_ tabs need L2, and
    ''' statistics need L3. None of these asks gAccess.
    ''' </summary>
    Friend ReadOnly Property FileInfo_Cat() As Boolean
        Get
            FileInfo_Cat = mblnFileInfo_Cat
        End Get
    End Property
    Friend ReadOnly Property FileInfo_Med() As Boolean
        Get
            FileInfo_Med = mblnFileInfo_Med
        End Get
    End Property
    Friend ReadOnly Property FileInfo_Train() As Boolean
        Get
            FileInfo_Train = mblnFileInfo_Train
        End Get
    End Property
    Friend ReadOnly Property FileInfo_Auto() As Boolean
        Get
            FileInfo_Auto = mblnFileInfo_Auto
        End Get
    End Property
    Friend ReadOnly Property FileInfo_Sort() As Boolean
        Get
            FileInfo_Sort = mblnFileInfo_Sort
        End Get
    End Property
    Friend ReadOnly Property FileInfo_Info() As Boolean
        Get
            FileInfo_Info = mblnFileInfo_Info
        End Get
    End Property
    Friend ReadOnly Property FileInfo_Stat() As Boolean
        Get
            FileInfo_Stat = mblnFileInfo_Stat
        End Get
    End Property

    ''' <summary>
    ''' Stored from the type-dependent choice in SetLevel: L1 for VerbTables and SchoolGrammars, L3
    ''' otherwise.
    ''' </summary>
    Friend ReadOnly Property Filter_Chapter() As Boolean
        Get
            Filter_Chapter = mblnFilter_Chapter
        End Get
    End Property
    Friend ReadOnly Property Filter_Filter() As Boolean
        Get
            Filter_Filter = mblnFilter_Filter
        End Get
    End Property
    Friend ReadOnly Property Filter_Crit() As Boolean
        Get
            Filter_Crit = mblnFilter_Crit
        End Get
    End Property
    Friend ReadOnly Property Filter_Limit() As Boolean
        Get
            Filter_Limit = mblnFilter_Limit
        End Get
    End Property
    ''' <summary>
    ''' The options and Boolean filter come from L4, which equals L3.
    ''' </summary>
    Friend ReadOnly Property Filter_Options() As Boolean
        Get
            Filter_Options = mblnFilter_Options
        End Get
    End Property
    Friend ReadOnly Property Filter_Boole() As Boolean
        Get
            Filter_Boole = mblnFilter_Boole
        End Get
    End Property
    Friend ReadOnly Property Filter_StatCol(ByVal veintCol As clsChapDirs.menuStatsCol) As Boolean
        Get
            ' Indexes both the gAccess column check and mblnFilter_StatCol with the column value.
            ' The local array accepts 0 to 6 and gives False for 6, because SetLevel never writes
            ' it.
            Filter_StatCol = gAccess.Filter_StatCol(veintCol) And mblnFilter_StatCol(veintCol)
        End Get
    End Property

    ''' <summary>
    ''' The tutoring-unit read-outs show from L1 and skipping from L2; none of them asks gAccess.
    ''' </summary>
    Friend ReadOnly Property TutUnit_UnitNumber() As Boolean
        Get
            TutUnit_UnitNumber = mblnTutUnit_UnitNumber
        End Get
    End Property
    Friend ReadOnly Property TutUnit_RemainingDays() As Boolean
        Get
            TutUnit_RemainingDays = mblnTutUnit_RemainingDays
        End Get
    End Property
    Friend ReadOnly Property TutUnit_ProgressPerc() As Boolean
        Get
            TutUnit_ProgressPerc = mblnTutUnit_ProgressPerc
        End Get
    End Property
    Friend ReadOnly Property TutUnit_ChapDir() As Boolean
        Get
            TutUnit_ChapDir = mblnTutUnit_ChapDir
        End Get
    End Property
    Friend ReadOnly Property TutUnit_Skip() As Boolean
        Get
            TutUnit_Skip = mblnTutUnit_Skip
        End Get
    End Property
    Friend ReadOnly Property TutUnit_Target() As Boolean
        Get
            TutUnit_Target = mblnTutUnit_Target
        End Get
    End Property
    Friend ReadOnly Property TutProgress() As Boolean
        Get
            TutProgress = mblnTutProgress
        End Get
    End Property
    Friend ReadOnly Property TutUnitOpt() As Boolean
        Get
            TutUnitOpt = mblnTutUnitOpt
        End Get
    End Property

    Friend ReadOnly Property Unit_ContGap() As Boolean
        Get
            Unit_ContGap = mblnUnit_ContGap
        End Get
    End Property
    Friend ReadOnly Property Unit_Exam() As Boolean
        Get
            Unit_Exam = mblnUnit_Exam
        End Get
    End Property
    Friend ReadOnly Property Unit_Traz() As Boolean
        Get
            ' Among the Unit_ options, only this one combines a gAccess check with its flag.
            ' Unit_Prefs uses gAccess alone, and the rest use their flag alone.
            Unit_Traz = gAccess.Unit_Traz And mblnUnit_Traz
        End Get
    End Property
    Friend ReadOnly Property Unit_HAPI() As Boolean
        Get
            Unit_HAPI = mblnUnit_HAPI
        End Get
    End Property
    Friend ReadOnly Property Unit_PuzzleFieldForm() As Boolean
        Get
            Unit_PuzzleFieldForm = mblnUnit_PuzzleFieldForm
        End Get
    End Property
    Friend ReadOnly Property Unit_PuzzleFieldSize() As Boolean
        Get
            Unit_PuzzleFieldSize = mblnUnit_PuzzleFieldSize
        End Get
    End Property
    Friend ReadOnly Property Unit_ShowAdd() As Boolean
        Get
            Unit_ShowAdd = mblnUnit_ShowAdd
        End Get
    End Property
    Friend ReadOnly Property Unit_Ask() As Boolean
        Get
            Unit_Ask = mblnUnit_Ask
        End Get
    End Property
    Friend ReadOnly Property Unit_Sys() As Boolean
        Get
            Unit_Sys = mblnUnit_Sys
        End Get
    End Property
    Friend ReadOnly Property Unit_Limit() As Boolean
        Get
            Unit_Limit = mblnUnit_Limit
        End Get
    End Property
    Friend ReadOnly Property Unit_OptView() As Boolean
        Get
            Unit_OptView = mblnUnit_OptView
        End Get
    End Property
    Friend ReadOnly Property Unit_OptSuper() As Boolean
        Get
            Unit_OptSuper = mblnUnit_OptSuper
        End Get
    End Property
    Friend ReadOnly Property Unit_OptWritten() As Boolean
        Get
            Unit_OptWritten = mblnUnit_OptWritten
        End Get
    End Property
    Friend ReadOnly Property Unit_OptConnect() As Boolean
        Get
            Unit_OptConnect = mblnUnit_OptConnect
        End Get
    End Property
    Friend ReadOnly Property Unit_OptMChoice() As Boolean
        Get
            Unit_OptMChoice = mblnUnit_OptMChoice
        End Get
    End Property
    Friend ReadOnly Property Unit_OptWrong() As Boolean
        Get
            Unit_OptWrong = mblnUnit_OptWrong
        End Get
    End Property

    Friend ReadOnly Property Unit_OptPuzzle() As Boolean
        Get
            Unit_OptPuzzle = mblnUnit_OptPuzzle
        End Get
    End Property

    ''' <summary>
    ''' Both training options need L3.
    ''' </summary>
    Friend ReadOnly Property Training_SelStyle() As Boolean
        Get
            Training_SelStyle = mblnTraining_SelStyle
        End Get
    End Property
    Friend ReadOnly Property Training_TutRemove() As Boolean
        Get
            Training_TutRemove = mblnTraining_TutRemove
        End Get
    End Property

    ''' <summary>
    ''' Crossword font size and text size need L3, text position needs L4 (equal to L3), and showing
    ''' mistakes needs L2.
    ''' </summary>
    Friend ReadOnly Property Crossword_FontSize() As Boolean
        Get
            Crossword_FontSize = mblnCrossword_FontSize
        End Get
    End Property
    Friend ReadOnly Property Crossword_TextPos() As Boolean
        Get
            Crossword_TextPos = mblnCrossword_TextPos
        End Get
    End Property
    Friend ReadOnly Property Crossword_TextSize() As Boolean
        Get
            Crossword_TextSize = mblnCrossword_TextSize
        End Get
    End Property
    Friend ReadOnly Property Crossword_ShowMistakes() As Boolean
        Get
            Crossword_ShowMistakes = mblnCrossword_ShowMistakes
        End Get
    End Property

    ''' <summary>
    ''' Memo text size and WMF cards need L3. Multiplayer uses L2 Or AvailLevel, so at L0 or L1 it
    ''' appears only when that level is the highest available.
    ''' </summary>
    Friend ReadOnly Property Memo_TextSize() As Boolean
        Get
            Memo_TextSize = mblnMemo_TextSize
        End Get
    End Property
    Friend ReadOnly Property Memo_CardsWmf() As Boolean
        Get
            Memo_CardsWmf = mblnMemo_CardsWmf
        End Get
    End Property
    Friend ReadOnly Property Memo_MultiPlayer() As Boolean
        Get
            Memo_MultiPlayer = mblnMemo_MultiPlayer
        End Get
    End Property

    Friend ReadOnly Property MemoImages_Order() As Boolean
        Get
            MemoImages_Order = mblnMemoImages_Order
        End Get
    End Property

    ''' <summary>
    ''' Web import sort and filter need L3; group, news, stats and preview need L2. None of these
    ''' sub-options checks gAccess.ImportWeb_Show.
    ''' </summary>
    Friend ReadOnly Property ImportWeb_Sort() As Boolean
        Get
            ImportWeb_Sort = mblnImportWeb_Sort
        End Get
    End Property
    Friend ReadOnly Property ImportWeb_Filter() As Boolean
        Get
            ImportWeb_Filter = mblnImportWeb_Filter
        End Get
    End Property
    Friend ReadOnly Property ImportWeb_Group() As Boolean
        Get
            ImportWeb_Group = mblnImportWeb_Group
        End Get
    End Property
    Friend ReadOnly Property ImportWeb_News() As Boolean
        Get
            ImportWeb_News = mblnImportWeb_News
        End Get
    End Property
    Friend ReadOnly Property ImportWeb_Stats() As Boolean
        Get
            ImportWeb_Stats = mblnImportWeb_Stats
        End Get
    End Property

    Friend ReadOnly Property ImportWeb_Preview() As Boolean
        Get
            ' Unlike the other ImportWeb_ sub-options, this one also asks gAccess, for preview
            ' specifically.
            ImportWeb_Preview = gAccess.ImportWeb_Preview() And mblnImportWeb_Preview
        End Get
    End Property

    ''' <summary>
    ''' Set from L1, so the output frame settings are hidden only at L0.
    ''' </summary>
    Friend ReadOnly Property OutputFrame_Settings() As Boolean
        Get
            OutputFrame_Settings = mblnOutputFrame_Settings
        End Get
    End Property
    ''' <summary>
    ''' The first/last and settings options for text export and import show from L2; the import tip
    ''' shows only at L3.
    ''' </summary>
    Friend ReadOnly Property TextFile_ExportFirstLast() As Boolean
        Get
            TextFile_ExportFirstLast = mblnTextFile_ExportFirstLast
        End Get
    End Property
    Friend ReadOnly Property TextFile_ExportSettings() As Boolean
        Get
            TextFile_ExportSettings = mblnTextFile_ExportSettings
        End Get
    End Property
    Friend ReadOnly Property TextFile_ImportFirstLast() As Boolean
        Get
            TextFile_ImportFirstLast = mblnTextFile_ImportFirstLast
        End Get
    End Property
    Friend ReadOnly Property TextFile_ImportTipp() As Boolean
        Get
            TextFile_ImportTipp = mblnTextFile_ImportTipp
        End Get
    End Property
    Friend ReadOnly Property TextFile_ImportSettings() As Boolean
        Get
            TextFile_ImportSettings = mblnTextFile_ImportSettings
        End Get
    End Property

    ''' <summary>
    ''' The text-source option of the dictionary needs L2, independent of Dict's own gAccess check.
    ''' </summary>
    Friend ReadOnly Property Dict_TextSource() As Boolean
        Get
            Dict_TextSource = mblnDict_TextSource
        End Get
    End Property

    ''' <summary>
    ''' Depends on gAccess only and ignores the user level, like the two Frame_CmuV properties
    ''' below.
    ''' </summary>
    Friend ReadOnly Property Unit_Prefs As Boolean
        Get
            Return gAccess.Unit_Prefs
        End Get
    End Property

    Friend ReadOnly Property Frame_CmuVPath() As Boolean
        Get
            Frame_CmuVPath = gAccess.Frame_CmuVPath
        End Get
    End Property
    Friend ReadOnly Property Frame_CmuVFile() As Boolean
        Get
            Frame_CmuVFile = gAccess.Frame_CmuVFile
        End Get
    End Property

    ''' <summary>
    ''' Offers swap export only when the level flag is set and the act has a VF whose first language
    ''' is Chinese or Japanese. That VF's first auto-text entry must have a meintRigUseInf other
    ''' than None, and it must not be showing its edit message. A Nothing act or VF leaves
    ''' blnSwapSelected False.
    ''' </summary>
    Friend ReadOnly Property ExportSwap(ByVal vAct As clsAct) As Boolean
        Get
            Dim blnSwapSelected As Boolean = False

            ' The checks are nested in this order so that mVF is dereferenced only after it is
            ' known to exist, and its language and auto-text entries only after that.
            If (vAct IsNot Nothing) Then
                If (vAct.mVF Is Nothing) Then
                    'Do nothing
                ElseIf (Not (vAct.mVF.Lang(1).ISOLang.IsChinese Or
                        vAct.mVF.Lang(1).ISOLang.IsJapanese)) Then
                    'Do nothing
                Else
                    If (vAct.mVF.mAutoTexts(1).meintRigUseInf = clsAutoTexts.menuRigUseInf.None) Then
                        'Do nothing
                    Else
                        If (vAct.mVF.mblnShowEditMessage) Then
                            'Do nothing
                        Else
                            blnSwapSelected = True
                        End If
                    End If
                End If
            End If

            Return (mblnExportSwap And blnSwapSelected)
        End Get
    End Property

    Friend ReadOnly Property WikiDownload() As Boolean
        Get
            ' Needs both the show and the allow checks from gAccess and no level flag, so it is
            ' the same at every level.
            Return (gAccess.WikiDownload_ShowAny And gAccess.WikiDownload_AllowAny)
        End Get
    End Property

    ''' <summary>
    ''' The act can only veto. With Nothing, or with an act that allows wiki upload, intWikiCanWrite
    ''' is 1 and the gAccess pair decides. An act that disallows it forces 0, which makes the And
    ''' False, in the same Boolean-to-integer way as PremiumDownloadLink.
    ''' </summary>
    Friend ReadOnly Property WikiUpload(ByVal vAct As clsAct) As Boolean
        Get
            Dim blnWikiRead As Boolean = gAccess.WikiUpload_ShowAny And gAccess.WikiUpload_AllowAny
            Dim intWikiCanWrite As Integer
            If (vAct IsNot Nothing) AndAlso (Not vAct.AllowsWikiUpload) Then
                intWikiCanWrite = 0
            Else
                intWikiCanWrite = 1
            End If
            Return (blnWikiRead And intWikiCanWrite)
        End Get
    End Property

    Friend ReadOnly Property WikiAddOwnWikiRef() As Boolean
        Get
            ' Uses the own-wiki download pair of gAccess, not the general pair that WikiDownload
            ' uses, and no level flag.
            Dim WikiId As Boolean = gAccess.WikiDownload_ShowOwn And gAccess.WikiDownload_AllowOwn
            Return WikiId
        End Get
    End Property

    ''' <summary>
    ''' Offered when gAccess reports at least version V5 and the frame's URL configuration holds a
    ''' premium download link; the user level is not consulted.
    ''' </summary>
    Friend ReadOnly Property PremiumDownloadLink() As Boolean
        Get
            Dim blnAllowed As Boolean = gAccess.VersionMin(genuVersion.V5)
            Dim intHasLink As Integer
            If gfrmFrame.mURLConfig Is Nothing Then
                intHasLink = 0
            Else
                intHasLink = IIf(gfrmFrame.mURLConfig.HasPremiumDownloadLink, 1, 0)
            End If

            ' blnAllowed becomes -1 or 0 and intHasLink is 1 or 0. The bitwise And is nonzero only
            ' when both hold, for example -1 And 1 = 1, which gives True. A missing URL config always
            ' gives False.
            Return (blnAllowed And intHasLink)
        End Get
    End Property

    Friend ReadOnly Property DictDownloadLink() As Boolean
        Get
            ' Same shape as PremiumDownloadLink with two differences:
            ' clsMonoProblem.EDictsForWinOnlyProblem must be False, and the URL configuration is
            ' asked for a link of type Download_Dicts.
            Dim blnAllowed As Boolean = gAccess.VersionMin(genuVersion.V5) _
                    And (Not clsMonoProblem.EDictsForWinOnlyProblem())
            Dim intHasLink As Integer
            If gfrmFrame.mURLConfig Is Nothing Then
                intHasLink = 0
            Else
                intHasLink = IIf(gfrmFrame.mURLConfig.HasLinkOfType(clsURLConfigLink.menuTextType.Download_Dicts), 1, 0)
            End If

            Return (blnAllowed And intHasLink)
        End Get
    End Property

    ''' <summary>
    ''' Set from L1, so the delay option is hidden only at L0.
    ''' </summary>
    Friend ReadOnly Property GraphState_Delay() As Boolean
        Get
            GraphState_Delay = mblnGraphState_Delay
        End Get
    End Property

    Friend ReadOnly Property EditGrammarInfos() As Boolean
        Get
            ' Checks gAccess.GrammarInfos together with the L3 flag, so grammar info editing
            ' appears only at L3 even where gAccess allows it.
            EditGrammarInfos = gAccess.GrammarInfos And mblnEditGrammarInfos
        End Get
    End Property

End Class
