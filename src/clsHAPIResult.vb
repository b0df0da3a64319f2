''' <summary>
''' Collects one recognition result: words and phonemes appended in order into growable 1-based
''' arrays, an optional wave file, an overall score and a highlighted phoneme range. Callers fill it
''' with AddWord and AddPhon, and can then raise spatium scores with ImproveSpatiumResults and
''' average all scores with CalcTotalQual. Paint draws each phoneme as a band colored by its score
''' and stores the band's pixel span on the phoneme. PicMouseDown uses those spans to map a click
''' back to a phoneme range and its millisecond bounds. Clear resets the counts and the highlight
''' and releases the wave file.
''' </summary>
Friend Class clsHAPIResult

    ''' <summary>
    ''' Wave file owned by the result. ClearWavFile closes and releases it, Dispose only releases
    ''' it, and both then set it to Nothing.
    ''' </summary>
    Friend mWavFile As clsWavFile

    Friend mWord() As clsHAPIResultWord                  'List of all outputted words in order
    Private mintNWord As Integer                        'Number of words	
    Private mintMWord As Integer                        'Max number of words in array

    Friend mPhon() As clsHAPIResultPhon                  'List of all outputted syllables in order
    Private mintNPhon As Integer                        'Number of syllables
    Private mintMPhon As Integer                        'Max number of syllables in array

    ''' <summary>
    ''' Rounded average of the phoneme scores set by CalcTotalQual, or -1 when there are no
    ''' phonemes.
    ''' </summary>
    Friend mshoTotalQual As Short
    Friend mstrText As String

    ''' <summary>
    ''' Indices from 1 of the first and last phoneme to draw darker. PicMouseDown sets them,
    ''' InvertOff sets both to -1, and Paint ignores them unless both lie in 1..PhonCount.
    ''' </summary>
    Private mintInvertPhonMin As Integer
    Private mintInvertPhonMax As Integer

    ''' <summary>
    ''' Shared by all instances. Paint sets its Font and Text before every measurement or draw
    ''' because these settings persist from one call to the next.
    ''' </summary>
    Private Shared mTextRenderer As New clsTextRenderer(1, 1)

    Friend Sub ImproveSpatiumResults()

        ' - Not much, because it's not reasonable to think of a phoneme that creates sound but isn't indicated/heard
        ' - But it is easy to believe that HAPI isn't always detecting phonemes correctly, when the transition to 
        '   a spatium is gradual
        ' - Also, I consider it a correct interpretation that most of the time the first spatium includes a part of the word, 
        '   while the last spatium is outside of it (see Dictionary -> buffer problem). If HAPI interpretes the first letter
        '   as a neighbouring phoneme, HAPI results mark the first letter spatium negatively -> it doesn't make sense to me.
        ' - So I criticise this behaviour and improve it.

        Dim lintC As Integer
        Dim lintI As Integer
        Dim lHAPIWord As clsHAPIResultWord
        Dim lHAPIPhon As clsHAPIResultPhon
        Dim lshoMean As Short

        ' Works from each word's phoneme range. Words added through the two-argument AddWord have
        ' both bounds at -1, so the check below skips them.
        For lintI = 1 To mintNWord
            lHAPIWord = mWord(lintI)
            ' Only words with three or more phonemes have inner phonemes. The first and last
            ' phoneme of a word are never changed, so both neighbours read below lie inside the
            ' word.
            If lHAPIWord.mintPhonMin + 2 <= lHAPIWord.mintPhonMax Then
                For lintC = lHAPIWord.mintPhonMin + 1 To lHAPIWord.mintPhonMax - 1
                    lHAPIPhon = mPhon(lintC)
                    If lHAPIPhon.IsHAPIPhonSpatium Then
                        ' A spatium score is only raised, never lowered, to the integer mean of
                        ' its neighbours; e.g. neighbours 70 and 85 give 77, so a spatium scored
                        ' 40 becomes 77 and one scored 90 stays 90.
                        lshoMean = CShort((mPhon(lintC - 1).mshoQual + mPhon(lintC + 1).mshoQual) \ 2)
                        If lHAPIPhon.mshoQual < lshoMean Then
                            lHAPIPhon.mshoQual = lshoMean
                        End If
                    End If
                Next lintC
            End If
        Next lintI

    End Sub

#Region " Destructors "

    ''' <summary>
    ''' Only the counts are reset; the arrays keep their capacity, and later adds overwrite the old
    ''' objects.
    ''' </summary>
    Friend Sub Clear()

        ClearWord()
        ClearPhon()
        InvertOff()
        ClearWavFile()

    End Sub

    Friend Sub ClearWord()

        mintNWord = 0

    End Sub

    Friend Sub ClearPhon()

        mintNPhon = 0

    End Sub

    Friend Sub ClearWavFile()

        If Not mWavFile Is Nothing Then
            ' Closed before it is disposed; Dispose below releases it without the Close.
            mWavFile.Close()
            mWavFile.Dispose(True)
            mWavFile = Nothing
        End If

    End Sub

    Friend Sub Dispose()

        If Not mWavFile Is Nothing Then
            mWavFile.Dispose(True)
            mWavFile = Nothing
        End If

    End Sub

#End Region  'Destructors
#Region " Properties "

    Friend ReadOnly Property NothingRecognized() As Boolean
        Get
            ' Depends on the phoneme count alone, so words added without phonemes still count as
            ' nothing recognized.
            Return mintNPhon = 0
        End Get
    End Property

    Friend ReadOnly Property WordCount() As Integer
        Get
            Return mintNWord
        End Get
    End Property

    Friend ReadOnly Property PhonCount() As Integer
        Get
            Return mintNPhon
        End Get
    End Property

    Friend Function VPhonIDOfWord(ByVal vintIWord As Integer) As Integer
        ' Returns 0 both for an out-of-range index and for a word added through the two-argument
        ' AddWord.
        If vintIWord > 0 And vintIWord <= mintNWord Then
            Return mWord(vintIWord).mintIVPhon
        Else
            Return 0
        End If
    End Function

#End Region  'Properties
#Region " Methodes without specific results "

    Friend Sub AddWord(ByVal vstrText As String, ByVal vshoQual As Short)

        'Save info about a recognized word

        mintNWord += 1
        ' The capacity is kept one above the count and grows by one each time a new maximum is
        ' reached; e.g. the first word into an empty list allocates indices 0..2 and goes in slot
        ' 1.
        If mintNWord + 1 > mintMWord Then
            mintMWord = mintNWord + 1
            ReDim Preserve mWord(mintMWord)
        End If

        mWord(mintNWord) = New clsHAPIResultWord(vstrText, vshoQual)

    End Sub

    Friend Sub AddWord(ByVal vstrText As String, ByVal vintIVPhon As Integer, ByVal vintIWord As Integer, ByVal vintVar As Integer, ByVal vshoQual As Short, ByVal vintMSecMin As Integer, ByVal vintMSecMax As Integer, ByVal vintPhonMin As Integer, ByVal vintPhonMax As Integer)

        'Save info about a recognized word

        mintNWord += 1
        If mintNWord + 1 > mintMWord Then
            mintMWord = mintNWord + 1
            ReDim Preserve mWord(mintMWord)
        End If

        mWord(mintNWord) = New clsHAPIResultWord(vstrText, vintIVPhon, vintIWord, vintVar, vshoQual, vintMSecMin, vintMSecMax, vintPhonMin, vintPhonMax)

    End Sub

    Friend Sub AddPhon(ByVal vstrPhonHAPI As String, ByVal vstrPhonIPA As String, ByVal vstrPhonSimplified As String, ByVal vshoQual As Short, ByVal vintMSecMin As Integer, ByVal vintMSecMax As Integer, ByVal vintWord As Integer)

        'Save info about a recognized syllable

        mintNPhon += 1
        ' Grows the same way as the word array. Slot 0 stays unused, and phonemes are always read
        ' from index 1.
        If mintNPhon + 1 > mintMPhon Then
            mintMPhon = mintNPhon + 1
            ReDim Preserve mPhon(mintMPhon)
        End If

        mPhon(mintNPhon) = New clsHAPIResultPhon(vstrPhonHAPI, vstrPhonIPA, vstrPhonSimplified, vshoQual, vintMSecMin, vintMSecMax, vintWord)

    End Sub

    Friend Sub CalcTotalQual()

        ' Calculates the total rating, based on all ratings of a phoneme

        Dim lintC As Integer
        Dim lintI As Integer

        'If no phoneme was recognized
        If mintNPhon = 0 Then
            mshoTotalQual = -1

            'If phonemes were recognized
        Else
            'For every phoneme
            For lintI = 1 To mintNPhon
                ' The sum is kept in an Integer, so it can exceed the Short range before division.
                lintC += mPhon(lintI).mshoQual
            Next lintI
            ' The / operator gives a Double, and CShort rounds it to the nearest value (an exact
            ' .5 goes to the even number); e.g. scores 70, 75, 80 and 76 sum to 301, and 301/4 =
            ' 75.25 becomes 75.
            mshoTotalQual = CShort(lintC / mintNPhon)
        End If

    End Sub

    Friend Sub InvertOff()
        ' -1 marks no highlight; Paint treats any index outside 1..PhonCount the same way.
        mintInvertPhonMin = -1
        mintInvertPhonMax = -1
    End Sub

#End Region  'Methodes without specific results
#Region " Methodes with specific results "

    '*** Methodes calculating times ***************************************************************

    Friend ReadOnly Property Duration() As Single
        Get

            ' The duration of the speech in seconds

            Dim llngMSecMin As Integer
            Dim llngMSecMax As Integer

            If mintNPhon = 0 Then
                Return 0

            Else
                ' Runs from the first phoneme's start to the last phoneme's end, so it relies on
                ' phonemes being added in time order; e.g. 250 ms and 1750 ms give 1.5 seconds.
                llngMSecMin = mPhon(1).mintMSecMin
                llngMSecMax = mPhon(mintNPhon).mintMSecMax
                Return CSng((llngMSecMax - llngMSecMin) / 1000)
            End If

        End Get
    End Property

    Friend ReadOnly Property FileTimeMin_sec(Optional ByVal vsngErrorVal As Single = -1) As Single
        Get

            ' The start time of the first recognized phoneme in seconds

            If mintNPhon = 0 Then
                ' The caller chooses what an empty result returns; the default is -1.
                Return vsngErrorVal
            Else
                Return CSng(mPhon(1).mintMSecMin / 1000)
            End If

        End Get
    End Property

    Friend ReadOnly Property FileTimeMax_sec(Optional ByVal vsngErrorVal As Single = -1) As Single
        Get

            ' The end time of the last recognized phoneme in seconds

            If mintNPhon = 0 Then
                Return vsngErrorVal
            Else
                Return CSng(mPhon(mintNPhon).mintMSecMax / 1000)
            End If

        End Get
    End Property

    '*** Painting methodes *************************************************************************

    Friend Sub Paint(ByVal g As Graphics, ByVal pic As PictureBox, ByVal vblnPaintOscillation As Boolean, Optional ByVal vSpeechMatch As clsSpeechMatch = Nothing)

        Dim lWavPaintArgs As clsWavPaintArgs
        ' Builds paint arguments from the picture box, this result and its wave file. It then
        ' paints with clearing allowed, random oscillation off and scores shown, and disposes the
        ' arguments afterwards.
        lWavPaintArgs = New clsWavPaintArgs(pic, True, 0, 0, mWavFile, Me, 0)
        Paint(g, lWavPaintArgs, vblnPaintOscillation, True, False, True, vSpeechMatch)
        lWavPaintArgs.Dispose()

    End Sub

    Friend Sub Paint(ByVal g As Graphics, ByVal vArgs As clsWavPaintArgs, Optional ByVal vblnPaintOscillation As Boolean = False, Optional ByVal vblnAllowClear As Boolean = True, Optional ByVal vblnPaintRandomOscillation As Boolean = False, Optional ByVal vblnPaintResults As Boolean = True, Optional ByVal vSpeechMatch As clsSpeechMatch = Nothing)

        Dim lblnInvert As Boolean
        Dim lblnPaintSpatiumSeparatingLine As Boolean
        Dim lbrBackground As SolidBrush
        Dim lbrFore As SolidBrush
        Dim lbrTempA As SolidBrush
        Dim lcolCol As Color
        ' Both fonts are disposed in the Finally block, so they are released on the early exit and
        ' after an error too.
        Dim lFontF As Font = NewSecureFont("Arial", 8, FontStyle.Bold)
        Dim lFontL As Font = NewSecureFont("Arial", 8, FontStyle.Regular)
        ' The arrays run 0..6, but only slots 1 to 6 are filled. lintI ends at 6, so the limit
        ' loop checks the pairs (1,2) through (5,6).
        Dim lintLimCol(6) As Integer
        Dim lColors(6) As Color
        Dim lintC As Integer
        Dim lintI As Integer
        Dim lintILim As Integer
        Dim lintIPhon As Integer
        Dim lintLng As Integer
        Dim lintPaintPhonInvertXMin As Integer
        Dim lintPaintPhonInvertXMax As Integer
        Dim lintTextPx_YMin As Integer
        Dim lintTextPx_YMax As Integer
        Dim lintY As Integer
        Dim lintPx_XMin As Integer
        Dim lintPx_XMax As Integer
        Dim lshoQual As Short
        Dim lsngPart As Single
        Dim lsngYOld As Double
        Dim pn_1 As Pen
        Dim pn_2 As Pen
        Dim lHAPIPhon As clsHAPIResultPhon

        Dim lblnInvertStat As Boolean
        Dim llngLeftColor As Color
        Dim llngRightColor As Color
        Dim lsngPhase As Double
        Dim lsngY As Double

        Try

            'Save default limit colors
            lintI = 0
            lintI += 1
            lintLimCol(lintI) = 0
            lColors(lintI) = gColors(clsColors.menuType.HAPIRate_5)
            lintI += 1
            lintLimCol(lintI) = 40
            lColors(lintI) = gColors(clsColors.menuType.HAPIRate_4)
            lintI += 1
            lintLimCol(lintI) = 60
            lColors(lintI) = gColors(clsColors.menuType.HAPIRate_3)
            lintI += 1
            lintLimCol(lintI) = 80
            lColors(lintI) = gColors(clsColors.menuType.HAPIRate_2)
            lintI += 1
            lintLimCol(lintI) = 90
            lColors(lintI) = gColors(clsColors.menuType.HAPIRate_1)
            lintI += 1
            lintLimCol(lintI) = 100
            lColors(lintI) = gColors(clsColors.menuType.HAPIRate_1)

            'Align inversion
            lblnInvert = (mintInvertPhonMin > 0) And (mintInvertPhonMin <= mintNPhon) And (mintInvertPhonMax > 0) And (mintInvertPhonMax <= mintNPhon)
            ' The pixel range comes from the spans stored by the previous Paint, because this pass
            ' overwrites them only further down.
            If lblnInvert Then
                lintPaintPhonInvertXMin = mPhon(mintInvertPhonMin).mintXMin_px
                lintPaintPhonInvertXMax = mPhon(mintInvertPhonMax).mintXMax_px
            Else
                lintPaintPhonInvertXMin = -1
                lintPaintPhonInvertXMax = -1
            End If

            'Clear background on picture box
            If vblnAllowClear Then
                g.Clear(gColors(clsColors.menuType.HAPI))
            Else
                ' Without clearing, only the paint area of the arguments is filled, and the rest
                ' of the surface is left as it was.
                Using lbrClear As New SolidBrush(gColors(clsColors.menuType.HAPI))
                    g.FillRectangle(lbrClear, vArgs.PaintXMin_px, vArgs.PaintYMin_px, vArgs.PaintWidth_px, vArgs.PaintHeight_px)
                End Using
            End If

            'If no valid speech detected
            If mintNPhon < 1 Then

                'Print text -> error message
                Using lFontErr As Font = NewSecureFont("Arial", 10, FontStyle.Bold)
                    mTextRenderer.Font = lFontErr
                    mTextRenderer.Text = Ty("Der erwartete Text wurde nicht erkannt.§04573§")
                    ' The message is centered vertically in the canvas height and horizontally in
                    ' the canvas width, offset by the start of the paint area.
                    mTextRenderer.DrawText(g, vArgs.PaintXMin_px + ((vArgs.CanvasWidth_px - mTextRenderer.Width()) \ 2), (vArgs.CanvasHeight_px - mTextRenderer.Height()) \ 2, gColors(clsColors.menuType.HAPITextErr))
                End Using
                Exit Sub

            End If

            '----- Align min and max test heights and set limit colors -----

            'Find text boundaries
            mTextRenderer.Font = lFontF
            ' The band lies between one caption line at the top and one score line at the bottom.
            ' "a" and "1%" are measured only to get those two heights.
            lintTextPx_YMin = vArgs.PaintYMin_px + mTextRenderer.Height("a") + 2
            lintTextPx_YMax = vArgs.PaintYMax_px - Pix(1) - mTextRenderer.Height("1%") - 2
            ' On a very short area the band collapses to one row instead of inverting.
            If lintTextPx_YMin > lintTextPx_YMax Then lintTextPx_YMax = lintTextPx_YMin
            lintY = CInt((lintTextPx_YMin + lintTextPx_YMax) / 2)
            lintLng = CInt((lintTextPx_YMax - lintTextPx_YMin) / 2) - 1

            'Set limit colors
            For lintIPhon = 1 To mintNPhon

                ' This first pass only assigns each phoneme its color. The second pass can then
                ' blend with either neighbour's color, whichever order the phonemes are visited
                ' in.
                lHAPIPhon = mPhon(lintIPhon)

                If vblnPaintResults Then
                    'Calculate score
                    lshoQual = MinMaxSho(lHAPIPhon.mshoQual, 0, 100)
                Else
                    'Set Score to 100 if no results exist, to mark a syllable only because of it's presence, and not because of a rating 
                    lshoQual = 100
                End If

                ' Uses the first limit pair that contains the score, so a score exactly on a limit
                ' takes the lower pair. A score of 70 lies between 60 and 80 at fraction
                ' (70-60)/(80-60) = 0.5, which gives the color halfway between HAPIRate_3 and
                ' HAPIRate_2.
                For lintILim = 1 To lintI - 1
                    If lshoQual >= lintLimCol(lintILim) And lshoQual <= lintLimCol(lintILim + 1) Then
                        lcolCol = clsColors.ColTransition(lColors(lintILim), lColors(lintILim + 1), (lshoQual - lintLimCol(lintILim)) / (lintLimCol(lintILim + 1) - lintLimCol(lintILim)))
                        Exit For
                    End If
                Next lintILim
                ' The score is clamped to 0..100 when results are shown, so one of the pairs
                ' always matches.
                lHAPIPhon.mcolQualCol = lcolCol

            Next lintIPhon

            '----- Paint all syllables -----

            lsngYOld = 0

            ' pn_1 draws the random oscillation, and both pens are passed to PaintOscillation
            ' before they are disposed at the end.
            pn_1 = New Pen(gColors(clsColors.menuType.HAPIGraph))
            pn_2 = New Pen(DarkerColor(gColors(clsColors.menuType.HAPIGraph)))

            ' Brush in the background color, used for the one-pixel start and end marks of each
            ' phoneme.
            lbrFore = New SolidBrush(gColors(clsColors.menuType.HAPI))

            'For every syllable
            For lintIPhon = 1 To mintNPhon

                lHAPIPhon = mPhon(lintIPhon)

                If vblnPaintResults Then
                    'Calculate score
                    lshoQual = MinMaxSho(lHAPIPhon.mshoQual, 0, 100)
                Else
                    'Set Score to 100 if no results exist, to mark a syllable only because of it's presence, and not because of a rating 
                    lshoQual = 100
                End If

                ' The pixel span comes from the phoneme's millisecond times and is stored on the
                ' phoneme. The next Paint's highlight and PicMouseDown both rely on it.
                lintPx_XMin = vArgs.PaintXOfFileTime(lHAPIPhon.mintMSecMin / 1000, vSpeechMatch)
                lintPx_XMax = vArgs.PaintXOfFileTime(lHAPIPhon.mintMSecMax / 1000, vSpeechMatch)

                ' A phoneme is darkened only if its whole span lies inside the highlighted pixel
                ' range.
                lblnInvertStat = lblnInvert And lintPx_XMin >= lintPaintPhonInvertXMin And lintPx_XMax <= lintPaintPhonInvertXMax

                lHAPIPhon.mintXMin_px = lintPx_XMin
                lHAPIPhon.mintXMax_px = lintPx_XMax

                If lblnInvertStat Then
                    lbrTempA = New SolidBrush(DarkerColor(lHAPIPhon.mcolQualCol))
                Else
                    lbrTempA = New SolidBrush(lHAPIPhon.mcolQualCol)
                End If

                'Find previous and next phoneme colours
                llngLeftColor = mPhon(MaxInt(lintIPhon - 1, 1)).mcolQualCol
                ' The index is clamped to 1..PhonCount, so the first and last phonemes use their
                ' own color for the missing neighbour.
                llngRightColor = mPhon(MinInt(lintIPhon + 1, mintNPhon)).mcolQualCol

                'Paint syllable
                For lintC = lintPx_XMin To lintPx_XMax

                    'Set Part
                    If lintPx_XMax > lintPx_XMin Then
                        ' lsngPart is the column's position within the phoneme, from 0 at its
                        ' start to 1 at its end. A zero-width phoneme uses 0.5, which gives the
                        ' flat middle color.
                        lsngPart = (lintC - lintPx_XMin) / (lintPx_XMax - lintPx_XMin)
                    Else
                        lsngPart = 0.5
                    End If

                    ' The outer thirds blend toward the neighbours and the middle third is flat.
                    ' On the left the factor runs 0.5 to 1 toward this phoneme's own color, and on
                    ' the right it runs 0 to 0.5 toward the right neighbour's color. This makes
                    ' adjacent phonemes meet in the same half-way color; e.g. lsngPart 0.2 gives
                    ' 0.8 and 0.9 gives 0.35.
                    Select Case lsngPart
                        Case Is < 1.0F / 3
                            If lblnInvertStat Then
                                lbrBackground = New SolidBrush(clsColors.ColTransition(DarkerColor(llngLeftColor), DarkerColor(lHAPIPhon.mcolQualCol), 0.5 + (lsngPart * 1.5)))
                            Else
                                lbrBackground = New SolidBrush(clsColors.ColTransition(llngLeftColor, lHAPIPhon.mcolQualCol, 0.5 + (lsngPart * 1.5)))
                            End If
                            g.FillRectangle(lbrBackground, lintC, lintTextPx_YMin, 1, lintTextPx_YMax - lintTextPx_YMin + 1)
                            lbrBackground.Dispose()
                        Case Is > 2.0F / 3
                            If lblnInvertStat Then
                                lbrBackground = New SolidBrush(clsColors.ColTransition(DarkerColor(lHAPIPhon.mcolQualCol), DarkerColor(llngRightColor), lsngPart * 1.5 - 1))
                            Else
                                lbrBackground = New SolidBrush(clsColors.ColTransition(lHAPIPhon.mcolQualCol, llngRightColor, lsngPart * 1.5 - 1))
                            End If
                            g.FillRectangle(lbrBackground, lintC, lintTextPx_YMin, 1, lintTextPx_YMax - lintTextPx_YMin + 1)
                            lbrBackground.Dispose()
                        Case Else
                            g.FillRectangle(lbrTempA, lintC, lintTextPx_YMin, 1, lintTextPx_YMax - lintTextPx_YMin + 1)
                    End Select

                    If vblnPaintRandomOscillation Then
                        ' A decorative wave: a sine with 100 periods across the paint width,
                        ' scaled by a per-phoneme amplitude and a slow modulation, then centered
                        ' at half the band height.
                        lsngPhase = (lintC - vArgs.PaintXMin_px) / vArgs.PaintWidth_px
                        lsngY = Math.Sin(lsngPhase * 2 * Math.PI * 100) / 5
                        ' Rnd with a negative argument returns the same number for the same
                        ' argument, so each phoneme keeps a stable amplitude across repaints.
                        lsngY *= (0.4 + 1 * Rnd(-lintIPhon))
                        lsngY *= (1 + 0.2 * Math.Sin(lsngPhase * 20))
                        lsngY += 0.5
                        ' Segments start at a phoneme's second column, so no line joins two
                        ' phonemes; lsngYOld carries the previous column's value.
                        If lintC > lintPx_XMin Then
                            g.DrawLine(pn_1, lintC - 1, lintTextPx_YMin + CInt(lsngYOld * (lintTextPx_YMax - lintTextPx_YMin)), lintC, lintTextPx_YMin + CInt(lsngY * (lintTextPx_YMax - lintTextPx_YMin)))
                        End If
                        lsngYOld = lsngY
                    End If

                Next lintC

                'Release temporary resource for syllable color
                lbrTempA.Dispose()

                'Mark letter start and stop
                g.FillRectangle(lbrFore, lintPx_XMin, lintTextPx_YMin, 1, lintTextPx_YMax - lintTextPx_YMin + 1)
                g.FillRectangle(lbrFore, lintPx_XMax, lintTextPx_YMin, 1, lintTextPx_YMax - lintTextPx_YMin + 1)

                'Paint phoneme text
                mTextRenderer.Font = lFontF
                If gAccess.VersionMin(genuVersion.V5) And gInstallInfo.mblnIPACharsSupported And Not String.IsNullOrEmpty(lHAPIPhon.CaptIPA) Then
                    mTextRenderer.Text = lHAPIPhon.CaptIPA
                Else
                    mTextRenderer.Text = lHAPIPhon.CaptSimplified
                End If
                ' The caption is centered on the phoneme's span at the top of the paint area.
                mTextRenderer.DrawText(g, (lintPx_XMin + lintPx_XMax - mTextRenderer.Width()) \ 2, vArgs.PaintYMin_px, gColors(clsColors.menuType.HAPIText))

                lblnPaintSpatiumSeparatingLine = False
                ' Separating lines are drawn only when the V5 version check passes.
                If Not gAccess.VersionMin(genuVersion.V5) Then
                Else

                    'Paint a separating line if this phoneme is a HAPI spatium
                    'or if this is the first phoneme of a word that doesn't start with a HAPI spatium
                    'or if the previous phoneme is a HAPI spatium
                    If lHAPIPhon.IsHAPIPhonSpatium Then
                        lblnPaintSpatiumSeparatingLine = True
                    ElseIf lintIPhon = 1 AndAlso vArgs.PaintXMin_px > 1 Then
                        ' For given selection
                        lblnPaintSpatiumSeparatingLine = True
                    ElseIf lintIPhon > 1 AndAlso lHAPIPhon.mintWord <> mPhon(lintIPhon - 1).mintWord Then
                        lblnPaintSpatiumSeparatingLine = True
                    End If

                End If

                If lblnPaintSpatiumSeparatingLine Then
                    ' The line is as tall as the caption, because the renderer still holds the
                    ' phoneme's caption text.
                    g.DrawLine(Pens.Gray, lintPx_XMin, vArgs.PaintYMin_px, lintPx_XMin, vArgs.PaintYMin_px + mTextRenderer.Height())
                End If

                If vblnPaintResults Then

                    'Paint phoneme rating if there is enough space
                    mTextRenderer.Font = lFontL
                    mTextRenderer.Text = CultStr(lshoQual)
                    ' The score is drawn only if it fits inside the phoneme's span, leaving at
                    ' least two scaled pixels of margin.
                    If mTextRenderer.Width() <= lintPx_XMax - lintPx_XMin - Pix(2) Then
                        mTextRenderer.DrawText(g, (lintPx_XMin + lintPx_XMax - mTextRenderer.Width()) \ 2, vArgs.PaintYMax_px - Pix(1) - mTextRenderer.Height(), gColors(clsColors.menuType.HAPIText))
                    End If

                End If

            Next lintIPhon

            lbrFore.Dispose()

            'Paint sound oscillation and pitch
            If vblnPaintOscillation And (mWavFile IsNot Nothing AndAlso mWavFile.mblnHeaderLoaded) Then
                ' The pitch is computed only once, stored on the wave file, and only under the V5
                ' check.
                If gAccess.VersionMin(genuVersion.V5) And mWavFile.mPitch Is Nothing Then mWavFile.mPitch = mWavFile.SmoothenedPitch(False, True, True, Nothing)
                ' Narrows the paint arguments to the colored band, so the oscillation is drawn
                ' inside it.
                vArgs.PaintYMin_px = lintTextPx_YMin
                vArgs.PaintYMax_px = lintTextPx_YMax
                ' The highlighted pixel range is passed along; both values are -1 when no
                ' highlight is active.
                mWavFile.PaintOscillation(g, vArgs, 1, False, True, False, True, False, lintPaintPhonInvertXMin, lintPaintPhonInvertXMax, pn_1, pn_2, vSpeechMatch, 1, Nothing, Nothing, True)
            End If
            pn_1.Dispose()
            pn_2.Dispose()

        Catch lexc As Exception
        Finally
            lFontF.Dispose()
            lFontL.Dispose()
        End Try

    End Sub

    Friend Function PicMouseDown(ByVal vintX_px As Integer, ByVal vblnMouseButtonLeft As Boolean, ByRef rintMSecMin As Integer, ByRef rintMSecMax As Integer) As Boolean

        Dim lHAPIPhon As clsHAPIResultPhon
        Dim lblnFoundPhon As Boolean
        Dim lintIPhon As Integer

        ' Before any Paint all stored spans are zero, so only a click at x = 0 would hit a
        ' phoneme.
        If mintNPhon <= 0 Then Return False

        lblnFoundPhon = False
        For lintIPhon = 1 To mintNPhon
            lHAPIPhon = mPhon(lintIPhon)
            ' The first phoneme whose inclusive span holds x wins, so where two spans touch the
            ' earlier phoneme is chosen.
            If lHAPIPhon.mintXMin_px <= vintX_px And lHAPIPhon.mintXMax_px >= vintX_px Then
                ' A left click widens the selection by one phoneme on each side where one exists;
                ' e.g. out of 5 phonemes, phoneme 1 gives 1..2 and phoneme 3 gives 2..4. Any other
                ' button selects just the phoneme that was hit.
                mintInvertPhonMin = lintIPhon - IIfInt(vblnMouseButtonLeft And lintIPhon > 1, 1, 0)
                mintInvertPhonMax = lintIPhon + IIfInt(vblnMouseButtonLeft And lintIPhon < mintNPhon, 1, 0)
                ' The selection's millisecond bounds go out through the ByRef arguments, which
                ' stay untouched when nothing is hit. The highlight shows only after the next
                ' Paint.
                rintMSecMin = mPhon(mintInvertPhonMin).mintMSecMin
                rintMSecMax = mPhon(mintInvertPhonMax).mintMSecMax
                lblnFoundPhon = True
                Exit For
            End If
        Next lintIPhon

        Return lblnFoundPhon

    End Function

    ''' <summary>
    ''' Resulting color is slightly darker than input color.
    ''' </summary>
    ''' <param name="vcolCol">Input color.</param>
    ''' <returns>Resulting color.</returns>
    Private Function DarkerColor(ByVal vcolCol As Color) As Color
        Return clsColors.ColTransition(vcolCol, Color.Black, 0.3)
    End Function

#End Region  'Methodes with specific results
End Class
