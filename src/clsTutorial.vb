' Holds one tutorial's settings, its day-by-day plan of target progress and its record of progress
' reached, and builds and evaluates the units of entries to be asked. The plan arrays, the DayDone
' arrays and the mudtToAsk slots are 1-based and only ever grow. Each entry's TutBox, TutPos and
' TutNextDate live in the parent's mTutResults, and a unit slot is that entry's TutPos minus
' mintTutPos. The usual order is NextUnit to fill a unit, WriteToAsk to move the evaluated entries
' to new boxes and positions, then AdvanceTutPos to shift the positions past the finished ones.
' Save and Load must read and write the same fields in the same line order, and RefreshGraphState
' must run before progress figures are read.
Imports System.IO

Friend Class clsTutorial

    'Plan
    Private Const mintDAY_COUNT_MIN As Integer = 2
    ''' <summary>
    ''' Upper clamp for the plan length; EndDateMaxInt derives from it as mintStartDate + 3652.
    ''' </summary>
    Friend Const mintDAY_COUNT_MAX As Integer = 3653 '3652,25 = Alle 10 Jahre ein Schaltjahr!
    Friend Const mshoDAY_INTENSITY_NORMAL As Short = 3
    ''' <summary>
    ''' Added to each day's intensity in PlanCalc, so a day with intensity 1 weighs 5 and a day with
    ''' the normal intensity 3 weighs 7; days with intensity 0 add no weight at all.
    ''' </summary>
    Private Const mshoDAY_INTENSITY_OFFSET As Short = 4
    'Konvertierung von VT2:
    Private Const msngPERC_FAC_VT2 As Single = 100000
    'DialogTutNewStart:
    Friend Const mintNEW_VOCS_PER_DAY_MIN_PREF As Integer = 5
    Friend Const mintNEW_VOCS_PER_DAY_MAX_PREF As Integer = 25
    'DialogTutStart:
    Friend Const mintSUGGESTED_TUT_UNIT_SIZE As Integer = 30
    ''' <summary>
    ''' List index that SetPrefs uses to pick the tutor system from gTutSystems.
    ''' </summary>
    Friend Const mintSUGGESTED_TUT_SYS_INDEX As Integer = 9
    Friend Const mintSUGGESTED_VOCS_PER_DAY_INDEX As Integer = 2
    Friend Const mintSUGGESTED_STRICT_INDEX As Integer = 2
    ''' <summary>
    ''' SetPrefs copies these percentages into mintRefuseMin(1) and mintRefuseMax(1), the limits for
    ''' entries already past box 0.
    ''' </summary>
    Friend Const mshoSUGGESTED_REFUSE_MIN As Short = 0
    Friend Const mshoSUGGESTED_REFUSE_MAX As Short = 30 '=30%
    Friend Const mblnSUGGESTED_TODAY_PLAN_KEEP As Boolean = False '!
    ''' <summary>
    ''' Returned by SuggestedThrowBack, one per model.
    ''' </summary>
    Private Const mblnSUGGESTED_THROW_BACK_END_DATE As Boolean = False '!
    Private Const mblnSUGGESTED_THROW_BACK_VOCS_PER_DAY As Boolean = False '!
    Private Const mblnSUGGESTED_THROW_BACK_LEITNER As Boolean = True '!

    Private mParentAct As clsAct 'Zurück-Zeiger
    ''' <summary>
    ''' Chooses how learning is scheduled: by a plan curve up to an end date, by a fixed daily
    ''' amount, or by per-entry due dates. Save writes the value as an integer and Load casts it
    ''' back, so the numbers must stay stable.
    ''' </summary>
    Friend Enum menuModel
        EndDate = 0
        VocsPerDay = 1
        Leitner = 2
    End Enum
    ''' <summary>
    ''' Many methods branch on this; the Leitner case uses TutNextDate of each entry, the others use
    ''' TutPos and the mudtToAsk slots.
    ''' </summary>
    Private meintModel As menuModel
    'Frm
    Private mintVocsPerDayStart As Integer
    ''' <summary>
    ''' Leitner ShowState suggests Max(mintNewVocsPerDayMax - repeats due, mintNewVocsPerDayMin) new
    ''' entries; GetFromFrm swaps the pair if the minimum exceeds the maximum.
    ''' </summary>
    Private mintNewVocsPerDayMin As Integer '20.12.2014: Mindestens neue V+einträge pro Tutoriumstag (falls noch vorhanden); alte Bez. 'TutNewMin'
    Private mintNewVocsPerDayMax As Integer '20.12.2014: Höchstens neue V+einträge pro Tutoriumstag; alte Bez. 'TutNewMax'
    'Tutor
    Private mTutSys As clsSys 'Frm
    ''' <summary>
    ''' In WriteToAsk with individual moves, a learned entry whose result is at least this value
    ''' moves up a box, otherwise down, unless the refuse limits force the direction.
    ''' </summary>
    Private mshoAcceptValue As Short 'Frm
    'Strikt
    Private mintRefuseMin(1) As Integer 'Frm
    Private mintRefuseMax(1) As Integer 'Frm
    'Traits
    Private mblnTraitOn() As Boolean 'Frm
    Private mintNTraitUsed As Integer 'Frm
    Private mstrPicFile As String 'Frm
    Private mblnThrowBack As Boolean 'Frm ab 06.12.2014
    'new DialogTutStart
    Private mintVocsPerDayInd As Integer '=Indexnr von cboTutVocsPerDay
    Private mintSysIndex As Integer '=Indexnr von cboTutSys
    Private mintStrictInd As Integer 'Indexnr von cboTutStrict
    Private mblnTodayPlanKeep As Boolean
    ''' <summary>
    ''' Decides the model when a file carries no model field: True gives EndDate, False gives
    ''' VocsPerDay.
    ''' </summary>
    Private mblnUsePlan_OLD As Boolean
    'Plan
    Private mintStartDate As Integer
    Private mintEndDate As Integer
    ''' <summary>
    ''' Heights in 0..1 at the first, middle and last plan day; PlanCalc and PaintCurve fit a
    ''' parabola through these three points.
    ''' </summary>
    Private msngCurve(2) As Single
    ''' <summary>
    ''' Learning intensity per plan day; 0 means a planned pause and gives the day no share of the
    ''' work.
    ''' </summary>
    Private mshoDayPlanIntensity() As Short
    ''' <summary>
    ''' Cumulative target progress in 0..1 at the end of each plan day; index 0 is only ever cleared
    ''' and so reads as 0.
    ''' </summary>
    Private msngDayPlanPerc() As Single
    ''' <summary>
    ''' mintNDayPlan is the number of plan days in use, mintMDayPlan the allocated upper bound of
    ''' both plan arrays.
    ''' </summary>
    Private mintNDayPlan As Integer
    Private mintMDayPlan As Integer
    'Tutorium gerade eben
    Private mshoUnitSizeInd As Short
    Private mintUsersUnitSize As Integer
    ''' <summary>
    ''' Change stamps; ShowState compares their date part with today to decide whether to leave out
    ''' the backlog split, and NextUnitStat shows mdtmLastChangeTutSys.
    ''' </summary>
    Private mdtmLastChangeTutSysNBox As Date
    Private mdtmLastChangeTutSys As Date
    Private mdtmLastChangeEndDate As Date
    Private mdtmLastChangeDayIntensity As Date
    Private mdtmLastChangeCurve As Date
    Private mdtmConversionFromVT2 As Date
    'Stand
    Private msngDayDonePerc() As Single
    Private mintDayDoneAsk() As Integer
    Private mintNDayDone As Integer
    Private mintMDayDone As Integer
    ''' <summary>
    ''' mintLastDate is the latest date with positive recorded progress; msngLastPlan and
    ''' msngLastDone are the target and progress for today; all are recomputed by RefreshStat.
    ''' </summary>
    Private mintLastDate As Integer
    Private msngLastPlan As Single
    Private msngLastDone As Single
    ''' <summary>
    ''' Next date with planned learning, next date on which the target exceeds progress, and that
    ''' target; CheckCalendarCalcVar turns them into an urgency level.
    ''' </summary>
    Private mintNextRegDate As Integer
    Private mintNextNecDate As Integer
    Private msngNextNecPerc As Single
    ''' <summary>
    ''' Per-box entry counts, refreshed from the parent by RefreshGraphState; all progress figures
    ''' here are read from it.
    ''' </summary>
    Private mGraphState As clsGraphState 'von Save benötigt
    ''' <summary>
    ''' Right and wrong counters per box, raised by WriteToAsk and read by EstimatedAskCount as the
    ''' chance of a right answer.
    ''' </summary>
    Private mTutBoxStat As clsTutorialBoxStat
    'Objekte
    Private mintNPoint As Integer
    Private mintNUnit As Integer
    Private mintNAsk As Integer
    'Trainieren
    Private mintTutPos As Integer
    Private mintTutPosDone() As Integer 'TutPoss, die der Benutzer bei Abfrage bereits erledigt hat
    Private mintNTutPosDone As Integer
    Private mintMTutPosDone As Integer
    Private mintCurUnitSize As Integer
    'Aktuelle Unit
    Private mudtToAsk() As udfTutorialToAsk
    Private mintMToAsk As Integer
    ''' <summary>
    ''' Number of entries in the selected sub-unit, counted by NextUnitStat and exposed by
    ''' UnitSelCount.
    ''' </summary>
    Private mintSubUnitSel As Integer
    'Static
    Private mintPicStatusOffset As Integer
    Private msngPicStatusFac As Single
    ''' <summary>
    ''' Snapshot of the lblDoNext label taken at the end of ShowState, which StatusReset restores
    ''' after StatusMove has shown a hovered day.
    ''' </summary>
    Private mcolLblDoNextBackColor As Color
    Private mstrLblDoNextText As String
    Private mstrLblDoNextCaptText As String
    Friend mstrTutProgressBoxText As String = "" 'Text für Anzeige bei der Abfrage

    'Dolmetscher-Tool={'Tutorial';'Instantiate'}
    Friend Sub New(ByVal vParentAct As clsAct, ByVal vintNTutorTrait As Integer, Optional ByVal vSource As clsTutorial = Nothing)

        ' Back pointer to the owning act; its mVF and mTutResults supply the entries and their
        ' per-entry results used throughout.
        mParentAct = vParentAct
        mintNDayPlan = 0
        ' Arrays start with upper bound 1 so later ReDim Preserve calls always have an array to
        ' extend.
        ReDimDayPlan(1)
        mintNDayDone = 0
        ReDimDayDone(1)
        mintMToAsk = 1
        ReDim mudtToAsk(mintMToAsk)
        mintNTraitUsed = vintNTutorTrait
        ' The trait array is sized for the caller's trait count before any copy, so
        ' CopyForTutStart can index it.
        RedimTraitOn(mintNTraitUsed)
        mGraphState = New clsGraphState
        mTutSys = New clsSys
        mTutBoxStat = New clsTutorialBoxStat
        mshoUnitSizeInd = 0
        ' A given source is copied without updating the change stamps, since
        ' vblnSetDateOfLastChange defaults to False.
        If vSource IsNot Nothing Then CopyForTutStart(vSource)

    End Sub

    'Dolmetscher-Tool={'Tutorial';'Dispose'}
    Friend Sub Dispose()

        'Im Grunde nur um Zurück-Zeiger mParentAct freizugeben!
        mParentAct = Nothing
        ' After Dispose, mGraphState and mTutBoxStat are Nothing, so any method that uses them
        ' fails; call it last.
        msngDayDonePerc = Nothing
        mintDayDoneAsk = Nothing
        mGraphState.Dispose()
        mGraphState = Nothing
        mTutBoxStat.Dispose()
        mTutBoxStat = Nothing
        mintTutPosDone = Nothing
        mudtToAsk = Nothing

    End Sub

    'Tutorial
    'Plan
    'Dolmetscher-Tool={'Tutorial';'DayCount';'DayCountAct'}
    Friend ReadOnly Property DayCount() As Integer
        Get
            'Anzahl der geplanten Tage
            Return mintNDayPlan
        End Get
    End Property

    ''' <summary>
    ''' Grows both plan arrays together and keeps their values; a request not above the current
    ''' bound is ignored, so old values beyond mintNDayPlan stay until ClearDayPlan wipes them.
    ''' </summary>
    Private Sub ReDimDayPlan(ByVal vintNewDim As Integer)
        If vintNewDim <= mintMDayPlan Then Exit Sub
        mintMDayPlan = vintNewDim
        ReDim Preserve mshoDayPlanIntensity(mintMDayPlan)
        ReDim Preserve msngDayPlanPerc(mintMDayPlan)
    End Sub

    ''' <summary>
    ''' Same grow-only rule as ReDimDayPlan, for the progress and ask-count arrays that share
    ''' mintMDayDone.
    ''' </summary>
    Private Sub ReDimDayDone(ByVal vintNewDim As Integer)
        'Dolmetscher-Tool={'Tutorial';'ReDimDayDone'}
        If vintNewDim <= mintMDayDone Then Exit Sub
        mintMDayDone = vintNewDim
        ReDim Preserve msngDayDonePerc(mintMDayDone)
        ReDim Preserve mintDayDoneAsk(mintMDayDone)
    End Sub

    Private Sub ClearDayPlan(Optional ByVal vintStartIndex As Integer = 0)
        'Dolmetscher-Tool={'Tutorial';'ClearDayPlan'}
        Dim intI As Integer

        ' Clears up to the allocated bound, not only to mintNDayPlan, so stale days left by an
        ' earlier longer plan are wiped too; a start index past the bound does nothing.
        If vintStartIndex > mintMDayPlan Then Exit Sub
        For intI = vintStartIndex To mintMDayPlan
            msngDayPlanPerc(intI) = 0
            mshoDayPlanIntensity(intI) = 0
        Next intI

    End Sub

    Private Sub ClearDayDone(Optional ByVal vintStartIndex As Integer = 0)
        Dim intI As Integer

        ' Clears to the allocated bound like ClearDayPlan; a start index past the bound does
        ' nothing.
        If vintStartIndex > mintMDayDone Then Exit Sub
        For intI = vintStartIndex To mintMDayDone
            msngDayDonePerc(intI) = 0
            mintDayDoneAsk(intI) = 0
        Next intI

    End Sub

    ''' <summary>
    ''' Stamps all five change dates at once, so ShowState treats every part of the plan as changed
    ''' on that date.
    ''' </summary>
    Friend Sub SetAllDateOfLastChange(ByVal vdtmToday As Date)
        'Dolmetscher-Tool={'Tutorial';'SetAllDateOfLastChange'}

        mdtmLastChangeTutSysNBox = vdtmToday
        mdtmLastChangeTutSys = vdtmToday
        mdtmLastChangeEndDate = vdtmToday
        mdtmLastChangeDayIntensity = vdtmToday
        mdtmLastChangeCurve = vdtmToday

    End Sub

    ''' <summary>
    ''' Copies settings, plan and record from another tutorial. When vblnSetDateOfLastChange is True
    ''' it first compares this instance with the source and stamps only the parts that differ, so
    ''' the comparisons must run before any field is overwritten. The unit position state
    ''' (mintTutPos, the done positions, the ask slots) and the figures such as mintLastDate are not
    ''' copied.
    ''' </summary>
    Friend Sub CopyForTutStart(ByVal vSource As clsTutorial, Optional ByVal vblnSetDateOfLastChange As Boolean = False, Optional ByVal vintTodayDate As Integer = 0)
        'Dolmetscher-Tool={'Tutorial';'Instantiate_All2'}
        Dim intI, intD, intT As Integer
        Dim dtmToday As Date

        'Stammdaten
        If vintTodayDate = 0 Then
            dtmToday = DtmMinValue()
        Else
            dtmToday = DtmOfInt(vintTodayDate)
        End If

        If vblnSetDateOfLastChange Then
            If mTutSys.mintNBox <> vSource.mTutSys.mintNBox Then mdtmLastChangeTutSysNBox = dtmToday
            If Not mTutSys.IsSimilarTo(vSource.mTutSys) Then mdtmLastChangeTutSys = dtmToday
            ' A new end date also counts as an intensity change, because the set of days changes;
            ' only when the end date is equal are the intensities compared day by day.
            If mintEndDate <> vSource.mintEndDate Then
                mdtmLastChangeEndDate = dtmToday
                mdtmLastChangeDayIntensity = dtmToday
            Else
                ' Compares over this instance's day count against the same indices of the source.
                For intD = 1 To mintNDayPlan
                    If mshoDayPlanIntensity(intD) <> vSource.mshoDayPlanIntensity(intD) Then
                        mdtmLastChangeDayIntensity = dtmToday
                        Exit For
                    End If
                Next intD
            End If
            If Not (msngCurve(0) = vSource.msngCurve(0)) Or Not (msngCurve(1) = vSource.msngCurve(1)) Or Not (msngCurve(2) = vSource.msngCurve(2)) Then mdtmLastChangeCurve = dtmToday
        End If
        mdtmConversionFromVT2 = vSource.mdtmConversionFromVT2
        'Frm
        meintModel = vSource.meintModel '1.7.2015: neu dazu
        mTutSys.CopyFrom(vSource.mTutSys)
        mintSysIndex = vSource.mintSysIndex
        mintVocsPerDayStart = vSource.mintVocsPerDayStart
        mintVocsPerDayInd = vSource.mintVocsPerDayInd
        mintNewVocsPerDayMin = vSource.mintNewVocsPerDayMin '20.12.2014: neu dazu
        mintNewVocsPerDayMax = vSource.mintNewVocsPerDayMax '20.12.2014: neu dazu
        mintStrictInd = vSource.mintStrictInd
        mshoAcceptValue = vSource.mshoAcceptValue
        For intI = 0 To 1
            mintRefuseMin(intI) = vSource.mintRefuseMin(intI)
            mintRefuseMax(intI) = vSource.mintRefuseMax(intI)
        Next intI
        ' The trait count becomes the larger of the two; ClearTrait sets every flag False before
        ' the shared range is copied, so traits the source lacks end up off.
        mintNTraitUsed = MaxInt(mintNTraitUsed, vSource.mintNTraitUsed)
        Call RedimTraitOn(mintNTraitUsed)
        Call ClearTrait()
        For intI = 1 To MinInt(mintNTraitUsed, vSource.mintNTraitUsed)
            mblnTraitOn(intI) = vSource.mblnTraitOn(intI)
        Next intI
        mstrPicFile = vSource.mstrPicFile
        mblnTodayPlanKeep = vSource.mblnTodayPlanKeep
        mblnThrowBack = vSource.mblnThrowBack
        'Stammdaten zu Tutorium
        mTutBoxStat.CopyFrom(vSource.mTutBoxStat)
        mintNPoint = vSource.mintNPoint
        mintNUnit = vSource.mintNUnit
        mintNAsk = vSource.mintNAsk
        mblnUsePlan_OLD = vSource.mblnUsePlan_OLD
        ' ClearDayPlan runs after the new count is set but clears the whole allocated range, and
        ' ReDimDayPlan then grows with zeros, so no old day survives before the copy below.
        mintNDayPlan = vSource.mintNDayPlan
        ClearDayPlan()
        ReDimDayPlan(mintNDayPlan)
        mintNDayDone = vSource.mintNDayDone
        ClearDayDone()
        ReDimDayDone(mintNDayDone)
        mintStartDate = vSource.mintStartDate
        mintEndDate = vSource.mintEndDate
        For intD = 1 To vSource.mintNDayPlan
            mshoDayPlanIntensity(intD) = vSource.mshoDayPlanIntensity(intD)
            msngDayPlanPerc(intD) = vSource.msngDayPlanPerc(intD)
        Next intD
        For intD = 1 To vSource.mintNDayDone
            msngDayDonePerc(intD) = vSource.msngDayDonePerc(intD)
            mintDayDoneAsk(intD) = vSource.mintDayDoneAsk(intD)
        Next intD
        For intT = 0 To 2
            msngCurve(intT) = vSource.msngCurve(intT)
        Next intT
        mintPicStatusOffset = vSource.mintPicStatusOffset
        msngPicStatusFac = vSource.msngPicStatusFac
        'Aktuelle Unit
        mintSubUnitSel = vSource.mintSubUnitSel

    End Sub

    ''' <summary>
    ''' Rebuilds mGraphState from the parent's entries and results; if the parent, its mVF or its
    ''' mTutResults is missing it returns and the previous counts remain.
    ''' </summary>
    Private Sub RefreshGraphState()

        If mParentAct Is Nothing Then Exit Sub
        With mParentAct
            If .mVF Is Nothing Then Exit Sub
            If .mTutResults Is Nothing Then Exit Sub
            Call mGraphState.FromTutBox(.mVF, mParentAct, mTutSys, False, Nothing)
        End With

    End Sub

    ''' <summary>
    ''' Records today's progress into the day history and recomputes the figures Save writes: last
    ''' plan and progress, last learning date and the next regular and necessary dates.
    ''' </summary>
    Private Sub RefreshStat()
        'Alte Bez. 'RunOffNow'
        Dim intD As Integer
        Dim intNewDD As Integer
        Dim sngLastDone_old As Single
        Dim intIDayNewPlan As Integer
        Dim intMinNext, intVocID As Integer
        Dim blnVocIDExists() As Boolean
        Dim objResult As clsTutResult
        Dim intValue As Integer

        ' 1-based plan day of today; e.g. start 1000 and IntOfNow 1004 give day 5, and the day
        ' before the start gives 0.
        intNewDD = IntOfNow - mintStartDate + 1

        msngLastDone = CSng(mGraphState.Progress(mTutSys))
        msngLastPlan = 0
        If mintNDayPlan > 0 Then
            ' Clamped into 0..mintNDayPlan, so before the start slot 0 (always 0) is used and
            ' after the end the final target.
            msngLastPlan = msngDayPlanPerc(MinMaxInt(intNewDD, 0, mintNDayPlan))
        End If

        ' Only days on or after the start are recorded; the history grows to today's index, and
        ' today's slot is overwritten each time so it holds the latest progress and ask count.
        If intNewDD >= 0 Then
            If intNewDD > mintNDayDone Then
                Call ReDimDayDone(intNewDD)
                mintNDayDone = intNewDD
            End If
            msngDayDonePerc(intNewDD) = msngLastDone
            mintDayDoneAsk(intNewDD) = mintNAsk
        End If

        sngLastDone_old = 0
        mintLastDate = 0
        ' sngLastDone_old stays 0 here, so this picks the latest day up to today whose recorded
        ' progress is positive.
        For intD = 1 To intNewDD
            If msngDayDonePerc(intD) > 0 And msngDayDonePerc(intD) <> sngLastDone_old Then
                mintLastDate = mintStartDate + intD - 1
            End If
        Next intD

        mintNextRegDate = 0
        mintNextNecDate = 0

        Select Case meintModel

            Case menuModel.Leitner

                'Vor heute oder für heute (wenn noch nicht erfüllt)
                If mintNDayDone < intNewDD OrElse intNewDD < 0 OrElse msngDayDonePerc(intNewDD) = 0 Then
                    mintNextRegDate = IntOfNow
                Else
                    mintNextRegDate = IntOfNow + 1
                End If
                If mParentAct IsNot Nothing Then
                    With mParentAct
                        ' Without entries the Leitner branch ends here and leaves the next
                        ' necessary date at 0.
                        If .mVF Is Nothing Then Exit Sub
                        intMinNext = Integer.MaxValue
                        If .mTutResults IsNot Nothing Then
                            blnVocIDExists = .mVF.EntryExistsArray
                            ' Finds the earliest due day over active entries still inside the
                            ' boxes; entries with no due day (0) are ignored.
                            For intVocID = 1 To .mVF.mintVocIDMax
                                If Not blnVocIDExists(intVocID) Then Continue For
                                objResult = Nothing
                                objResult = .mTutResults.ItemOfVocID(intVocID, False)
                                If objResult Is Nothing Then Continue For
                                If objResult.IsNew Or objResult.IsOut Or objResult.IsLearned Or objResult.IsOnSupply Then Continue For
                                If objResult.TutBox <= mTutSys.mintNBox Then
                                    intValue = CInt(Int(objResult.TutNextDate))
                                    If intValue > 0 And intValue < intMinNext Then intMinNext = intValue
                                End If
                            Next
                            blnVocIDExists = Nothing
                        End If
                        If intMinNext < Integer.MaxValue Then
                            mintNextNecDate = intMinNext
                            msngNextNecPerc = 0
                        End If
                    End With
                End If

            Case Else 'menuModel.EndDate, menuModel.VocsPerDay

                ' With no plan, or on the day before the start, both next dates stay 0.
                If mintNDayPlan <= 0 Then Exit Sub
                If intNewDD = 0 Then Exit Sub
                ' On or after the last plan day the full target of 100 % is due today.
                If intNewDD >= mintNDayPlan Then
                    mintNextNecDate = IntOfNow
                    msngNextNecPerc = 1.0!
                    Exit Sub
                End If

                'Ab welchem Tag wird wieder gelernt?
                For intIDayNewPlan = intNewDD + 1 To mintNDayPlan
                    If mshoDayPlanIntensity(intIDayNewPlan) > 0 Then
                        mintNextRegDate = mintStartDate + intIDayNewPlan - 1
                        Exit For
                    End If
                Next intIDayNewPlan
                'Ab welchem Tag ist es wieder nötig?
                For intIDayNewPlan = intNewDD To mintNDayPlan
                    If msngLastDone < msngDayPlanPerc(intIDayNewPlan) Then
                        mintNextNecDate = mintStartDate + intIDayNewPlan - 1
                        msngNextNecPerc = msngDayPlanPerc(intIDayNewPlan)
                        Exit For
                    End If
                Next intIDayNewPlan

        End Select

    End Sub

    'Dolmetscher-Tool={'Tutorial';'LoadVT2'}
    Friend Function LoadVT2(ByVal vFileUserOpt As clsVFUserOpt) As Short

        ' Fills this tutorial from the fields of a VT2 options object and converts them into the
        ' current layout; returns 0 on success and -1 after ErrorMsg on any exception, with fields
        ' assigned before the failure keeping their new values.
        Dim intD, intI, intT, intNTraitUsed As Integer
        Dim shoI As Short
        Dim strTutTraitOn, strTutDayIntensity, strTutDayPlan, strTutDayDone As String
        Dim dtmTimeOfDefault As Date

        Try

            intNTraitUsed = vFileUserOpt.mintTutNVoc_VT2
            'Plan
            Call ClearDayPlan()
            mintNDayPlan = vFileUserOpt.mshoTutNDay_VT2
            Call ReDimDayPlan(mintNDayPlan)
            Call ClearDayDone()
            ' VT2 holds one progress value per plan day, so the history gets exactly the plan
            ' length.
            mintNDayDone = mintNDayPlan
            Call ReDimDayDone(mintNDayDone)
            mintNextRegDate = vFileUserOpt.mintTutNextRegDate_VT2
            mintNextNecDate = vFileUserOpt.mintTutNextNecDate_VT2
            mintStartDate = vFileUserOpt.mintTutStartDate_VT2
            mintEndDate = vFileUserOpt.mintTutEndDate_VT2
            'Traits
            mintNTraitUsed = vFileUserOpt.mshoTutNTrait_VT2
            mintLastDate = vFileUserOpt.mintTutLastDate_VT2
            ' Stored as integers scaled by msngPERC_FAC_VT2; e.g. 25000 becomes 0.25.
            msngLastDone = CSng(vFileUserOpt.mintTutLastDone_VT2 / msngPERC_FAC_VT2)
            msngLastPlan = CSng(vFileUserOpt.mintTutLastPlan_VT2 / msngPERC_FAC_VT2)
            strTutTraitOn = vFileUserOpt.mstrTutTraitOn_VT2
            ' Flags are read only up to clsTutor.mintNTrait; traits the file does not cover are
            ' set False and the count is raised to the current trait total.
            Call RedimTraitOn(clsTutor.mintNTrait)
            For intT = 1 To mintNTraitUsed
                If intT <= clsTutor.mintNTrait Then
                    mblnTraitOn(intT) = BlnOfStrVT2(NextStr(strTutTraitOn, "/"))
                End If
            Next intT
            If mintNTraitUsed < clsTutor.mintNTrait Then
                For intT = mintNTraitUsed + 1 To clsTutor.mintNTrait
                    mblnTraitOn(intT) = False
                Next intT
            End If
            mintNTraitUsed = clsTutor.mintNTrait
            mstrPicFile = vFileUserOpt.mstrTutPicFile_VT2
            msngCurve(0) = vFileUserOpt.msngTutCurve0_VT2
            msngCurve(1) = vFileUserOpt.msngTutCurve1_VT2
            msngCurve(2) = vFileUserOpt.msngTutCurve2_VT2
            strTutDayIntensity = vFileUserOpt.mstrTutDayIntensity_VT2
            strTutDayPlan = vFileUserOpt.mstrTutDayPlan_VT2
            strTutDayDone = vFileUserOpt.mstrTutDayDone_VT2
            If mintNDayPlan > 0 Then
                For intD = 1 To mintNDayPlan
                    mshoDayPlanIntensity(intD) = NextValShoVT2(strTutDayIntensity)
                    ' Plan and progress strings hold fixed five-character fields, day d starting
                    ' at character (d - 1) * 5 + 1; a parsed value v becomes (v + 1) / 100000,
                    ' e.g. 49999 gives 0.5.
                    msngDayPlanPerc(intD) = CSng((ValIntVT2(Mid(strTutDayPlan, (intD - 1) * 5 + 1, 5)) + 1) / msngPERC_FAC_VT2)
                    msngDayDonePerc(intD) = CSng((ValIntVT2(Mid(strTutDayDone, (intD - 1) * 5 + 1, 5)) + 1) / msngPERC_FAC_VT2)
                Next intD
            End If
            mintVocsPerDayInd = vFileUserOpt.mshoTutVocsPerDayInd_VT2
            mintStrictInd = vFileUserOpt.mshoTutStrictInd_VT2
            'Tutor
            mshoAcceptValue = vFileUserOpt.mshoTutAccept_VT2
            For shoI = 0 To 1
                mintRefuseMin(shoI) = vFileUserOpt.mshoTutRefuseMin_VT2(shoI)
                mintRefuseMax(shoI) = vFileUserOpt.mshoTutRefuseMax_VT2(shoI)
            Next shoI
            mintTutPos = vFileUserOpt.mintTutPos_VT2
            'TutVocsPerDaySystem
            mintVocsPerDayStart = vFileUserOpt.mintTutVocsPerDay_VT2
            ' VT2 has no limits for new entries per day, so the preference defaults are used.
            mintNewVocsPerDayMin = mintNEW_VOCS_PER_DAY_MIN_PREF '20.12.2014: Aus PrefDialog (EinstellungenFrm)
            mintNewVocsPerDayMax = mintNEW_VOCS_PER_DAY_MAX_PREF '20.12.2014: Aus PrefDialog (EinstellungenFrm)
            mintNUnit = vFileUserOpt.mintTutNUnit_VT2
            mintNPoint = vFileUserOpt.mintTutNPoint_VT2
            mintSysIndex = vFileUserOpt.mintTutSysIndex_VT2
            mTutSys.FromStringVT2(vFileUserOpt.mstrTutSysNew_VT2)
            'Unit
            strTutDayPlan = vFileUserOpt.mstrTutPosDone_VT2
            mintNTutPosDone = NextValIntVT2(strTutDayPlan)
            Call ReDimTutPosDone(mintNTutPosDone)
            If mintNTutPosDone > 0 Then
                For intI = 1 To mintNTutPosDone
                    mintTutPosDone(intI) = NextValIntVT2(strTutDayPlan)
                Next intI
            End If
            ' The model follows from the presence of a plan: a plan means EndDate, none means
            ' VocsPerDay.
            mblnTodayPlanKeep = True
            mblnUsePlan_OLD = mintNDayPlan > 0
            If mblnUsePlan_OLD Then
                meintModel = menuModel.EndDate
            Else
                meintModel = menuModel.VocsPerDay
            End If
            'Stand
            mintNDayDone = mintNDayPlan
            'DayDone: Immer so, als ob heute gar keine Abfragen gemacht worden wären!
            For intD = 1 To mintNDayDone
                mintDayDoneAsk(intD) = 0
            Next intD
            'Bearbeitungszeiten: Konvertierung als Datum des Tutoriumsstarts; nicht Now!
            dtmTimeOfDefault = DtmOfInt(mintStartDate)
            mdtmLastChangeTutSysNBox = dtmTimeOfDefault
            mdtmLastChangeTutSys = dtmTimeOfDefault
            mdtmLastChangeEndDate = dtmTimeOfDefault
            mdtmLastChangeDayIntensity = dtmTimeOfDefault
            mdtmLastChangeCurve = dtmTimeOfDefault
            mdtmConversionFromVT2 = Now()
            'Tutorium gerade eben
            mGraphState.Clear()
            mTutBoxStat.Clear() 'ab 24.12.2014
            mintNAsk = 0
            mshoUnitSizeInd = 0 'frei ab 05.08.2014
            ' The preferred unit size starts as the daily amount.
            mintUsersUnitSize = mintVocsPerDayStart
            mblnThrowBack = False 'Alle alten Schachteln ohne Rückwurf

            LoadVT2 = 0

        Catch objException As Exception
            Call ErrorMsg(genuErrorLevel.High, objException, "", "")
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Writes the whole tutorial as one value per line through a clsSecureSave target path;
    ''' exceptions are passed to objSaveSec, the streams are always closed, and FinishAndDispose
    ''' runs afterwards in every case.
    ''' </summary>
    Friend Sub Save(ByVal vstrPathFile As String)
        'Dolmetscher-Tool={'FileUserTut';'Save'}
        Dim stmStream As FileStream = Nothing
        Dim objSaveSec As New clsSecureSave(vstrPathFile)
        Dim streamOut As StreamWriter = Nothing
        Dim intD, intT, intI, intT3, intD0 As Integer

        Try

            ' Both refresh calls run first so the progress, counts and dates written are current;
            ' RefreshStat also updates today's record.
            Call RefreshGraphState()
            'Muss zwar reingehen ins File-Save, aber trotzdem aktualisiert werden!
            Call RefreshStat()
            ' Same total count that NextUnitStat reports as the entries handled in this tutorial.
            intT3 = mGraphState(mTutSys, True)

            'File öffnen:
            stmStream = New FileStream(objSaveSec.SavePathFile, FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            streamOut = New StreamWriter(stmStream, gencIO)

            'WriteLine:
            streamOut.WriteLine(DataStr(30000)) 'Nur Bezeichnung!
            streamOut.WriteLine(DataStr(40050))

            ' From here every line must be read back by Load in exactly this order; inserting or
            ' dropping a line shifts every later field.
            streamOut.WriteLine(DataStr(mintVocsPerDayStart))
            Call mTutSys.Save(streamOut)
            streamOut.WriteLine(DataStr(mshoAcceptValue))
            For intI = 0 To 1
                streamOut.WriteLine(DataStr(mintRefuseMin(intI)))
                streamOut.WriteLine(DataStr(mintRefuseMax(intI)))
            Next intI
            ' The count comes first so Load knows how many flags follow.
            streamOut.WriteLine(DataStr(mintNTraitUsed))
            If mintNTraitUsed > 0 Then
                For intT = 1 To mintNTraitUsed
                    streamOut.WriteLine(DataStr(mblnTraitOn(intT)))
                Next intT
            End If
            streamOut.WriteLine(IOText(mstrPicFile))
            streamOut.WriteLine(DataStr(mintVocsPerDayInd))
            streamOut.WriteLine(DataStr(mintSysIndex))
            streamOut.WriteLine(DataStr(mintStrictInd))
            streamOut.WriteLine(DataStr(mblnTodayPlanKeep))
            streamOut.WriteLine(DataStr(mblnUsePlan_OLD))
            streamOut.WriteLine(DataStr(mintStartDate)) 'Sehr wichtig! Wird nun extern gesetzt, 1.4.2015
            streamOut.WriteLine(DataStr(mintEndDate))

            'Tut Record 2
            For intI = 0 To 2
                streamOut.WriteLine(DataStr(msngCurve(intI)))
            Next intI
            ' Both day counts are written before the day records so Load can size the arrays
            ' before reading them.
            streamOut.WriteLine(DataStr(mintNDayPlan))
            streamOut.WriteLine(DataStr(mintNDayDone))
            streamOut.WriteLine(DataStr(mshoUnitSizeInd))
            streamOut.WriteLine(DataStr(mintUsersUnitSize))
            streamOut.WriteLine(DataStr(mdtmLastChangeTutSysNBox))
            streamOut.WriteLine(DataStr(mdtmLastChangeTutSys))
            streamOut.WriteLine(DataStr(mdtmLastChangeEndDate))
            streamOut.WriteLine(DataStr(mdtmLastChangeDayIntensity))
            streamOut.WriteLine(DataStr(mdtmLastChangeCurve))
            streamOut.WriteLine(DataStr(mdtmConversionFromVT2))

            'Tut Record 3
            streamOut.WriteLine(DataStr(mintLastDate))
            streamOut.WriteLine(DataStr(msngLastPlan))
            streamOut.WriteLine(DataStr(msngLastDone))
            streamOut.WriteLine(DataStr(mintNextRegDate))
            streamOut.WriteLine(DataStr(mintNextNecDate))
            streamOut.WriteLine(DataStr(msngNextNecPerc))
            ' Nested objects write their own lines here; their own Load methods must consume
            ' exactly as many.
            mGraphState.SaveVocCount(streamOut)
            mTutBoxStat.Save(streamOut)

            'Tut Record 4
            streamOut.WriteLine(DataStr(mintNPoint))
            streamOut.WriteLine(DataStr(mintNUnit))
            streamOut.WriteLine(DataStr(mintNAsk))
            streamOut.WriteLine(DataStr(intT3))
            streamOut.WriteLine(DataStr(mintTutPos))
            streamOut.WriteLine(DataStr(mintNTutPosDone))
            If mintNTutPosDone > 0 Then
                For intI = 1 To mintNTutPosDone
                    streamOut.WriteLine(DataStr(mintTutPosDone(intI)))
                Next intI
            End If

            'Tut Plan:
            If mintNDayPlan > 0 Then
                For intD0 = 1 To mintNDayPlan
                    streamOut.WriteLine(DataStr(mshoDayPlanIntensity(intD0)))
                    streamOut.WriteLine(DataStr(msngDayPlanPerc(intD0)))
                Next intD0
            End If

            'Tut Done:
            If mintNDayDone > 0 Then
                For intD = 1 To mintNDayDone
                    streamOut.WriteLine(DataStr(msngDayDonePerc(intD)))
                    streamOut.WriteLine(DataStr(mintDayDoneAsk(intD)))
                Next intD
            End If

            ' Trailing fields, read by Load only when the second header value is at least 30011.
            streamOut.WriteLine(DataStr(CInt(meintModel)))
            streamOut.WriteLine(DataStr(mintNewVocsPerDayMin))
            streamOut.WriteLine(DataStr(mintNewVocsPerDayMax))
            streamOut.WriteLine(DataStr(mblnThrowBack))

        Catch objException As Exception
            Call objSaveSec.Exception(objException)
        Finally
            Call SecureClose(streamOut, stmStream)
        End Try

        Call objSaveSec.FinishAndDispose(False)

    End Sub

    'Dolmetscher-Tool={'Tutorial';'Load'}
    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As Integer
        'Dolmetscher-Tool={'FileUserTPlan';'Load'}
        Dim stmStream As FileStream = Nothing
        Dim streamIn As StreamReader = Nothing
        Dim intD, intT, intT1, intT2, intI, intTCount, intD0, _
        intVersionOfFile, intTI, intT3 As Integer

        ' Versions V1 and V2 are refused outright.
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
                Return -1
        End Select

        ' A missing file returns -1 without raising.
        If Not FileExists(vstrPathFile) Then Return -1

        Try

            stmStream = New FileStream(vstrPathFile, FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            streamIn = New StreamReader(stmStream, gencIO)

            ' The second header is kept in intTI and decides below whether the trailing fields are
            ' present.
            intVersionOfFile = DataInt(streamIn.ReadLine, 0)
            intTI = DataInt(streamIn.ReadLine, 0)
            If intVersionOfFile > 40050 Then 'Kein Lesen möglich!
                Call VersionError(vstrPathFile, intVersionOfFile)
                Return -1
            End If

            mintVocsPerDayStart = DataInt(streamIn.ReadLine, 0)
            Call mTutSys.Load(veintVersion, streamIn)
            mshoAcceptValue = DataSho(streamIn.ReadLine, 0)
            For intI = 0 To 1
                mintRefuseMin(intI) = DataInt(streamIn.ReadLine, 0)
                mintRefuseMax(intI) = DataInt(streamIn.ReadLine, 0)
            Next intI

            ' All flags are cleared first; the array grows if the file has more traits, and if it
            ' has fewer the rest stay False.
            Call ClearTrait()
            intT = DataInt(streamIn.ReadLine, 0)
            If intT > 0 Then
                If intT > mintNTraitUsed Then
                    Call RedimTraitOn(intT)
                    mintNTraitUsed = intT
                End If
                For intT1 = 1 To intT
                    mblnTraitOn(intT1) = DataBln(streamIn.ReadLine)
                Next intT1
            End If
            mstrPicFile = IOTextRestore(streamIn.ReadLine)
            mintVocsPerDayInd = DataInt(streamIn.ReadLine, 0)
            mintSysIndex = DataInt(streamIn.ReadLine, 0)
            mintStrictInd = DataInt(streamIn.ReadLine, 0)
            mblnTodayPlanKeep = DataBln(streamIn.ReadLine)
            mblnUsePlan_OLD = DataBln(streamIn.ReadLine)
            mintStartDate = DataInt(streamIn.ReadLine, 0)
            mintEndDate = DataInt(streamIn.ReadLine, 0)

            For intT2 = 0 To 2
                msngCurve(intT2) = DataSng(streamIn.ReadLine, 0)
            Next intT2

            ' Cleared before the counts change, then grown to the counts read, so no stale day
            ' values remain.
            Call ClearDayPlan()
            mintNDayPlan = DataInt(streamIn.ReadLine, 0)
            Call ReDimDayPlan(mintNDayPlan)
            Call ClearDayDone()
            mintNDayDone = DataInt(streamIn.ReadLine, 0)
            Call ReDimDayDone(mintNDayDone)
            mshoUnitSizeInd = DataSho(streamIn.ReadLine, 0)
            mintUsersUnitSize = DataInt(streamIn.ReadLine, 0)
            mdtmLastChangeTutSysNBox = DataDtm(streamIn.ReadLine)
            mdtmLastChangeTutSys = DataDtm(streamIn.ReadLine)
            mdtmLastChangeEndDate = DataDtm(streamIn.ReadLine)
            mdtmLastChangeDayIntensity = DataDtm(streamIn.ReadLine)
            mdtmLastChangeCurve = DataDtm(streamIn.ReadLine)
            mdtmConversionFromVT2 = DataDtm(streamIn.ReadLine)

            mintLastDate = DataInt(streamIn.ReadLine, 0)
            msngLastPlan = DataSng(streamIn.ReadLine, 0)
            msngLastDone = DataSng(streamIn.ReadLine, 0)
            mintNextRegDate = DataInt(streamIn.ReadLine, 0)
            mintNextNecDate = DataInt(streamIn.ReadLine, 0)
            ' This line is consumed to stay aligned with the writer's order; its value is not
            ' kept.
            intT3 = DataInt(streamIn.ReadLine, 0)

            Call mGraphState.LoadVocCount(veintVersion, streamIn)
            Call mTutBoxStat.Load(veintVersion, streamIn)

            mintNPoint = DataInt(streamIn.ReadLine, 0)
            mintNUnit = DataInt(streamIn.ReadLine, 0)
            mintNAsk = DataInt(streamIn.ReadLine, 0)
            ' Consumed for alignment; the value is not kept.
            intTCount = DataInt(streamIn.ReadLine, 0)
            mintTutPos = DataInt(streamIn.ReadLine, 0)
            mintNTutPosDone = DataInt(streamIn.ReadLine, 0)
            If mintNTutPosDone > 0 Then
                Call ReDimTutPosDone(mintNTutPosDone)
                For intI = 1 To mintNTutPosDone
                    mintTutPosDone(intI) = DataInt(streamIn.ReadLine, 0)
                Next intI
            End If

            'Plan
            If mintNDayPlan > 0 Then
                For intD0 = 1 To mintNDayPlan
                    mshoDayPlanIntensity(intD0) = DataSho(streamIn.ReadLine, 0)
                    msngDayPlanPerc(intD0) = DataSng(streamIn.ReadLine, 0)
                Next intD0
            End If

            'DayDone
            If mintNDayDone > 0 Then
                For intD = 1 To mintNDayDone
                    msngDayDonePerc(intD) = DataSng(streamIn.ReadLine, 0)
                    mintDayDoneAsk(intD) = DataInt(streamIn.ReadLine, 0)
                Next intD
            End If

            ' For older files the model comes from mblnUsePlan_OLD and the new-entry limits and
            ' throw-back flag get defaults.
            If intTI < 30011 Then 'Davor kein Throw-Back, sowieso kein Leitner
                If mblnUsePlan_OLD Then
                    meintModel = menuModel.EndDate
                Else
                    meintModel = menuModel.VocsPerDay
                End If
                mintNewVocsPerDayMin = mintNEW_VOCS_PER_DAY_MIN_PREF '20.12.2014: Aus PrefDialog (EinstellungenFrm)
                mintNewVocsPerDayMax = mintNEW_VOCS_PER_DAY_MAX_PREF '20.12.2014: Aus PrefDialog (EinstellungenFrm)
                mblnThrowBack = False
            Else
                ' An unreadable model value falls back to the same choice as for older files.
                Try
                    meintModel = CType(DataInt(streamIn.ReadLine, 0), menuModel)
                Catch objException As Exception
                    If mblnUsePlan_OLD Then
                        meintModel = menuModel.EndDate
                    Else
                        meintModel = menuModel.VocsPerDay
                    End If
                End Try
                mintNewVocsPerDayMin = DataInt(streamIn.ReadLine, 0)
                mintNewVocsPerDayMax = DataInt(streamIn.ReadLine, 0)
                mblnThrowBack = DataBln(streamIn.ReadLine)
            End If

            ' Returns 0 on success and -1 on any exception; fields read before a failure keep
            ' their new values.
            Load = 0

        Catch objException As Exception

            Load = -1

        Finally
            SecureClose(streamIn, stmStream)
        End Try

    End Function

    'Tutorium
    Friend Shared ReadOnly Property IntOfNow() As Integer
        'Liefert die aktuelle Tutorialtageszahl (Tageswechsel um 4 Uhr in der Nacht). 02.02.2016
        Get
            ' Shifted back four hours so the tutorial day changes at 04:00; e.g. 02:30 still
            ' counts as the previous day.
            Return IntOfDtm(DateAdd(DateInterval.Hour, -4, Now))
        End Get
    End Property

    ''' <summary>
    ''' Grow-only with preserved values, like ReDimDayPlan.
    ''' </summary>
    Private Sub ReDimTutPosDone(ByVal vintNewDim As Integer)
        If vintNewDim <= mintMTutPosDone Then Exit Sub
        mintMTutPosDone = vintNewDim
        ReDim Preserve mintTutPosDone(mintMTutPosDone)
    End Sub

    'Öffentliche Funktionen
    Friend ReadOnly Property DaysLearned() As Integer
        Get
            Dim intD As Integer
            Dim sngProgr As Single

            ' Counts days whose recorded progress rises above every earlier day; e.g. 0.1, 0.1,
            ' 0.3, 0.2, 0.4 count as 3.
            DaysLearned = 0
            sngProgr = 0
            If mintNDayDone > 0 Then
                For intD = 1 To mintNDayDone
                    If msngDayDonePerc(intD) > sngProgr Then
                        DaysLearned = DaysLearned + 1
                        sngProgr = msngDayDonePerc(intD)
                    End If
                Next intD
            End If
        End Get
    End Property

    ''' <summary>
    ''' Daily amount for the current state. Only EndDate divides the estimated remaining asks by the
    ''' remaining learning days; the other models, and an end date with no learning days left,
    ''' return mintVocsPerDayStart. The optional ByRef arguments hand back the day count (0 outside
    ''' EndDate) and the ask estimate.
    ''' </summary>
    Friend Function VocsPerDayFresh(ByVal vblnUseMinMax As Boolean, _
    ByVal vblnThrowBack As Boolean, _
    Optional ByRef rintRemainingLearnDays As Integer = 0, Optional ByRef rintEstimatedAskCount As Integer = 0) As Integer

        Call RefreshGraphState()
        rintEstimatedAskCount = EstimatedAskCount(mGraphState, vblnThrowBack)
        rintRemainingLearnDays = 0
        VocsPerDayFresh = mintVocsPerDayStart
        If meintModel = menuModel.EndDate Then 'Kein Sinn bei VocsPerDay und Leitner!
            rintRemainingLearnDays = RemainingLearnDays(IntOfNow)
            If rintRemainingLearnDays > 0 Then
                ' e.g. 600 estimated asks over 20 learning days give 30.
                VocsPerDayFresh = CInt(rintEstimatedAskCount / rintRemainingLearnDays)
                If vblnUseMinMax Then
                    ' Clamped to a third and three times the start value; e.g. with a start of 5 a
                    ' computed 30 becomes 15.
                    VocsPerDayFresh = MinMaxInt(VocsPerDayFresh, mintVocsPerDayStart \ 3, mintVocsPerDayStart * 3)
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Applies the results of a finished unit: each evaluated entry moves up, down or stays in its
    ''' box, gets a new slot or due date, and the box statistics and counters are updated. In
    ''' preview mode only mshoNewTutBox of the evaluations is filled and the unit slots are restored
    ''' afterwards.
    ''' </summary>
    Friend Sub WriteToAsk(ByVal vAbfEvals As clsAbfEvals, ByVal vblnIndividualMove As Boolean, ByVal vshoMoveDirec As Short, ByVal vblnPreview As Boolean)
        Dim blnFound As Boolean
        Dim intBox, intToAskPos, intUnitPos, intIAbfEvals, intI, intX, intVocID, intJ As Integer
        Dim intRefuseMin(1), intRefuseMax(1) As Integer
        Dim intB0, intPos, intMarkedPos As Integer
        Dim intMarked() As Integer
        Dim intY As Integer
        Dim shoIRefuse, shoDeltaBox As Short
        Dim objToAskTemp() As udfTutorialToAsk = Nothing
        Dim blnHasToAsk() As Boolean
        Dim objVocoResult As clsTutResult
        Dim intResNewBox, intOldBox As Integer
        Dim sngResNewDelay_d As Single

        ' Daily amount that turns a delay in days into a slot distance; e.g. slot 3, delay 2 days
        ' and 30 per day aim at slot 63.
        If meintModel <> menuModel.Leitner Then intY = VocsPerDayFresh(True, mblnThrowBack)

        If vblnPreview Then
            If meintModel <> menuModel.Leitner Then
                ' The processing below clears unit slots, so preview keeps a copy to put back at
                ' the end.
                ReDim objToAskTemp(mintCurUnitSize)
                For intI = 1 To mintCurUnitSize
                    objToAskTemp(intI) = mudtToAsk(intI)
                Next intI
            End If
            For intUnitPos = 1 To vAbfEvals.mintNAbfEval
                ' Entries not reached below keep 100 as their preview box.
                vAbfEvals.mAbfEval(intUnitPos).mshoNewTutBox = 100
            Next intUnitPos
        End If

        'Zunächst hinter der Unit aufräumen und neu eintragen
        If meintModel <> menuModel.Leitner Then
            For intI = mintCurUnitSize + 1 To mintMToAsk
                mudtToAsk(intI).Clear()
            Next intI
            blnHasToAsk = mParentAct.mVF.EntryExistsArray
            For intVocID = 1 To mParentAct.mVF.mintVocIDMax
                If Not blnHasToAsk(intVocID) Then Continue For
                objVocoResult = Nothing
                objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, False)
                If objVocoResult Is Nothing Then Continue For
                If objVocoResult.IsNew Or objVocoResult.IsOut Then Continue For
                If objVocoResult.IsOnSupply Or objVocoResult.IsLearned Then Continue For
                intB0 = objVocoResult.TutBox
                intPos = objVocoResult.TutPos - mintTutPos
                If intB0 <= mTutSys.mintNBox And intPos > mintCurUnitSize Then
                    If intPos > mintMToAsk Then
                        Call ReDimToAsk(intPos + 200)
                    End If
                    mudtToAsk(intPos).mintVocID = intVocID
                    mudtToAsk(intPos).mintBox = intB0
                End If
            Next
            blnHasToAsk = Nothing
        End If

        ' intMarked collects the indices of the evaluations to move, in evaluation order.
        ReDim intMarked(vAbfEvals.mintNAbfEval)
        intJ = 0
        For intIAbfEvals = 1 To vAbfEvals.mintNAbfEval
            objVocoResult = Nothing
            intVocID = vAbfEvals.mAbfEval(intIAbfEvals).mintVocID
            objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, True)
            ' In Leitner every evaluated entry that is not out is moved.
            If meintModel = menuModel.Leitner Then
                If Not objVocoResult.IsOut Then
                    intJ = intJ + 1
                    intMarked(intJ) = intIAbfEvals 'Zeiger auf Abfrage
                End If
            Else
                For intUnitPos = 1 To mintCurUnitSize
                    If mudtToAsk(intUnitPos).mintVocID > 0 AndAlso mudtToAsk(intUnitPos).mintVocID = intVocID Then
                        ' An entry in the unit is moved only while inside the boxes and not out;
                        ' otherwise its slot is cleared and it is skipped below.
                        If mudtToAsk(intUnitPos).mintBox <= mTutSys.mintNBox And Not objVocoResult.IsOut Then
                            intJ = intJ + 1
                            intMarked(intJ) = intIAbfEvals 'Zeiger auf Abfrage
                        Else
                            mudtToAsk(intUnitPos).Clear()
                        End If
                        ' In preview the position is not recorded as done.
                        If vblnPreview Then Exit For
                        'Position als erledigt markieren
                        intMarkedPos = mintTutPos + intUnitPos

                        blnFound = False
                        If mintNTutPosDone > 0 Then
                            For intX = 1 To mintNTutPosDone
                                If mintTutPosDone(intX) = intMarkedPos Then
                                    blnFound = True
                                    Exit For
                                End If
                            Next intX
                        End If
                        If blnFound Then Exit For

                        mintNTutPosDone = mintNTutPosDone + 1
                        If mintNTutPosDone > mintMTutPosDone Then
                            Call ReDimTutPosDone(mintNTutPosDone + 10)
                        End If
                        mintTutPosDone(mintNTutPosDone) = intMarkedPos
                        Exit For
                    End If
                Next intUnitPos
            End If
        Next intIAbfEvals

        If vblnIndividualMove Then
            ' Marked evaluations are sorted by result, lowest first, so the first ranks are the
            ' weakest answers.
            Call clsSort(Of clsAbfEval).Sort(intMarked, 1, vAbfEvals.mAbfEval, 1, intJ, New clsCompareByResult, False, Nothing, 0, 100)
            For shoIRefuse = 0 To 1
                ' Percentages become counts rounded half up; e.g. 20 marked entries with 10 % and
                ' 30 % give 2 and 6, so ranks 1-2 go down, ranks 7-20 go up and ranks 3-6 follow
                ' the accept value.
                intRefuseMin(shoIRefuse) = CInt(Int(mintRefuseMin(shoIRefuse) / 100 * intJ + 0.5))
                ' A minimum equal to all marked entries is reduced by one so at least one entry is
                ' not forced down.
                If intRefuseMin(shoIRefuse) = intJ Then intRefuseMin(shoIRefuse) -= 1
                intRefuseMax(shoIRefuse) = CInt(Int(mintRefuseMax(shoIRefuse) / 100 * intJ + 0.5))
            Next
        End If

        For intI = 1 To intJ
            intIAbfEvals = intMarked(intI)
            intVocID = vAbfEvals.mAbfEval(intIAbfEvals).mintVocID
            objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, True)
            If meintModel = menuModel.Leitner Then
                intBox = objVocoResult.TutBox
            Else
                intToAskPos = 0
                For intUnitPos = 1 To mintCurUnitSize
                    ' Takes the first unblocked slot of this entry; slots cleared at the end of an
                    ' iteration are no longer found.
                    If mudtToAsk(intUnitPos).mintVocID > 0 And Not mudtToAsk(intUnitPos).IsBlocked AndAlso mudtToAsk(intUnitPos).mintVocID = intVocID Then
                        intToAskPos = intUnitPos
                        Exit For
                    End If
                Next intUnitPos
                ' Entries that have no unit slot are not moved.
                If intToAskPos = 0 Then Continue For
                intBox = mudtToAsk(intToAskPos).mintBox
            End If
            intOldBox = intBox
            ' Box 0 is handled as box 1 and uses the refuse limits at index 0; all other boxes use
            ' index 1.
            If intBox = 0 Then
                intBox = 1
                shoIRefuse = 0
            Else
                shoIRefuse = 1
            End If
            If vblnIndividualMove Then
                ' An entry not marked as learned stays in its box with that box's delay.
                If Not vAbfEvals.mAbfEval(intIAbfEvals).mblnLearned Then
                    shoDeltaBox = 0
                Else
                    shoDeltaBox = IIfSho(vAbfEvals.mAbfEval(intIAbfEvals).mshoResult >= mshoAcceptValue, 1, -1)
                    If intI <= intRefuseMin(shoIRefuse) Then shoDeltaBox = -1
                    ' Checked after the minimum, so when both limits apply the entry moves up.
                    If intI > intRefuseMax(shoIRefuse) Then shoDeltaBox = 1
                End If
            Else
                shoDeltaBox = vshoMoveDirec
            End If
            Select Case shoDeltaBox
                Case -1
                    ' The target box is clamped to 1..mintNBox + 1; mintNBox + 1 means learned,
                    ' which gets no delay.
                    intResNewBox = MinMaxInt(mTutSys.WBox(intBox, mblnThrowBack), 1, mTutSys.mintNBox + 1)
                    If intResNewBox = mTutSys.mintNBox + 1 Then
                        sngResNewDelay_d = 0
                    Else
                        sngResNewDelay_d = mTutSys.WDelay(intBox, mblnThrowBack)
                    End If
                Case 0
                    intResNewBox = intBox
                    sngResNewDelay_d = mTutSys.WDelay(intBox, mblnThrowBack)
                Case 1
                    intResNewBox = MinMaxInt(mTutSys.RBox(intBox), 1, mTutSys.mintNBox + 1)
                    If intResNewBox = mTutSys.mintNBox + 1 Then
                        sngResNewDelay_d = 0
                    Else
                        sngResNewDelay_d = mTutSys.RDelay(intBox)
                    End If
            End Select
            If vblnPreview Then
                ' Preview writes only the would-be box and leaves results and counters unchanged.
                vAbfEvals.mAbfEval(intIAbfEvals).mshoNewTutBox = CShort(intResNewBox) 'Nur temporär, Unit wird nicht abgeändert!
            Else
                If meintModel = menuModel.Leitner Then
                    Call WriteToAskNewPos(intVocID, 0, intResNewBox, sngResNewDelay_d)
                Else
                    ' Target slot is the entry's unit slot plus delay times the daily amount;
                    ' WriteToAskNewPos then finds the nearest free slot.
                    Call WriteToAskNewPos(intVocID, intToAskPos + CInt(sngResNewDelay_d * intY), intResNewBox, sngResNewDelay_d)
                End If
                mintNAsk = mintNAsk + 1
                If shoDeltaBox <> 0 Then
                    ' Only actual moves are counted, under the box the entry came from.
                    Call mTutBoxStat.IncrCounter(intOldBox, shoDeltaBox = 1)
                End If
            End If
            ' Clearing the slot stops a later evaluation of the same entry from matching it again.
            If meintModel <> menuModel.Leitner Then mudtToAsk(intToAskPos).Clear()
        Next intI

        If vblnPreview Then
            If meintModel <> menuModel.Leitner Then
                'ToAsk wiederherstellen
                For intI = 1 To mintCurUnitSize
                    mudtToAsk(intI) = objToAskTemp(intI)
                Next intI
            End If
        Else
            ' Progress is refreshed and the unit counter raised only for real evaluations.
            RefreshGraphState()
            mintNUnit = mintNUnit + 1
        End If

    End Sub

    ''' <summary>
    ''' Stores an entry's new box and due date. In the non-Leitner models it also finds a free slot
    ''' past the unit near vintNewPos, reserves it with BlockEntry and sets the entry's absolute
    ''' TutPos; returns that slot, or 0 in Leitner.
    ''' </summary>
    Private Function WriteToAskNewPos(ByVal vintIVocID As Integer, ByVal vintNewPos As Integer, ByVal vintNewBox As Integer, ByVal vsngDelay_d As Single) As Integer
        Dim intJ, intK As Integer

        If vintNewBox <= mTutSys.mintNBox Then
            'Freien Platz hinter der aktuellen Unit suchen, abwechselnd vor und nach der Wunschposition
            If meintModel <> menuModel.Leitner Then
                ' The search starts at the wanted slot but never inside the current unit, and
                ' alternates downward (intJ) and upward (intK); e.g. unit size 10, wanted 25, with
                ' 25 and 26 taken it checks 24 next.
                intJ = MaxInt(vintNewPos, mintCurUnitSize + 1)
                intK = intJ + 1
                Do
                    ' Running past the array grows it by 50 and takes that slot.
                    If intJ > mintMToAsk Then
                        Call ReDimToAsk(intJ + 50)
                        vintNewPos = intJ
                        Exit Do
                    End If
                    If mudtToAsk(intJ).mintVocID = 0 Then
                        ' Blocking stops later entries of the same evaluation from taking the
                        ' slot; NextUnit clears blocked slots again.
                        mudtToAsk(intJ).BlockEntry()
                        vintNewPos = intJ
                        Exit Do
                    End If
                    If intK > mintMToAsk Then
                        Call ReDimToAsk(intK + 50)
                        vintNewPos = intK
                        Exit Do
                    End If
                    If mudtToAsk(intK).mintVocID = 0 Then
                        mudtToAsk(intK).BlockEntry()
                        vintNewPos = intK
                        Exit Do
                    End If
                    intJ = MaxInt(intJ - 1, mintCurUnitSize + 1)
                    intK = intK + 1
                Loop
            End If

            With mParentAct.mTutResults.ItemOfVocID(vintIVocID, True)

                .TutBox = CByte(vintNewBox)
                ' Due date is today's OLE date plus the delay in days, rounded to a whole day by
                ' CInt.
                .TutNextDate = CInt(Now.Date.ToOADate + vsngDelay_d)

            End With

        Else

            ' A box past mintNBox means the entry is learned and gets no due date.
            Call mParentAct.mTutResults.ItemOfVocID(vintIVocID, True).SetLearned()

        End If

        If meintModel = menuModel.Leitner Then Return 0

        ' Also runs for learned entries, keeping the slot value passed in.
        mParentAct.mTutResults.ItemOfVocID(vintIVocID, True).TutPos = mintTutPos + vintNewPos
        Return vintNewPos

    End Function

    ''' <summary>
    ''' Reads the unit with the legacy Input function from an open file number; growing the slots
    ''' with ReDim without Preserve drops any slots held before.
    ''' </summary>
    Friend Sub LoadVT2Unit(ByVal vintNFile As Integer)
        ' Vokabeltrainer 2.0
        Dim intI As Integer

        Input(vintNFile, mintCurUnitSize)
        If mintCurUnitSize > mintMToAsk Then
            mintMToAsk = mintCurUnitSize
            ReDim mudtToAsk(mintMToAsk)
        End If

        If mintCurUnitSize > 0 Then
            For intI = 1 To mintCurUnitSize
                Call mudtToAsk(intI).LoadVT2(vintNFile)
            Next intI
        End If

    End Sub

    'Dolmetscher-Tool={'Tutorial';'LoadUnit'}
    Friend Sub LoadUnit(ByVal veintVersion As genuVersion, ByVal srd As StreamReader)
        'Dolmetscher-Tool={'FileUserUnitV5';'Load'}
        Dim intI As Integer

        ' V1 and V2 are refused without reading; other versions read the count and that many
        ' slots, the counterpart of SaveUnit.
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
            Case Else
                mintCurUnitSize = DataInt(srd.ReadLine, 0)
                If mintCurUnitSize > mintMToAsk Then
                    mintMToAsk = mintCurUnitSize
                    ' ReDim without Preserve: slots beyond the unit held before are discarded when
                    ' the array grows.
                    ReDim mudtToAsk(mintMToAsk)
                End If
                If mintCurUnitSize > 0 Then
                    For intI = 1 To mintCurUnitSize
                        Call mudtToAsk(intI).Load(veintVersion, srd)
                    Next intI
                End If
        End Select

    End Sub

    Friend Sub SaveUnit(ByVal swr As IO.StreamWriter)
        'Dolmetscher-Tool={'FileUserUnitV5';'Save'}
        Dim intI As Integer

        ' Count first, then each slot writes itself, the layout LoadUnit expects.
        swr.WriteLine(DataStr(mintCurUnitSize))
        If mintCurUnitSize > 0 Then
            For intI = 1 To mintCurUnitSize
                Call mudtToAsk(intI).Save(swr)
            Next intI
        End If

    End Sub

    ''' <summary>
    ''' Grow-only with preserved slots; callers add spare room to avoid growing on every step.
    ''' </summary>
    Friend Sub ReDimToAsk(ByVal vintNewDim As Integer)
        'Dolmetscher-Tool={'Tutorial';'ReDimToAsk'}
        If vintNewDim <= mintMToAsk Then Exit Sub
        mintMToAsk = vintNewDim
        ReDim Preserve mudtToAsk(mintMToAsk)
    End Sub

    ''' <summary>
    ''' Starts a new plan of vintDayCount days from today; with offset 0 the start date becomes
    ''' today, e.g. today 2000 and 30 days give the end 2029 and 30 plan days, all with
    ''' vshoNewDayIntensity.
    ''' </summary>
    Friend Sub PlanInitialize(ByVal vintTodayDate As Integer, ByVal vintDayCount As Integer, ByVal vintPlanOffset As Integer, Optional ByVal vshoNewDayIntensity As Short = 0)

        'Pauschal löschen:
        Call ClearDayPlan()
        mintNDayPlan = 0
        ' With the count at 0, PlanSetEndDate treats every day as new and gives each the requested
        ' intensity.
        Call ReDimDayPlan(mintNDayPlan)
        If vintPlanOffset = 0 Then mintStartDate = vintTodayDate 'ab 01.04.2015, wichtig!
        Call PlanSetEndDate(vintTodayDate + vintDayCount - 1, vintTodayDate, vintPlanOffset, vshoNewDayIntensity)

    End Sub

    Friend Sub SetPrefsCurve()
        ' Default curve heights for the first, middle and last plan day.
        msngCurve(0) = 0.6
        msngCurve(1) = 0.7
        msngCurve(2) = 0.4
    End Sub

    Friend Function PlanOffset(ByVal vintTodayDate As Integer) As Integer

        ' Re-derives the day count from the dates, clamped to 2..3653, and moves the end date to
        ' match; e.g. equal start and end dates give 2 days and an end one day later.
        mintNDayPlan = MinMaxInt(mintEndDate - mintStartDate + 1, mintDAY_COUNT_MIN, mintDAY_COUNT_MAX)
        Call ReDimDayPlan(mintNDayPlan)
        ' Days past the new count are cleared so a shorter plan leaves no stale targets.
        Call ClearDayPlan(mintNDayPlan + 1)
        mintEndDate = mintStartDate + mintNDayPlan - 1
        ' Number of days already elapsed, 0 on the start day; days 1..offset count as past for
        ' PlanCalc.
        Return vintTodayDate - mintStartDate

    End Function

    Friend Function PlanIsEmpty(ByVal vintPlanOffset As Integer) As Boolean
        'Gibt es geplante Lerntage? Oder nur geplante Pause?
        Dim intD As Integer

        PlanIsEmpty = True
        ' Only days after the offset are checked, so past learning days do not count.
        For intD = vintPlanOffset + 1 To mintNDayPlan
            If mshoDayPlanIntensity(intD) > 0 Then
                PlanIsEmpty = False
                Exit For
            End If
        Next intD

    End Function

    ''' <summary>
    ''' Spreads the remaining progress over the days after vintPlanOffset. Each day adds (intensity
    ''' + 4) times (0.5 + curve at the day before) to a running sum, and its target is the base plus
    ''' the remaining share scaled by that sum over the total. Past days keep their targets.
    ''' </summary>
    Friend Sub PlanCalc(ByVal vblnTodayPlanKeep As Boolean, ByVal vintPlanOffset As Integer)

        Dim intI0 As Integer
        Dim sngC0, sngC1, sngC2, sngPar0, sngPar1, sngPar2, sngSum0, sngDayPrev, sngStart As Single
        Dim sngDay(), sngDayB2z, sngDayNullToB, sngDayB1z, sngSum1Norm As Single

        'Stützstellen:
        sngC0 = 1
        ' Support points of the curve are day 1, the last day and their midpoint.
        sngC1 = mintNDayPlan
        sngC2 = (sngC0 + sngC1) / 2

        'Die Parameter berechnen:
        If Math.Abs(sngC2 - sngC0) < 1 Or Math.Abs(sngC1 - sngC2) < 1 Then
            sngPar0 = 0
            sngPar1 = 0
            sngPar2 = 0.5
        Else
            sngDayB2z = msngCurve(0)
            sngDayNullToB = msngCurve(1)
            sngDayB1z = msngCurve(2)
            ' Solves the parabola a*x^2 + b*x + c through (C0, curve 0), (C2, curve 1) and (C1,
            ' curve 2) by eliminating c and then b.
            sngPar0 = ((sngDayB2z - sngDayNullToB) / (sngC0 - sngC2) - (sngDayNullToB - sngDayB1z) / (sngC2 - sngC1)) / _
            ((sngC0 * sngC0 - sngC2 * sngC2) / (sngC0 - sngC2) - (sngC2 * sngC2 - sngC1 * sngC1) / (sngC2 - sngC1))
            sngPar1 = (sngDayB2z - sngDayNullToB - sngPar0 * (sngC0 * sngC0 - sngC2 * sngC2)) / (sngC0 - sngC2)
            sngPar2 = sngDayB2z - sngPar0 * sngC0 * sngC0 - sngPar1 * sngC0
        End If

        'Integrale summieren und Plan-Verteilung durch Normierung berechnen:
        sngSum0 = 0
        'Alle vergangenen Lerntage bleiben unangetastet
        sngStart = vintPlanOffset
        ' The first remaining day is weighted by the curve value at the previous day, the last
        ' past day (vintPlanOffset).
        sngDayPrev = sngStart
        ReDim sngDay(mintNDayPlan)
        For intI0 = vintPlanOffset + 1 To mintNDayPlan
            ' Pause days add nothing, so their target equals the day before.
            If mshoDayPlanIntensity(intI0) > 0 Then
                sngSum0 = sngSum0 + CSng((mshoDayPlanIntensity(intI0) + mshoDAY_INTENSITY_OFFSET) * _
                (0.5 + sngPar0 * sngDayPrev * sngDayPrev + sngPar1 * sngDayPrev + sngPar2))
            End If
            sngDay(intI0) = sngSum0
            sngDayPrev = intI0
        Next intI0
        Call RefreshGraphState()
        'Normierung
        If vblnTodayPlanKeep Then
            ' Keeping today's plan bases the rest on the last past day's target: 0 when no day has
            ' passed, 1 when the whole plan has passed.
            If vintPlanOffset = 0 Then
                sngSum1Norm = 0
            ElseIf vintPlanOffset > mintNDayPlan Then
                sngSum1Norm = 1
            Else
                sngSum1Norm = MinMaxSng(msngDayPlanPerc(vintPlanOffset), 0, 1)
            End If
        Else
            ' Otherwise the rest is based on the progress actually reached, which
            ' RefreshGraphState above has just updated.
            sngSum1Norm = CSng(mGraphState.Progress(mTutSys))
        End If

        For intI0 = vintPlanOffset + 1 To mintNDayPlan
            ' e.g. base 0.4 and a day holding half the total sum give 0.4 + 0.6 * 0.5 = 0.7;
            ' results are clamped to 0..1.
            msngDayPlanPerc(intI0) = MinMaxSng(sngSum1Norm + (1 - sngSum1Norm) * (sngDay(intI0) / sngSum0), 0, 1)
        Next intI0

    End Sub

    Friend Sub PaintCurve(ByVal g As System.Drawing.Graphics, ByVal pic As PictureBox)
        'Zeichnet die Parabel durch die drei Kurvenpunkte
        Dim Par0, Par1, Par2, x0_d, y0_d, xr_d, yr_d, x1_d, x_d, _
        sngDayB2z, sngDayNullToB, sngDayB1z As Single
        Dim objGrayPen As Pen

        'Parameter berechnen:
        x0_d = 0
        ' Same fit as PlanCalc but in pixels: x runs from 0 to width - 1 with its midpoint, y is
        ' inverted as height * (1 - value) so higher values sit higher.
        xr_d = CSng((pic.ClientRectangle.Width - 1) / 2)
        x1_d = pic.ClientRectangle.Width - 1
        sngDayB2z = pic.ClientRectangle.Height * (1 - msngCurve(0))
        sngDayNullToB = pic.ClientRectangle.Height * (1 - msngCurve(1))
        sngDayB1z = pic.ClientRectangle.Height * (1 - msngCurve(2))
        Par0 = ((sngDayB2z - sngDayNullToB) / (x0_d - xr_d) - (sngDayNullToB - sngDayB1z) / (xr_d - x1_d)) / _
        ((x0_d * x0_d - xr_d * xr_d) / (x0_d - xr_d) - (xr_d * xr_d - x1_d * x1_d) / (xr_d - x1_d))
        Par1 = (sngDayB2z - sngDayNullToB - Par0 * (x0_d * x0_d - xr_d * xr_d)) / (x0_d - xr_d)
        Par2 = sngDayB2z - Par0 * x0_d * x0_d - Par1 * x0_d
        y0_d = sngDayB2z

        g.Clear(pic.BackColor)
        objGrayPen = New Pen(gColors(clsColors.menuType.SystemWindowText))

        ' Draws the curve as one short line per pixel column, each from the previous point.
        For x_d = 0 To pic.ClientRectangle.Width - 1
            xr_d = x_d
            yr_d = Par0 * x_d * x_d + Par1 * x_d + Par2
            g.DrawLine(objGrayPen, x0_d, y0_d, xr_d, yr_d)
            x0_d = xr_d
            y0_d = yr_d
        Next x_d
        objGrayPen.Dispose()

    End Sub

    Friend Sub SetCurve(ByVal vintITutCurve As Integer, ByVal vsngY As Single)
        ' Index is clamped to 0..2 and the value to 0..1, so out-of-range input changes the
        ' nearest point.
        msngCurve(MinMaxInt(vintITutCurve, 0, 2)) = MinMaxSng(vsngY, 0, 1)
    End Sub

    Friend Sub PlanSetEndDate(ByVal vintEndDate As Integer, ByVal vintTodayDate As Integer, ByVal vintPlanOffset As Integer, Optional ByVal vshoNewDayIntensity As Short = 0)
        Dim intNDayPlanBefore As Integer
        Dim intI As Integer

        intNDayPlanBefore = mintNDayPlan
        ' End date is clamped to start + 1 .. start + 3652.
        mintEndDate = MinMaxInt(vintEndDate, EndDateMinInt, EndDateMaxInt)
        ' Past days plus the days from today to the end; e.g. offset 5, today 1005, end 1014 give
        ' 15 days.
        mintNDayPlan = vintPlanOffset + (mintEndDate - vintTodayDate) + 1
        Call ReDimDayPlan(mintNDayPlan)
        'Alte Lerntage können bleiben
        Call ClearDayPlan(MinInt(intNDayPlanBefore, mintNDayPlan) + 1)
        ' Only days beyond the old length get the new intensity; shortening adds none.
        If intNDayPlanBefore < mintNDayPlan Then
            For intI = intNDayPlanBefore + 1 To mintNDayPlan
                mshoDayPlanIntensity(intI) = vshoNewDayIntensity
            Next
        End If

    End Sub

    ''' <summary>
    ''' Copies the settings into the full start dialog; the system combo is set to its last item and
    ''' only the index-1 refuse limits are shown.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmTutStart)
        Dim intI As Integer

        'TutSys
        Call SetCbo(frm.cboTutSys, frm.cboTutSys.Items.Count - 1)
        'TutVoM
        frm.mTxtVocsPerDay.FromInt(mintVocsPerDayStart, True)
        'TutAcceptRefuseRange
        frm.mTxtAccept.FromSho(mshoAcceptValue, True)
        frm.mTxtRefuseMin.FromInt(mintRefuseMin(1), True)
        frm.mTxtRefuseMax.FromInt(mintRefuseMax(1), True)
        'TutNewMin/Max: 20.12.2014
        frm.mTxtNewVocsPerDayMin.FromInt(mintNewVocsPerDayMin, True)
        frm.mTxtNewVocsPerDayMax.FromInt(mintNewVocsPerDayMax, True)
        SetChk(frm.chkThrowBack, mblnThrowBack)
        'TutTrait
        frm.lstTrait.Items.Clear()
        For intI = 1 To mintNTraitUsed
            frm.lstTrait.Items.Add(clsTutor.mTrait(intI).mstrCaption, mblnTraitOn(intI))
        Next intI
        SetOpt(frm.optTodayPlanKeep, mblnTodayPlanKeep)
        SetOpt(frm.optTodayPlanAdapt, Not mblnTodayPlanKeep)

    End Sub

    Friend Sub SetToFrm(ByVal frm As frmTutStartSimple)

        frm.mTxtVocsPerDay.FromInt(mintVocsPerDayStart, True)

    End Sub

    ''' <summary>
    ''' Reads the full start dialog back.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmTutStart, ByVal vintUserSessionAtLogin As Integer, ByVal vTutSystems As clsSystems)
        Dim intI0 As Integer

        'Zulässige Werte wurden innerhalb der Form erfasst
        mintSysIndex = frm.cboTutSys.SelectedIndex
        mTutSys.CopyFrom(frm.CurTutSys())
        mintVocsPerDayStart = frm.mTxtVocsPerDay.ToInt
        ' Combo indexes are 0-based while these stored indexes are 1-based.
        mintVocsPerDayInd = frm.cboVocsPerDay.SelectedIndex + 1
        mintNewVocsPerDayMin = frm.mTxtNewVocsPerDayMin.ToInt  '20.12.2014: Mindestens neue V+einträge pro Tutoriumstag (falls noch vorhanden); alte Bez. 'TutNewMin'
        mintNewVocsPerDayMax = frm.mTxtNewVocsPerDayMax.ToInt  '20.12.2014: Höchstens neue V+einträge pro Tutoriumstag; alte Bez. 'TutNewMax'
        If mintNewVocsPerDayMin > mintNewVocsPerDayMax Then Call SwapInt(mintNewVocsPerDayMin, mintNewVocsPerDayMax)
        ' A missing preferred unit size defaults to the daily amount.
        If mintUsersUnitSize <= 0 Then mintUsersUnitSize = mintVocsPerDayStart
        mintStrictInd = frm.cboStrict.SelectedIndex + 1
        mshoAcceptValue = frm.mTxtAccept.ToSho
        mintRefuseMin(1) = frm.mTxtRefuseMin.ToInt
        mintRefuseMax(1) = frm.mTxtRefuseMax.ToInt
        ' Index-0 limits come from the chosen strictness entry when valid; otherwise they derive
        ' from the index-1 values, e.g. a maximum of 30 gives 60 and 70 gives 100.
        If mintStrictInd > 0 And mintStrictInd <= clsTutor.mintNStrict Then
            mintRefuseMin(0) = clsTutor.mStrict(mintStrictInd).mintRefuseMin(0)
            mintRefuseMax(0) = clsTutor.mStrict(mintStrictInd).mintRefuseMax(0)
        Else
            mintRefuseMin(0) = mintRefuseMin(1)
            mintRefuseMax(0) = MinInt(2 * mintRefuseMax(1), 100)
        End If
        mblnThrowBack = BlnOfChk(frm.chkThrowBack)
        For intI0 = 1 To mintNTraitUsed
            ' List item i - 1 holds trait i, matching the order SetToFrm adds them in.
            mblnTraitOn(intI0) = frm.lstTrait.GetItemChecked(intI0 - 1)
        Next intI0
        mblnTodayPlanKeep = BlnOfOpt(frm.optTodayPlanKeep)

    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmTutStartSimple)

        mintVocsPerDayStart = frm.mTxtVocsPerDay.ToInt
        If mintUsersUnitSize <= 0 Then mintUsersUnitSize = mintVocsPerDayStart
        ' The simple dialog has no throw-back check box, so the suggestion for the current model
        ' is used.
        mblnThrowBack = SuggestedThrowBack(meintModel)

    End Sub

    ''' <summary>
    ''' Resets the settings to defaults for a new tutorial; the plan and the position state are left
    ''' as they are.
    ''' </summary>
    Friend Sub SetPrefs(ByVal veintModel As menuModel)
        Dim intI As Integer

        mintSysIndex = mintSUGGESTED_TUT_SYS_INDEX
        mTutSys.CopyFrom(gTutSystems.mSys(clsSysList.SysOfListIndex(clsSystems.menuType.Tut, mintSysIndex)))
        mintVocsPerDayInd = 3
        mintNewVocsPerDayMin = mintNEW_VOCS_PER_DAY_MIN_PREF
        mintNewVocsPerDayMax = mintNEW_VOCS_PER_DAY_MAX_PREF
        mintStrictInd = 3
        ' Strictness entry 3 supplies the accept value and the index-0 refuse limits.
        With clsTutor.mStrict(mintStrictInd)
            mshoAcceptValue = .mshoAccept
            mintRefuseMin(0) = .mintRefuseMin(0)
            mintRefuseMax(0) = .mintRefuseMax(0)
        End With
        mintRefuseMin(1) = mshoSUGGESTED_REFUSE_MIN
        mintRefuseMax(1) = mshoSUGGESTED_REFUSE_MAX
        mblnThrowBack = SuggestedThrowBack(veintModel)
        For intI = 1 To mintNTraitUsed
            mblnTraitOn(intI) = False
        Next intI
        mblnTodayPlanKeep = mblnSUGGESTED_TODAY_PLAN_KEEP

    End Sub

    Friend Shared Function SuggestedThrowBack(ByVal veintModel As menuModel) As Boolean

        Select Case veintModel
            Case menuModel.EndDate
                Return mblnSUGGESTED_THROW_BACK_END_DATE
            Case menuModel.VocsPerDay
                Return mblnSUGGESTED_THROW_BACK_VOCS_PER_DAY
            Case menuModel.Leitner
                Return mblnSUGGESTED_THROW_BACK_LEITNER
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Resets positions, box statistics, points and unit count; plan and day history stay.
    ''' </summary>
    Friend Sub ClearTutPosAndStat()

        mintTutPos = 0
        mintNTutPosDone = 0
        mTutBoxStat.Clear()
        mintNPoint = 0
        mintNUnit = 0

    End Sub

    Friend Sub ClearTrait(Optional ByVal frm As frmTutStart = Nothing)
        Dim intI As Integer

        ' When a form is given its trait list is rebuilt, all unchecked, in the same pass.
        If frm IsNot Nothing Then frm.lstTrait.Items.Clear()
        For intI = 1 To mintNTraitUsed
            mblnTraitOn(intI) = False
            If frm IsNot Nothing Then frm.lstTrait.Items.Add(clsTutor.mTrait(intI).mstrCaption, False)
        Next intI

    End Sub

    Friend Property TutPic() As String
        Get
            Return mstrPicFile
        End Get
        Set(ByVal Value As String)
            mstrPicFile = Value
        End Set
    End Property

    ''' <summary>
    ''' After a unit, shifts positions so the finished slots vanish from the queue. Returns False,
    ''' changing nothing, when no position is done or the model is Leitner.
    ''' </summary>
    Friend Function AdvanceTutPos() As Boolean
        Dim intX, intC, intMinTutPos, intVocID As Integer
        Dim blnHasToAsk() As Boolean
        Dim objVocoResult As clsTutResult

        If mintNTutPosDone = 0 Then Return False
        If meintModel = menuModel.Leitner Then Return False

        intMinTutPos = 0
        ' Highest done position; only entries at or before it can be affected.
        For intX = 1 To mintNTutPosDone
            If mintTutPosDone(intX) > intMinTutPos Then intMinTutPos = mintTutPosDone(intX)
        Next intX

        blnHasToAsk = mParentAct.mVF.EntryExistsArray
        For intVocID = 1 To mParentAct.mVF.mintVocIDMax
            If Not blnHasToAsk(intVocID) Then Continue For
            objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, False)
            If objVocoResult Is Nothing Then Continue For
            If objVocoResult.IsNew Or objVocoResult.IsOut Or objVocoResult.IsLearned Or objVocoResult.IsOnSupply Then Continue For
            If objVocoResult.TutBox > mTutSys.mintNBox Or objVocoResult.TutPos <= 0 Then Continue For
            ' Each such entry moves up by the number of done positions at or after it; e.g. base
            ' 100, done {102, 103}, an unasked entry at 101 becomes 103, the base becomes 102 and
            ' the entry is in slot 1 again.
            If objVocoResult.TutPos <= intMinTutPos Then
                intC = 0
                For intX = 1 To mintNTutPosDone
                    If objVocoResult.TutPos <= mintTutPosDone(intX) Then intC = intC + 1
                Next intX
                objVocoResult.TutPos = objVocoResult.TutPos + intC
            End If
        Next
        blnHasToAsk = Nothing

        intC = 0
        For intX = 1 To mintNTutPosDone
            ' The base moves by the done positions at or after it, so the pending entries keep
            ' their order at the front.
            If mintTutPos <= mintTutPosDone(intX) Then intC = intC + 1
        Next intX
        mintTutPos = mintTutPos + intC
        mintNTutPosDone = 0
        Return True

    End Function

    ''' <summary>
    ''' Builds a Leitner unit: up to vintRepeatVocs active entries sorted by due date, plus entries
    ''' from the supply when vintNewVocs is positive, optionally topped up with learned entries.
    ''' Returns False when there is nothing to ask, otherwise the result of NextUnitStat.
    ''' </summary>
    Friend Function NextUnit(ByVal vintNewVocs As Integer, ByVal vintRepeatVocs As Integer, ByVal vintTutUnitCont As Integer, ByVal vWinOpt As clsWinOpt, ByVal vLearnSystems As clsSystems, ByVal lblNextUnit As Label) As Boolean
        Dim intRpt, intI, intVocID As Integer
        Dim intNewSubUnitSize As Integer
        Dim objSelection, objSelection2, objSelection3 As clsSelection
        Dim objVocoSupply As clsTutorialSupply
        Dim objSelectionItem As clsSelectionItem
        Dim objVocoResult As clsTutResult
        Dim blnEntryToShow() As Boolean

        ' Reports a non-Leitner model but still goes on.
        If meintModel <> menuModel.Leitner Then Call UnexpectedCase("")

        blnEntryToShow = mParentAct.mVF.EntryExistsArray
        ' New entries may be put on supply first so the scan below can pick them up.
        Call NextUnitIncludeNewVocs(vWinOpt, blnEntryToShow)

        Call RefreshGraphState()

        Dim intShorage As Integer = 0
        Dim blnGoOn, blnOutNoRepeat As Boolean
        blnOutNoRepeat = True
        blnGoOn = True

        objVocoSupply = New clsTutorialSupply(vintNewVocs)
        objSelection = New clsSelection

        For intVocID = 1 To mParentAct.mVF.mintVocIDMax
            If Not blnEntryToShow(intVocID) Then Continue For

            objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, False)
            If objVocoResult Is Nothing Then Continue For
            If objVocoResult.IsNew Then Continue For
            If objVocoResult.IsOut Or objVocoResult.IsLearned Then Continue For

            ' blnOutNoRepeat turns False when any supply exists, blnGoOn when any repeat candidate
            ' exists; the unit is empty only when both stay True.
            If objVocoResult.IsOnSupply Then
                blnOutNoRepeat = False
                If vintNewVocs > 0 Then Call objVocoSupply.AddElem(intVocID, objVocoResult.TutPos)
            ElseIf objVocoResult.TutBox > mTutSys.mintNBox Then
                ' Entries past the last box are marked learned here rather than asked.
                Call objVocoResult.SetLearned()
            Else
                blnGoOn = False
                Call objSelection.Add(mParentAct.mVF, intVocID)
            End If

        Next intVocID
        If blnOutNoRepeat And blnGoOn Then Return False

        'Wiederholungen nach Fälligkeit
        Call objSelection.SortByTutNextDate(mParentAct, False)
        objSelection2 = New clsSelection
        ' intShorage counts missing repeats, later filled with learned entries when the option is
        ' on.
        If objSelection.Count < vintRepeatVocs Then intShorage = vintRepeatVocs - objSelection.Count
        For intRpt = 1 To MinInt(vintRepeatVocs, objSelection.Count)
            objSelectionItem = objSelection.mItem(intRpt)
            Call objSelection2.Add(objSelectionItem.mintVocID, objSelectionItem.mintHash)
        Next intRpt
        Call objSelection.Dispose()

        Dim intMToAsk As Integer = objSelection2.Count + objVocoSupply.Count

        ' Slots are sized exactly for supply plus repeats; the top-up below grows them one at a
        ' time.
        mintMToAsk = intMToAsk
        ReDim mudtToAsk(mintMToAsk)
        For intI = 0 To mintMToAsk
            mudtToAsk(intI).Clear()
        Next intI

        '1. Aus dem Vorrat
        intNewSubUnitSize = 0
        Do
            ' Supply entries come first, lowest position first, until the supply returns a
            ' negative ID.
            intVocID = objVocoSupply.VocIDAtLowestElemPos(True)
            If intVocID < 0 Then Exit Do
            intNewSubUnitSize = intNewSubUnitSize + 1
            mudtToAsk(intNewSubUnitSize).mintVocID = intVocID
            mudtToAsk(intNewSubUnitSize).mintBox = mParentAct.mTutResults.ItemOfVocID(intVocID, True).TutBox
        Loop
        objVocoSupply.Dispose()
        objVocoSupply = Nothing

        '2. Die Wiederholungen
        For intRpt = 1 To objSelection2.Count
            intVocID = objSelection2.mItem(intRpt).mintVocID
            intNewSubUnitSize = intNewSubUnitSize + 1
            mudtToAsk(intNewSubUnitSize).mintVocID = intVocID
            mudtToAsk(intNewSubUnitSize).mintBox = mParentAct.mTutResults.ItemOfVocID(intVocID, True).TutBox
        Next intRpt
        objSelection2.Dispose()

        ' Returns False if both amounts were asked for but nothing was added.
        If intNewSubUnitSize = 0 And vintNewVocs > 0 And vintRepeatVocs > 0 Then Return False
        If intShorage > 0 And vWinOpt.mblnTuUnFillWithLearnedVocs Then
            objSelection3 = New clsSelection
            'Lücke mit gelernten V+einträgen füllen
            For intVocID = 1 To mParentAct.mVF.mintVocIDMax
                If Not blnEntryToShow(intVocID) Then Continue For
                objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, False)
                If objVocoResult IsNot Nothing AndAlso objVocoResult.IsLearned Then Call objSelection3.Add(mParentAct.mVF, intVocID)
            Next intVocID
            If objSelection3.IsEmpty = False Then
                'Zufällig auswählen, sonst immer dieselben!
                Call objSelection3.SortByRandom(False)
                For intI = 1 To MinInt(intShorage, objSelection3.Count)
                    intVocID = objSelection3.mItem(intI).mintVocID
                    intNewSubUnitSize = intNewSubUnitSize + 1
                    If intNewSubUnitSize > mintMToAsk Then Call ReDimToAsk(intNewSubUnitSize)
                    mudtToAsk(intNewSubUnitSize).mintVocID = intVocID
                    ' Box mintNBox + 1 marks these as learned entries, which NextUnitStat labels
                    ' separately.
                    mudtToAsk(intNewSubUnitSize).mintBox = mTutSys.mintNBox + 1
                Next intI
            End If
        End If

        intMToAsk = intNewSubUnitSize
        mintCurUnitSize = intMToAsk
        Return NextUnitStat(intMToAsk, vintTutUnitCont, vLearnSystems, lblNextUnit)

    End Function

    ''' <summary>
    ''' Builds a position-based unit of vintUnitSize slots from the queued entries, fills gaps from
    ''' the supply and then from learned or later entries. If a whole unit stays empty the base
    ''' moves on by one unit and the build repeats; returns False when nothing is queued or on
    ''' supply.
    ''' </summary>
    Friend Function NextUnit(ByVal vintUnitSize As Integer, ByVal vintTutUnitCont As Integer, ByVal vWinOpt As clsWinOpt, ByVal vLearnSystems As clsSystems, ByVal lblNextUnit As Label) As Boolean

        Dim intNEntryToShow As Integer
        Dim intI, intI1, intK, intX, intY, intVocID, intNewSubUnitPos, intMToAsk As Integer
        Dim intB1() As Integer
        Dim blnGoOn As Boolean
        Dim blnEntryToShow() As Boolean
        Dim objVocoSupply As clsTutorialSupply
        Dim objVocoResult As clsTutResult

        blnEntryToShow = mParentAct.mVF.EntryExistsArray
        Call NextUnitIncludeNewVocs(vWinOpt, blnEntryToShow)

        Call RefreshGraphState()

        If vintUnitSize > mintMToAsk Then
            mintMToAsk = vintUnitSize
            ' ReDim without Preserve: earlier slots are lost, and the loop below rebuilds them
            ' from the results anyway.
            ReDim mudtToAsk(mintMToAsk)
        End If
        mintCurUnitSize = vintUnitSize

        Do

            For intI = 0 To mintMToAsk
                mudtToAsk(intI).Clear()
            Next intI
            ' intMToAsk ends as the furthest slot holding an entry, which bounds the move-forward
            ' search below.
            intMToAsk = vintUnitSize
            objVocoSupply = New clsTutorialSupply(vintUnitSize)
            blnGoOn = False

            For intVocID = 1 To mParentAct.mVF.mintVocIDMax
                If Not blnEntryToShow(intVocID) Then Continue For
                objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, False)
                If objVocoResult Is Nothing Then Continue For
                If objVocoResult.IsNew Then Continue For
                If objVocoResult.IsOut Or objVocoResult.IsLearned Then Continue For
                If objVocoResult.IsOnSupply Then
                    blnGoOn = True
                    Call objVocoSupply.AddElem(intVocID, objVocoResult.TutPos)
                ElseIf objVocoResult.TutBox > mTutSys.mintNBox Or objVocoResult.TutPos <= mintTutPos Then
                    'Überholte Positionen als gelernt setzen
                    Call objVocoResult.SetLearned()
                Else
                    intNewSubUnitPos = objVocoResult.TutPos - mintTutPos
                    blnGoOn = True
                    If intNewSubUnitPos > mintMToAsk Then
                        Call ReDimToAsk(intNewSubUnitPos + 200)
                    End If
                    If intNewSubUnitPos > intMToAsk Then
                        intMToAsk = intNewSubUnitPos
                    End If
                    mudtToAsk(intNewSubUnitPos).mintVocID = intVocID
                    mudtToAsk(intNewSubUnitPos).mintBox = objVocoResult.TutBox
                End If
            Next intVocID

            If Not blnGoOn Then
                objVocoSupply.Dispose()
                Return False
            End If

            'Lücken aus dem Vorrat füllen
            intNEntryToShow = 0
            For intI = 1 To vintUnitSize
                If mudtToAsk(intI).mintVocID = 0 Then
                    ' Empty unit slots take supply entries, lowest position first; slots still
                    ' empty are counted and all such slots get box 0.
                    intK = objVocoSupply.VocIDAtLowestElemPos(True)
                    If intK <> -1 Then
                        mudtToAsk(intI).mintVocID = intK
                    Else
                        intNEntryToShow = intNEntryToShow + 1
                    End If
                    mudtToAsk(intI).mintBox = 0
                End If
            Next intI
            objVocoSupply.Dispose()
            objVocoSupply = Nothing

            If intNEntryToShow > 0 Then
                If vWinOpt.mblnTuUnFillWithLearnedVocs Then
                    intY = 0
                    ReDim intB1(0)
                    For intVocID = 1 To mParentAct.mVF.mintVocIDMax
                        If Not blnEntryToShow(intVocID) Then Continue For
                        objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, False)
                        If objVocoResult Is Nothing Then Continue For
                        If objVocoResult.IsNew Or objVocoResult.IsOut Or objVocoResult.IsOnSupply Then Continue For
                        If objVocoResult.IsLearned OrElse objVocoResult.TutBox > mTutSys.mintNBox Then
                            intY = intY + 1
                            ' Learned entries are gathered in intB1, grown by half each time it
                            ' fills.
                            If intY > UBound(intB1) Then ReDim Preserve intB1(CInt(intY * 1.5))
                            intB1(intY) = intVocID
                        End If
                    Next intVocID
                    For intI = 1 To vintUnitSize
                        If mudtToAsk(intI).mintVocID = 0 And intY > 0 Then
                            ' Random pick; the last element is moved into the used place and the
                            ' count drops, so no entry is taken twice.
                            intX = RndInt(1, intY)
                            mudtToAsk(intI).mintVocID = intB1(intX)
                            mudtToAsk(intI).mintBox = mTutSys.mintNBox + 1
                            intB1(intX) = intB1(intY)
                            intY = intY - 1
                        End If
                    Next intI
                Else
                    'Lücken mit nachfolgenden Einträgen auffüllen
                    intI = vintUnitSize
                    For intI1 = 1 To vintUnitSize
                        If intI > intMToAsk Then Exit For
                        If mudtToAsk(intI1).mintVocID = 0 Then
                            Do While intI < intMToAsk
                                intI = intI + 1
                                If mudtToAsk(intI).mintVocID > 0 Then
                                    mudtToAsk(intI1) = mudtToAsk(intI)
                                    mudtToAsk(intI).Clear()
                                    With mParentAct.mTutResults.ItemOfVocID(mudtToAsk(intI1).mintVocID, True)
                                        .TutBox = CByte(mudtToAsk(intI1).mintBox)
                                        .TutPos = mintTutPos + intI1
                                    End With
                                    Exit Do
                                End If
                            Loop
                        End If
                    Next intI1
                End If
            End If

            blnGoOn = False
            For intI = 1 To vintUnitSize
                ' Blocked slots left by WriteToAskNewPos are freed; a unit holding only blocked
                ' slots counts as empty.
                If mudtToAsk(intI).IsBlocked Then
                    mudtToAsk(intI).Clear()
                ElseIf mudtToAsk(intI).mintVocID <> 0 Then
                    blnGoOn = True
                End If
            Next intI
            ' An empty unit advances the base by a full unit and the scan repeats from the start.
            If Not blnGoOn Then mintTutPos = mintTutPos + vintUnitSize

        Loop While Not blnGoOn

        Return NextUnitStat(vintUnitSize, vintTutUnitCont, vLearnSystems, lblNextUnit)

    End Function

    Private Sub NextUnitIncludeNewVocs(ByVal vWinOpt As clsWinOpt, ByVal vblnEntryExists() As Boolean)
        Dim intVocID As Integer
        Dim objVocoResult As clsTutResult

        ' Only with the option on is every new entry put on supply.
        If Not vWinOpt.mblnTuUnIncludeNewVocs Then Exit Sub
        'Alte Bez. 'TuUnNewFill'
        For intVocID = 1 To mParentAct.mVF.mintVocIDMax
            If Not vblnEntryExists(intVocID) Then Continue For
            objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, True)
            If objVocoResult.IsNew Then Call objVocoResult.SetToSupply(intVocID)
        Next intVocID

    End Sub

    ''' <summary>
    ''' Counts the unit's entries per box, selects a sub-unit by vintTutUnitCont, adds the selected
    ''' entries to the graph's mark counts and builds mstrTutProgressBoxText. Always returns True.
    ''' </summary>
    Private Function NextUnitStat(ByVal vintUnitSize As Integer, ByVal vintTutUnitCont As Integer, ByVal vLearnSystems As clsSystems, ByVal lblNextUnit As Label) As Boolean
        Dim blnNewNec As Boolean
        Dim intMaxBox, intUnitMax, intUnitMin As Integer
        Dim intB0(17) As Integer
        Dim intBox, intI, intNUnitKlammer As Integer
        Dim strTutProgressBoxText, strSubUnit, strSubBox, strCounter As String

        'Counting:
        For intBox = 0 To 17
            intB0(intBox) = 0
        Next intBox
        intUnitMin = 17
        intUnitMax = -1
        For intI = 1 To vintUnitSize
            If mudtToAsk(intI).mintVocID <> 0 Then
                ' Boxes are clamped to 0..17 for counting; intUnitMin and intUnitMax span the
                ' boxes present.
                intBox = MinMaxInt(mudtToAsk(intI).mintBox, 0, 17)
                intB0(intBox) = intB0(intBox) + 1
                If intBox < intUnitMin Then intUnitMin = intBox
                If intBox > intUnitMax Then intUnitMax = intBox
            End If
        Next intI

        strCounter = ""
        ' Mode 1 selects box 0 (or the rest if none), mode 2 boxes 0 and 1, mode 3 only the lowest
        ' box with letter 'A' plus its box number; e.g. boxes {2, 2, 3} in mode 3 give "C" and two
        ' selected entries.
        Select Case vintTutUnitCont
            Case -1, 0
                'Alle Boxen
            Case 1 'Nur die unterste Box bzw. den Rest
                If intUnitMin = 0 Then
                    intUnitMax = 0
                    strCounter = "A"
                Else
                    strCounter = "B"
                End If
            Case 2 'Box 0 und 1 bzw. den Rest
                If intUnitMin <= 1 Then
                    intUnitMax = 1
                    strCounter = "A"
                Else
                    strCounter = "B"
                End If
            Case 3 'Nur die unterste Box
                intUnitMax = intUnitMin
                strCounter = ChrW(65 + intUnitMin)
        End Select
        mintSubUnitSel = 0
        intNUnitKlammer = 0
        For intI = 1 To vintUnitSize
            If mudtToAsk(intI).mintVocID <> 0 Then
                If mudtToAsk(intI).mintBox < intUnitMin Or mudtToAsk(intI).mintBox > intUnitMax Then
                    ' Entries outside the range stay in the unit with a negative ID, so every user
                    ' that requires a positive ID skips them; selected ones are made positive
                    ' again.
                    mudtToAsk(intI).mintVocID = -Math.Abs(mudtToAsk(intI).mintVocID)
                Else
                    mudtToAsk(intI).mintVocID = Math.Abs(mudtToAsk(intI).mintVocID)
                    mintSubUnitSel = mintSubUnitSel + 1
                End If
                intNUnitKlammer = intNUnitKlammer + 1
            End If
        Next intI

        intMaxBox = intUnitMin
        If intUnitMin <= intUnitMax Then
            For intBox = intUnitMax To intUnitMin Step -1
                If intB0(intBox) > intB0(intMaxBox) Then intMaxBox = intBox
            Next intBox
        Else 'Es gibt keine selektierten V+einträge!
            intMaxBox = 1
        End If
        intMaxBox = MinMaxInt(intMaxBox, 1, mTutSys.mintNBox)
        For intI = 1 To vintUnitSize
            If mudtToAsk(intI).mintVocID > 0 Then
                intBox = MinMaxInt(mudtToAsk(intI).mintBox, 0, 17)
                ' Only selected entries are added to the mark counts.
                mGraphState.mintVocMarkCount(intBox) = mGraphState.mintVocMarkCount(intBox) + 1
            End If
        Next intI

        strSubUnit = ""

        If gShow.TutUnit_UnitNumber Then
            lblNextUnit.Text = Tx(Ty("Tutoriums-Lektion ~1§05674§"), CultStr(TutUnit, True) & LCase(strCounter))
        End If
        strTutProgressBoxText = " " & Trim(NextUnitVocNum(intNUnitKlammer)) & ": " & vbCrLf
        blnNewNec = False
        For intBox = 0 To 17
            If intB0(intBox) > 0 Then
                Select Case intBox
                    Case 0
                        strSubBox = SReplace(Ty("vom Vorrat§05675§"), " ", ChrW(160), False)
                    Case mTutSys.mintNBox + 1
                        strSubBox = SReplace(Ty("von Fläche 'Gelernt'§05676§"), " ", ChrW(160), False)
                    Case Else
                        strSubBox = SReplace(Tx(Ty("von Fläche ~1§05677§"), CultStr(intBox)), " ", ChrW(160), False)
                End Select
                ' The sub-unit labels follow the progress form's combo directly, not
                ' vintTutUnitCont.
                Select Case My.Forms.frmTutProgress.cboTutUnitCont.SelectedIndex
                    Case -1, 0
                        strSubUnit = ""
                    Case 1
                        strSubUnit = IIfStr(intBox = 0, "(A)", "(B)")
                    Case 2
                        strSubUnit = IIfStr(intBox <= 1, "(A)", "(B)")
                    Case 3
                        strSubUnit = "(" & ChrW(65 + intBox) & ")"
                End Select
                If blnNewNec Then strTutProgressBoxText = strTutProgressBoxText & "," & vbCrLf
                If intB0(intBox) = intNUnitKlammer Then
                    strTutProgressBoxText = strSubUnit & ChrW(160) & NextUnitVocNum(intB0(intBox)) & ChrW(160) & strSubBox
                Else
                    strTutProgressBoxText = strTutProgressBoxText & strSubUnit & ChrW(160) & CultStr(intB0(intBox)) & ChrW(160) & strSubBox
                End If
                blnNewNec = True
            End If
        Next intBox
        strTutProgressBoxText = strTutProgressBoxText & "."
        If strCounter <> "" Then
            strSubBox = Tx(Ty("Unterlektion ~1:§05678§"), strCounter) & " " & Trim(NextUnitVocNum(mintSubUnitSel))
            strTutProgressBoxText = strTutProgressBoxText & vbCrLf & strSubBox & "."
        End If
        strTutProgressBoxText = Ty("Lernstoff für diese Lektion:§05679§") & " " & strTutProgressBoxText
        strTutProgressBoxText = strTutProgressBoxText & vbCrLf & vbCrLf & Tx(Ty("Insgesamt werden in diesem Tutorium ~1 V+einträge mit dem Tutorsystem '~2' behandelt.§05680§"), CultStr(mGraphState(mTutSys, True), True), mTutSys.NameTranslated) & " "
        strTutProgressBoxText = strTutProgressBoxText & Tx(Ty("Sie haben bisher ~1 Punkte{{points}} gesammelt.§05681§"), CultStr(Points, True))
        strTutProgressBoxText = strTutProgressBoxText & vbCrLf & vbCrLf & Tx(Ty("(Stand des Tutorsystems: ~1. Bitte verwenden Sie die Schaltfläche 'Tutor und Zeitplan', wenn Sie das Tutorsystem aktualisieren oder ein anderes auswählen möchten.)§05682§"), CultStr(mdtmLastChangeTutSys, False))
        mstrTutProgressBoxText = strTutProgressBoxText

        Return True

    End Function

    ''' <summary>
    ''' Number followed by a non-breaking space and the singular or plural word.
    ''' </summary>
    Private Shared Function NextUnitVocNum(ByVal vintNumOfVocs As Integer) As String

        Return CultStr(vintNumOfVocs, True) & ChrW(160) & SingOrPl(Ty("V+eintrag§05683§"), Ty("V+einträge§05684§"), vintNumOfVocs)

    End Function

    ''' <summary>
    ''' Clears every filter, then sets it for the unit's positive slots only.
    ''' </summary>
    Friend Sub SetFilter(ByVal vFilterSorts As clsVocIDItems(Of clsFilterSort))
        Dim intI As Integer

        Call clsFilterSort.ClearAllFilters(vFilterSorts)
        For intI = 1 To mintCurUnitSize
            If mudtToAsk(intI).mintVocID > 0 Then vFilterSorts.ItemOfVocID(mudtToAsk(intI).mintVocID, True).Filter = True
        Next intI

    End Sub

    ''' <summary>
    ''' Asks made on one plan day: that day's cumulative count minus the nearest earlier positive
    ''' count not above it; e.g. 40 on day 1, 0 on day 2 and 75 on day 3 give 35 for day 3.
    ''' </summary>
    Private Function VocsLearnedOfDay(ByVal vintDay As Integer) As Integer
        Dim intDayDone, intDayDonePre, intI As Integer

        If vintDay < 1 Or vintDay > mintNDayDone Then Return 0

        intDayDone = mintDayDoneAsk(vintDay)
        If intDayDone <= 0 Then Return 0 '20.12.2014

        intDayDonePre = 0
        If vintDay > 1 Then
            For intI = vintDay - 1 To 1 Step -1
                If mintDayDoneAsk(intI) > 0 And mintDayDoneAsk(intI) <= intDayDone Then
                    intDayDonePre = mintDayDoneAsk(intI)
                    Exit For
                End If
            Next intI
        End If
        Return intDayDone - intDayDonePre

    End Function

    ''' <summary>
    ''' Leitner view: counts active entries due today and overdue by the day part of TutNextDate,
    ''' colors lblDone red if any are overdue, yellow if some are due, and hands back the repeats
    ''' due and a suggested number of new entries.
    ''' </summary>
    Friend Sub ShowState(ByVal lblDone As Label, ByVal lblCalendar As Label, ByRef rintNewVocsPlan As Integer, ByRef rintRepeatVocsNec As Integer)
        'Alte Bezeichnung: ShowToday
        Dim intV0, intV1, intIVocID, intDayNo, intDayOfTut, intVocChunk, intNRepeat, intVocCount As Integer
        Dim blnVocIDExists() As Boolean
        Dim dblDayToday, dblNextDate As Double
        Dim sngDoneNow As Single
        Dim strCalendar As String
        Dim objVCliste As clsSelection
        Dim objResult As clsTutResult

        If meintModel <> menuModel.Leitner Then Call UnexpectedCase("")

        ' Uses the calendar date of Now, without the 04:00 shift of IntOfNow.
        dblDayToday = Now().Date.ToOADate
        intV0 = 0
        intV1 = 0
        objVCliste = New clsSelection
        blnVocIDExists = mParentAct.mVF.EntryExistsArray
        For intIVocID = 1 To mParentAct.mVF.mintVocIDMax
            If Not blnVocIDExists(intIVocID) Then Continue For
            objResult = mParentAct.mTutResults.ItemOfVocID(intIVocID, False)
            If objResult Is Nothing Then Continue For
            If objResult.IsNew Or objResult.IsOut Or objResult.IsLearned Or objResult.IsOnSupply Then Continue For
            If objResult.TutBox <= mTutSys.mintNBox Then
                dblNextDate = Int(objResult.TutNextDate)
                If dblNextDate < dblDayToday Then 'überfällig
                    intV1 = intV1 + 1
                ElseIf dblNextDate = dblDayToday Then 'heute fällig
                    intV0 = intV0 + 1
                End If
            End If
        Next
        blnVocIDExists = Nothing
        objVCliste.Dispose()
        sngDoneNow = CSng(mGraphState.Progress(mTutSys))
        intVocCount = mGraphState(mTutSys, True)
        intDayNo = IntOfNow
        intDayOfTut = intDayNo - mintStartDate + 1
        lblDone.Text = CultStr(sngDoneNow * 100, 2, False) & " %"
        lblDone.Refresh()
        intVocChunk = VocsLearnedOfDay(intDayOfTut) 'Ab 01.04.2015: heute gelernte V+einträge
        intNRepeat = intV1 + intV0
        If intNRepeat > 0 Then
            If intV1 > 0 Then
                strCalendar = Tx(Ty("Heute stehen ~1 V+einträge zur Wiederholung an (davon sind ~2 V+einträge überfällig).§05685§"), CultStr(intNRepeat, True), CultStr(intV1, True))
                lblDone.BackColor = gColors(clsColors.menuType.TutUnitRed)
            Else
                strCalendar = Tx(Ty("Heute stehen ~1 V+einträge zur Wiederholung an.§05686§"), CultStr(intNRepeat, True))
                lblDone.BackColor = gColors(clsColors.menuType.TutUnitYellow)
            End If
            strCalendar = strCalendar & " " & Ty("Zusätzlich können Sie angeben, wie viele neue V+einträge Sie ins Tutorsystem aufnehmen möchten.§05687§")
        Else
            strCalendar = Ty("Wiederholungs-V+einträge stehen heute nicht (bzw. nicht mehr) an.§05688§")
            strCalendar = strCalendar & " " & Ty("Sie können angeben, wie viele neue V+einträge Sie ins Tutorsystem aufnehmen möchten.§05689§")
            lblDone.BackColor = gColors(clsColors.menuType.SystemWindow)
        End If
        ' The training hint is added only for early units when no entry has been asked today.
        If mintNUnit < 5 And intVocChunk = 0 Then
            If gShow.TrainTypeCount = 1 Then
                strCalendar = strCalendar & " " & Tx(Ty("Klicken Sie rechts auf '~1' um die ausgewählten V+einträge zu trainieren.§08450§"), gShow.TrainTypeName)
            Else
                strCalendar = strCalendar & " " & Ty("Bitte wählen Sie anschließend einen Trainingstyp für die ausgewählten V+einträge.§05690§")
            End If
        End If
        lblCalendar.Text = strCalendar

        rintNewVocsPlan = MaxInt(mintNewVocsPerDayMax - intNRepeat, mintNewVocsPerDayMin) '20.12.2014
        rintRepeatVocsNec = intNRepeat

    End Sub

    ''' <summary>
    ''' Plan view for the non-Leitner models: shows progress against today's target and the next
    ''' target, colors the labels, and hands back the planned, necessary, last and maximum unit
    ''' sizes. Without an EndDate plan it shows a fixed daily quota instead.
    ''' </summary>
    Friend Sub ShowState(ByVal vWinOpt As clsWinOpt, ByVal lblDone As Label, ByVal lblDoToday As Label, ByVal lblDoNext As Label, ByVal lblDoNextCapt As Label, ByVal lblCalendar As Label, ByRef rintUnitSizePlan As Integer, ByRef rintUnitSizeNec As Integer, ByRef rintUnitSizeLast As Integer, ByRef rintUnitSizeMax As Integer)
        'Alte Bez. ShowCalendar
        Dim blnChangedToday As Boolean
        Dim intToday, intDay, intD, intDayNext, intDayPrev, intDayLower As Integer
        Dim intEstimatedAskCount, intRemainingLearnDays, intVocsPerDay, intVocCount As Integer
        Dim intVocsToday, intVocsDone, intUnitSizePlan, intUnitSizeNec As Integer
        Dim intLead, intDayReached, intDateReached As Integer
        Dim sngDoneNow, sngPlanToday, sngPlanNext, sngPlanPrev, sngPlanLower, sngRemaining, sngPlanReached As Single
        Dim strCalendar, strText, strDate As String
        Dim dtmToday As Date

        If meintModel = menuModel.Leitner Then Call UnexpectedCase("")

        rintUnitSizeLast = mintUsersUnitSize
        rintUnitSizePlan = rintUnitSizeLast
        rintUnitSizeNec = rintUnitSizeLast
        intVocsPerDay = VocsPerDayFresh(True, mblnThrowBack, intRemainingLearnDays, intEstimatedAskCount)
        sngDoneNow = CSng(mGraphState.Progress(mTutSys))
        intVocCount = mGraphState(mTutSys, True)
        ' Upper bound for the unit sizes computed below.
        rintUnitSizeMax = mGraphState(mTutSys, False)

        lblDone.Text = CultStr(sngDoneNow * 100, 2, False) & " %"
        lblDone.Refresh()
        intToday = IntOfNow
        intDay = intToday - mintStartDate + 1

        If Not (meintModel = menuModel.EndDate) Or mintNDayPlan <= 0 Then
            'Ohne Plan: Tagespensum
            intVocsToday = MinInt(mintVocsPerDayStart, rintUnitSizeMax)
            intVocsDone = VocsLearnedOfDay(intDay)
            rintUnitSizePlan = mintVocsPerDayStart
            If intVocsDone > intVocsToday Then
                lblCalendar.Text = Tx(Ty("Sie haben heute bereits ~1 V+einträge trainiert und damit das Tagespensum von ~2 V+einträgen übertroffen.§05691§"), CultStr(intVocsDone, True), CultStr(intVocsToday, True))
                rintUnitSizeNec = intVocsToday
            ElseIf intVocsDone = intVocsToday Then
                lblCalendar.Text = Tx(Ty("Sie haben das Tagespensum von ~1 V+einträgen heute genau erfüllt.§05692§"), CultStr(intVocsToday, True))
                rintUnitSizeNec = intVocsToday
            ElseIf intVocsDone > 0 Then
                lblCalendar.Text = Tx(Ty("Als Tagespensum sind ~1 V+einträge vorgesehen; Sie haben heute bisher ~2 V+einträge trainiert.§05693§"), CultStr(intVocsToday, True), CultStr(intVocsDone, True))
                rintUnitSizeNec = intVocsToday - intVocsDone
            Else
                strText = Tx(Ty("Als Tagespensum sind ~1 V+einträge vorgesehen.§05694§"), CultStr(intVocsToday, True))
                If mintNUnit < 5 Then
                    If gShow.TrainTypeCount = 1 Then
                        strText = strText & " " & Tx(Ty("Klicken Sie rechts auf '~1' um die ausgewählten V+einträge zu trainieren.§08451§"), gShow.TrainTypeName)
                    Else
                        strText = strText & " " & Ty("Bitte wählen Sie einen Trainingstyp, mit dem Sie die ausgewählten V+einträge trainieren möchten, und bestimmen Sie ggf. das Lernsystem für die Lektion.§05695§")
                    End If
                End If
                lblCalendar.Text = strText
                rintUnitSizeNec = intVocsToday
            End If
            lblDone.BackColor = gColors(clsColors.menuType.SystemWindow)
            Exit Sub
        End If

        'Wurde der Plan heute geändert?
        dtmToday = DtmOfInt(intToday)
        ' A plan change today suppresses the split into planned and backlog shown further down.
        blnChangedToday = dtmToday = mdtmLastChangeCurve.Date OrElse dtmToday = mdtmLastChangeDayIntensity.Date OrElse _
            dtmToday = mdtmLastChangeEndDate.Date OrElse dtmToday = mdtmLastChangeTutSys.Date OrElse dtmToday = mdtmLastChangeTutSysNBox.Date

        strCalendar = ""
        If intDay <= 0 Then
            sngPlanToday = 0
            sngPlanNext = 0
        ElseIf intDay > mintNDayPlan Then
            sngPlanToday = 1
            sngPlanNext = 1
            intDayNext = intDay
            If lblCalendar IsNot Nothing Then
                strCalendar = Ty("Sie haben den geplanten Zeitrahmen des Tutoriums überschritten.§05696§")
                strCalendar = strCalendar & " " & Ty("Klicken Sie auf 'Einstellungen', um einen neuen Zeitplan aufzustellen.§05697§")
                strCalendar = strCalendar & " " & Tx(Ty("Insgesamt sind in diesem Tutorium noch ca. ~1 Abfragen vorgesehen.§05698§"), CultStr(intEstimatedAskCount, True))
            End If
        Else
            sngPlanToday = msngDayPlanPerc(intDay)
            If intDay >= mintNDayPlan Then
                intDayNext = intDay + 1
                sngPlanNext = 1
            Else
                intDayNext = intDay
                ' Next target is the first later day whose target is higher than today's, skipping
                ' pause days.
                For intD = intDay + 1 To mintNDayPlan
                    If msngDayPlanPerc(intD) > sngPlanToday Then
                        intDayNext = intD
                        Exit For
                    End If
                Next intD
                sngPlanNext = msngDayPlanPerc(intDayNext)
            End If
            If intDay <= 1 Then
                intDayPrev = 0
                sngPlanPrev = 0
            Else
                intDayPrev = intDay - 1
                sngPlanPrev = msngDayPlanPerc(intDayPrev)
            End If
            ' The previous day's target never exceeds today's.
            If sngPlanPrev > sngPlanToday Then sngPlanPrev = sngPlanToday
            If intDay <= 1 Then
                intDayLower = 0
                sngPlanLower = 0
            Else
                intDayLower = intDay
                ' Nearest earlier day with a positive target below today's, else day 1; falling
                ' below it turns the labels red.
                For intD = intDay - 1 To 1 Step -1
                    If msngDayPlanPerc(intD) > 0 And msngDayPlanPerc(intD) < sngPlanToday Then
                        intDayLower = intD
                        Exit For
                    End If
                    If intD = 1 Then
                        intDayLower = intD
                        Exit For
                    End If
                Next intD
                sngPlanLower = msngDayPlanPerc(intDayLower)
            End If
            sngRemaining = 1 - sngDoneNow
            If sngRemaining > 0 Then
                ' The estimated asks cover the remaining progress, so a share of progress maps to
                ' asks; e.g. 1000 asks, progress 0.40, target 0.46, previous 0.43 give 50 planned
                ' and 100 necessary.
                intUnitSizePlan = CInt(intEstimatedAskCount * (sngPlanToday - sngPlanPrev) / sngRemaining)
                intUnitSizeNec = CInt(intEstimatedAskCount * (sngPlanToday - sngDoneNow) / sngRemaining)
                intUnitSizePlan = MinInt(intUnitSizePlan, rintUnitSizeMax)
                intUnitSizeNec = MinInt(intUnitSizeNec, rintUnitSizeMax)
                rintUnitSizePlan = intUnitSizePlan
                rintUnitSizeNec = intUnitSizeNec
            Else
                intUnitSizePlan = 0
                intUnitSizeNec = 0
            End If
            If lblCalendar IsNot Nothing Then
                If sngDoneNow >= sngPlanToday Then
                    ' With progress at or above today's target the necessary size is zero or
                    ' negative, so its negation is the lead in asks.
                    intLead = -intUnitSizeNec
                    intDayReached = intDay
                    sngPlanReached = msngDayPlanPerc(intDay)
                    ' Searches forward for the latest day whose target the progress already
                    ' exceeds, stopping at the first day it does not.
                    For intD = intDay + 1 To mintNDayPlan
                        If Not (sngDoneNow > msngDayPlanPerc(intD)) Then Exit For
                        If msngDayPlanPerc(intD) > sngPlanReached Then
                            intDayReached = intD
                            sngPlanReached = msngDayPlanPerc(intD)
                        End If
                    Next intD
                    If intDayReached > intDay Then
                        intDateReached = mintStartDate + intDayReached - 1
                        strDate = CultStr(DtmOfInt(intDateReached).Day) & "." & ChrW(160) & CultStr(DtmOfInt(intDateReached).Month) & "."
                        strCalendar = Tx(Ty("Sie haben so weit gelernt{{-}}, wie es für den ~1 vorgesehen war; Ihr Vorsprung beträgt ca. ~2 Abfragen!§05699§"), strDate, CultStr(intLead, True))
                    ElseIf intLead > 0 Then
                        strCalendar = Tx(Ty("Sie liegen im Zeitplan und haben einen kleinen Vorsprung von ca. ~1 Abfragen.§05700§"), CultStr(intLead, True))
                    Else
                        strCalendar = Ty("Sie liegen genau im Zeitplan.§05701§")
                    End If
                ElseIf intUnitSizeNec > 0 Then
                    If intUnitSizeNec = intUnitSizePlan Or blnChangedToday Or Not vWinOpt.mblnTuUnShowPlanDif Then
                        strCalendar = Tx(Ty("Um im Zeitplan zu bleiben, trainieren Sie heute noch ca. ~1!§05702§"), ShowStateVocSingOrPl(intUnitSizeNec))
                    ElseIf intUnitSizeNec > intUnitSizePlan Then
                        strCalendar = Tx(Ty("Um im Zeitplan zu bleiben, trainieren Sie heute noch ca. ~1 (~2 planmäßig + ~3 Rückstand)!§05703§"), ShowStateVocSingOrPl(intUnitSizeNec), ShowStateVocSingOrPl(intUnitSizePlan), ShowStateVocSingOrPl(intUnitSizeNec - intUnitSizePlan))
                    Else
                        strCalendar = Tx(Ty("Um im Zeitplan zu bleiben, trainieren Sie heute noch ca. ~1 (insgesamt waren für heute ~2 geplant)!§05704§"), ShowStateVocSingOrPl(intUnitSizeNec), ShowStateVocSingOrPl(intUnitSizePlan))
                    End If
                End If
                If vWinOpt.mblnTuUnShowRemainingDays And gShow.TutUnit_RemainingDays Then
                    If intDay = mintNDayPlan Then
                        strCalendar = strCalendar & " " & Ty("Heute ist der letzte Tag des Tutoriums.§05705§")
                    Else
                        strCalendar = strCalendar & " " & Tx(Ty("Bis zum Ende des Tutoriums sind noch ~1 Lerntage eingeplant, an denen Sie durchschnittlich etwa ~2 V+einträge trainieren.§05706§"), CultStr(intRemainingLearnDays, True), CultStr(intVocsPerDay, True))
                    End If
                End If
            End If
        End If

        lblDoToday.Text = CultStr(sngPlanToday * 100, 2, False) & " %"
        ' Red below the lower target, yellow below today's, green otherwise.
        If sngDoneNow < sngPlanLower Then
            lblDone.BackColor = gColors(clsColors.menuType.TutUnitRed)
            lblDoToday.BackColor = gColors(clsColors.menuType.TutUnitRed)
        ElseIf sngDoneNow < sngPlanToday Then
            lblDone.BackColor = gColors(clsColors.menuType.TutUnitYellow)
            lblDoToday.BackColor = gColors(clsColors.menuType.TutUnitYellow)
        Else
            lblDone.BackColor = gColors(clsColors.menuType.TutUnitGreen)
            lblDoToday.BackColor = gColors(clsColors.menuType.TutUnitGreen)
        End If
        If sngDoneNow >= sngPlanNext Then
            lblDoNext.BackColor = gColors(clsColors.menuType.TutUnitGreen)
        Else
            lblDoNext.BackColor = gColors(clsColors.menuType.SystemWindow)
        End If
        lblDoNext.Text = CultStr(sngPlanNext * 100, 2, False) & " %"
        ' Caption depends on how far the next target lies ahead: today, tomorrow, the day after, a
        ' weekday for 3 to 6 days with day number mod 7 of 0 naming Saturday, or a date beyond
        ' that.
        Select Case mintStartDate + intDayNext - 1 - IntOfNow
            Case 0
                lblDoNextCapt.Text = Ty("Soll für heute:§05707§")
            Case 1
                lblDoNextCapt.Text = Ty("Soll für morgen:§05708§")
            Case 2
                lblDoNextCapt.Text = Ty("Soll für übermorgen:§05709§")
            Case 3 To 6
                Select Case (mintStartDate + intDayNext - 1) Mod 7
                    Case 0
                        lblDoNextCapt.Text = Ty("Soll für Sonnabend:§05710§")
                    Case 1
                        lblDoNextCapt.Text = Ty("Soll für Sonntag:§05711§")
                    Case 2
                        lblDoNextCapt.Text = Ty("Soll für Montag:§05712§")
                    Case 3
                        lblDoNextCapt.Text = Ty("Soll für Dienstag:§05713§")
                    Case 4
                        lblDoNextCapt.Text = Ty("Soll für Mittwoch:§05714§")
                    Case 5
                        lblDoNextCapt.Text = Ty("Soll für Donnerstag:§05715§")
                    Case 6
                        lblDoNextCapt.Text = Ty("Soll für Freitag:§05716§")
                End Select
            Case Else
                lblDoNextCapt.Text = Tx(Ty("Soll für den ~1:§05717§"), CultStr(DtmOfInt(mintStartDate + intDayNext - 1), False))
        End Select
        If lblCalendar IsNot Nothing Then lblCalendar.Text = strCalendar
        ' Stored so StatusReset can restore these labels after a hover.
        mcolLblDoNextBackColor = lblDoNext.BackColor
        mstrLblDoNextText = lblDoNext.Text
        mstrLblDoNextCaptText = lblDoNextCapt.Text

    End Sub

    Private Function ShowStateVocSingOrPl(ByVal vintNVoc As Integer) As String

        If vintNVoc = 1 Then
            Return Ty("1 V+eintrag§05718§")
        Else
            Return Tx(Ty("~1 V+einträge§05719§"), CultStr(vintNVoc, True))
        End If

    End Function

    ''' <summary>
    ''' Draws the progress bar and one marker per distinct day target, only for an EndDate plan;
    ''' also sets the offset and scale StatusMove reads.
    ''' </summary>
    Friend Sub StatusPaint(ByVal g As System.Drawing.Graphics, ByVal pic As PictureBox)
        Dim intI As Integer
        Dim sngPlanPerc As Single
        Dim objbshBrush, objbshTkns, objbshDone As SolidBrush
        Dim intT, intB, intL, intH, intDoNext As Integer
        Dim sngH As Single

        If meintModel = menuModel.EndDate And mintNDayPlan > 0 Then

            intDoNext = IntOfNow - mintStartDate + 1

            g.Clear(gColors(clsColors.menuType.TutUnitProgressDesk))
            mintPicStatusOffset = 1
            msngPicStatusFac = pic.ClientRectangle.Width - 3
            objbshBrush = New SolidBrush(gColors(clsColors.menuType.TutUnitProgressBar))
            g.FillRectangle(objbshBrush, mintPicStatusOffset, 1, CInt(mintPicStatusOffset + msngPicStatusFac * mGraphState.Progress(mTutSys)), pic.ClientRectangle.Height - 2)
            objbshBrush.Dispose()

            sngPlanPerc = 1
            objbshTkns = New SolidBrush(gColors(clsColors.menuType.TutUnitProgressLine))
            objbshDone = New SolidBrush(gColors(clsColors.menuType.TutUnitProgressLineCur))
            ' Walks from the last day back and draws a marker only when the target is positive and
            ' not above the last one drawn.
            For intI = mintNDayPlan To 1 Step -1
                If msngDayPlanPerc(intI) <= sngPlanPerc And msngDayPlanPerc(intI) > 0 Then
                    sngPlanPerc = msngDayPlanPerc(intI)
                    sngH = 0.44!
                    If intI = intDoNext Then
                        objbshBrush = objbshDone
                        ' Today's marker spans the middle half of the height, the others the
                        ' middle 12 %.
                        sngH = 0.25!
                    Else
                        objbshBrush = objbshTkns
                    End If
                    intL = CInt(mintPicStatusOffset + msngPicStatusFac * msngDayPlanPerc(intI))
                    intT = CInt(sngH * pic.ClientRectangle.Height - 1)
                    intB = 1
                    intH = CInt((1 - 2 * sngH) * pic.ClientRectangle.Height)
                    g.FillRectangle(objbshBrush, intL, intT, intB, intH)
                End If
            Next intI
            objbshDone.Dispose()
            objbshTkns.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Tooltip for the status bar: finds the drawn day marker nearest the mouse and shows that
    ''' day's date and target in the next-target labels. Any exception restores the labels.
    ''' </summary>
    Friend Sub StatusMove(ByVal frm As uctTutUnit, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim intI, intJ As Integer
        Dim sngPlanPerc, sngD, sngR As Single
        Dim colColor As Color
        Dim strText1 As String
        Dim strDoNext As String

        Try

            If msngPicStatusFac = 0 Then Exit Sub

            intJ = mintNDayPlan
            sngD = 1
            ' Mouse x as a progress fraction, the inverse of the mapping in StatusPaint.
            sngR = CSng((e.X - mintPicStatusOffset) / msngPicStatusFac)
            sngPlanPerc = 1
            ' Same walk and filter as StatusPaint, so only drawn markers can be chosen; on ties
            ' the earlier day wins, and with no marker the last day is used.
            For intI = mintNDayPlan To 1 Step -1
                If msngDayPlanPerc(intI) <= sngPlanPerc And msngDayPlanPerc(intI) > 0 Then
                    sngPlanPerc = msngDayPlanPerc(intI)
                    If Math.Abs(sngPlanPerc - sngR) <= sngD Then
                        intJ = intI
                        sngD = Math.Abs(sngPlanPerc - sngR)
                    End If
                End If
            Next intI

            strDoNext = CultStr(DtmOfInt(mintStartDate + intJ - 1), False)
            colColor = gColors(clsColors.menuType.SystemWindow)
            If frm.lblDoNext.BackColor <> colColor Then frm.lblDoNext.BackColor = colColor
            frm.lblDoNextCapt.Text = Tx(Ty("Soll für den ~1:§05720§"), strDoNext)
            frm.lblDoNext.Text = CultStr(msngDayPlanPerc(intJ) * 100, 2, False) & " %"
            If gShow.TutUnit_Target = False Then
                strText1 = ""
                If gShow.TutUnit_ProgressPerc = False Then
                    strText1 = strText1 & Tx(Ty("Bisher bearbeitet (blauer Balken): ~1§08452§"), frm.lblDone.Text) & vbCrLf
                End If
                strText1 = strText1 & Tx(Ty("Soll für heute (rote Markierung): ~1§08453§"), frm.lblDoToday.Text)
                ' The hovered day's line is added only when it is not today.
                If DtmOfInt(mintStartDate + intJ - 1).Date <> Now().Date Then
                    strText1 = strText1 & vbCrLf & Tx(Ty("Soll für den ~1 (Mausposition): ~2§08454§"), strDoNext, frm.lblDoNext.Text)
                End If
                frm.ToolTip1.SetToolTip(frm.picStatus, strText1)
            End If

        Catch objException As Exception
            Call StatusReset(frm.lblDoNextCapt, frm.lblDoNext)
        End Try

    End Sub

    ''' <summary>
    ''' Puts back the label state saved at the end of ShowState, touching only what differs.
    ''' </summary>
    Friend Sub StatusReset(ByVal lblDoNextCapt As Label, ByVal lblDoNext As Label)

        If lblDoNext.BackColor <> mcolLblDoNextBackColor Then lblDoNext.BackColor = mcolLblDoNextBackColor
        If lblDoNext.Text <> mstrLblDoNextText Then lblDoNext.Text = mstrLblDoNextText
        If lblDoNextCapt.Text <> mstrLblDoNextCaptText Then lblDoNextCapt.Text = mstrLblDoNextCaptText

    End Sub

    Friend Sub EvaluateEnd()

        Call RefreshGraphState()

    End Sub

    Friend Property Points() As Integer
        Get
            Return mintNPoint
        End Get
        Set(ByVal value As Integer)
            mintNPoint = value
        End Set
    End Property

    Friend Function Progress() As Single

        'Dolmetscher-Tool={'Tutorial';'Progress'}
        Call RefreshGraphState()
        ' Percent in 0..100, after a refresh.
        Return CSng(mGraphState.Progress(mTutSys) * 100)

    End Function

    Friend ReadOnly Property TutUnit() As Integer
        Get
            ' Number of the next unit, counting from 1.
            Return mintNUnit + 1
        End Get
    End Property

    Default Friend ReadOnly Property RemainingDays(ByVal vintTodayDate As Integer) As Integer
        Get
            ' Days left including today, never negative; e.g. end 1010 and today 1008 give 3.
            Return MaxInt(mintEndDate - vintTodayDate + 1, 0)
        End Get
    End Property

    Friend ReadOnly Property RemainingLearnDays(ByVal vintTodayDate As Integer) As Integer
        Get
            Dim intIDay, intFirstRemainingDayIn1 As Integer

            ' Counts days with positive intensity from today, or from the start if today is
            ' earlier, to the end; the day indices follow from the dates, so the plan arrays must
            ' cover the end date.
            If vintTodayDate <= mintEndDate Then
                intFirstRemainingDayIn1 = MaxInt(vintTodayDate - mintStartDate + 1, 1)
                For intIDay = intFirstRemainingDayIn1 To mintEndDate - mintStartDate + 1
                    If mshoDayPlanIntensity(intIDay) > 0 Then RemainingLearnDays = RemainingLearnDays + 1
                Next intIDay
            Else
                Return 0
            End If
        End Get
    End Property

    Friend Property DayIntensity(ByVal vintIDay As Integer) As Short
        Get
            ' No range check; the index must lie within the allocated plan.
            Return mshoDayPlanIntensity(vintIDay)
        End Get
        Set(ByVal Value As Short)
            mshoDayPlanIntensity(vintIDay) = Value
        End Set
    End Property

    Friend ReadOnly Property StartDate() As Date
        Get
            Return DtmOfInt(mintStartDate)
        End Get
    End Property

    Friend ReadOnly Property StartDateInt() As Integer
        Get
            Return mintStartDate
        End Get
    End Property

    Friend ReadOnly Property EndDate() As Date
        Get
            Return DtmOfInt(mintEndDate)
        End Get
    End Property

    Friend ReadOnly Property EndDateInt() As Integer
        Get
            Return mintEndDate
        End Get
    End Property

    Friend ReadOnly Property EndDateMin() As Date
        Get
            Return DtmOfInt(EndDateMinInt)
        End Get
    End Property

    Friend ReadOnly Property EndDateMinInt() As Integer
        Get
            ' Earliest allowed end date, one day after the start.
            Return mintStartDate + mintDAY_COUNT_MIN - 1
        End Get
    End Property

    Friend ReadOnly Property EndDateMax() As Date
        Get
            Return DtmOfInt(EndDateMaxInt)
        End Get
    End Property

    Friend ReadOnly Property EndDateMaxInt() As Integer
        Get
            ' Latest allowed end date, 3652 days after the start.
            Return mintStartDate + mintDAY_COUNT_MAX - 1
        End Get
    End Property

    Friend ReadOnly Property UnitSelCount() As Integer
        Get
            Return mintSubUnitSel
        End Get
    End Property

    Private Sub RedimTraitOn(ByVal vintNewDim As Integer)

        ' Grows only, preserving the flags; it also creates the array when it does not exist yet.
        If IsNothing(mblnTraitOn) OrElse vintNewDim > UBound(mblnTraitOn) Then ReDim Preserve mblnTraitOn(vintNewDim)

    End Sub

    Friend ReadOnly Property GraphState() As clsGraphState

        Get
            Return mGraphState
        End Get

    End Property

    Friend ReadOnly Property TutSys() As clsSys
        Get
            Return mTutSys
        End Get
    End Property

    Friend ReadOnly Property VocsAsked() As Integer
        Get
            Dim intIVocID As Integer
            Dim objResult As clsTutResult
            Dim blnVocIDExists() As Boolean

            ' Counts entries that have entered the tutorial: not new, not out and not on supply.
            VocsAsked = 0
            blnVocIDExists = mParentAct.mVF.EntryExistsArray
            For intIVocID = 1 To mParentAct.mVF.mintVocIDMax
                If Not blnVocIDExists(intIVocID) Then Continue For
                objResult = mParentAct.mTutResults.ItemOfVocID(intIVocID, False)
                If objResult Is Nothing Then Continue For
                If objResult.IsNew Or objResult.IsOut Or objResult.IsOnSupply Then Continue For
                VocsAsked = VocsAsked + 1
            Next intIVocID
            blnVocIDExists = Nothing

        End Get
    End Property

    Friend ReadOnly Property VocsLearned() As Integer
        Get
            Dim intIVocID As Integer
            Dim objResult As clsTutResult
            Dim blnVocIDExists() As Boolean

            VocsLearned = 0
            blnVocIDExists = mParentAct.mVF.EntryExistsArray
            For intIVocID = 1 To mParentAct.mVF.mintVocIDMax
                If Not blnVocIDExists(intIVocID) Then Continue For
                objResult = mParentAct.mTutResults.ItemOfVocID(intIVocID, False)
                If objResult Is Nothing Then Continue For
                If objResult.IsNew Or objResult.IsOut Or objResult.IsOnSupply Then Continue For
                ' An entry counts as learned when marked so or when its box lies past the last
                ' one.
                If objResult.IsLearned Then
                    VocsLearned = VocsLearned + 1
                ElseIf objResult.TutBox > mTutSys.mintNBox Then 'Sicherheitshalber
                    VocsLearned = VocsLearned + 1
                End If
            Next intIVocID
            blnVocIDExists = Nothing

        End Get
    End Property

    Friend ReadOnly Property ThrowBack() As Boolean
        Get
            Return mblnThrowBack
        End Get
    End Property

    Friend Sub SetTutSys(ByVal vSourceSys As clsSys)
        mTutSys.CopyFrom(vSourceSys)
    End Sub

    'Dolmetscher-Tool={'Tutorial';'EstimatedAskCount'}
    Private Function EstimatedAskCount(ByVal vblnThrowBack As Boolean) As Integer

        ' Refreshes before estimating so the counts are current.
        Call RefreshGraphState()
        Return EstimatedAskCount(mGraphState, vblnThrowBack)

    End Function

    'Dolmetscher-Tool={'Tutorial';'EstimatedAskCount'}
    Friend Function EstimatedAskCount(ByVal vGraphState As clsGraphState, ByVal vblnThrowBack As Boolean) As Integer
        ' Estimates the asks needed until every entry is learned by simulating copies of the box
        ' counts with an assumed right-answer chance per box. Each pass asks every entry in each
        ' box, sends the right share to that box's right target and the rest to its wrong target,
        ' and counts each entry as an ask.
        Dim blnStatFound As Boolean
        Dim objGraphState As clsGraphState
        Dim intB0, intI0, intNChunk, intS, intT, intNChunkOfBox, intR, intW As Integer
        Dim sngKpt() As Single

        objGraphState = New clsGraphState
        Call objGraphState.CopyVocCount(vGraphState, mTutSys)

        'Vorabstatistik
        ReDim sngKpt(mTutSys.mintNBox + 1)
        For intB0 = 0 To mTutSys.mintNBox
            intI0 = IIfInt(intB0 = 0, 0, 1)
            blnStatFound = False
            If Not (mTutBoxStat Is Nothing) Then
                ' A recorded chance is used when ProbRight returns a value of 0 or more.
                sngKpt(intB0) = mTutBoxStat.ProbRight(intB0)
                blnStatFound = sngKpt(intB0) >= 0
            End If
            If Not blnStatFound Then
                'Beste Annahme: Mitte des Bereichs
                sngKpt(intB0) = CSng(1 - (mintRefuseMin(intI0) + mintRefuseMax(intI0)) / 2 / 100)
            End If
            'Garantierte Untergrenze
            sngKpt(intB0) = MaxSng(sngKpt(intB0), CSng(1 - mintRefuseMax(intI0) / 100))
        Next intB0

        intNChunk = 0
        Do Until objGraphState.EverythingLearned(mTutSys)
            For intB0 = 0 To mTutSys.mintNBox
                intT = objGraphState.mintVocCount(intB0)
                If intT > 0 Then
                    intNChunk = intNChunk + intT
                    ' Rounded half up; e.g. 10 entries at 0.85 give 9 right and 1 wrong.
                    intNChunkOfBox = CInt(Int(intT * sngKpt(intB0) + 0.5))
                    ' A single entry always counts as right so it cannot bounce between boxes
                    ' forever.
                    If intT = 1 Then intNChunkOfBox = 1 'Zur Verhinderung einer Endlosschleife
                    intS = intT - intNChunkOfBox
                    ' Box 0 uses box 1's targets; entries moved into a higher box can be processed
                    ' again in the same pass.
                    intR = mTutSys.RBox(IIfInt(intB0 = 0, 1, intB0))
                    intW = mTutSys.WBox(IIfInt(intB0 = 0, 1, intB0), vblnThrowBack)
                    With objGraphState
                        .mintVocCount(intB0) = 0
                        .mintVocCount(intR) = .mintVocCount(intR) + intNChunkOfBox
                        .mintVocCount(intW) = .mintVocCount(intW) + intS
                    End With
                End If
            Next intB0
        Loop
        Return intNChunk
    End Function

    Friend Function TraitOn(ByVal vintITrait As Integer) As Boolean

        ' Out-of-range indexes give False without touching the array.
        Return vintITrait > 0 And vintITrait <= mintNTraitUsed AndAlso mblnTraitOn(vintITrait)

    End Function

    Private ReadOnly Property HasTrait() As Boolean
        Get
            Dim intTI As Integer

            HasTrait = False
            For intTI = 1 To mintNTraitUsed
                If mblnTraitOn(intTI) Then
                    HasTrait = True
                    Exit For
                End If
            Next intTI

        End Get
    End Property

    Friend Property UsersUnitSize() As Integer
        Get
            Return mintUsersUnitSize
        End Get
        Set(ByVal value As Integer)
            mintUsersUnitSize = value
        End Set
    End Property

    'Dolmetscher-Tool={'Tutorial';'CheckCalendarCalcVar|'}
    Friend Function CheckCalendarCalcVar(ByVal vsngCheckValue() As Single, ByRef rshoIntensity As Short) As Boolean
        ' Sets rshoIntensity to 1 when the next regular date has come, and to 2 or 3 when the
        ' necessary date is today or already past; the necessary check runs second and wins.
        ' Returns False without filling the array when no trait is on; otherwise vsngCheckValue
        ' must hold indexes 0..27.
        Dim intD As Integer
        Dim intNewDoneDayCompare As Integer
        Dim intNLearnDay As Integer
        Dim intIDayDoneLast, intIDayDoneAct As Integer

        intNewDoneDayCompare = IntOfNow
        If mintNextRegDate > 0 And mintNextRegDate <= intNewDoneDayCompare Then rshoIntensity = 1
        If mintNextNecDate > 0 And mintNextNecDate <= intNewDoneDayCompare Then rshoIntensity = IIfSho(mintNextNecDate = intNewDoneDayCompare, 2, 3)
        If Not HasTrait Then Return False

        vsngCheckValue(0) = mintStartDate
        vsngCheckValue(1) = mintLastDate
        vsngCheckValue(2) = mintLastDate - mintStartDate + 1
        vsngCheckValue(3) = msngLastPlan * 100 'zur Kontrolle
        vsngCheckValue(4) = msngLastDone * 100 'zur Kontrolle
        vsngCheckValue(5) = intNewDoneDayCompare - mintLastDate
        vsngCheckValue(6) = mintNextRegDate
        vsngCheckValue(7) = intNewDoneDayCompare - mintNextRegDate
        vsngCheckValue(8) = mintNextNecDate
        vsngCheckValue(9) = intNewDoneDayCompare - mintNextNecDate
        vsngCheckValue(10) = intNewDoneDayCompare
        vsngCheckValue(11) = intNewDoneDayCompare - mintStartDate + 1
        vsngCheckValue(12) = msngLastDone * 100
        vsngCheckValue(13) = msngDayPlanPerc(MinMaxInt(CInt(vsngCheckValue(11)), 1, mintNDayPlan)) * 100
        vsngCheckValue(14) = mintEndDate
        vsngCheckValue(15) = mintNDayPlan
        vsngCheckValue(16) = 100
        vsngCheckValue(17) = mintEndDate - intNewDoneDayCompare
        'Lerntage zählen
        intNLearnDay = 0
        intIDayDoneLast = mintNextRegDate - mintStartDate + 1
        intIDayDoneAct = mintNextNecDate - mintStartDate + 1
        ' Counts learning days and records the running count at the last learning day, the next
        ' regular day, the next necessary day and today.
        For intD = 1 To mintNDayPlan
            If mshoDayPlanIntensity(intD) > 0 Then intNLearnDay = intNLearnDay + 1
            If intD = vsngCheckValue(2) Then vsngCheckValue(18) = intNLearnDay
            If intD = intIDayDoneLast Then vsngCheckValue(20) = intNLearnDay
            If intD = intIDayDoneAct Then vsngCheckValue(21) = intNLearnDay
            If intD = vsngCheckValue(11) Then vsngCheckValue(22) = intNLearnDay
        Next intD
        ' The recorded counts become differences to today's count; e.g. 12 learning days to today
        ' and 9 to the last one give 3.
        vsngCheckValue(19) = vsngCheckValue(22) - vsngCheckValue(18)
        vsngCheckValue(20) = vsngCheckValue(22) - vsngCheckValue(20)
        vsngCheckValue(21) = vsngCheckValue(22) - vsngCheckValue(21)
        vsngCheckValue(23) = intNLearnDay
        vsngCheckValue(24) = vsngCheckValue(23) - vsngCheckValue(22)
        vsngCheckValue(25) = vsngCheckValue(13) - vsngCheckValue(12) + 1
        ' Distance in percent points between yesterday's target and the progress, plus 1; the day
        ' index is clamped into the plan.
        vsngCheckValue(26) = msngDayPlanPerc(MinMaxInt(CInt(vsngCheckValue(11)) - 1, 1, mintNDayPlan)) * 100 - vsngCheckValue(12) + 1
        vsngCheckValue(27) = 1
        Return True
    End Function

    Friend Property Model() As menuModel
        Get
            Return meintModel
        End Get
        Set(ByVal value As menuModel)
            meintModel = value
        End Set
    End Property

    ''' <summary>
    ''' Moves every due date of the active entries by vintDays; only for Leitner, and entries
    ''' without a date are left alone.
    ''' </summary>
    Friend Sub MoveRepetition(ByVal vintDays As Integer)
        Dim blnHasToAsk() As Boolean
        Dim intVocID As Integer
        Dim objVocoResult As clsTutResult

        If meintModel <> menuModel.Leitner Then
            Call UnexpectedCase("")
            Exit Sub
        End If

        If vintDays = 0 Then Exit Sub
        blnHasToAsk = mParentAct.mVF.EntryExistsArray
        For intVocID = 1 To mParentAct.mVF.mintVocIDMax
            If Not blnHasToAsk(intVocID) Then Continue For
            objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, False)
            If objVocoResult Is Nothing Then Continue For
            If objVocoResult.IsNew Or objVocoResult.IsOut Or objVocoResult.IsOnSupply Or objVocoResult.IsLearned Then Continue For
            If objVocoResult.TutNextDate > 0 Then
                objVocoResult.TutNextDate = objVocoResult.TutNextDate + vintDays
            End If
        Next
        blnHasToAsk = Nothing

    End Sub

    ''' <summary>
    ''' Turns due dates into positions when leaving the Leitner model: entries sorted by due date
    ''' get TutPos (due - base) * daily amount, but always at least one more than the previous
    ''' entry. e.g. 30 per day, base 100, dates 100, 100, 102 and mintTutPos 0 give 1, 2 and 60.
    ''' </summary>
    Friend Sub ConvertNextDateToTutPos(ByVal vblnNewModelThrowBack As Boolean)
        'Dolmetscher-Tool={'Model';'ConvertNextDateToTutPos'}
        Dim blnHasToAsk() As Boolean
        Dim intI, intTutPosNext0, intTutPosNext, intTodayNextDate, intDeltaCalcNext, intVocID As Integer
        Dim intVocsPerDay As Integer
        Dim objSelection As clsSelection
        Dim objVocoResult As clsTutResult
        Dim objVocoResult2 As clsTutResult

        ' Daily amount under the new throw-back setting; 0 falls back to the suggested unit size.
        intVocsPerDay = VocsPerDayFresh(False, vblnNewModelThrowBack, 0, 0)
        If intVocsPerDay = 0 Then
            Call UnexpectedCase("")
            intVocsPerDay = mintSUGGESTED_TUT_UNIT_SIZE
        End If

        blnHasToAsk = mParentAct.mVF.EntryExistsArray
        objSelection = New clsSelection
        For intVocID = 1 To mParentAct.mVF.mintVocIDMax
            If Not blnHasToAsk(intVocID) Then Continue For
            objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, False)
            If objVocoResult Is Nothing Then Continue For
            If objVocoResult.IsNew Or objVocoResult.IsOut Or objVocoResult.IsOnSupply Or objVocoResult.IsLearned Then Continue For
            Call objSelection.Add(mParentAct.mVF, intVocID)
        Next intVocID
        blnHasToAsk = Nothing
        If objSelection.IsEmpty Then Exit Sub
        Call objSelection.SortByTutNextDate(mParentAct, False)

        intTutPosNext = mintTutPos
        intTutPosNext0 = CInt(Int(mParentAct.mTutResults.ItemOfVocID(objSelection.mItem(1).mintVocID, True).TutNextDate))
        ' Base day is the earlier of today and the earliest due date, so overdue entries start at
        ' the front.
        intTutPosNext0 = MinInt(IntOfDtm(Now), intTutPosNext0)
        For intI = 1 To objSelection.Count
            intVocID = objSelection.mItem(intI).mintVocID
            objVocoResult2 = mParentAct.mTutResults.ItemOfVocID(intVocID, True)
            intTodayNextDate = CInt(Int(objVocoResult2.TutNextDate))
            intDeltaCalcNext = (intTodayNextDate - intTutPosNext0) * intVocsPerDay
            intTutPosNext = MaxInt(intDeltaCalcNext, intTutPosNext + 1)

            objVocoResult2.TutPos = intTutPosNext
        Next intI
        ' Old done positions no longer match the new positions and are dropped.
        mintNTutPosDone = 0

    End Sub

    ''' <summary>
    ''' Turns positions back into due dates for the Leitner model: today plus whole days of slot
    ''' distance; e.g. TutPos 165, base 100 and 30 per day give 65 \ 30 = 2, so today + 2.
    ''' </summary>
    Friend Sub ConvertTutPosToNextDate()
        'Dolmetscher-Tool={'Model';'ConvertTutPosToNextDate'}
        Dim blnHasToAsk() As Boolean
        Dim intVocID, intTodayFromDate As Integer
        Dim intVocsPerDay As Integer
        Dim objVocoResult As clsTutResult

        intVocsPerDay = mintVocsPerDayStart
        If intVocsPerDay = 0 Then
            Call UnexpectedCase("")
            intVocsPerDay = mintSUGGESTED_TUT_UNIT_SIZE
        End If
        blnHasToAsk = mParentAct.mVF.EntryExistsArray
        intTodayFromDate = IntOfDtm(Now)
        For intVocID = 1 To mParentAct.mVF.mintVocIDMax
            If Not blnHasToAsk(intVocID) Then Continue For
            objVocoResult = mParentAct.mTutResults.ItemOfVocID(intVocID, False)
            If objVocoResult Is Nothing Then Continue For
            If objVocoResult.IsNew Or objVocoResult.IsOut Or objVocoResult.IsOnSupply Or objVocoResult.IsLearned Then Continue For
            If objVocoResult.TutPos > 0 Then objVocoResult.TutNextDate = intTodayFromDate + (objVocoResult.TutPos - mintTutPos) \ intVocsPerDay
        Next intVocID
        blnHasToAsk = Nothing

    End Sub

    'Umgang mit Tut-System
    'Dolmetscher-Tool={'Tutorial';'SysGroup'}
    Friend Function SysGroup() As clsSysGroup

        ' A new group object is built on each call from the current tutor system and
        ' gLearnSystems.
        Return New clsSysGroup(mTutSys, gLearnSystems)

    End Function

    ''' <summary>
    ''' Orders evaluations by result, lowest first, as WriteToAsk needs for ranking the weakest
    ''' answers.
    ''' </summary>
    Private Class clsCompareByResult
        Implements IComparer(Of clsAbfEval)

        Public Function Compare(ByVal x As clsAbfEval, ByVal y As clsAbfEval) As Integer Implements IComparer(Of clsAbfEval).Compare
            If x.mshoResult < y.mshoResult Then Return -1
            If x.mshoResult > y.mshoResult Then Return 1
            Return 0
        End Function

    End Class

End Class
