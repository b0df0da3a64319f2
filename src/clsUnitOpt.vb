''' <summary>
''' Holds one unit's options and progress counters, and loads or saves them together with the state
''' of the exercise form that the unit's train type selects. ReadFromArrays and WriteToArrays move
''' the scalar fields to and from the base class's typed arrays: mbln, msho, mint, mdtm, msng and
''' mstr. The option text itself goes through the base's FromStringV, FromStringVT2 and ToStringV.
''' Load reads the current line-based text format and LoadVT2 reads the older FileOpen/Input format;
''' each parses the option string, runs Update on older data, loads mAbfs, then dispatches on
''' meintTrainType to a loader for the training, connect, crossword or memo form objects. Save
''' writes the same sequence in the order Load reads it, and both loaders end by turning
''' mintTimeLimit_sec into the seconds left between the exam offset and cancel times. The remaining
''' members answer learn-mode questions and compute timing values from msngSuperTime.
''' </summary>
Friend Class clsUnitOpt
    Inherits clsOpt
#Region "constant for saving & read from clipboard files"
    Friend Const mstrSAVE_UNIT_FILE_SEP As String = "_"

#End Region

    ''' <summary>
    ''' Each field from here to mstrTopic has a fixed slot in one of the base arrays, set in
    ''' ReadFromArrays and WriteToArrays; those slot numbers, not the declaration order, decide the
    ''' stored layout.
    ''' </summary>
    Friend mblnThisIsTutUnit As Boolean
    Friend mblnHapiUse As Boolean
    Friend mblnShowRestVocF As Boolean
    Friend mblnShowRestSentF As Boolean
    Friend mblnTimeUse As Boolean
    Friend mblnSuperKeepQu As Boolean
    Friend mblnGapFixAltNumUse As Boolean
    Friend mblnGapAddWrongUse As Boolean
    Friend mblnAltWrong As Boolean
    Friend mblnExamRunning As Boolean
    Friend mblnHasCont1 As Boolean
    Friend mblnShowIPAQU As Boolean
    Friend mblnShowIPAAN As Boolean
    Friend mblnHideTextQU As Boolean
    Friend mblnHideTextAN As Boolean
    Friend mblnAltMisGen As Boolean
    Friend mblnAltMisGenIfNec As Boolean
    Friend mblnPuzzleUseAll As Boolean
    Friend mblnPuzzleCapitals As Boolean
    Friend mblnPuzzleReverse As Boolean
    Friend mblnPuzzleStyleSens As Boolean
    Friend mblnPuzzleAllowTwins As Boolean
    Friend mblnPuzzleCutComma As Boolean
    ''' <summary>
    ''' The _OLD fields keep their slots so stored option strings still line up; mshoActive_OLD is
    ''' set to 1 before every save and mshoISysLearn_OLD is still passed to the system group
    ''' loaders.
    ''' </summary>
    Friend mshoActive_OLD As Short
    Friend meintTrainType As genuTT
    Friend mshoISysLearn_OLD As Short
    '********************* test 20040622
    Private meintLearnMode As genuLearnMode
    Friend mshoGapPercKeyb As Short
    Friend mshoGapPercSc As Short
    Friend mshoGapPercLc As Short
    Friend mshoGapFixAltNum As Short
    Friend mshoGapAddWrong As Short
    Friend mshoAltMisGen_OLD As Short
    Friend mshoAltMisGenIfNec_OLD As Short
    Friend mshoAltThisUnit_OLD As Short
    Friend mshoNConPic As Short
    Friend mshoNConQu As Short
    Friend mshoNConQuR As Short
    Friend mshoNConQuW As Short
    Friend mshoNConAn As Short
    Friend mshoNConAnR As Short
    Friend mshoNConAnW As Short
    Friend mshoConOnlyOne As Short
    Friend mintAsked As Integer
    Friend mintLearned As Integer
    Friend mintNAbf_OLD As Integer
    Friend mintNAbfStart As Integer
    Friend mintNAbfSplit As Integer
    Friend mintPoints As Integer
    Friend mintTimeSum As Integer
    Friend mintNToAsk_OLD As Integer
    Friend mintLastAsked As Integer
    Friend mintAskNext As Integer
    Friend mintNPostPoned As Integer
    Friend mintBeginDate_OLD As Integer
    Friend mintBeginTime_OLD As Integer
    Friend mintCancelDate_OLD As Integer
    Friend mintCancelTime_OLD As Integer
    ''' <summary>
    ''' After Load or LoadVT2 this holds the seconds still left, not the original limit, because the
    ''' exam time already used is subtracted on every load.
    ''' </summary>
    Friend mintTimeLimit_sec As Integer 'Unit: second
    Friend mintExamOffsetDate_OLD As Integer
    Friend mintExamOffsetTime_OLD As Integer
    Friend meintPuzzleFieldForm As clsCrossField.menuType
    Friend mintPuzzleFieldSizeX As Integer
    Friend mintPuzzleFieldSizeY As Integer
    Friend mdtmBeginDateTime As Date
    Friend mdtmCancelDateTime As Date
    ''' <summary>
    ''' Exam reference point: the loaders treat mdtmCancelDateTime minus this value as exam time
    ''' already used, so moving it later with ExamOffsetAdd shortens that span.
    ''' </summary>
    Friend mdtmExamOffsetDateTime As Date
    '********************* test 20040622
    Friend msngProgress As Single
    ''' <summary>
    ''' Six slots indexed in menuSuperTimeType order: 0 question, 1 answer, 2 pause, 3 fade, and 4
    ''' and 5 the extra time per language; they are stored as msng(2) to msng(7).
    ''' </summary>
    Private msngSuperTime(5) As Single
    Friend mstrPostPone As String
    Friend mstrHapiInitSum As String
    Friend mstrCatMatch As String
    Friend mstrTopic As String

    ''' <summary>
    ''' Created in the constructor and filled by Load or LoadVT2 before any part loader runs, since
    ''' several counts there are computed from mAbfs.Count.
    ''' </summary>
    Friend mAbfs As clsAbfs

    ''' <summary>
    ''' Names the msngSuperTime slots in index order; the accessor functions below use the raw
    ''' indices 0 to 5, which follow this order.
    ''' </summary>
    Friend Enum menuSuperTimeType
        Question
        Answer
        Pause
        Fade
        ExtraLang1
        ExtraLang2
    End Enum

