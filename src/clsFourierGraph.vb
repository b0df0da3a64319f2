' Draws a spectrogram of a wave file, and is compiled only when JATRAINER is not defined. The
' constructor precomputes the mapping from FFT bins to pixel rows on a logarithmic frequency axis,
' the octave grid rows and a cosine blur kernel. PaintAll runs CalcIntensity for every time
' interval, blurs each result across neighbouring intervals and paints each as a column of lines.
' It also plots each interval's spectral distance to one randomly chosen interval. PaintScale
' labels the octave rows and shows timings that are only meaningful after PaintAll has set its
' timestamp; clsFouriers separately keeps fixed-size per-block clsFourier objects for its own
' painting path.
#If Not JATRAINER Then

''' <summary>
''' Holds row mappings, colours and FFT buffers for one paint area; CalcIntensity, PaintIntensity
''' and PaintScale report an unexpected case and return once Dispose has set mblnDisposed.
''' </summary>
Friend Class clsFourierGraph
  Private Shared mTextRenderer As New clsTextRenderer(1, 1) 'no FitToMM needed - all mm-scaling in 'data' (mdblFreqStep)
  Private mdblInterval_s As Double = 0.004 'These numbers are critichal to obtain the best precision.
  ''' <summary>
  ''' Defaults only: the constructor overwrites each setting from here through mintShowFreqMax from
  ''' its arguments.
  ''' </summary>
  Private mintFFTResolution As Integer = 4096
  Private mintFFTSampleCount As Integer = 1024
  ''' <summary>
  ''' Only bins 0 to half-1 are kept, each folded with its mirror bin.
  ''' </summary>
  Private mintFFTResolutionHalf As Integer = mintFFTResolution \ 2
  Private mintFFTFreqMax As Integer = 44100
  Private mintShowFreqMin As Integer = 100
  Private mintShowFreqMax As Integer = 100 * 22050 \ 100
  ''' <summary>
  ''' Vertical blur width in octaves; the constructor does not change it, and a value of zero or
  ''' less disables the vertical blur.
  ''' </summary>
  Private mdblBLUR_Y_octave As Double = 0.2
  Private mdtmStart As DateTime
  Private mdtmStartPaint As DateTime
  Private mcolBackColor As Color
  Private mcolForeColor As Color
  Private mcolBackColorOnLine As Color
  Private mcolForeColorOnLine As Color
  ''' <summary>
  ''' Real and imaginary FFT buffers, overwritten by every CalcIntensity call.
  ''' </summary>
  Private mdblX() As Double
  Private mdblY() As Double
  Private mdblFFTResult() As Double
  Private mdblTotalRMS As Double
  Private mintIntervalWidth_px As Integer
  ''' <summary>
  ''' Index of the last interval; interval arrays run from 0 to this value inclusive.
  ''' </summary>
  Private mintIntervalMax As Integer
  Private mintYRange_px As Integer
  ''' <summary>
  ''' Natural logs of the shown range, mapped linearly onto rows 0 (bottom) to mintYRange_px.
  ''' </summary>
  Private mdblFreqMinLog As Double
  Private mdblFreqMaxLog As Double
  ''' <summary>
  ''' Log of the middle pitch that pitch-adjusted spectra are shifted to; stays 0 without pitch
  ''' data.
  ''' </summary>
  Private mdblFreqMidLog As Double
  ''' <summary>
  ''' Row of each kept FFT bin; it can be negative or beyond mintYRange_px.
  ''' </summary>
  Private mintYOfResultIndex() As Integer
  Private mblnDrawLineAtY() As Boolean
  Private mdblBlurYFac() As Double
  ''' <summary>
  ''' Weights for neighbouring intervals by distance; index 0 is never read because IntensityBlurX
  ''' starts from a full-weight copy.
  ''' </summary>
  Private mdblHalfBlurXFac() As Double
  Private mIntensity() As clsFourierGraphIntensity
  Private mblnDisposed As Boolean

  ''' <summary>
  ''' One font shared by all instances for the scale labels.
  ''' </summary>
  Shared Sub New()
    mTextRenderer.Font = NewSecureFont("Arial", 8, FontStyle.Regular, GraphicsUnit.Point, 0)
  End Sub

  Friend Sub New(ByVal vWavFile As clsWavFile, _
                 ByVal vArgs As clsWavPaintArgs, _
                 Optional ByVal vSpeechMatch As clsSpeechMatch = Nothing, _
                 Optional ByVal vsngInterval_s As Single = 0.004, _
                 Optional ByVal vintFFTResolution As Integer = 4096, _
                 Optional ByVal vintFFTSampleCount As Integer = 1024, _
                 Optional ByVal vintFFTFreqMax As Integer = 44100, _
                 Optional ByVal vintShowFreqMin As Integer = 100, _
                 Optional ByVal vintShowFreqMax As Integer = 22050)

    Dim e As Integer
    Dim i As Integer, j As Integer, k As Integer
    Dim dtX As Double, dtY As Double, dbl As Double
    Dim dblY As Double

    ' Parameters are stored first because the row mapping, grid and kernel below all derive from
    ' them.
    mdblInterval_s = vsngInterval_s
    mintFFTResolution = vintFFTResolution
    mintFFTResolutionHalf = vintFFTResolution \ 2
    mintFFTSampleCount = vintFFTSampleCount
    mintFFTFreqMax = vintFFTFreqMax
    mintShowFreqMin = vintShowFreqMin
    mintShowFreqMax = vintShowFreqMax

    ' Start of the timing shown by PaintScale next to the first label.
    mdtmStart = Now()

    mcolBackColor = gColors(clsColors.menuType.WavDesk)
    mcolForeColor = gColors(clsColors.menuType.WavCurve)
    mcolBackColorOnLine = clsColors.ColTransition(mcolBackColor, Color.LightBlue, 0.7!)
    mcolForeColorOnLine = gColors(clsColors.menuType.WavCurve)

    ' Buffers span the full FFT length; CalcIntensity zero-pads past mintFFTSampleCount.
    ReDim mdblX(mintFFTResolution - 1)
    ReDim mdblY(mintFFTResolution - 1)
    ReDim mdblFFTResult(mintFFTResolution - 1)
    mdblTotalRMS = vWavFile.RMS


    ' Pixel width of one interval: the X distance covered by mdblInterval_s plus one, never below
    ' 1.
    mintIntervalWidth_px = MaxInt(vArgs.PaintXOfFileTime(mdblInterval_s, vSpeechMatch) - vArgs.PaintXOfFileTime(0, vSpeechMatch) + 1, 1)
    ' E.g. a 2 s span at 0.004 s gives 500, so 501 intervals (0 to 500) are computed.
    mintIntervalMax = CType(Int((vArgs.FileTimeMax_sec - vArgs.FileTimeMin_sec) / mdblInterval_s), Integer)


    ' The middle pitch is taken only when pitch data exist; CalcIntensity shifts spectra toward
    ' it.
    If Not vWavFile.mPitch Is Nothing Then
      dbl = 300.0
      If dbl > 0 Then
        mdblFreqMidLog = Math.Log(CType(vWavFile.mPitch.FreqMid(0.333!, 0, 0), Double))
      End If
    End If

    ReDim mintYOfResultIndex(mintFFTResolutionHalf - 1)

    ' Rows run 0 to this value inclusive, so there is one row more than the pixel difference.
    mintYRange_px = vArgs.PaintYMax_px - vArgs.PaintYMin_px

    ' MaxInt keeps a zero ShowFreqMin out of Log(0).
    mdblFreqMinLog = Math.Log(MaxInt(mintShowFreqMin, 1))
    mdblFreqMaxLog = Math.Log(mintShowFreqMax)

    For i = 0 To mintFFTResolutionHalf - 1
      ' Bin i stands for i/(half-1)*FFTFreqMax/2 Hz; the floor of 1 keeps bin 0 out of Log(0). Bins
      ' below ShowFreqMin get negative rows and bins above ShowFreqMax get rows past the range;
      ' CalcIntensity drops both.
      dtX = Math.Log(MaxDbl(CType(i, Double) / CType(mintFFTResolutionHalf - 1, Double) * (mintFFTFreqMax / 2.0), 1))
      dtY = (dtX - mdblFreqMinLog) / (mdblFreqMaxLog - mdblFreqMinLog)
      mintYOfResultIndex(i) = CType(dtY * mintYRange_px, Integer)
    Next

    ' Index i is row i, so the array covers rows 0 to mintYRange_px.
    ReDim mblnDrawLineAtY(mintYRange_px)

    ' Doubles from ShowFreqMin, and the last step is replaced by ShowFreqMax. For 100 to 22050 Hz
    ' the lines fall at 100, 200, … 12800; 25600 exceeds the limit, becomes 22050 and ends the
    ' loop, so the top row also gets a line.
    e = mintShowFreqMin \ 2
    Do
      e *= 2
      If e * 1.5 > mintShowFreqMax Then e = mintShowFreqMax
      dtY = (Math.Log(e) - mdblFreqMinLog) / (mdblFreqMaxLog - mdblFreqMinLog)
      mblnDrawLineAtY(CInt(mintYRange_px * dtY)) = True
    Loop While e < mintShowFreqMax

    If mdblBLUR_Y_octave <= 0 Then
      mdblBlurYFac = Nothing
    Else
      ' Number of octaves shown: the log span divided by ln 2 (the first factor is ln e = 1);
      ' about 7.78 for 100 to 22050 Hz.
      dtY = (mdblFreqMaxLog - mdblFreqMinLog) * (Math.Log(2.718281828459045) / Math.Log(2))
      ' Kernel half-width in rows is rows per octave times the blur octaves; with 400 rows,
      ' 400/7.78·0.2 rounds to 10, giving 21 taps.
      j = CType(mintYRange_px / dtY * mdblBLUR_Y_octave, Integer)
      ReDim mdblBlurYFac(j + j)
      i = j
      For k = 0 To j
        ' Quarter-cosine falloff from 1 at the centre to cos(j/(j+1)·π/2) at the ends, about 0.14
        ' for j = 10; the weights are not normalised, but intensities are later read relative to
        ' their maximum or sum.
        dbl = Math.Cos(CType(k / (j + 1), Double) * (Math.PI / 2))
        mdblBlurYFac(i + k) = dbl
        mdblBlurYFac(i - k) = dbl
      Next k
    End If

    ' Each interval keeps full weight and receives 0.6 of each direct neighbour.
    mdblHalfBlurXFac = New Double() {1.0#, 0.6#}

  End Sub

  Friend Sub Dispose()
    Dim i As Integer

    mblnDisposed = True
    mdblX = Nothing
    mdblY = Nothing
    mdblFFTResult = Nothing
    mintYOfResultIndex = Nothing
    mblnDrawLineAtY = Nothing

    ' Each stored intensity is disposed before the array is dropped.
    If Not mIntensity Is Nothing Then
      For i = 0 To mIntensity.Length - 1
        If Not mIntensity(i) Is Nothing Then
          mIntensity(i).Dispose()
          mIntensity(i) = Nothing
        End If
      Next
      mIntensity = Nothing
    End If

  End Sub

  Friend Sub PaintAll(ByVal g As Graphics, ByVal vWavFile As clsWavFile, ByVal vArgs As clsWavPaintArgs, Optional ByVal vSpeechMatch As clsSpeechMatch = Nothing)
    Dim i As Integer, j As Integer
    Dim dblStart As Double, dblStartTestFor As Double
    Dim dblManifest() As Double
    Dim dtMinDif As Double
    Dim dtDistanceToTestFor As Double
    Dim itNowTestFor As Integer
    Dim oNowTestFor As clsFourierGraphIntensity
    Dim oTestFor As clsFourierGraphIntensity
    Dim oIntensityLog() As clsFourierGraphIntensity
    Dim br As SolidBrush, brTestForBar As SolidBrush
    Dim intHeightTestFor_px As Integer
    Dim dblRelHeightTestFor As Double
    Dim intXTestFor As Integer
    Dim intYTestFor As Integer

    ReDim dblManifest(0 To mintIntervalMax)
    ' A random reference interval, so the dot pattern differs from one call to the next.
    itNowTestFor = modCommonVar.RndInt(0, mintIntervalMax)
    dblStartTestFor = vArgs.FileTimeMin_sec + itNowTestFor * mdblInterval_s
    oTestFor = CalcIntensity(vWavFile, dblStartTestFor, True)
    ReDim mIntensity(0 To mintIntervalMax)
    For i = 0 To mintIntervalMax
      dblStart = vArgs.FileTimeMin_sec + i * mdblInterval_s
      oNowTestFor = CalcIntensity(vWavFile, dblStart, True)
      ' TestAgainst returns minus a distance, so values are 0 or below; dtMinDif starts at 0 and
      ' ends at the most dissimilar interval's value.
      dblManifest(i) = oNowTestFor.TestAgainst(oTestFor)
      dtMinDif = MinDbl(dtMinDif, dblManifest(i))
      mIntensity(i) = oNowTestFor
    Next i

    ' Blurred copies go into a separate array because IntensityBlurX reads unblurred neighbours
    ' from mIntensity; the originals are disposed only after every copy exists.
    ReDim oIntensityLog(0 To mintIntervalMax)
    For i = 0 To mintIntervalMax
      oIntensityLog(i) = IntensityBlurX(i)
    Next
    For i = 0 To mintIntervalMax
      mIntensity(i).Dispose()
    Next
    mIntensity = oIntensityLog

    mdtmStartPaint = Now()

    For i = 0 To mintIntervalMax
      oNowTestFor = mIntensity(i)
      ' Intervals with a zero maximum are skipped, since PaintIntensity divides by it.
      If oNowTestFor.mdblMaxIntensity > 0 Then
        PaintIntensity(oNowTestFor, g, vArgs, vSpeechMatch)
      End If
    Next

    ' Dots are drawn only when some interval differs from the reference.
    If dtMinDif < 0 Then
      br = New SolidBrush(Color.Red)
      brTestForBar = New SolidBrush(Color.Green)
      i = MaxInt(mintIntervalWidth_px \ 2, 1)
      For j = 0 To mintIntervalMax
        dblStart = vArgs.FileTimeMin_sec + j * mdblInterval_s
        intXTestFor = vArgs.PaintXOfFileTime(dblStart, vSpeechMatch)
        ' Both values are 0 or below, so the ratio runs from 0 to 1; e.g. -0.05 against a minimum
        ' of -0.1 gives 0.5·0.9 = 0.45 of the height down from the top, and the most dissimilar
        ' interval lands at 0.9.
        dblRelHeightTestFor = dblManifest(j) / dtMinDif * 0.9
        intYTestFor = (vArgs.PaintYMin_px + CInt(vArgs.PaintHeight_px * dblRelHeightTestFor))
        ' The reference interval's dot is green and two pixels larger.
        If j = itNowTestFor Then
          g.FillRectangle(brTestForBar, intXTestFor - 1, intYTestFor - 1, i + 2, i + 2)
        Else
          g.FillRectangle(br, intXTestFor, intYTestFor, i, i)
        End If
      Next
      br.Dispose()
      brTestForBar.Dispose()
    End If

  End Sub

  ''' <summary>
  ''' Starts from a copy of the interval's own spectrum, then adds each neighbour up to
  ''' mdblHalfBlurXFac.Length-1 intervals away, weighted by its factor. Neighbours past either end
  ''' are skipped, so the edge columns receive less added weight.
  ''' </summary>
  Private Function IntensityBlurX(ByVal vintIInterval As Integer) As clsFourierGraphIntensity
    Dim i As Integer
    Dim oNewIntensity As New clsFourierGraphIntensity(mIntensity(vintIInterval))

    If mdblHalfBlurXFac Is Nothing Then Return oNewIntensity

    For i = 1 To mdblHalfBlurXFac.Length - 1
      If vintIInterval - i >= 0 Then
        oNewIntensity.Add(mIntensity(vintIInterval - i), mdblHalfBlurXFac(i))
      End If
      If vintIInterval + i <= mintIntervalMax Then
        oNewIntensity.Add(mIntensity(vintIInterval + i), mdblHalfBlurXFac(i))
      End If
    Next i

    Return oNewIntensity

  End Function

  ''' <summary>
  ''' Takes mintFFTSampleCount samples from vdblStart_sec, transforms them zero-padded to
  ''' mintFFTResolution and spreads the bin magnitudes onto pixel rows, optionally shifted by the
  ''' local pitch. The result is Y-blurred and has its maximum and sum set.
  ''' </summary>
  Friend Function CalcIntensity(ByVal vWavFile As clsWavFile, _
                                ByVal vdblStart_sec As Double, _
                                ByVal vblnAdjustPitch As Boolean) _
                          As clsFourierGraphIntensity

    Dim i As Integer, i1 As Integer, i2 As Integer, i3 As Integer


    Dim dblRMS As Double
    Dim dblMaxIntensity As Double
    Dim intStartSample As Integer, intSample As Integer
    Dim intMaxSample As Integer
    Dim intFreqOffset As Integer
    Dim dblFreqDif As Double
    Dim dblFreqCorrect As Double
    Dim dblFreqY As Double
    Dim intMaxIntensity As Integer

    Dim intIndex As Integer
    Dim dtX1 As Double, dtY1 As Double, dtX2 As Double, dtY2 As Double
    Dim intY1 As Integer, intY2 As Integer

    Dim oIntensity As clsFourierGraphIntensity

    If mblnDisposed Then
      UnexpectedCase("")
      Return Nothing
    End If


    ' CType rounds to the nearest sample.
    intStartSample = CType(vdblStart_sec * vWavFile.mintSamplesPerSec, Integer)


    intMaxSample = vWavFile.MaxPossibleAmp

    For i1 = 0 To mintFFTSampleCount - 1

      ' The stride is samplesPerSec / mintFFTFreqMax, so samples are read as if at mintFFTFreqMax
      ' per second: stride 1 for a 44100 Hz file at the default, 0.5 for 22050 Hz so neighbouring
      ' indices repeat a sample.
      intIndex = intStartSample + CType(i1 * (CType(vWavFile.mintSamplesPerSec, Double) / CType(mintFFTFreqMax, Double)), Integer)
      ' Past the last sample the window is zero-filled; those zeros still count in the RMS
      ' divisor.
      If intIndex <= vWavFile.mintSampleMax Then
        mdblX(i1) = CType(vWavFile.GetSample(intIndex), Double) / CType(intMaxSample, Double)
        mdblY(i1) = 0
        dblRMS += mdblX(i1) * mdblX(i1)
      Else
        mdblX(i1) = 0
        mdblY(i1) = 0
      End If
    Next
    ' Padding 1024 samples to 4096 yields four times as many bins, giving a finer row mapping.
    If mintFFTSampleCount < mintFFTResolution Then
      For i1 = mintFFTSampleCount To mintFFTResolution - 1
        mdblX(i1) = 0
        mdblY(i1) = 0
      Next
    End If
    dblRMS /= mintFFTSampleCount
    If dblRMS > 0 Then dblRMS = Math.Sqrt(dblRMS)

    ' Transforms in place; mdblX and mdblY then hold the spectrum.
    clsFourier.FFTComplex(True, mdblX, mdblY)

    ' Bin 0 has no mirror, so its magnitude is counted once.
    mdblFFTResult(0) = Math.Sqrt(mdblX(0) * mdblX(0) + mdblY(0) * mdblY(0))
    dblMaxIntensity = mdblFFTResult(0)
    ' For real input, bin i and bin N-i mirror each other, so their magnitudes are summed; the bin
    ' at N/2 is not used.
    For i1 = 1 To mintFFTResolutionHalf - 1
      i2 = mintFFTResolution - i1
      dtY1 = mdblX(i1)
      dtX1 = mdblY(i1)
      dtY2 = mdblX(i2)
      dtX2 = mdblY(i2)
      mdblFFTResult(i1) = Math.Sqrt(dtY1 * dtY1 + dtX1 * dtX1) + Math.Sqrt(dtY2 * dtY2 + dtX2 * dtX2)
      dblMaxIntensity = MaxDbl(dblMaxIntensity, mdblFFTResult(i1))
    Next

    intFreqOffset = 0
    dblFreqDif = 0
    If vblnAdjustPitch And (Not vWavFile.mPitch Is Nothing) Then
      dblFreqY = vWavFile.mPitch.FreqAtSample(intStartSample + mintFFTSampleCount \ 2)
      dblFreqCorrect = mdblFreqMidLog
      ' A non-positive pitch leaves dblFreqCorrect at the middle pitch, so the shift is 0.
      If dblFreqY > 0 Then dblFreqCorrect = Math.Log(dblFreqY)
      dblFreqDif = mdblFreqMidLog - dblFreqCorrect
      ' Converts the log shift into rows; e.g. a middle pitch of 200 Hz and a local pitch of 250
      ' Hz give ln(0.8) ≈ -0.223, which over 400 rows and a 5.396 log span is about -17 rows,
      ' moving the spectrum down.
      intFreqOffset = CType(mintYRange_px * (dblFreqDif / (mdblFreqMaxLog - mdblFreqMinLog)), Integer)
    End If

    oIntensity = New clsFourierGraphIntensity(Me, vdblStart_sec, mintYRange_px, dblRMS, mdblTotalRMS, vblnAdjustPitch, dblFreqDif)
    ' Each bin adds its magnitude to its row, and the inner loop fills rows up to the next bin's
    ' row with the same value. Sparse low bins thus form continuous bands, while dense high bins
    ' that share a row add up; rows outside 0..mintYRange_px are dropped.
    For i1 = 0 To mintFFTResolutionHalf - 1
      intY1 = mintYOfResultIndex(i1) + intFreqOffset
      If (intY1 >= 0) And (intY1 <= mintYRange_px) Then
        oIntensity.mdblIntensity(intY1) += mdblFFTResult(i1)
      End If
      If i1 < mintFFTResolutionHalf - 1 Then
        intY2 = mintYOfResultIndex(i1 + 1) + intFreqOffset
        Do While intY1 + 1 < intY2
          intY1 += 1
          If (intY1 >= 0) And (intY1 <= mintYRange_px) Then
            oIntensity.mdblIntensity(intY1) += mdblFFTResult(i1)
          End If
        Loop
      End If
    Next i1

    Call oIntensity.FinishInit(mdblBlurYFac)

    Return oIntensity
  End Function

  ''' <summary>
  ''' Draws one interval as stacked one-pixel lines, with row 0 at PaintYMax_px going up. Each line
  ''' is coloured by its share of the column maximum times mdblBitRMSFac, so quieter intervals come
  ''' out fainter; vIntensity.mdblMaxIntensity must be nonzero.
  ''' </summary>
  Friend Sub PaintIntensity(ByVal vIntensity As clsFourierGraphIntensity, _
                            ByVal g As Graphics, _
                            ByVal vArgs As clsWavPaintArgs, _
                            Optional ByVal vSpeechMatch As clsSpeechMatch = Nothing)
    Dim i As Integer
    Dim intX As Integer
    Dim pen As Pen
    Dim sngRelIntensity As Single


    If mblnDisposed Then
      UnexpectedCase("")
      Return
    End If

    intX = vArgs.PaintXOfFileTime(vIntensity.mdblStart_s, vSpeechMatch)

    For i = 0 To mintYRange_px
      sngRelIntensity = CType(vIntensity.mdblBitRMSFac * vIntensity.mdblIntensity(i) / vIntensity.mdblMaxIntensity, Single)
      ' Grid rows blend from the tinted background instead.
      If mblnDrawLineAtY(i) Then
        pen = New Pen(clsColors.ColTransition(mcolBackColorOnLine, mcolForeColorOnLine, sngRelIntensity))
      Else
        pen = New Pen(clsColors.ColTransition(mcolBackColor, mcolForeColor, sngRelIntensity))
      End If
      g.DrawLine(pen, intX, vArgs.PaintYMax_px - i, intX + mintIntervalWidth_px, vArgs.PaintYMax_px - i)
      pen.Dispose()
    Next i

  End Sub

  ''' <summary>
  ''' Puts ticks and labels on the same octave rows the constructor marked, then draws a bar at the
  ''' top whose length is the time span of one FFT window.
  ''' </summary>
  Friend Sub PaintScale( _
                        ByVal g As Graphics, _
                        ByVal vWavFile As clsWavFile, _
                        ByVal vArgs As clsWavPaintArgs, _
                        Optional ByVal vSpeechMatch As clsSpeechMatch = Nothing _
                        )
    Dim e As Double
    Dim i As Integer, j As Integer
    Dim intNowFreq As Integer
    Dim dtT As Double, intT As Integer
    Dim strT As String
    Dim penLine As Pen
    Dim intYLine As Integer
    Dim intX1 As Integer, intX2 As Integer

    If mblnDisposed Then
      UnexpectedCase("")
      Return
    End If

    intNowFreq = mintShowFreqMin \ 2
    Do
      intNowFreq *= 2
      If intNowFreq * 1.5 > mintShowFreqMax Then intNowFreq = mintShowFreqMax

      dtT = (Math.Log(intNowFreq) - mdblFreqMinLog) / (mdblFreqMaxLog - mdblFreqMinLog)
      intT = vArgs.PaintYMax_px - CInt(mintYRange_px * dtT)

      g.DrawLine(System.Drawing.Pens.DarkBlue, _
                  vArgs.PaintXMin_px, _
                  intT, _
                  vArgs.PaintXMin_px + 4, _
                  intT)

      ' Centres the label on its tick, clamped inside the paint area.
      intT -= mTextRenderer.Height \ 2

      If intT < vArgs.PaintYMin_px Then
        intT = vArgs.PaintYMin_px
      ElseIf intT + mTextRenderer.Height > vArgs.PaintYMax_px Then
        intT = vArgs.PaintYMax_px - mTextRenderer.Height
      End If

      strT = Tx(Ty("~1 Hz§09949§"), New String() {CultStr(intNowFreq, True)})
      ' The first frequency is always (mintShowFreqMin \ 2)*2, so the timing text goes on the
      ' first label: construction to paint start, then paint start to now.
      If intNowFreq = (mintShowFreqMin \ 2) * 2 Then
        strT &= Tx(Ty(". ~1 ms + ~2 ms§§§§"), New String() {CultStr(mdtmStartPaint.Subtract(mdtmStart).TotalMilliseconds, 0, False), CultStr(Now.Subtract(mdtmStartPaint).TotalMilliseconds, 0, False)})
      End If

      mTextRenderer.DrawText(g, strT, vArgs.PaintXMin_px + 8, intT, Color.DarkBlue)

    Loop While intNowFreq < mintShowFreqMax

    penLine = Pens.LightBlue
    intYLine = vArgs.PaintYMin_px + mTextRenderer.Height + 2
    intX1 = vArgs.PaintXMin_px
    ' Window length is mintFFTSampleCount / mintFFTFreqMax seconds, e.g. 1024/44100 ≈ 23.2 ms,
    ' converted to pixels.
    intX2 = vArgs.PaintXMin_px + vArgs.PaintXOfFileTime(mintFFTSampleCount / mintFFTFreqMax, vSpeechMatch) - vArgs.PaintXOfFileTime(0, vSpeechMatch)
    g.DrawLine(penLine, intX1, intYLine, intX2, intYLine)
    g.DrawLine(penLine, intX1, intYLine - 2, intX1, intYLine + 2)
    g.DrawLine(penLine, intX2, intYLine - 2, intX2, intYLine + 2)
  End Sub

End Class

''' <summary>
''' One interval's spectrum on rows 0 to mintNIntensity inclusive, with a cached maximum and sum;
''' only FinishInit and Add refresh those caches, so direct writes to mdblIntensity need one of them
''' afterwards.
''' </summary>
Friend Class clsFourierGraphIntensity
  Friend mParentGraph As clsFourierGraph
  Friend mdblStart_s As Double
  Friend mdblBitRMS As Double
  ''' <summary>
  ''' Square root of window RMS over file RMS, e.g. 0.05 against 0.2 gives 0.5; it stays 0 when the
  ''' file RMS is 0.
  ''' </summary>
  Friend mdblBitRMSFac As Double
  Friend mblnPitchAdjusted As Boolean
  Friend mdblFreqLogAdded As Double
  Friend mdblIntensity() As Double
  Friend mintNIntensity As Integer
  Friend mdblMaxIntensity As Double
  Friend mdblSumIntensity As Double

  ''' <summary>
  ''' Rows start at zero, and the maximum and sum stay 0 until FinishInit.
  ''' </summary>
  Friend Sub New(ByVal vParentGraph As clsFourierGraph, ByVal vdblStart_s As Double, ByVal vintNIntensity As Integer, ByVal vdblBitRMS As Double, ByVal vdblTotalRMS As Double, ByVal vblnPitchAdjusted As Boolean, ByVal vdblFreqLogAdded As Double)

    mParentGraph = vParentGraph

    mdblStart_s = vdblStart_s

    mdblBitRMS = vdblBitRMS
    If vdblTotalRMS > 0 Then mdblBitRMSFac = Math.Sqrt(mdblBitRMS / vdblTotalRMS)

    mblnPitchAdjusted = vblnPitchAdjusted
    mdblFreqLogAdded = vdblFreqLogAdded

    mintNIntensity = vintNIntensity
    ReDim mdblIntensity(mintNIntensity)

  End Sub

  ''' <summary>
  ''' Deep copy including the cached maximum and sum, so Add can accumulate into it without changing
  ''' the model.
  ''' </summary>
  Friend Sub New(ByVal vModel As clsFourierGraphIntensity)
    Dim i As Integer

    mParentGraph = vModel.mParentGraph

    mdblStart_s = vModel.mdblStart_s

    mdblBitRMS = vModel.mdblBitRMS
    mdblBitRMSFac = vModel.mdblBitRMSFac

    mblnPitchAdjusted = vModel.mblnPitchAdjusted
    mdblFreqLogAdded = vModel.mdblFreqLogAdded

    mintNIntensity = vModel.mintNIntensity
    ReDim mdblIntensity(mintNIntensity)

    For i = 0 To mintNIntensity
      mdblIntensity(i) = vModel.mdblIntensity(i)
    Next

    mdblMaxIntensity = vModel.mdblMaxIntensity
    mdblSumIntensity = vModel.mdblSumIntensity


  End Sub

  ''' <summary>
  ''' Both objects must have the same row count; the maximum and sum are recomputed over all rows.
  ''' </summary>
  Friend Sub Add(ByVal vModel As clsFourierGraphIntensity, ByVal vdblFac As Double)
    Dim i As Integer

    mdblMaxIntensity = 0
    mdblSumIntensity = 0
    For i = 0 To mintNIntensity
      mdblIntensity(i) += vdblFac * vModel.mdblIntensity(i)
      mdblMaxIntensity = MaxDbl(mdblMaxIntensity, mdblIntensity(i))
      mdblSumIntensity += mdblIntensity(i)
    Next

  End Sub

  Friend Sub Dispose()
    mdblIntensity = Nothing
  End Sub

  Friend Sub FinishInit(ByVal vdblBlurYFac() As Double)
    Dim i As Integer

    Call Blur(vdblBlurYFac)

    mdblMaxIntensity = 0
    mdblSumIntensity = 0
    For i = 0 To mintNIntensity
      mdblMaxIntensity = MaxDbl(mdblMaxIntensity, mdblIntensity(i))
      mdblSumIntensity += mdblIntensity(i)
    Next

  End Sub

  ''' <summary>
  ''' Convolves the rows with the kernel: each row spreads into scratch offsets 0..Length-1, and
  ''' reading back at Length\2 centres it; weight beyond either end is lost. E.g. kernel {0.707, 1,
  ''' 0.707} turns a lone 1 at row 5 into 0.707, 1, 0.707 at rows 4 to 6.
  ''' </summary>
  Friend Sub Blur(ByVal vdblBlurYFac() As Double)
    Dim i1 As Integer, i2 As Integer
    Dim dtI As Double
    Dim intII As Integer
    Dim dblOriginalIntensity() As Double

    If vdblBlurYFac Is Nothing Then Return
    If vdblBlurYFac.Length = 0 Then Return

    ReDim dblOriginalIntensity(0 To mintNIntensity + vdblBlurYFac.Length - 1)

    For i1 = 0 To mintNIntensity
      dtI = mdblIntensity(i1)
      For intII = 0 To vdblBlurYFac.Length - 1
        dblOriginalIntensity(i1 + intII) += vdblBlurYFac(intII) * dtI
      Next
    Next
    For i1 = 0 To mintNIntensity
      mdblIntensity(i1) = dblOriginalIntensity(i1 + vdblBlurYFac.Length \ 2)
    Next

  End Sub

  ''' <summary>
  ''' Euclidean distance between the two spectra, each divided by its own sum, negated so that 0
  ''' means identical. Differing row counts return 0; unadjusted pitch is reported but still
  ''' compared, and a zero sum compares the other spectrum against all zeros.
  ''' </summary>
  Friend Function TestAgainst(ByVal vIntensity As clsFourierGraphIntensity) As Double
    Dim i As Integer
    Dim dtD As Double, dtD2 As Double

    If mintNIntensity <> vIntensity.mintNIntensity Then
      UnexpectedCase("")
      Return 0
    ElseIf Not mblnPitchAdjusted Or Not vIntensity.mblnPitchAdjusted Then
      UnexpectedCase("")
    ElseIf mdblSumIntensity = 0 Then
      Return vIntensity.TestAgainstZero()
    ElseIf vIntensity.mdblSumIntensity = 0 Then
      Return Me.TestAgainstZero
    End If

    For i = 0 To mintNIntensity
      dtD = Math.Abs(mdblIntensity(i) / mdblSumIntensity - vIntensity.mdblIntensity(i) / vIntensity.mdblSumIntensity)
      dtD2 += dtD * dtD
    Next i
    If dtD2 > 0 Then dtD2 = Math.Sqrt(dtD2)
    Return -dtD2

  End Function

  ''' <summary>
  ''' Negated length of the normalised spectrum; 0 when the sum is 0.
  ''' </summary>
  Private Function TestAgainstZero() As Double
    Dim i As Integer
    Dim dtD As Double, dtD2 As Double

    If mdblSumIntensity = 0 Then Return 0

    For i = 0 To mintNIntensity
      dtD = Math.Abs(mdblIntensity(i) / mdblSumIntensity)
      dtD2 += dtD * dtD
    Next i
    If dtD2 > 0 Then dtD2 = Math.Sqrt(dtD2)
    Return -dtD2

  End Function
End Class

''' <summary>
''' Splits a wave file into consecutive 2048-sample blocks, each with its own clsFourier, and paints
''' the block that holds a given sample.
''' </summary>
Friend Class clsFouriers
  Friend mintSampleStep As Integer
  Friend mintSamplesPerSec As Integer
  Friend mdblFreqStep As Double
  Friend mFourier() As clsFourier
  Friend mintNFourier As Integer

  Friend Sub New(ByVal vWavFile As clsWavFile)
    Dim i As Integer
    Dim intSample As Integer

    mintSampleStep = 2048
    mintSamplesPerSec = vWavFile.mintSamplesPerSec
    ' Bin spacing of a 2048-point block, e.g. 44100/2048 ≈ 21.5 Hz.
    mdblFreqStep = vWavFile.mintSamplesPerSec / mintSampleStep

    ' Ceiling division: 5000 samples give 3 blocks starting at 0, 2048 and 4096.
    mintNFourier = CType(Int((vWavFile.mintNSample + mintSampleStep - 1) / mintSampleStep), Integer)

    ' One slot more than mintNFourier is allocated, but only indexes below mintNFourier are
    ' filled, which is the bound Paint checks.
    ReDim mFourier(mintNFourier)
    intSample = 0
    For i = 0 To mintNFourier - 1
      mFourier(i) = New clsFourier(vWavFile, intSample, mintSampleStep)
      intSample += mintSampleStep
    Next

  End Sub

  Friend Sub Paint(ByVal g As Graphics, ByVal penFourier As Pen, ByVal vintISample As Integer, ByVal vintX_px As Integer, ByVal vintBrdT_px As Integer, ByVal vintHeight_px As Integer)
    Dim i As Integer

    ' Block index of the sample; indexes at or past mintNFourier draw nothing.
    i = vintISample \ mintSampleStep

    If i >= mintNFourier Then Exit Sub

    mFourier(i).Paint(g, penFourier, vintX_px, vintBrdT_px, vintHeight_px, 0, 880, Me)

  End Sub
End Class
#End If
