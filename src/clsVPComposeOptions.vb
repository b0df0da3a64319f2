''' <summary>
''' Snapshot of composition settings copied from the unit options, the general options and the two
''' languages of a clsVF. clsVPComposeFillIn reads the distractor, misspelling and sort fields from
''' it. Initialize always clears first, so a source passed as Nothing leaves its fields at the
''' defaults and not at values from an earlier Initialize.
''' </summary>
Friend Class clsVPComposeOptions
    Friend meintTrainType As genuTT

    Friend mshoUnGapPercKeyb As Short
    Friend mshoUnGapPercSc As Short
    Friend mshoUnGapPercLc As Short

    ''' <summary>
    ''' Percentage of the large-choice solution count to add as distractors; it counts only when
    ''' mblnUnGapAddWrongUse is true.
    ''' </summary>
    Friend mshoUnGapAddWrong As Short
    Friend mblnUnGapAddWrongUse As Boolean
    Friend mshoUnGapFixAltNum As Short
    Friend mblnUnGapFixAltNumUse As Boolean

    Friend mblnUnAltWrong As Boolean
    ''' <summary>
    ''' With this flag on, distractors are made by misspelling; with mblnUnAltMisGenIfNec also on,
    ''' pool words are used first and misspellings only make up the rest.
    ''' </summary>
    Friend mblnUnAltMisGen As Boolean
    Friend mblnUnAltMisGenIfNec As Boolean

    Friend mblnOpMcSort As Boolean
    ''' <summary>
    ''' Minimum and maximum passed to clsSpellWrong.SpellWrong when it makes a misspelled
    ''' distractor.
    ''' </summary>
    Friend mshoOpSpellMisMin As Short
    Friend mshoOpSpellMisMax As Short

    ''' <summary>
    ''' Only indices 1 and 2 are filled; slot 0 is never set.
    ''' </summary>
    Friend mVFLang(2) As clsLanguage
    Friend mSpellWrong As clsSpellWrong

    Private Sub Clear()
        meintTrainType = genuTT.None

        mshoUnGapPercKeyb = 0
        mshoUnGapPercSc = 0
        mshoUnGapPercLc = 0

        mshoUnGapAddWrong = 0
        mblnUnGapAddWrongUse = False
        mshoUnGapFixAltNum = 0
        mblnUnGapFixAltNumUse = False

        mblnUnAltWrong = False
        mblnUnAltMisGen = False
        mblnUnAltMisGenIfNec = False

        mblnOpMcSort = False
        mshoOpSpellMisMin = 0
        mshoOpSpellMisMax = 0

        mVFLang(1) = Nothing
        mVFLang(2) = Nothing

        mSpellWrong = Nothing
    End Sub

    Friend Sub Initialize(ByVal vVF As clsVF, ByVal vUnitOpt As clsUnitOpt, ByVal vOptionsOpt As clsOptionsOpt, ByVal vSpellWrong As clsSpellWrong)
        Clear()
        If Not (vUnitOpt Is Nothing) Then
            meintTrainType = vUnitOpt.meintTrainType

            mshoUnGapPercKeyb = vUnitOpt.mshoGapPercKeyb
            mshoUnGapPercSc = vUnitOpt.mshoGapPercSc
            mshoUnGapPercLc = vUnitOpt.mshoGapPercLc

            mshoUnGapAddWrong = vUnitOpt.mshoGapAddWrong
            mblnUnGapAddWrongUse = vUnitOpt.mblnGapAddWrongUse
            mshoUnGapFixAltNum = vUnitOpt.mshoGapFixAltNum
            mblnUnGapFixAltNumUse = vUnitOpt.mblnGapFixAltNumUse

            mblnUnAltWrong = vUnitOpt.mblnAltWrong
            mblnUnAltMisGen = vUnitOpt.mblnAltMisGen
            mblnUnAltMisGenIfNec = vUnitOpt.mblnAltMisGenIfNec
        End If
        If Not (vOptionsOpt Is Nothing) Then
            mblnOpMcSort = vOptionsOpt.mblnMcSort
            mshoOpSpellMisMin = vOptionsOpt.mshoSpellMisMin
            mshoOpSpellMisMax = vOptionsOpt.mshoSpellMisMax
        End If
        If Not (vVF Is Nothing) Then
            mVFLang(1) = vVF.Lang(1)
            mVFLang(2) = vVF.Lang(2)
        End If
        ' Kept as a reference to the caller's object, even when it is Nothing.
        mSpellWrong = vSpellWrong
    End Sub
End Class