#Region " Unit Options Load & Save"
    Friend Sub New()
        ' The numbers 23, 20, 21, 7, 3 and 4 among these arguments equal the highest slots used
        ' below for booleans, shorts, integers, singles, dates and strings, so a new field's slot
        ' must stay in step with them and with both mapping methods.
        MyBase.New(1, 23, 0, 20, 21, 0, 0, 7, 0, 3, 0, 0, 4, 0)
        mAbfs = New clsAbfs
    End Sub

    ''' <summary>
    ''' Every index here must be the same one WriteToArrays uses for that field, or saved units
    ''' reload into the wrong options; veintVersion is not consulted, because version conversion
    ''' happens later in Update.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)
        mblnThisIsTutUnit = mbln(1)
        mblnHapiUse = mbln(2)
        mblnShowRestVocF = mbln(3)
        mblnShowRestSentF = mbln(4)
        mblnTimeUse = mbln(5)
        mblnSuperKeepQu = mbln(6)
        mblnGapFixAltNumUse = mbln(7)
        mblnGapAddWrongUse = mbln(8)
        mblnAltWrong = mbln(9)
        mblnExamRunning = mbln(10)
        mblnHasCont1 = mbln(11)
        mblnShowIPAQU = mbln(12)
        mblnShowIPAAN = mbln(13)
        mblnHideTextQU = mbln(14)
        mblnHideTextAN = mbln(15)
        mblnAltMisGen = mbln(16)
        mblnAltMisGenIfNec = mbln(17)
        mblnPuzzleUseAll = mbln(18)
        mblnPuzzleCapitals = mbln(19)
        mblnPuzzleReverse = mbln(20)
        mblnPuzzleStyleSens = mbln(21)
        mblnPuzzleAllowTwins = mbln(22)
        mblnPuzzleCutComma = mbln(23)
        mshoActive_OLD = msho(1)
        ' The stored short goes through ValidTrainType before it becomes the train type that picks
        ' the part loader and saver.
        meintTrainType = ValidTrainType(msho(2), True)
        mshoISysLearn_OLD = msho(3)

        ' If the assignment throws, the mode falls back to Learn and the remaining options still
        ' load.
        Try
            meintLearnMode = msho(4)
        Catch exc As Exception
            meintLearnMode = genuLearnMode.Learn
        End Try
        mshoGapPercKeyb = msho(5)
        mshoGapPercSc = msho(6)
        mshoGapPercLc = msho(7)
        mshoGapFixAltNum = msho(8)
        mshoGapAddWrong = msho(9)
        mshoAltMisGen_OLD = msho(10)
        mshoAltMisGenIfNec_OLD = msho(11)
        mshoAltThisUnit_OLD = msho(12)
        mshoNConPic = msho(13)
        mshoNConQu = msho(14)
        mshoNConQuR = msho(15)
        mshoNConQuW = msho(16)
        mshoNConAn = msho(17)
        mshoNConAnR = msho(18)
        mshoNConAnW = msho(19)
        mshoConOnlyOne = msho(20)
        mintAsked = mint(1)
        mintLearned = mint(2)
        mintNAbf_OLD = mint(3)
        mintNAbfStart = mint(4)
        mintNAbfSplit = mint(5)
        mintPoints = mint(6)
        mintTimeSum = mint(7)
        mintNToAsk_OLD = mint(8)
        mintLastAsked = mint(9)
        mintAskNext = mint(10)
        mintNPostPoned = mint(11)
        mintBeginDate_OLD = mint(12)
        mintBeginTime_OLD = mint(13)
        mintCancelDate_OLD = mint(14)
        mintCancelTime_OLD = mint(15)
        mintTimeLimit_sec = mint(16)
        mintExamOffsetDate_OLD = mint(17)
        mintExamOffsetTime_OLD = mint(18)
        ' Same fallback pattern: if the conversion throws, the puzzle field form is Square.
        Try
            meintPuzzleFieldForm = CType(mint(19), clsCrossField.menuType)
        Catch exc As Exception
            meintPuzzleFieldForm = clsCrossField.menuType.Square
        End Try
        mintPuzzleFieldSizeX = mint(20)
        mintPuzzleFieldSizeY = mint(21)
        mdtmBeginDateTime = mdtm(1)
        mdtmCancelDateTime = mdtm(2)
        mdtmExamOffsetDateTime = mdtm(3)
        msngProgress = msng(1)
        Dim intI As Integer
        ' msng(1) is progress, so the six super times occupy msng(2) to msng(7); for example,
        ' msngSuperTime(4) comes from msng(6).
        For intI = 0 To 5
            msngSuperTime(intI) = msng(2 + intI)
        Next
        mstrPostPone = mstr(1)
        mstrHapiInitSum = mstr(2)
        mstrCatMatch = mstr(3)
        mstrTopic = mstr(4)
    End Sub

    ''' <summary>
    ''' Reverse of ReadFromArrays with identical slot numbers; enum fields are stored as their
    ''' numeric values.
    ''' </summary>
    Protected Overrides Sub WriteToArrays()
        mbln(1) = mblnThisIsTutUnit
        mbln(2) = mblnHapiUse
        mbln(3) = mblnShowRestVocF
        mbln(4) = mblnShowRestSentF
        mbln(5) = mblnTimeUse
        mbln(6) = mblnSuperKeepQu
        mbln(7) = mblnGapFixAltNumUse
        mbln(8) = mblnGapAddWrongUse
        mbln(9) = mblnAltWrong
        mbln(10) = mblnExamRunning
        mbln(11) = mblnHasCont1
        mbln(12) = mblnShowIPAQU
        mbln(13) = mblnShowIPAAN
        mbln(14) = mblnHideTextQU
        mbln(15) = mblnHideTextAN
        mbln(16) = mblnAltMisGen
        mbln(17) = mblnAltMisGenIfNec
        mbln(18) = mblnPuzzleUseAll
        mbln(19) = mblnPuzzleCapitals
        mbln(20) = mblnPuzzleReverse
        mbln(21) = mblnPuzzleStyleSens
        mbln(22) = mblnPuzzleAllowTwins
        mbln(23) = mblnPuzzleCutComma
        msho(1) = mshoActive_OLD
        ' The train type enum is kept in a short slot and passes through ValidTrainType again when
        ' read back.
        msho(2) = meintTrainType
        msho(3) = mshoISysLearn_OLD
        msho(4) = meintLearnMode
        msho(5) = mshoGapPercKeyb
        msho(6) = mshoGapPercSc
        msho(7) = mshoGapPercLc
        msho(8) = mshoGapFixAltNum
        msho(9) = mshoGapAddWrong
        msho(10) = mshoAltMisGen_OLD
        msho(11) = mshoAltMisGenIfNec_OLD
        msho(12) = mshoAltThisUnit_OLD
        msho(13) = mshoNConPic
        msho(14) = mshoNConQu
        msho(15) = mshoNConQuR
        msho(16) = mshoNConQuW
        msho(17) = mshoNConAn
        msho(18) = mshoNConAnR
        msho(19) = mshoNConAnW
        msho(20) = mshoConOnlyOne
        mint(1) = mintAsked
        mint(2) = mintLearned
        mint(3) = mintNAbf_OLD
        mint(4) = mintNAbfStart
        mint(5) = mintNAbfSplit
        mint(6) = mintPoints
        mint(7) = mintTimeSum
        mint(8) = mintNToAsk_OLD
        mint(9) = mintLastAsked
        mint(10) = mintAskNext
        mint(11) = mintNPostPoned
        mint(12) = mintBeginDate_OLD
        mint(13) = mintBeginTime_OLD
        mint(14) = mintCancelDate_OLD
        mint(15) = mintCancelTime_OLD
        mint(16) = mintTimeLimit_sec
        mint(17) = mintExamOffsetDate_OLD
        mint(18) = mintExamOffsetTime_OLD
        mint(19) = CInt(meintPuzzleFieldForm)
        mint(20) = mintPuzzleFieldSizeX
        mint(21) = mintPuzzleFieldSizeY
        mdtm(1) = mdtmBeginDateTime
        mdtm(2) = mdtmCancelDateTime
        mdtm(3) = mdtmExamOffsetDateTime
        msng(1) = msngProgress
        Dim intI As Integer
        For intI = 0 To 5
            msng(2 + intI) = msngSuperTime(intI)
        Next
        mstr(1) = mstrPostPone
        mstr(2) = mstrHapiInitSum
        mstr(3) = mstrCatMatch
        mstr(4) = mstrTopic
    End Sub

    ''' <summary>
    ''' Delegates to the base Clear; Load and LoadVT2 call it right before parsing the option
    ''' string, and Load calls it again when parsing fails.
    ''' </summary>
    Friend Overloads Sub Clear()
        MyBase.Clear()
    End Sub
