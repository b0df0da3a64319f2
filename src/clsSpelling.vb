' Rates typed text against the accepted variants of a fill-in by comparing their substrings of one
' to three characters, called bits, and returns a percentage. Check folds accents and case through
' CheckSpace and tallies each distinct bit of the typed text. It then records which of those bits
' each variant contains, and repeatedly scores the variants and takes the best one, subtracting
' its bits before rescoring the rest. Leftover typed bits and the chosen variants' unmatched bits
' give a weighted score per bit length, and a walk over the text writes a mark string with x at
' unmatched positions into the fill-in. The frequency and match tables are instance fields that
' every call overwrites and may enlarge, while the accent tables are shared and built once.
Imports System.Text

Friend Class clsSpelling

    '-  a BIT consists of one up to three chars

    Friend Const mintBIT_LEN_MAX As Integer = 3
    Private Const mintBIT_LEN_MIN As Integer = 1

    ''' <summary>
    ''' Bonus points added to a variant's score in proportion to its length relative to the longest
    ''' variant, so longer variants win close contests.
    ''' </summary>
    Private Const msngLEN_WEIGHT As Single = 20

    ''' <summary>
    ''' A variant whose matched bit positions fall below this share of all its bit positions is
    ''' marked NotUsed in the scoring pass.
    ''' </summary>
    Private Const msngREQUIRED_QUOT As Single = 0.5

    ''' <summary>
    ''' Separator characters: a space followed by the result of modMain.Ty; bits containing one of
    ''' them are treated as separators rather than errors.
    ''' </summary>
    Private mstrPUNCTUATION As String

    ''' <summary>
    ''' Weight per bit length, indexed 1 to 3; index 0 stays unused. The weights add up to 1, so a
    ''' full match at every length yields 100.
    ''' </summary>
    Private msngWEIGHT(mintBIT_LEN_MAX) As Single

    ''' <summary>
    ''' Paired by position: CheckSpace replaces a character found at position i of mstrACCENTS_A by
    ''' the character at position i of mstrACCENTS_B.
    ''' </summary>
    Friend Shared mstrACCENTS_A, mstrACCENTS_B As String

    '-----------------------------------------------------------------------------------

    Private mintMSFreq As Integer = 20
    ''' <summary>
    ''' Per bit length, how often the k-th distinct bit of the typed text occurs; Check lowers it by
    ''' the occurrences a chosen variant consumes, so it can go negative. The second dimension grows
    ''' in steps of 40 through mintMSFreq.
    ''' </summary>
    Private mintSFreq(,) As Integer = New Integer(mintBIT_LEN_MAX, mintMSFreq) {}
    ''' <summary>
    ''' Per distinct bit: 0 while unseen, the index of the last variant that matched it during
    ''' recording, or -1 once a chosen variant has consumed it.
    ''' </summary>
    Private mintSFreqMatched(,) As Integer = New Integer(mintBIT_LEN_MAX, mintMSFreq) {}

    Private mintMMatch As Integer = 20
    ''' <summary>
    ''' Match records appended per bit length: mintMatchSequ holds the distinct-bit index and
    ''' mintMatchFreq how often that bit occurs in the variant. Each variant owns the contiguous
    ''' range mintMatchMin to mintMatchMax.
    ''' </summary>
    Private mintMatchSequ(,) As Integer = New Integer(mintBIT_LEN_MAX, mintMMatch) {}
    Private mintMatchFreq(,) As Integer = New Integer(mintBIT_LEN_MAX, mintMMatch) {}

    '-----------------------------------------------------------------------------------

    Shared Sub New()

        ' Code points 192 through 563 follow the leading symbols, so the order here must line up
        ' with the replacement string built next.
        Dim mstrTHESE As New StringBuilder(), i As Integer

        mstrTHESE.Append("¡¢£¥©ª®²³µ¹º¿")
        For i = 192 To 563
            mstrTHESE.Append(ChrW(i))
        Next
        mstrACCENTS_A = mstrTHESE.ToString

        ' Rebuilt in the same order as mstrACCENTS_A so that positions correspond one to one.
        mstrTHESE = New StringBuilder()
        mstrTHESE.Append("!cLYCaR23m10?")
        mstrTHESE.Append("AAAAAAACEEEEIIIIDNOOOOOxOUUUUYYßaaaaaaaceeeeiiiidnooooo:ouuuuyyy")
        mstrTHESE.Append("AaAaAaCcCcCcCcDdDdEeEeEeEeEeGgGgGgGgHhHhIiIiIiIiIiIiJjKkkLlLlLlLlLlNnNnNnnNnOoOoOoOoRrRrRrSsSsSsSsTtTtTtUuUuUuUuUuUuWwYyYZzZzZz")
        mstrTHESE.Append("BbBBbBbCCcDDDddEEEFfGG?IIKkllMNnOOoOoPpRSsS?tTtTUuUUYyZzZZzz????????")
        mstrTHESE.Append("!DDdLLlNNnAaIiOoUuUuUuUuUue")
        mstrTHESE.Append("AaAaAaGgGgKkOoOoZzjDDdGg??Nn")
        mstrTHESE.Append("AaAaOo")
        mstrTHESE.Append("AaAaEeEeIiIiOoOoRrRrUuUuSsTt??")
        mstrTHESE.Append("HhH???Zz")
        mstrTHESE.Append("AaEeOoOoOoOoYy")
        mstrACCENTS_B = mstrTHESE.ToString

    End Sub

    Friend Sub New()

        ' The leading space makes word breaks count as punctuation.
        mstrPUNCTUATION = " " & modMain.Ty(",.;:/\§05499§") 'Interpunktionszeichen

        ' Pairs weigh double, single characters and triples half as much; a typed text scoring 80,
        ' 60 and 40 per length gives 20 + 30 + 10 = 60.
        msngWEIGHT(1) = 0.25
        msngWEIGHT(2) = 0.5
        msngWEIGHT(3) = 0.25

    End Sub

