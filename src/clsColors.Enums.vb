' Declares the numbered lists of color menu categories, resolve modes, sources and color slots
' that clsColors works with, and beside them a small culture-aware string comparer. The enums hold
' no logic: their values come from explicit starts (-1 for None, 1 for the first real member) and
' the compiler counting up by one from there. clsCompareInfo is built from a clsISOLang or from a
' culture ID, looks up a CultureInfo through clsCultureInfos, and falls back to the invariant
' culture whenever that lookup fails. Its Compare method orders strings case-insensitively first
' and breaks ties by character code, so strings that differ only in case never compare equal.
Partial Class clsColors

    '/// <summary>
    '''clsSystemColors
    'Diese Klasse soll später alle (!!) farben stellen und regeln 
    '''</summary>

#Region "Enumerations"

    ''' <summary>
    ''' menuCategory:
    ''' </summary>
    ''' <remarks>Farbmenü unterteilt sich in:</remarks>
    Friend Enum menuCategory
        ''' <summary>
        ''' None is -1 and Frame starts at 1, so no member has the value 0, which is the default of
        ''' an uninitialized variable of this type; such a variable matches no named category.
        ''' </summary>
        None = -1
        ''' <summary>
        ''' Later members count up by one from here, e.g. Title is 2, ChapDir 4 and Info 29;
        ''' inserting a member in the middle shifts the value of every member after it.
        ''' </summary>
        Frame = 1
        Title
        System
        ChapDir
        FileDir
        VEntry
        Style
        Train
        Result
        HAPI
        Wav
        Connect
        MChoice
        Cross
        Memo
        LearnSys
        TutSys
        Exam
        Dia
        TutCalendar
        TutUnit
        PrintCardDraft
        PrintListDraft
        PrintListRow
        Preview
        Dict
        Edit
        IPAExamples
        Info
    End Enum 'menuCategory

    ''' <summary>
    ''' menuResolveMode:
    ''' </summary>
    ''' <remarks>Name der Auflösemeldung</remarks>
    Friend Enum menuResolveMode
        ''' <summary>
        ''' Without explicit values these are 0, 1 and 2, so an uninitialized variable of this type
        ''' equals FirstTime.
        ''' </summary>
        FirstTime
        FirstTimeStoreColors
        RefreshFromTag
    End Enum 'menuResolveMode

    ''' <summary>
    ''' menuSource:
    ''' </summary>
    Friend Enum menuSource 'if some values in the system plan is changed
        ''' <summary>
        ''' None is 0 here, so an uninitialized menuSource reads as None.
        ''' </summary>
        None
        ClsColors
        IndividualSetting
    End Enum 'menuSource

    ''' <summary>
    ''' menuType:
    ''' </summary>
    ''' <remarks>Farbmenü systemplan type</remarks>
    Friend Enum menuType
        ''' <summary>
        ''' As in menuCategory, -1 marks no slot and the value 0 is unused.
        ''' </summary>
        None = -1

        ''' <summary>
        ''' Values count up from 1 without gaps across all groups, e.g. FrameStatus is 28, TitleText
        ''' 29 and ChapDir 46; names shared with menuCategory such as ChapDir carry different
        ''' numbers in the two enums (4 there), so a value of one enum cannot stand in for the
        ''' other.
        ''' </summary>
        FramePicFile = 1
        FramePicTrain
        FramePicSymbol
        FrameTextNorm
        FrameTextMove
        FrameTextSel
        FrameTextInactive
        FrameSymbolNorm
        FrameSymbolMove
        FrameSymbolDown
        FrameSymbolSel
        FrameSymbolInactive
        FrameSymbolBlue
        FrameSymbolYellow
        FrameDot
        FrameLine
        FrameMenu
        FrameMenuText
        FrameMenuLine
        FrameMenuTitle
        FrameFileDir
        FrameTask
        FrameTaskGroupText
        FrameTaskTextNorm
        FrameTaskTextMove
        FrameTaskTextSel
        FrameTaskTextInactive
        FrameStatus

        'UserControl
        TitleText
        TitleShadow

        SystemControl
        SystemControlText
        SystemControlCmd
        SystemControlTextCmd
        SystemControlCmdHighlight
        SystemControlDark
        SystemControlDarkDark

        SystemHighlight
        SystemHighlightText
        SystemHighlightCmd
        SystemHighlightTextCmd

        SystemWindow
        SystemWindowText

        Warning
        WarningText

        'ChapDir:
        ChapDir
        ChapDirFolderHigh
        ChapDirFolderLow
        ChapDirFolderSel
        ChapDirFolderSelPart
        ChapDirText
        ChapDirTextSel
        ChapDirTextStat
        ChapDirTableLines
        ChapDirMouseLine
        ChapDirEntry
        ChapDirEntrySel

        ''' <summary>
        ''' The suffixed members are consecutive, so Result_3 equals Result_1 plus 2 as long as
        ''' nothing is inserted between them; the same holds for HAPIRate and ConnectLin.
        ''' </summary>
        Result_1
        Result_2
        Result_3
        Result_4
        Result_5
        ResultSkal

        FileDir
        FileDirSel
        FileDirText
        FileDirTextSel
        FileDirMouseLine
        FileDirTextOnImages
        FileDirTextSelOnImages

        TableCell
        TableCellFix

        GapInactive
        GapActive
        GapCur
        GapCurRTF

        TextMark
        TextMarkMedia
        TextMarkMediaGap
        TextWrong

        PicCanvas
        PicBorder

        StyTextNormal
        StyTextBold
        StyTextItalic
        StyTextUnderline
        StyGrammarNormal
        StyGrammarBold
        StyGrammarUnderline
        StyTextRed
        StyTextOrange
        StyTextYellow
        StyTextGreen
        StyTextBlue
        StyTextDarkRed
        StyTextDarkOrange
        StyTextDarkYellow
        StyTextDarkGreen
        StyTextDarkBlue
        StyAddWrd
        StyAddPhr
        StyAddGap
        StyAddGiv
        StyAddRig
        StyAddWro
        StyAddInf
        StyAddPuz
        StyAddSep
        StyAddMed
        StyAddIpa

        TrainTextQU
        TrainTextAN
        TrainRtfInput
        TrainTextMC
        TrainPicSys
        TrainStat
        TrainStatLine
        TrainStatTimeOutText

        ResultPerfect
        ResultGood
        ResultMedium
        ResultBad
        ResultBorderRight
        ResultBorderWrong

        TrainStatActionRight
        TrainStatActionWrong

        HAPI
        HAPIGraph
        HAPIText
        HAPITextErr
        HAPIRate_1
        HAPIRate_2
        HAPIRate_3
        HAPIRate_4
        HAPIRate_5

        WavDesk
        WavCurve
        WavCurveInvert
        WavText
        WavPeakDesk
        WavPeakCurve
        WavPeakMinMax
        WavPeakSkal

        ConnectLin_1
        ConnectLin_2
        ConnectLin_3
        ConnectLin_4
        ConnectLin_5
        ConnectLin_6
        ConnectLin_7
        ConnectLin_8
        ConnectLinMove
        ConnectDotMove
        ConnectDotDown

        MChoiceSelected
        MChoiceRight
        MChoiceWrong
        MChoiceCorrected

        CrossDesk_4
        CrossDesk_6
        CrossDesk_8

        CrossField
        CrossFieldCursor
        CrossFieldHighlight
        CrossFieldText
        CrossFieldTextMis

        CrossBlock
        CrossBlockCursor
        CrossBlockShadowL
        CrossBlockShadowD

        CrossWall
        CrossWallPrint
        CrossGapEmpty
        CrossGapFull

        MemoDesk
        MemoCard1
        MemoCard2
        MemoCardBorder
        MemoCardHatch
        MemoCardRight

        LearnCardNormalTop
        LearnCardNormalSide
        LearnCardNormalFront
        LearnCardMarkTop
        LearnCardMarkSide
        LearnCardMarkFront
        ''' <summary>
        ''' The base members repeat Top, Side, Front for levels 0 to 2, so each level lies three
        ''' values above the previous one, e.g. LearnBaseTop_1 is LearnBaseTop_0 plus 3.
        ''' </summary>
        LearnBaseTop_0
        LearnBaseSide_0
        LearnBaseFront_0
        LearnBaseTop_1
        LearnBaseSide_1
        LearnBaseFront_1
        LearnBaseTop_2
        LearnBaseSide_2
        LearnBaseFront_2
        LearnBaseLight
        LearnTextVocCount
        LearnTextVocMarkCount
        LearnTextBelowBase
        LearnTextBelowBaseSelected
        LearnTextOnBase
        LearnTextOnBaseSelected
        LearnArrow
        LearnWrongArrow

        ''' <summary>
        ''' This block mirrors the 24 Learn members above in the same order, so each Tut member is
        ''' its Learn counterpart plus 24.
        ''' </summary>
        TutCardNormalTop
        TutCardNormalSide
        TutCardNormalFront
        TutCardMarkTop
        TutCardMarkSide
        TutCardMarkFront
        TutBaseTop_0
        TutBaseSide_0
        TutBaseFront_0
        TutBaseTop_1
        TutBaseSide_1
        TutBaseFront_1
        TutBaseTop_2
        TutBaseSide_2
        TutBaseFront_2
        TutBaseLight
        TutTextVocCount
        TutTextVocMarkCount
        TutTextBelowBase
        TutTextBelowBaseSelected
        TutTextOnBase
        TutTextOnBaseSelected
        TutArrow
        TutWrongArrow

        ExamDesk
        ExamPaper
        ExamPaperBorder
        ExamTaskCur
        ExamTaskNew
        ExamTaskStarted
        ExamTaskDone
        ExamTaskBorder
        ExamTaskBorderCur

        DiaBg
        DiaCoor
        DiaText
        DiaLineAvg
        DiaGraphEval
        DiaGraphUser

        TutCalendar
        TutCalendarText
        TutCalendarSel
        TutCalendarSelText
        TutCalendarHeader
        TutCalendarHeaderText
        TutCalendarHeaderSel
        TutCalendarHeaderSelText

        TutUnitGreen
        TutUnitYellow
        TutUnitRed
        TutUnitProgressDesk
        TutUnitProgressBar
        TutUnitProgressLine
        TutUnitProgressLineCur

        PrintCardDraftPaper
        PrintCardDraftCard
        PrintCardDraftText
        PrintCardDraftLines

        PrintListDraftBorder
        PrintListDraftPaper
        PrintListDraftText
        PrintListDraftTextTooSmall
        PrintListDraftLines

        PrintListRow
        PrintListRowElem
        PrintListRowElemText
        PrintListRowSelElem
        PrintListRowSelElemText
        PrintListRowLine

        PreviewBg

        DictEntryFound

        'EditWin: 
        EditDesk
        EditDeskText
        EditFrame
        EditFrameText

        'IPAExamplesWin:
        IPAExamplesDesk
        IPAExamplesNormal
        IPAExamplesUsed
        IPAExamplesCur

        IPAExamplesTextPhon
        IPAExamplesTextNormal
        IPAExamplesTextBold

        IPAExamplesLine

        'Info:
        InfoSierpinski_1
        InfoSierpinski_2
        InfoSierpinski_3
        InfoSierpinskiBlack
        InfoSierpinskiShadow
        InfoMenger_1
        InfoMenger_2
        InfoMenger_3
        InfoMengerBlack

        'PHP-Verweise:
        URL
        URLMouseOver

        'mobile applications:
        SmartMobileTitleBg

    End Enum 'menuType

#End Region

End Class 'clsColors

''' <summary>
''' Keeps a CompareInfo together with the LCID it came from, so the culture can be passed on as a
''' plain integer while comparisons use the matching sort rules.
''' </summary>
Friend Class clsCompareInfo

    '/// <summary>
    '''clsCompLang:
    '''Für eine Sprache kann je nach Name entweder InvariantCulture oder eine spezifische Sprache  
    '''verwendet werden. In jedem der Fälle enthält CompareInfo entsprechende Sortierregeln.
    '''In diesem Modul werden verfügbare (mutmaßlich immer erfüllte) CultureInfos gemappt und geliefert.<br/>  
    '''MUSS mintCultureID haben öffentlich wegen Datenübergabe von und zu anderen Modulen!!!!!!!!!!!!!!
    '''</summary>

    Friend ReadOnly Property CultureID() As Integer
        Get
            ' Returns the LCID the constructor settled on, which after a failed lookup is the
            ' invariant culture's ID rather than the requested one.
            CultureID = mintCultureID
        End Get
    End Property
    Private mintCultureID As Integer

    Private mCompareInfo As Globalization.CompareInfo

    ''' <summary>
    ''' Goes through the integer constructor with the invariant LCID; if that lookup fails, the
    ''' catch there also yields the invariant culture.
    ''' </summary>
    Friend Shared Function FromInvariantCulture() As clsCompareInfo

        FromInvariantCulture = New clsCompareInfo(System.Globalization.CultureInfo.InvariantCulture.LCID)

    End Function

    Friend Sub New(ByVal vISOLang As clsISOLang)

        ' A missing language gives invariant sort rules instead of an error.
        If vISOLang Is Nothing Then

            'InvariantCulture, speichern:
            mintCultureID = System.Globalization.CultureInfo.InvariantCulture.LCID
            mCompareInfo = System.Globalization.CultureInfo.InvariantCulture.CompareInfo

        Else

            Try

                ' If CultInfoOfISO throws, or returns Nothing so that reading LCID throws, the
                ' catch below falls back to the invariant culture.
                Dim mCultInfo As System.Globalization.CultureInfo =
                        clsCultureInfos.CultInfoOfISO(vISOLang.Code(False))

                mintCultureID = mCultInfo.LCID
                mCompareInfo = mCultInfo.CompareInfo

            Catch ex As Exception
                ' Both fields are reset together so that CultureID never reports a culture whose
                ' rules are not in use.
                mintCultureID = System.Globalization.CultureInfo.InvariantCulture.LCID
                mCompareInfo = System.Globalization.CultureInfo.InvariantCulture.CompareInfo
            End Try

        End If

    End Sub

    Friend Sub New(ByVal vintCultureID As Integer)

        Try

            ' The requested ID is stored before the lookup; if the lookup throws, the catch
            ' overwrites it, so an unknown ID ends up as the invariant LCID.
            mintCultureID = vintCultureID
            mCompareInfo = clsCultureInfos.CultInfoOfID(mintCultureID).CompareInfo

        Catch ex As Exception
            mintCultureID = System.Globalization.CultureInfo.InvariantCulture.LCID
            mCompareInfo = System.Globalization.CultureInfo.InvariantCulture.CompareInfo
        End Try

    End Sub

    '///<summary> 
    '''Notes:
    '''Doch mit strings (!) und nicht gar nicht mit stringkeys!!!!
    '''Die stringkeys wollen wir nicht f. Vergleich veranlassen,
    '''Bei den stringkeys geht es um potentiells Löschen und um Rückgabe!!!
    '''</summary>
    Friend Function Compare(ByVal vstrKey1 As String, ByVal vstrKey2 As String) As Integer

        ' CompareInfo.Compare returns a negative, zero or positive number, not necessarily -1 or
        ' 1, so callers should test only the sign.
        Compare = mCompareInfo.Compare(vstrKey1, vstrKey2, Globalization.CompareOptions.IgnoreCase)

        ' A zero here only means equal when case is ignored, e.g. "Haus" and "haus" give 0.
        If Compare = 0 Then 'trotz CompareOptions.IgnoreCase sind die einges geschriebenen Gross-Klein-schreibungen erhalten!
            ' Binary StrComp orders by character code, so "Haus" (H is 72) sorts before "haus" (h
            ' is 104) and gives -1; the final result is 0 only when the binary comparison also
            ' finds the strings equal, which keeps differently cased keys apart and in a fixed
            ' order.
            Compare = StrComp(vstrKey1, vstrKey2, Microsoft.VisualBasic.CompareMethod.Binary)
        End If

    End Function

End Class 'clsCompareInfo