#End Region

    ''' <summary>
    ''' Moves the exam reference point by vintSecAdd seconds (a negative value moves it earlier);
    ''' because the next load subtracts cancel minus offset, adding 60 leaves 60 more seconds of
    ''' limit.
    ''' </summary>
    Friend Sub ExamOffsetAdd(ByVal vintSecAdd As Integer)
        mdtmExamOffsetDateTime = mdtmExamOffsetDateTime.AddSeconds(vintSecAdd)
    End Sub

    ''' <summary>
    ''' Builds the save prompt. The caption is the end-program text while the frame is shutting
    ''' down, and otherwise the name of the unit's train type; the question text differs for
    ''' tutorial units. The MsgBoxResult is returned unchanged.
    ''' </summary>
    Friend Function SaveUnitMsg() As MsgBoxResult
        Dim strType As String
        Dim strMsg As String
        If gNotify.Frame_mblnShutDown Then
            strType = Ty("Programm beenden§05758§")
        Else
            strType = gfrmFrame.NameOfTrainType(meintTrainType)
        End If
        If mblnThisIsTutUnit Then
            strMsg = Ty("Möchten Sie diese Tutoriums-Lektion speichern und beim nächsten Aufruf des Tutoriums fortsetzen?§05759§")
        Else
            strMsg = Ty("Möchten Sie diese Lektion speichern und später an dieser Stelle fortsetzen?§05760§")
        End If
        SaveUnitMsg = MsgBoxNormal(strMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton3, strType)
    End Function


    ''' <summary>
    ''' Reads the older FileOpen/Input format and returns 0 on success or -1 after reporting the
    ''' error; every exception, including the one thrown for a bad option string, closes the file
    ''' before the report.
    ''' </summary>
    Friend Function LoadVT2(ByVal vstrPathFile As String, ByVal vTutorial As clsTutorial) As Integer
        Dim blnDummy As Boolean
        Dim intNFile As Integer
        Dim shoDummy As Short
        Dim intFileVersionDummy As Integer
        Dim intDataVersionDummy As Integer
        Dim sngDummy As Single
        Dim strDummy As String = ""
        Dim dblDummy As Double
        Dim intDummy As Integer
        Dim intReturn As Integer

        Try
            intNFile = FreeFile()
            FileOpen(intNFile, vstrPathFile, OpenMode.Input)
            ' The file version is read and dropped; the data version drives Update and the version
            ' checks in the part loaders.
            Input(intNFile, intFileVersionDummy)
            Input(intNFile, intDataVersionDummy)
            ' These header values are read only to advance the file position, so their types must
            ' follow the stored order exactly.
            Input(intNFile, intDummy)
            Input(intNFile, intDummy)
            Input(intNFile, intDummy)
            Input(intNFile, intDummy)
            Input(intNFile, shoDummy)
            Input(intNFile, blnDummy)
            Input(intNFile, intDummy)
            Input(intNFile, intDummy)
            Input(intNFile, sngDummy)
            Input(intNFile, strDummy)
            ' The option string is passed through IOTextVT2Restore before FromStringVT2 parses it.
            strDummy = IOTextVT2Restore(strDummy)
            Clear()
            ' A negative result means the option string could not be parsed; throwing sends
            ' control to the Catch, which closes the file and reports.
            If MyBase.FromStringVT2(strDummy, True) < 0 Then
                Throw New Exception
            End If

            ' Converts fields from older data versions; for example, below 30000 the dates are
            ' rebuilt from the _OLD integer pairs.
            Update(intDataVersionDummy)
            ' mAbfs must be loaded before the part loaders, because they derive box 0 and the
            ' fill-in split from mAbfs.Count.
            mAbfs.LoadVT2(intNFile)
            ' Each group of train types shares one form's objects; Speak has no reader in this
            ' format and goes to UnexpectedCase, like unknown values.
            Select Case meintTrainType
                Case genuTT.Super, genuTT.Train, genuTT.Dictation
                    LoadVT2Training(intNFile, intDataVersionDummy, vTutorial, _
                                    frmTraining.mSysGroup, frmTraining.mGraphStateLearn, frmTraining.mToAsk, _
                                    frmTraining.mFillInsOfAbf)

                Case genuTT.View, genuTT.Connect, genuTT.MChoice
                    LoadVT2Connect(intNFile, intDataVersionDummy, vTutorial, _
                                    frmConnect.mSysGroup, frmConnect.mGraphStateLearn, frmConnect.mToAsk, _
                                    frmConnect.mScreens, frmConnect.mHalfExts, frmConnect.ViewState)

                Case genuTT.Search, genuTT.Cross
                    LoadVT2Crossword(intNFile, intDataVersionDummy, vTutorial, _
                                    frmCrossword.mCAbfs, frmCrossword.mField, frmCrossword.mState)

                Case genuTT.Memo
                    LoadVT2Memo(intNFile, intDataVersionDummy, vTutorial, _
                                    frmMemoImages.Wmfs, frmMemo.mCards, frmMemo.mPlayer, frmMemo)

                Case genuTT.Speak
                    UnexpectedCase("")
                Case Else
                    UnexpectedCase("")
            End Select
            FileClose(New Integer() {intNFile})
            ' Time already used is cancel minus offset. For example, a limit of 600, offset
            ' 10:00:00 and cancel 10:05:00 give 600 - 300 = 300 seconds left; a used span over 600
            ' seconds gives a negative value, which is bounded to 0.
            dblDummy = mintTimeLimit_sec - mdtmCancelDateTime.Subtract(mdtmExamOffsetDateTime).TotalSeconds
            mintTimeLimit_sec = CInt(MinMaxDbl(dblDummy, 0, Integer.MaxValue))
            intReturn = 0
        Catch Exc As Exception
            FileClose(New Integer() {intNFile})
            ErrorMsg(genuErrorLevel.High, Exc, vstrPathFile, "")
            intReturn = -1
        End Try

        Return intReturn
    End Function

    ''' <summary>
    ''' Reads the learning system, box counters, ask list, exam fill-ins, tutorial part and, for
    ''' newer data, a replacement system, in exactly this file order.
    ''' </summary>
    Private Sub LoadVT2Training(ByVal vintNFile As Integer, ByVal vintDataVersionDummy As Integer, _
                                ByVal vTutorial As clsTutorial, _
                                ByVal vSysGroup As clsSysGroup, ByVal vGraphStateLearn As clsGraphState, _
                                ByVal vToAsk As clsToAsk, ByRef rFillInsOfAbf() As clsFillIns)
        Dim intI As Integer
        Dim intDummy As Integer
        Dim intBox As Integer
        Dim strDummy As String = ""
        Dim sysData As clsSys
        Dim FillInsDummy As clsFillIns
        Dim AbfDummy As clsAbf
        Dim intJ As Integer

        sysData = New clsSys
        ' The system is read first because its box count tells how many box counters follow.
        sysData.LoadVT2Unit(clsSystems.menuType.Learn, vintNFile)
        vSysGroup.FromSingleSys(sysData, mshoISysLearn_OLD)
        ' Boxes 1 to NBox+1 are stored as pairs; the second number of each pair is read and
        ' dropped.
        For intBox = 1 To sysData.mintNBox + 1
            Input(vintNFile, vGraphStateLearn.mintVocCount(intBox))
            Input(vintNFile, intDummy)
        Next
        ' Box 0 is not stored but computed with the same formula as AbfsOnSupply: 50 entries, 2
        ' postponed, 30 asked and 1 split give 50 + 2 - 30 - 1 = 21.
        vGraphStateLearn.mintVocCount(0) = mAbfs.Count + mintNPostPoned - mintAsked - mintNAbfSplit
        vToAsk.LoadVT2(vintNFile)

        If IsExam Then
            Select Case meintTrainType
                Case genuTT.Train, genuTT.Dictation
                    ' In exams the fill-ins of all entries are stored as one list, and each
                    ' entry's mintFillInOffset_VT2 and mintNFillIn select its slice.
                    FillInsDummy = New clsFillIns(Nothing)
                    FillInsDummy.LoadVT2(vintNFile)
                    ' Sized to mAbfs.Count so slots 1 to Count line up with mAbfs.mAbf; slot 0
                    ' stays unused.
                    ReDim rFillInsOfAbf(mAbfs.Count)

                    For intI = 1 To mAbfs.Count
                        AbfDummy = mAbfs.mAbf(intI)
                        ' Entries without fill-ins get Nothing, which SaveTraining later writes as
                        ' the void flag.
                        If AbfDummy.mintNFillIn <= 0 Then
                            rFillInsOfAbf(intI) = Nothing
                        Else
                            rFillInsOfAbf(intI) = New clsFillIns(Nothing)
                            ' Takes items offset+1 to offset+N; for example, offset 4 with 3
                            ' fill-ins copies items 5, 6 and 7.
                            For intJ = 1 To AbfDummy.mintNFillIn
                                rFillInsOfAbf(intI).AddFillIn(FillInsDummy.mFillIn(AbfDummy.mintFillInOffset_VT2 + intJ))
                            Next
                            rFillInsOfAbf(intI).RestoreRightAndChoiceVT2()
                        End If
                    Next
            End Select
        End If

        ' In this format the tutorial part follows the part data, whereas Load reads it before the
        ' part data.
        If mblnThisIsTutUnit Then vTutorial.LoadVT2Unit(vintNFile)

        ' Data version 20030 and later append the system again as a string, and it replaces the
        ' one read above in the system group.
        If vintDataVersionDummy >= 20030 Then
            Input(vintNFile, strDummy)
            sysData.FromStringVT2(IOTextVT2Restore(strDummy))
            vSysGroup.FromSingleSys(sysData, mshoISysLearn_OLD)
        End If
    End Sub

    ''' <summary>
    ''' Connect variant of LoadVT2Training: there are no fill-ins, but exam or view units also carry
    ''' screens and half-exts, and View units may carry the view state.
    ''' </summary>
    Private Sub LoadVT2Connect(ByVal vintNFile As Integer, ByVal vintDataVersionDummy As Integer, _
                                ByVal vTutorial As clsTutorial, _
                                ByVal vSysGroup As clsSysGroup, ByVal vGraphStateLearn As clsGraphState, _
                                ByVal vToAsk As clsToAsk, ByVal vScreens As clsConnScreens, _
                                ByVal vHalfExts As clsHalfExts, _
                            ByRef reintViewState As uctConnect.menuView)
        Dim intDummy As Integer
        Dim intBox As Integer
        Dim strDummy As String = ""
        Dim sysData As clsSys
        Dim shoViewState As Short

        sysData = New clsSys
        sysData.LoadVT2Unit(clsSystems.menuType.Learn, vintNFile)
        vSysGroup.FromSingleSys(sysData, mshoISysLearn_OLD)
        For intBox = 1 To (sysData.mintNBox + 1)
            Input(vintNFile, vGraphStateLearn.mintVocCount(intBox))
            Input(vintNFile, intDummy)
        Next
        ' Box 0 here counts only entries not yet asked, without the postponed and split terms used
        ' for training; 40 entries with 25 asked give 15.
        vGraphStateLearn.mintVocCount(0) = mAbfs.Count - mintAsked
        vToAsk.LoadVT2(vintNFile)

        ' Screens and half-exts are present only when IsExamOrView held at writing time, so the
        ' mode and train type from the option string must already be set here.
        If IsExamOrView Then
            vScreens.LoadVT2(vintNFile, vintDataVersionDummy)
            vHalfExts.LoadVT2(vintNFile)
        End If

        If mblnThisIsTutUnit Then vTutorial.LoadVT2Unit(vintNFile)

        If vintDataVersionDummy >= 20030 Then
            Input(vintNFile, strDummy)
            sysData.FromStringVT2(IOTextVT2Restore(strDummy))
            vSysGroup.FromSingleSys(sysData, mshoISysLearn_OLD)
        End If

        Select Case meintTrainType
            Case genuTT.View

                ' The default comes first so that files below data version 20031, which lack the
                ' value, still get a defined view.
                reintViewState = uctConnect.menuView.Left
                If vintDataVersionDummy >= 20031 Then
                    Input(vintNFile, shoViewState)
                    Try
                        reintViewState = CType(shoViewState, uctConnect.menuView)
                    Catch exc As Exception
                        reintViewState = uctConnect.menuView.Left
                    End Try
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Crossword entries, field and state are read in this fixed order, then the tutorial part for
    ''' tutorial units.
    ''' </summary>
    Private Sub LoadVT2Crossword(ByVal vintNFile As Integer, ByVal vintDataVersionDummy As Integer, _
                                ByVal vTutorial As clsTutorial, _
                                ByVal vCAbfs As clsCrossAbfs, ByVal vField As clsCrossField, _
                                ByVal vState As clsCrossState)
        vCAbfs.LoadVT2(vintNFile)
        vField.LoadVT2(vintNFile)
        vState.LoadVT2(vintNFile)
        If mblnThisIsTutUnit Then vTutorial.LoadVT2Unit(vintNFile)
    End Sub

    ''' <summary>
    ''' After loading, the images and the player are pushed to the form with SetToFrm; the cards are
    ''' loaded without touching the form.
    ''' </summary>
    Private Sub LoadVT2Memo(ByVal vintNFile As Integer, ByVal vintDataVersionDummy As Integer, _
                                ByVal vTutorial As clsTutorial, _
                                ByVal vWmfs As clsMemoWmfs, ByVal vCards As clsMemoCards, _
                                ByVal vPlayer As clsMemoPlayer, ByVal frm As uctMemo)
        vWmfs.LoadVT2(vintNFile)
        vWmfs.SetToFrm(frm)
        vCards.LoadVT2(vintNFile)
        vPlayer.LoadVT2(vintNFile)
        vPlayer.SetToFrm(frm)
        If mblnThisIsTutUnit Then vTutorial.LoadVT2Unit(vintNFile)
    End Sub

    'UnitView
    Friend Shared Function LoadVT2ContUnitFile(ByVal vstrPathFile As String) As clsContUnitFile
        Dim i As Integer
        Dim intFileVersionDummy As Integer
        Dim intDataVersionDummy As Integer
        Dim clfDummy As clsContUnitFile

        Try
            i = FreeFile()
            FileOpen(i, vstrPathFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Input(i, intFileVersionDummy)
            Input(i, intDataVersionDummy)
            clfDummy = New clsContUnitFile
            clfDummy.LoadVT2(i)
        Catch exc As Exception
            clfDummy = Nothing
        Finally
            ' Closing in Finally covers both the success path and the failure path.
            FileClose(New Integer() {i})
        End Try
        ' Only the file name part of the path is kept, and only after a successful read.
        If clfDummy IsNot Nothing Then clfDummy.mstrFileName = FileOf(vstrPathFile)
        LoadVT2ContUnitFile = clfDummy
    End Function

    ''' <summary>
    ''' Reads the current text format line by line. It returns 0 on success, and -1 after a version
    ''' error, bad option string, unknown train type or exception; the Finally closes the stream on
    ''' every path out of the Try.
    ''' </summary>
    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, ByVal vTutorial As clsTutorial) As Integer
        Dim blnDummy As Boolean
        Dim sngDummy As Single
        Dim strDummy As String
        Dim intDummy As Integer
        Dim dblDummy As Double
        Dim intDataLastVersion As Integer
        Dim dtmDummy As Date
        Dim stmDummy As IO.FileStream = Nothing
        Dim srd As IO.StreamReader = Nothing
        Dim intReturn As Integer
        Dim intNFileStr As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")

            Case Else
                Try
                    stmDummy = New IO.FileStream(vstrPathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    srd = New IO.StreamReader(stmDummy, gencIO)
                    ' The first line is compared with the limit 40050, and the second is passed as
                    ' the file version to mAbfs and the part loaders; Save writes 40025 and 40050
                    ' into these two lines.
                    intDataLastVersion = CInt(DataInt(srd.ReadLine, 0))
                    intNFileStr = CInt(DataInt(srd.ReadLine, 0))

                    ' Files above the known version are refused before any field is changed.
                    If intDataLastVersion > 40050 Then
                        VersionError(vstrPathFile, intDataLastVersion)
                        intReturn = -1
                        GoTo lblExit
                    End If

                    ' These header lines repeat values that are also in the option string, so they
                    ' are read only to advance the reader.
                    dtmDummy = DataDtm(srd.ReadLine)
                    dtmDummy = DataDtm(srd.ReadLine)
                    intDummy = CInt(DataInt(srd.ReadLine, 0))
                    blnDummy = DataBln(srd.ReadLine)
                    intDummy = CInt(DataInt(srd.ReadLine, 0))
                    intDummy = CInt(DataInt(srd.ReadLine, 0))
                    sngDummy = DataSng(srd.ReadLine, 0)
                    strDummy = IOTextRestore(srd.ReadLine)
                    Clear()

                    ' FromStringV returns the data version of the option string, or a negative
                    ' value on failure; the version is handed to Update.
                    intReturn = MyBase.FromStringV(veintVersion, IOTextRestore(srd.ReadLine), True)
                    If intReturn >= 0 Then
                        Update(intReturn)
                    Else
                        ' Clears again so a partly parsed option string leaves no mixed values
                        ' behind.
                        Clear()
                        intReturn = -1
                        GoTo lblExit
                    End If

                    ' mAbfs and then the tutorial part are read before the part data, matching the
                    ' write order in Save.
                    mAbfs.Load(veintVersion, srd, intNFileStr)

                    If mblnThisIsTutUnit Then vTutorial.LoadUnit(veintVersion, srd)
                    '*************
                    Select Case meintTrainType
                        Case genuTT.Super, genuTT.Train, genuTT.Dictation, genuTT.Speak
                            LoadTraining(veintVersion, srd, intNFileStr, _
                                    frmTraining.mSysGroup, frmTraining.mGraphStateLearn, frmTraining.mToAsk, _
                                    frmTraining.mFillInsOfAbf, mAbfs.Count)

                        Case genuTT.View, genuTT.Connect, genuTT.MChoice
                            LoadConnect(veintVersion, srd, intNFileStr, _
                                    frmConnect.mSysGroup, frmConnect.mGraphStateLearn, frmConnect.mToAsk, _
                                    frmConnect.mScreens, frmConnect.mHalfExts, frmConnect.ViewState)

                        Case genuTT.Search, genuTT.Cross
                            LoadCrossword(veintVersion, srd, intNFileStr, _
                                    frmCrossword.mCAbfs, frmCrossword.mField, frmCrossword.mState)

                        Case genuTT.Memo
                            LoadMemo(veintVersion, srd, intNFileStr, _
                                    frmMemoImages.Wmfs, frmMemo.mCards, frmMemo.mPlayer, frmMemo)

                        Case Else
                            UnexpectedCase("")
                            SecureClose(srd, stmDummy)
                            intReturn = -1
                            GoTo lblExit
                    End Select
                    '*************
                Catch Exc As Exception
                    ErrorMsg(genuErrorLevel.High, Exc, vstrPathFile, "")
                    intReturn = -1
                    GoTo lblExit
                Finally
                    SecureClose(srd, stmDummy)
                End Try
                ' Same remaining-time calculation as in LoadVT2; it runs only when the Try
                ' completed, since every failure jumps to lblExit.
                dblDummy = mintTimeLimit_sec - mdtmCancelDateTime.Subtract(mdtmExamOffsetDateTime).TotalSeconds
                mintTimeLimit_sec = CInt(MinMaxDbl(dblDummy, 0, Integer.MaxValue))
                Return 0
        End Select
lblExit:
        Return intReturn
    End Function

    ''' <summary>
    ''' Brings fields read from older data forward; vintFileVersion is the data version returned by
    ''' the option-string parser.
    ''' </summary>
    Private Sub Update(ByVal vintFileVersion As Integer)
        If vintFileVersion < 30000 Then
            ' Before 30000 these flags were kept as shorts and are converted with BlnOfShoVT2; the
            ' IPA and hide-text options are switched off.
            mblnAltMisGen = BlnOfShoVT2(mshoAltMisGen_OLD)
            mblnAltMisGenIfNec = BlnOfShoVT2(mshoAltMisGenIfNec_OLD)
            mblnShowIPAQU = False
            mblnShowIPAAN = False
            mblnHideTextQU = False
            mblnHideTextAN = False

            ' Old dates were a day number plus seconds of the day; dividing by 86400 turns the
            ' seconds into a day fraction, so 43200 seconds adds 0.5.
            mdtmBeginDateTime = DtmOfDbl(mintBeginDate_OLD + mintBeginTime_OLD / 86400)
            mdtmCancelDateTime = DtmOfDbl(mintCancelDate_OLD + mintCancelTime_OLD / 86400)
            mdtmExamOffsetDateTime = DtmOfDbl(mintExamOffsetDate_OLD + mintExamOffsetTime_OLD / 86400)
        End If

        ' Below 40034 the second extra-language slot is given the value of the first.
        If vintFileVersion < 40034 Then
            msngSuperTime(5) = msngSuperTime(4)
        End If
    End Sub

    ''' <summary>
    ''' Current-format counterpart of LoadVT2ContUnitFile: it checks the version limit, then lets
    ''' clsContUnitFile read from the third line on, which is where Save writes the begin date,
    ''' cancel date and the other header values.
    ''' </summary>
    Friend Shared Function LoadContUnitFile(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As clsContUnitFile
        Dim stmDummy As IO.FileStream = Nothing
        Dim srd As IO.StreamReader = Nothing

        LoadContUnitFile = Nothing

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Return Nothing

            Case Else
                Dim clfDummy As clsContUnitFile
                clfDummy = Nothing
                Try
                    stmDummy = New IO.FileStream(vstrPathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    srd = New IO.StreamReader(stmDummy, gencIO)
                    Dim intDataLastVersion As Integer
                    Dim intNFileStr As Integer
                    intDataLastVersion = CInt(DataInt(srd.ReadLine, 0))

                    intNFileStr = CInt(DataInt(srd.ReadLine, 0))
                    If intDataLastVersion > 40050 Then
                        ' Returning inside the Try still runs the Finally, so the stream is
                        ' closed.
                        Return Nothing
                    End If

                    clfDummy = New clsContUnitFile
                    clfDummy.Load(veintVersion, srd)

                Catch Exc As Exception
                    clfDummy = Nothing
                Finally
                    SecureClose(srd, stmDummy)
                End Try
                If clfDummy IsNot Nothing Then clfDummy.mstrFileName = FileOf(vstrPathFile)
                LoadContUnitFile = clfDummy
        End Select
    End Function

    ''' <summary>
    ''' Reads the learning system, box counters 0 to BoxLearned, the ask list and, for Train or
    ''' Dictation exams, one fill-in block per entry.
    ''' </summary>
    Private Sub LoadTraining(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader, _
                            ByVal vintFileVersion As Integer, ByVal vSysGroup As clsSysGroup, _
                            ByVal vGraphStateLearn As clsGraphState, _
                            ByVal vToAsk As clsToAsk, _
                            ByRef rFillInsOfAbf() As clsFillIns, ByVal vintNAbf As Integer)
        Dim intJ As Integer
        Dim intI As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Return

            Case Else
                vSysGroup.Load(veintVersion, srd, vintFileVersion, mshoISysLearn_OLD)
                ' Cleared first because only counters 0 to BoxLearned are read below.
                vGraphStateLearn.ClearVocCount()
                ' Unlike the VT2 reader, box 0 is stored directly, so no counter is computed from
                ' mAbfs here.
                For intI = 0 To vSysGroup.BoxLearned
                    vGraphStateLearn.mintVocCount(intI) = DataInt(srd.ReadLine, 0)
                Next
                vToAsk.Load(veintVersion, srd)

                If IsExam Then
                    Select Case meintTrainType
                        Case genuTT.Train, genuTT.Dictation
                            ' vintNAbf is mAbfs.Count from Load, so slots 1 to that count match
                            ' the entries and slot 0 is unused.
                            ReDim rFillInsOfAbf(vintNAbf)

                            For intI = 1 To vintNAbf
                                ' Each entry starts with the void flag written by SaveTraining;
                                ' True means it has no fill-ins and stays Nothing.
                                If DataBln(srd.ReadLine) Then
                                    rFillInsOfAbf(intI) = Nothing
                                Else
                                    rFillInsOfAbf(intI) = New clsFillIns(Nothing)
                                    rFillInsOfAbf(intI).Load(veintVersion, srd, vintFileVersion)
                                End If
                            Next
                    End Select
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Reads the same sequence SaveConnect writes: system, box counters and ask list, then screens
    ''' and half-exts for exam or view units, and the view state for View units.
    ''' </summary>
    Private Sub LoadConnect(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader, _
                            ByVal vintFileVersion As Integer, _
                            ByVal vSysGroup As clsSysGroup, ByVal vGraphStateLearn As clsGraphState, _
                            ByVal vToAsk As clsToAsk, ByVal vScreens As clsConnScreens, _
                            ByVal vHalfExts As clsHalfExts, _
                            ByRef reintViewState As uctConnect.menuView)
        Dim intI As Integer
        Dim intK As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Return

            Case Else
                vSysGroup.Load(veintVersion, srd, vintFileVersion, mshoISysLearn_OLD)
                For intI = 0 To vSysGroup.BoxLearned
                    vGraphStateLearn.mintVocCount(intI) = DataInt(srd.ReadLine, 0)
                Next
                vToAsk.Load(veintVersion, srd)

                If IsExamOrView Then
                    vScreens.Load(veintVersion, srd)
                    vHalfExts.Load(veintVersion, srd)
                End If

                If meintTrainType = genuTT.View Then
                    intK = CInt(DataInt(srd.ReadLine, 0))
                    Try
                        ' If the conversion throws, the view falls back to Left.
                        reintViewState = CType(intK, uctConnect.menuView)
                    Catch exc As Exception
                        reintViewState = uctConnect.menuView.Left
                    End Try
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The field loader takes the crossword entries and the train type, so vCAbfs must be read
    ''' first.
    ''' </summary>
    Private Sub LoadCrossword(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader, _
                                ByVal vintFileVersion As Integer, _
                                ByVal vCAbfs As clsCrossAbfs, ByVal vField As clsCrossField, _
                                ByVal vState As clsCrossState)
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Return

            Case Else
                vCAbfs.Load(veintVersion, srd, vintFileVersion)
                vField.Load(veintVersion, srd, vCAbfs, meintTrainType)
                vState.Load(veintVersion, srd)
        End Select
    End Sub
    ''' <summary>
    ''' The memo images and player are applied to the form right after they are read, the reverse of
    ''' GetFromFrm in SaveMemo.
    ''' </summary>
    Private Sub LoadMemo(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader, _
                            ByVal vintFileVersion As Integer, _
                            ByVal vWmfs As clsMemoWmfs, ByVal vCards As clsMemoCards, _
                            ByVal vPlayer As clsMemoPlayer, ByVal frm As uctMemo)
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Return

            Case Else
                vWmfs.Load(veintVersion, srd)
                vWmfs.SetToFrm(frm)
                vCards.Load(veintVersion, srd)
                vPlayer.Load(veintVersion, srd)
                vPlayer.SetToFrm(frm)
        End Select
    End Sub

    ''' <summary>
    ''' With vblnSetCancelDateToNow, the current time becomes the cancel time written to the file,
    ''' which the next load uses to compute the remaining exam time.
    ''' </summary>
    Friend Overloads Function Save(ByVal vstrPathFile As String, ByVal vTutorial As clsTutorial, _
                       ByVal vblnSetCancelDateToNow As Boolean) As Integer
        If vblnSetCancelDateToNow Then mdtmCancelDateTime = Now
        Return Save(vstrPathFile, vTutorial)
    End Function

    ''' <summary>
    ''' Writes through clsSecureSave to its SavePathFile and returns 0 only when every part was
    ''' written; otherwise the exception goes to clsSec.Exception and -1 is returned.
    ''' FinishAndDispose runs after the stream is closed.
    ''' </summary>
    Private Overloads Function Save(ByVal vstrPathFile As String, ByVal vTutorial As clsTutorial) As Integer
        Dim stmDummy As IO.FileStream = Nothing
        Dim swr As IO.StreamWriter = Nothing
        Save = -1
        Dim clsSec As New clsSecureSave(vstrPathFile)

        Try
            ' Set before ToStringV so that the stored option string carries it.
            mshoActive_OLD = 1
            stmDummy = New IO.FileStream(clsSec.SavePathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            swr = New IO.StreamWriter(stmDummy, gencIO)
            ' Load compares the first number with 40050 and passes the second on as the file
            ' version.
            swr.WriteLine(DataStr(40025))
            swr.WriteLine(DataStr(40050))
            ' These header values repeat option-string fields; Load skips them, while
            ' LoadContUnitFile hands the reader to clsContUnitFile at this position.
            swr.WriteLine(DataStr(mdtmBeginDateTime))
            swr.WriteLine(DataStr(mdtmCancelDateTime))
            swr.WriteLine(DataStr(CInt(meintTrainType)))
            swr.WriteLine(DataStr(mblnThisIsTutUnit))
            swr.WriteLine(DataStr(mintNAbfStart))
            swr.WriteLine(DataStr(mintTimeSum))
            swr.WriteLine(DataStr(msngProgress))
            swr.WriteLine(IOText(mstrTopic))
            ' The complete option string goes on a single line through IOText, and Load reverses
            ' it with IOTextRestore.
            swr.WriteLine(IOText(ToStringV()))
            mAbfs.Save(swr)
            If mblnThisIsTutUnit Then vTutorial.SaveUnit(swr)
            '*************
            Select Case meintTrainType
                Case genuTT.Super, genuTT.Train, genuTT.Dictation, genuTT.Speak
                    SaveTraining(swr, frmTraining.mSysGroup, frmTraining.mGraphStateLearn, frmTraining.mToAsk, frmTraining.mFillInsOfAbf, mAbfs.Count)

                Case genuTT.View, genuTT.Connect, genuTT.MChoice
                    SaveConnect(swr, frmConnect.mSysGroup, frmConnect.mGraphStateLearn, frmConnect.mToAsk, _
                                frmConnect.mScreens, frmConnect.mHalfExts, frmConnect.ViewState)

                Case genuTT.Search, genuTT.Cross
                    SaveCrossword(swr, frmCrossword.mCAbfs, frmCrossword.mField, frmCrossword.mState)

                Case genuTT.Memo
                    SaveMemo(swr, frmMemoImages.Wmfs, frmMemo.mCards, frmMemo.mPlayer, frmMemo)

                Case Else
                    UnexpectedCase("")
            End Select
            '*************
            Save = 0
        Catch Exc As Exception
            clsSec.Exception(Exc)
        Finally
            SecureClose(swr, stmDummy)
        End Try
        clsSec.FinishAndDispose(True)
    End Function

    ''' <summary>
    ''' Writes in the order LoadTraining reads, using the same BoxLearned bound so the counters stay
    ''' aligned.
    ''' </summary>
    Private Sub SaveTraining(ByVal swr As IO.StreamWriter, ByVal vSysGroup As clsSysGroup, _
                        ByVal vGraphStateLearn As clsGraphState, ByVal vToAsk As clsToAsk, _
                        ByVal vFillInsOfAbf() As clsFillIns, ByVal vintNAbf As Integer)
        Dim blnVoid As Boolean
        Dim intI As Integer
        Dim intJ As Integer

        vSysGroup.Save(swr)
        For intI = 0 To vSysGroup.BoxLearned
            swr.WriteLine(DataStr(vGraphStateLearn.mintVocCount(intI)))
        Next
        vToAsk.Save(swr)

        If IsExam Then
            Select Case meintTrainType
                Case genuTT.Train, genuTT.Dictation
                    For intI = 1 To vintNAbf
                        ' Each entry gets a flag line first, and only non-void entries add their
                        ' fill-in block.
                        blnVoid = (vFillInsOfAbf(intI) Is Nothing)
                        swr.WriteLine(DataStr(blnVoid))
                        If Not blnVoid Then vFillInsOfAbf(intI).Save(swr)
                    Next
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mirror of LoadConnect; the IsExamOrView and View conditions must stay identical on both
    ''' sides.
    ''' </summary>
    Private Sub SaveConnect(ByVal swr As IO.StreamWriter, ByVal vSysGroup As clsSysGroup, _
                        ByVal vGraphStateLearn As clsGraphState, ByVal vToAsk As clsToAsk, _
                        ByVal vScreens As clsConnScreens, ByVal vHalfExts As clsHalfExts, _
                        ByVal veintViewState As uctConnect.menuView)
        Dim intI As Integer

        vSysGroup.Save(swr)
        For intI = 0 To vSysGroup.BoxLearned
            swr.WriteLine(DataStr(vGraphStateLearn.mintVocCount(intI)))
        Next
        vToAsk.Save(swr)

        If IsExamOrView Then
            vScreens.Save(swr)
            vHalfExts.Save(swr)
        End If
        If meintTrainType = genuTT.View Then
            swr.WriteLine(DataStr(CInt(veintViewState)))
        End If
    End Sub

    ''' <summary>
    ''' Entries, field, state: the order LoadCrossword expects.
    ''' </summary>
    Private Sub SaveCrossword(ByVal swr As IO.StreamWriter, ByVal vCAbfs As clsCrossAbfs, _
                                ByVal vField As clsCrossField, ByVal vState As clsCrossState)
        vCAbfs.Save(swr)
        vField.Save(swr)
        vState.Save(swr)
    End Sub

    ''' <summary>
    ''' The images and the player take their current values from the form before they are written.
    ''' </summary>
    Private Sub SaveMemo(ByVal swr As IO.StreamWriter, ByVal vWmfs As clsMemoWmfs, _
                    ByVal vCards As clsMemoCards, _
                    ByVal vPlayer As clsMemoPlayer, ByVal frm As uctMemo)

        vWmfs.GetFromFrm(frm)
        vWmfs.Save(swr)
        vCards.Save(swr)
        vPlayer.GetFromFrm(frm)
        vPlayer.Save(swr)
    End Sub

    Friend ReadOnly Property IsTraz() As Boolean
        Get
            IsTraz = (meintLearnMode = genuLearnMode.Traz)
        End Get
    End Property

    Friend ReadOnly Property IsExam() As Boolean
        Get
            IsExam = (meintLearnMode = genuLearnMode.Exam)
        End Get
    End Property

    ''' <summary>
    ''' Exam mode while mblnExamRunning is set; IsFinishedExam is the same mode with the flag
    ''' cleared.
    ''' </summary>
    Friend ReadOnly Property IsRunningExam() As Boolean
        Get
            IsRunningExam = ((meintLearnMode = genuLearnMode.Exam) And mblnExamRunning)
        End Get
    End Property

    Friend ReadOnly Property IsFinishedExam() As Boolean
        Get
            IsFinishedExam = ((meintLearnMode = genuLearnMode.Exam) And Not mblnExamRunning)
        End Get
    End Property

    ''' <summary>
    ''' True in exam mode, or for the View train type in any mode; the connect loader and saver use
    ''' it to decide whether screens and half-exts are in the file.
    ''' </summary>
    Friend ReadOnly Property IsExamOrView() As Boolean
        Get
            IsExamOrView = ((meintLearnMode = genuLearnMode.Exam) Or (meintTrainType = genuTT.View))
        End Get
    End Property

    ''' <summary>
    ''' Write-only; the Is properties are the only way to read the mode back.
    ''' </summary>
    Friend WriteOnly Property LearnMode() As genuLearnMode
        Set(ByVal Value As genuLearnMode)
            meintLearnMode = Value
        End Set
    End Property

    Friend Function SuperTimeQU() As Single
        SuperTimeQU = msngSuperTime(0)
    End Function

    Friend Function SuperTimeAN() As Single
        SuperTimeAN = msngSuperTime(1)
    End Function

    Friend Function SuperTimePause() As Single
        SuperTimePause = msngSuperTime(2)
    End Function

    Friend Function SuperTimeFade() As Single
        SuperTimeFade = msngSuperTime(3)
    End Function

    ''' <summary>
    ''' Language 1 uses slot 4, and every other value, not only 2, uses slot 5.
    ''' </summary>
    Private Function SuperTimeExtraOfLang(ByVal vintLang As Integer) As Single
        If vintLang = 1 Then
            SuperTimeExtraOfLang = msngSuperTime(4)
        Else
            SuperTimeExtraOfLang = msngSuperTime(5)
        End If
    End Function

    ''' <summary>
    ''' Scales the per-language extra time by mintSuperLenQ/100; 0.5 with a length of 300 gives 1.5.
    ''' </summary>
    Friend Function SuperTimeExtraQU(ByVal vAbf As clsAbf) As Single
        SuperTimeExtraQU = SuperTimeExtraOfLang(vAbf.LangOfQU) * CSng(vAbf.mintSuperLenQ / 100)
    End Function

    Friend Function SuperTimeExtraAN(ByVal vAbf As clsAbf) As Single
        SuperTimeExtraAN = SuperTimeExtraOfLang(vAbf.LangOfAN) * CSng(vAbf.mintSuperLenA / 100)
    End Function

    ''' <summary>
    ''' Sums the question, answer and pause times plus both extras, leaving out the fade time; for
    ''' example, 2 + 3 + 1 + 1.5 + 0.5 = 8.
    ''' </summary>
    Friend Function SuperTimeTotal(ByVal vAbf As clsAbf) As Single
        SuperTimeTotal = msngSuperTime(0)
        SuperTimeTotal += msngSuperTime(1)
        SuperTimeTotal += msngSuperTime(2)
        SuperTimeTotal += SuperTimeExtraQU(vAbf)
        SuperTimeTotal += SuperTimeExtraAN(vAbf)
    End Function

    ''' <summary>
    ''' Text boxes 0 to 5 of the unit form fill the slots in menuSuperTimeType order.
    ''' </summary>
    Friend Sub GetSuperTimeFromFrm(ByVal frm As frmUnit)
        Dim intI As Integer
        For intI = 0 To 5
            msngSuperTime(intI) = frm.mTxtSuperTime(intI).ToSng
        Next
    End Sub

    ''' <summary>
    ''' True while fewer entries were asked than at the start, or while some are postponed.
    ''' </summary>
    Friend ReadOnly Property HasAbfsOnSupply() As Boolean
        Get
            HasAbfsOnSupply = ((mintAsked < mintNAbfStart) Or (mintNPostPoned > 0))
        End Get
    End Property

    ''' <summary>
    ''' Same formula as the computed box 0 in LoadVT2Training; a Count of 50 with 2 postponed, 30
    ''' asked and 1 split gives 21.
    ''' </summary>
    Friend Function AbfsOnSupply(ByVal vAbfs As clsAbfs) As Integer
        AbfsOnSupply = vAbfs.Count + mintNPostPoned - mintAsked - mintNAbfSplit
    End Function

End Class