#Region "Check"

    ''' <summary>
    ''' Takes the partial-rating, accent and capital flags from the options object and hands them to
    ''' the main overload.
    ''' </summary>
    Friend Function Check(ByVal vstrTxt As String, _
                        ByVal vFillIns As clsFillIns, ByVal vIFillIn As clsFillIn, _
                        ByVal vISOLang As clsISOLang, ByVal vshoMainCS As Short, _
                        ByVal vStys As clsStys, _
                        ByVal vOptionsOpt As clsOptionsOpt, _
                        Optional ByRef rstrTextUsed As String = "") As Single

        Return Check(vstrTxt, vFillIns, vIFillIn, vISOLang, vshoMainCS, vStys, _
                        vOptionsOpt.mblnRatePart, vOptionsOpt.mblnRateAccents, vOptionsOpt.mblnRateCapitals, rstrTextUsed)

    End Function
    ''' <summary>
    ''' Returns a percentage from 0 to 100. It returns 100 when the fill-in has no valid variant
    ''' range, and -1 for blank typed text or on an error. It also sets vIFillIn.mstrSpChMark and
    ''' the NUL-separated rstrTextUsed.
    ''' </summary>
    Friend Function Check(ByVal vstrTxt As String, _
                        ByVal vFillIns As clsFillIns, ByVal vIFillIn As clsFillIn, _
                            ByVal vISOLang As clsISOLang, ByVal vshoMainCS As Short, _
                        ByVal vStys As clsStys, _
                        ByVal vblnRatePart As Boolean, ByVal vblnRateAccents As Boolean, ByVal vblnRateCapitals As Boolean, _
                            Optional ByRef rstrTextUsed As String = "") As Single

        '-  Function returns the Score or (-1)

        Dim mstrTAB(3) As String
        ' These arrays are indexed 1 to 3 by bit length. mstrTAB holds the distinct typed bits,
        ' mintMaxQQ their count, mintInstrSp the running number of match records, and mintQ the
        ' score per length.
        Dim mintMaxQQ(3) As Integer
        Dim mintInstrSp(3) As Integer
        Dim mintQ(3) As Integer

        Try

            Dim msngPart As Single = 0

            Dim mblnCS_Accents As Boolean

            ' mblnCS_Accents goes to CheckSpace as the must-rate-accents flag, so for these
            ' character sets accents are never folded.
            Select Case vshoMainCS
                Case 2, 177, 178                                                                    'ansi
                    mblnCS_Accents = True                                                           '  (Croatian, Polish, ..)
                Case Else
                    mblnCS_Accents = False
            End Select

            Dim mblnShiftSensitive As Boolean = False

            ' When true, CheckSpace keeps letter case; either the main character set or the
            ' language's character set can switch it on.
            Select Case vshoMainCS
                Case 2, 161, 177, 178, 204
                    mblnShiftSensitive = True
            End Select

            Select Case gLangInfos.CharSet(vISOLang)
                Case 2, 161, 177, 178, 204 'greek, hebrew, arabic, cyrillic
                    mblnShiftSensitive = True
            End Select

            vstrTxt = vStys.TextWithoutStyle(vstrTxt, False, "", TriState.UseDefault)

            ' Only one trailing space is dropped.
            If StrEndsWith(vstrTxt, " ", True) Then vstrTxt = Left(vstrTxt, Len(vstrTxt) - 1)

            ' Variants are later normalized with the same flags, so typed and accepted texts
            ' compare on equal terms.
            vstrTxt = CheckSpace(vstrTxt, mblnShiftSensitive, mblnCS_Accents, vblnRateAccents, vblnRateCapitals)

            '-----------------------------------------------------------------------------------

            Dim lngLen As Integer = Len(vstrTxt)
            ' One character per typed character: a space means fine, and x marks an unmatched
            ' position.
            Dim mstrRESULT As String = Space(lngLen)
            rstrTextUsed = ""
            '-----------------------------------------------------------------------------------

            Dim lngTJMin As Integer = vIFillIn.mintRightMin
            Dim lngTJMax As Integer = vIFillIn.mintRightMax

            ' A missing or reversed range leaves nothing to compare, so the text counts as fully
            ' correct with an empty mark.
            If lngTJMin = 0 Or lngTJMax = 0 Or lngTJMin > lngTJMax Then
                mstrRESULT = ""
                vIFillIn.mstrSpChMark = mstrRESULT
                Check = 100.0
                Exit Function
            End If

            '-----------------------------------------------------------------------------------

            '-  get new clsSpellCheckVariants() from FillRight() with length of Text for elimination

            Dim aRights(vIFillIn.mintRightMax) As clsSpellCheckVariant
            Dim lngTJ As Integer

            ' Variants keep the indices of vFillIns.mFillRight; slots below mintRightMin stay
            ' Nothing and are never read.
            For lngTJ = vIFillIn.mintRightMin To vIFillIn.mintRightMax

                aRights(lngTJ) = New clsSpellCheckVariant(vFillIns.mFillRight(lngTJ), vStys)

            Next lngTJ

            '-----------------------------------------------------------------------------------

            '-  check for instr

            If Trim(vstrTxt) = "" Then
                ' Blank typed text rates -1, and the variants built above are discarded.
                vIFillIn.mstrSpChMark = ""
                Check = -1
                Exit Function
            End If

            Dim lngI As Integer
            Dim intB As Integer, intUSED As Integer, lngILen As Integer

            Dim mstrQQQ As String, intQQ As Integer
            Dim intSYMB_BIT As Integer
            Dim intPos As Integer
            Dim intDoesOccur As Integer

            ' Builds, per bit length, the list of distinct bits of the typed text with their
            ' counts.
            For intSYMB_BIT = 1 To mintBIT_LEN_MAX

                mstrQQQ = ""


                intQQ = 0

                If lngLen >= intSYMB_BIT Then

                    For lngI = 1 To lngLen - intSYMB_BIT + 1

                        ' The appended NUL makes every entry b + 1 characters long, so entry k
                        ' starts at (k - 1) * (b + 1) + 1, and a search that ends in NUL can only
                        ' hit a whole entry.
                        Dim mstrSYMB As String = Mid(vstrTxt, lngI, intSYMB_BIT) & vbNullChar
                        intDoesOccur = InStr(mstrQQQ, mstrSYMB)

                        If intDoesOccur = 0 Then

                            intQQ = 1 + intQQ

                            ' mintMSFreq is a field, so the enlarged capacity carries over to
                            ' later calls.
                            If intQQ > mintMSFreq Then
                                mintMSFreq = mintMSFreq + 40
                                ReDim Preserve mintSFreq(mintBIT_LEN_MAX, mintMSFreq)
                                ReDim Preserve mintSFreqMatched(mintBIT_LEN_MAX, mintMSFreq)
                            End If

                            mstrQQQ = mstrQQQ & mstrSYMB
                            mintSFreq(intSYMB_BIT, intQQ) = 1              '  how often is this bit-symbol present ?
                            mintSFreqMatched(intSYMB_BIT, intQQ) = 0       '  sub-choice of variant found ?

                        Else

                            ' Turns a character position into an entry index: for b = 2 the third
                            ' entry starts at 7, and (7 + 2) / 3 = 3.
                            intDoesOccur = CInt((intDoesOccur + intSYMB_BIT) / (intSYMB_BIT + 1))
                            mintSFreq(intSYMB_BIT, intDoesOccur) = mintSFreq(intSYMB_BIT, intDoesOccur) + 1
                            mintSFreqMatched(intSYMB_BIT, intQQ) = 0

                        End If

                    Next lngI

                End If

                mstrTAB(intSYMB_BIT) = mstrQQQ
                mintMaxQQ(intSYMB_BIT) = intQQ

            Next intSYMB_BIT

            '-----------------------------------------------------------------------------------

            For intSYMB_BIT = 1 To mintBIT_LEN_MAX
                ' Match records are rebuilt from scratch on every call.
                mintInstrSp(intSYMB_BIT) = 0
            Next intSYMB_BIT

            '-----------------------------------------------------------------------------------

            '-  check for validity, wanted acc/caps, elimination of singular symbols.

            Dim lngMinElimInstr As Integer

            ' Ends up as the length of the longest normalized variant, which is the divisor of the
            ' length bonus in the score.
            lngMinElimInstr = 0

            For lngTJ = lngTJMin To lngTJMax

                Dim mstrTxtN As String = CheckSpace(aRights(lngTJ).mstrText, mblnShiftSensitive, mblnCS_Accents, vblnRateAccents, vblnRateCapitals)
                Dim lngTextLen As Integer = Len(mstrTxtN)


                aRights(lngTJ).meintUsage = clsSpellCheckVariant.menuUsage.MayBeUsed

                If lngTextLen > lngMinElimInstr Then lngMinElimInstr = lngTextLen


                For intSYMB_BIT = 1 To mintBIT_LEN_MAX

                    ' Records are appended in variant order, so this variant's range starts right
                    ' after those of the variants before it.
                    aRights(lngTJ).mintMatchMin(intSYMB_BIT) = mintInstrSp(intSYMB_BIT) + 1
                    aRights(lngTJ).mintMatchMax(intSYMB_BIT) = 0

                    If lngTextLen >= intSYMB_BIT Then

                        For lngI = 1 To lngTextLen - intSYMB_BIT + 1

                            ' No NUL is appended here; as long as the variant has no NUL, a hit
                            ' still lies inside one entry, because each entry's NUL separates it
                            ' from the next.
                            Dim mstrSYMB As String = Mid(mstrTxtN, lngI, intSYMB_BIT)
                            intDoesOccur = InStr(mstrTAB(intSYMB_BIT), mstrSYMB)

                            If intDoesOccur > 0 Then

                                intDoesOccur = CInt((intDoesOccur + intSYMB_BIT) / (intSYMB_BIT + 1))

                                ' Records a typed bit only once per variant. The first hit is its
                                ' first occurrence in the variant; variant indices start at 1
                                ' because a zero minimum exits early, so the initial 0 never
                                ' matches.
                                If mintSFreqMatched(intSYMB_BIT, intDoesOccur) <> lngTJ Then

                                    Dim lngIy As Integer = 1, lngIx As Integer = lngI

                                    ' Counts the bit's occurrences in the variant from the first
                                    ' one on, overlaps included: "aa" in "aaa" counts 2.
                                    Do
                                        lngIx = InStr(lngIx + 1, mstrTxtN, mstrSYMB)
                                        If lngIx > 0 Then lngIy = lngIy + 1
                                    Loop Until lngIx = 0

                                    mintInstrSp(intSYMB_BIT) = mintInstrSp(intSYMB_BIT) + 1

                                    If mintInstrSp(intSYMB_BIT) > mintMMatch Then
                                        mintMMatch = mintInstrSp(intSYMB_BIT) + 40
                                        ReDim Preserve mintMatchSequ(mintBIT_LEN_MAX, mintMMatch)
                                        ReDim Preserve mintMatchFreq(mintBIT_LEN_MAX, mintMMatch)
                                    End If

                                    mintMatchSequ(intSYMB_BIT, mintInstrSp(intSYMB_BIT)) = intDoesOccur
                                    mintMatchFreq(intSYMB_BIT, mintInstrSp(intSYMB_BIT)) = lngIy

                                    mintSFreqMatched(intSYMB_BIT, intDoesOccur) = lngTJ

                                    aRights(lngTJ).mintMatchMax(intSYMB_BIT) = mintInstrSp(intSYMB_BIT)

                                End If

                            End If

                        Next lngI

                    End If

                    ' A zero minimum flags an empty range; later loops test for a minimum above 0
                    ' before walking it.
                    If aRights(lngTJ).mintMatchMax(intSYMB_BIT) = 0 Then aRights(lngTJ).mintMatchMin(intSYMB_BIT) = 0

                Next intSYMB_BIT

            Next lngTJ

' Re-entered through GoTo after each chosen variant, so the remaining candidates are rescored
' against the reduced typed frequencies.
ALSO_KONK:

            Dim mintOK As Integer


            '-----------------------------------------------------------------------------------

            '-  initial values for .meintUsage, mshoScore, m.intUnMatched(intSYMB_BIT)

            Do

                ' Counts candidates still in MayBeUsed or NotUsed state; IsUsed and WasUsed
                ' variants are skipped below.
                mintOK = 0

                For lngTJ = lngTJMin To lngTJMax

                    Select Case aRights(lngTJ).meintUsage
                        Case clsSpellCheckVariant.menuUsage.MayBeUsed, clsSpellCheckVariant.menuUsage.NotUsed

                        Case Else : Continue For

                    End Select

                    mintOK = mintOK + 1

                    Dim iTextLen As Integer = Len(aRights(lngTJ).mstrText), mintPosSum As Integer = 0, intLenSum As Integer = 0

                    For intSYMB_BIT = 1 To mintBIT_LEN_MAX

                        ' Number of bit positions of this length: a 5-letter variant has 5, 4 and
                        ' 3.
                        Dim lngLenQQ As Integer = Len(aRights(lngTJ).mstrText) - intSYMB_BIT + 1
                        If lngLenQQ < 0 Then lngLenQQ = 0
                        lngILen = lngLenQQ

                        If aRights(lngTJ).mintMatchMin(intSYMB_BIT) > 0 Then

                            ' Starts from all positions and subtracts each matched bit's
                            ' occurrences in the variant. When the variant holds more of a bit
                            ' than the typed text still has (floored at 0), the excess is added
                            ' back: with 3 in the variant and 1 left, the net change is -1.
                            For lngI = aRights(lngTJ).mintMatchMin(intSYMB_BIT) To aRights(lngTJ).mintMatchMax(intSYMB_BIT)

                                lngILen = lngILen - mintMatchFreq(intSYMB_BIT, lngI)
                                intB = mintSFreq(intSYMB_BIT, mintMatchSequ(intSYMB_BIT, lngI))
                                If intB < 0 Then intB = 0

                                intB = mintMatchFreq(intSYMB_BIT, lngI) - intB
                                If intB > 0 Then lngILen = lngILen + intB

                            Next lngI

                        End If

                        If lngILen < 0 Then lngILen = 0

                        ' mintPosSum sums matched positions and intLenSum sums all positions over
                        ' the three lengths.
                        mintPosSum = mintPosSum + (lngLenQQ - lngILen)
                        intLenSum = intLenSum + lngLenQQ

                        aRights(lngTJ).mintUnMatched(intSYMB_BIT) = lngILen

                    Next intSYMB_BIT

                    ' With 12 positions and only 5 matched, 5 < 6 and the variant becomes NotUsed.
                    If mintPosSum < msngREQUIRED_QUOT * intLenSum Then
                        aRights(lngTJ).meintUsage = clsSpellCheckVariant.menuUsage.NotUsed
                    Else
                        aRights(lngTJ).meintUsage = clsSpellCheckVariant.menuUsage.MayBeUsed
                    End If

                    '-----------------------------------------------------------------
                    '-  the constant probability factor per unmatched len of a symbol
                    '   is here too high for Lat/Cyr, too small for Arab/Cinese...

                    If intLenSum <> 0 And lngMinElimInstr <> 0 Then
                        ' Percent matched plus the length bonus: 9 of 12 positions matched, length
                        ' 5 and longest 10 give 75 + 20 * 0.5 = 85, rounded by CShort.
                        aRights(lngTJ).mshoScore = CShort(mintPosSum / intLenSum * 100 + msngLEN_WEIGHT * (iTextLen / lngMinElimInstr))
                    Else
                        ' An empty variant, or all variants empty, scores -1 and can never be
                        ' picked.
                        aRights(lngTJ).mshoScore = -1
                    End If

                Next lngTJ

                Do

                    ' lngNumEqualOld is the best score so far and lngShoLenOld its index, with 0
                    ' meaning none; a variant is only picked once its score exceeds 0.
                    Dim lngNumEqualOld As Integer = 0, lngShoLenOld As Integer = 0

                    '-  set mblnUsed false for equal or significantly decreased and for shorter scores

                    For lngTJ = lngTJMin To lngTJMax

                        If aRights(lngTJ).meintUsage = clsSpellCheckVariant.menuUsage.MayBeUsed Then

                            If aRights(lngTJ).mshoScore >= lngNumEqualOld Or lngNumEqualOld = 0 Then

                                ' A strictly higher score takes the lead, while an equal score
                                ' wins only when its text is shorter than the current leader's.
                                If aRights(lngTJ).mshoScore > lngNumEqualOld Then
                                    lngShoLenOld = lngTJ
                                    lngNumEqualOld = aRights(lngTJ).mshoScore
                                Else
                                    If lngShoLenOld > 0 Then                            'thats a rare exeption only
                                        If Len(aRights(lngTJ).mstrText) < Len(aRights(lngShoLenOld).mstrText) Then
                                            lngShoLenOld = lngTJ
                                            lngNumEqualOld = aRights(lngTJ).mshoScore
                                        End If
                                    End If
                                End If

                            End If

                        End If

                    Next lngTJ

                    ' The chosen variant consumes its matched bits: their typed counts drop by its
                    ' occurrences, and -1 keeps them out of the x marking later.
                    If lngShoLenOld > 0 Then
                        If aRights(lngShoLenOld).meintUsage = clsSpellCheckVariant.menuUsage.MayBeUsed Then

                            For intSYMB_BIT = 1 To mintBIT_LEN_MAX

                                If aRights(lngShoLenOld).mintMatchMin(intSYMB_BIT) > 0 Then

                                    For lngI = aRights(lngShoLenOld).mintMatchMin(intSYMB_BIT) To aRights(lngShoLenOld).mintMatchMax(intSYMB_BIT)
                                        intB = mintMatchSequ(intSYMB_BIT, lngI)
                                        mintSFreq(intSYMB_BIT, intB) = mintSFreq(intSYMB_BIT, intB) - mintMatchFreq(intSYMB_BIT, lngI)
                                        mintSFreqMatched(intSYMB_BIT, intB) = -1            'elim possibility

                                    Next lngI

                                End If

                            Next intSYMB_BIT

                            ' Whenever candidates remain, scoring restarts at ALSO_KONK with the
                            ' reduced counts; otherwise the results are collected.
                            aRights(lngShoLenOld).meintUsage = clsSpellCheckVariant.menuUsage.IsUsed
                            mintOK = mintOK - 1

                            If mintOK > 0 Then GoTo ALSO_KONK

                        End If
                    End If

                    '-----------------------------------------------------------------------------------

                    '-  output of results. if Score > 0 exists then select * which are > 0

                    Dim sbTextUsed As New StringBuilder : sbTextUsed.Append(CChar(vbNullChar))
                    ' rstrTextUsed becomes the chosen texts, each preceded and followed by NUL, as
                    ' in NUL house NUL mouse NUL; with none chosen it is a single NUL.
                    intUSED = 0

                    For lngTJ = lngTJMin To lngTJMax

                        If aRights(lngTJ).meintUsage = clsSpellCheckVariant.menuUsage.IsUsed Then
                            intUSED = intUSED + 1
                            sbTextUsed.Append(aRights(lngTJ).mstrText)
                            sbTextUsed.Append(CChar(vbNullChar))
                        End If

                    Next lngTJ

                    rstrTextUsed = sbTextUsed.ToString()

                    ' When nothing was chosen, all variants become MayBeUsed again, including
                    ' those that failed the half-match rule, and selection repeats if any has a
                    ' positive score.
                    If intUSED = 0 Then

                        Dim mblnMoreToCome As Boolean = False

                        For lngTJ = lngTJMin To lngTJMax

                            aRights(lngTJ).meintUsage = clsSpellCheckVariant.menuUsage.MayBeUsed
                            If aRights(lngTJ).mshoScore > 0 Then mblnMoreToCome = True

                        Next lngTJ

                        If mblnMoreToCome Then Continue Do

                    End If

                    Exit Do

                Loop

                ' The outer loop runs once; repeats happen through ALSO_KONK and through Continue
                ' Do in the inner loop.
                Exit Do

            Loop

            '-----------------------------------------------------------------------------------

            '-----------------------------------------------------------------------------------
            '-  check textlen part

            msngPart = 0

            Dim mblnPunctFound As Boolean
            Dim lngB As Integer

            ' Per bit length, computes how much of the typed text and of the chosen variants
            ' failed to match.
            For intSYMB_BIT = 1 To mintBIT_LEN_MAX

                Dim intPart As Integer
                Dim mintQ1 As Integer

                mintQ(intSYMB_BIT) = 0
                ' lngILen starts as the number of typed bit positions; the chosen variants'
                ' positions are added below.
                intPart = 0 : mintQ1 = 0 : lngILen = lngLen - intSYMB_BIT + 1

                If mintMaxQQ(intSYMB_BIT) > 0 Then

                    For lngI = 1 To mintMaxQQ(intSYMB_BIT)

                        '-  TextLen and position

                        If mintSFreq(intSYMB_BIT, lngI) > 0 Then

                            mblnPunctFound = False

                            ' Extracts entry k: for b = 2 and k = 3 it starts at 3 * 3 - 2 = 7.
                            mstrQQQ = Mid(mstrTAB(intSYMB_BIT), lngI * (intSYMB_BIT + 1) - intSYMB_BIT, intSYMB_BIT)

                            'Schritt: ersatzloses Entfernen der SYMB, die Mischung von 
                            'SchriftSatzZeichen(übers dortige dPunctuation) mit und ohne Akzente enthalten.

                            For lngB = 1 To Len(mstrQQQ)

                                If (InStr((mstrPUNCTUATION), Mid(mstrQQQ, lngB, 1))) > 0 Then
                                    mblnPunctFound = True
                                    Exit For
                                End If

                            Next lngB

                            If mblnPunctFound Then

                                ' Bits containing punctuation are tallied separately, because
                                ' separators between several answers are not errors.
                                mintQ1 = mintQ1 + Math.Abs(mintSFreq(intSYMB_BIT, lngI))

                            ElseIf mintSFreqMatched(intSYMB_BIT, lngI) >= 0 Then

                                ' Marks each occurrence of a leftover, unconsumed bit with x, but
                                ' only where the span is still entirely blank.
                                Dim mintStart As Integer = 0
                                Do

                                    mintStart = InStr(mintStart + 1, vstrTxt, mstrQQQ)

                                    If mintStart > 0 Then
                                        If Trim(Mid(mstrRESULT, mintStart, Len(mstrQQQ))) = "" Then
                                            Mid(mstrRESULT, mintStart, Len(mstrQQQ)) = New String(CChar("x"), Len(mstrQQQ))
                                        End If
                                    End If

                                Loop Until mintStart = 0

                            End If

                        End If

                        ' Abs counts over-consumption by chosen variants as mismatch too.
                        intPart = intPart + Math.Abs(mintSFreq(intSYMB_BIT, lngI))

                    Next lngI

                End If

                ' MinMaxInt gets 0 and (intUSED - 1) * (1 + b) as limits; with 3 chosen variants
                ' and b = 2 up to 6 punctuation bits are forgiven, and a single choice forgives
                ' none.
                mintQ1 = MinMaxInt(mintQ1, 0, (intUSED - 1) * (1 + intSYMB_BIT))
                intPart = intPart - mintQ1
                If intPart < 0 Then intPart = 0

                ' The denominator adds the chosen variants' positions and the numerator their
                ' unmatched counts, so both missing and extra characters lower the score.
                For lngTJ = lngTJMin To lngTJMax

                    If aRights(lngTJ).meintUsage = clsSpellCheckVariant.menuUsage.IsUsed Then

                        lngILen = lngILen + (Len(aRights(lngTJ).mstrText) - intSYMB_BIT + 1)
                        intPart = intPart + aRights(lngTJ).mintUnMatched(intSYMB_BIT)

                    End If

                Next lngTJ

                Dim msngSec As Single

                ' For b = 1, a 5-character text and one 5-character variant give lngILen 10; with
                ' 1 leftover and 1 unmatched, intPart is 2 and the score is 80.
                If lngILen > 0 Then
                    msngSec = MinMaxSng(CSng(100.0# - CDbl(intPart) / CDbl(lngILen) * 100.0#), 0, 100)
                ElseIf intSYMB_BIT = 1 Then
                    msngSec = 100
                Else
                    msngSec = mintQ(intSYMB_BIT - 1)
                End If

                msngPart = msngPart + (msngWEIGHT(intSYMB_BIT) * msngSec)
                mintQ(intSYMB_BIT) = CInt(msngSec)

            Next intSYMB_BIT

            '-----------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------
            '-  if mshoScore remains, the first variant in a row is added with its additional symbols

            intPos = 1
            ' Walks the typed text from position 1. At each position it consumes the longest used
            ' variant that matches there and ends at the text end or at punctuation.
            Do

                ' mintNr and mintLenMax hold the longest used variant that matches here and ends
                ' at a boundary; lngIYmax is the longest match regardless of boundary.
                Dim mintNr As Integer = 0, mintLenMax As Integer = 0, lngIYmax As Integer = 0

                For lngTJ = lngTJMin To lngTJMax

                    If aRights(lngTJ).meintUsage = clsSpellCheckVariant.menuUsage.IsUsed Then

                        lngILen = Len(aRights(lngTJ).mstrText)

                        ' Mid returns a shorter string near the end of the text, so a variant
                        ' running past the end cannot match.
                        If Mid(vstrTxt, intPos, lngILen) = CheckSpace(aRights(lngTJ).mstrText, mblnShiftSensitive, mblnCS_Accents, vblnRateAccents, vblnRateCapitals) Then
                            If lngILen > lngIYmax Then lngIYmax = lngILen
                            If (intPos + lngILen > lngLen) Or (InStr(mstrPUNCTUATION, Mid(vstrTxt, intPos + lngILen, 1)) > 0) Then        '  at punctuation
                                If lngILen > mintLenMax Then
                                    mintNr = lngTJ
                                    mintLenMax = lngILen
                                End If
                            End If
                        End If

                    End If

                Next lngTJ

                If mintNr > 0 Then

                    intPos = intPos + mintLenMax
                    ' WasUsed keeps the variant from being consumed twice and still counts it as
                    ' chosen in the group step.
                    aRights(mintNr).meintUsage = clsSpellCheckVariant.menuUsage.WasUsed
                    If intPos <= lngLen Then                   'skip further punctuation
                        ' A run of punctuation between answers is skipped as a whole.
                        Do While intPos <= lngLen And InStr(mstrPUNCTUATION, Mid(vstrTxt, intPos, 1)) > 0
                            intPos = intPos + 1
                        Loop
                    End If

                Else

                    ' No boundary-aligned variant fits, so the first mismatch is located: the
                    ' longest prefix shared with any used variant, or the longest full match if
                    ' that is longer.
                    Dim mblnEqualFound As Boolean
                    Dim lngLenQQ As Integer = 0

                    Do
                        mblnEqualFound = False : lngLenQQ = lngLenQQ + 1
                        If intPos + lngLenQQ - 1 > lngLen Then Exit Do

                        Dim mstrYPiece As String = Mid(vstrTxt, intPos, lngLenQQ)

                        For lngTJ = lngTJMin To lngTJMax

                            If aRights(lngTJ).meintUsage = clsSpellCheckVariant.menuUsage.IsUsed Then

                                If Left(CheckSpace(aRights(lngTJ).mstrText, mblnShiftSensitive, mblnCS_Accents, vblnRateAccents, vblnRateCapitals), lngLenQQ) = mstrYPiece Then
                                    mblnEqualFound = True
                                    Exit For
                                End If

                            End If

                        Next lngTJ

                    Loop While mblnEqualFound

                    ' The search loop overshoots by one character.
                    lngLenQQ = lngLenQQ - 1

                    intPos = intPos + MaxInt(lngLenQQ, lngIYmax)

                    If intPos > 0 And intPos <= Len(mstrRESULT) Then

                        ' Clears every earlier mark, including the x marks from the coverage step,
                        ' so only the first mismatch remains flagged.
                        If intPos > 1 Then Mid(mstrRESULT, 1, intPos - 1) = Space(intPos - 1) 'clear the whole before spaces
                        Mid(mstrRESULT, intPos, 1) = "x"                                               'a first symbol's unmatched

                    End If

                    ' Reaching past the end means the text stopped inside a variant, so an x is
                    ' appended to show the missing part.
                    If intPos > Len(mstrRESULT) Then
                        mstrRESULT = mstrRESULT & "x"
                    End If

                    ' Only the first mismatch is marked; when the whole text is consumed instead,
                    ' the coverage marks remain.
                    Exit Do

                End If

            Loop While intPos <= lngLen

            vIFillIn.mstrSpChMark = mstrRESULT

            ' Without partial rating, the score is scaled by the share of groups that got a chosen
            ' variant.
            If Not vblnRatePart Then

                Dim intMaxGroup As Integer = 0
                For lngTJ = lngTJMin To lngTJMax
                    intMaxGroup = MaxInt(intMaxGroup, aRights(lngTJ).mintGroup)
                Next lngTJ

                If intMaxGroup > 0 Then

                    ' Indexed by group number; group 0 is never counted, and numbers in 1 to max
                    ' without a variant count as unmatched.
                    Dim mblnMatchChoist(intMaxGroup) As Boolean
                    Dim mblnFromCommand(intMaxGroup) As Boolean


                    For lngTJ = lngTJMin To lngTJMax

                        With aRights(lngTJ)

                            Select Case .meintUsage

                                Case clsSpellCheckVariant.menuUsage.IsUsed, clsSpellCheckVariant.menuUsage.WasUsed
                                    mblnMatchChoist(.mintGroup) = True

                            End Select

                            If .mblnFromExternalEntry Then mblnFromCommand(.mintGroup) = True

                        End With

                    Next lngTJ

                    Dim mintChoistNr As Integer = 0
                    Dim mintMatchChoist As Integer = 0

                    Dim lngNrA As Integer
                    For lngNrA = 1 To intMaxGroup

                        ' Groups holding an externally entered variant are left out of both
                        ' counts.
                        If mblnFromCommand(lngNrA) = False Then

                            mintChoistNr = mintChoistNr + 1

                            If mblnMatchChoist(lngNrA) Then mintMatchChoist = mintMatchChoist + 1

                        End If

                    Next lngNrA

                    ' With 4 groups, one of them external, and 2 of the other 3 matched, the score
                    ' is multiplied by 2/3.
                    If mintChoistNr > 0 And mintMatchChoist < mintChoistNr Then
                        msngPart = msngPart * CSng(mintMatchChoist / mintChoistNr)
                    End If


                End If

            End If


            Return msngPart

        Catch ex As Exception

            ' The error goes to ErrorMsg at level High, the mark is cleared and -1 is returned.
            ErrorMsg(genuErrorLevel.High, ex, "", "")

            vIFillIn.mstrSpChMark = ""

            Return -1

        End Try

    End Function

#End Region

    ''' <summary>
    ''' Normalizes text for comparison: no-break spaces (ChrW(160)) become spaces, accents are
    ''' folded unless either accent flag is set, and letters are lowercased unless either capital
    ''' flag is set.
    ''' </summary>
    Private Shared Function CheckSpace(ByVal vstrIText As String, _
                    ByVal vblnMustRateCapitals As Boolean, _
                    ByVal vblnMustRateAccents As Boolean, _
                    ByVal vblnRateAccents As Boolean, _
                    ByVal vblnRateCapitals As Boolean) As String

        'A S C I    characterset convert

        CheckSpace = SReplace(vstrIText, ChrW(160), " ", False)

        If vblnRateAccents = False And vblnMustRateAccents = False Then
            Dim lngJ As Integer, lngI As Integer
            ' Each character is replaced by exactly one character, so the length never changes
            ' while the loop runs.
            Do While lngJ < Len(CheckSpace)
                lngJ = lngJ + 1
                lngI = InStr(mstrACCENTS_A, Mid(CheckSpace, lngJ, 1))
                If lngI > 0 Then CheckSpace = Left(CheckSpace, lngJ - 1) & Mid(mstrACCENTS_B, lngI, 1) & Mid(CheckSpace, lngJ + 1)
            Loop
        End If

        If vblnRateCapitals = False And vblnMustRateCapitals = False Then
            CheckSpace = LCase(CheckSpace)
        End If


    End Function

End Class
