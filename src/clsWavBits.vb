''' <summary>
''' Cuts a WAV recording into spoken segments with a two-threshold noise gate and keeps them as a
''' 1-based list of clsWavBit. GetFromWavFile reads the sample data in chunks, runs a small state
''' machine on each sample and appends each accepted segment, growing mBit through ReDimBit. The
''' file length in seconds that the scan stores is shared with Paint, which draws the segments as
''' bars scaled to a PictureBox. ResultCaption, BitRange and the item-ID helpers read the same list.
''' </summary>
Friend Class clsWavBits

  Friend mBit() As clsWavBit
  ''' <summary>
  ''' mintNBit is the number of bits in use, at indices 1 to mintNBit. mintMBit is the allocated
  ''' upper bound of mBit, and Clear leaves it, so the array is reused.
  ''' </summary>
  Private mintNBit As Integer,
          mintMBit As Integer,
          mdblWavFileLength_sec As Double

  Public Sub New()
  End Sub
  '
  Friend Sub Clear()

    mintNBit = 0
    mdblWavFileLength_sec = 0

  End Sub
  '
  Friend ReadOnly Property Count As Integer
    Get
      Return mintNBit
    End Get
  End Property
  '
  Friend Sub GetFromWavFile(vWavFile As clsWavFile,
                          vGate As clsWavNoiseGate,
                          Optional lblStatus As Label = Nothing,
                          Optional pic As PictureBox = Nothing)

    Dim dblAmp As Double,
        dblEnergy As Double,
        dblMainEnergy As Double
    Dim aintBegin() As Integer
    Dim shoLeft() As Short,
        shoRight() As Short,
        shoDominant As Short
    Dim intSample As Integer
    Dim intNSamp As Integer,
        intSampleCount As Integer,
        intNSampSeg As Integer

    Dim objWavBit As clsWavBit

    ' Chunk buffers for up to 32768 samples per channel; shoRight is only filled for stereo input.
    ReDim shoLeft(32767)
    ReDim shoRight(32767)

    ReDim aintBegin(1)
    If Not lblStatus Is Nothing Then
      lblStatus.Text = Tx(Ty("Schneiden: ~1%§04234§"), CultStr(0))
      lblStatus.Refresh()
    End If

    Call Clear()

    ' -1 means that edge has not been found yet. Slot 0 holds the sample where the gate opened;
    ' slot 1 holds the first quiet sample of a possible closing gap.
    aintBegin(0) = -1
    aintBegin(1) = -1
    mdblWavFileLength_sec = 0
    If vWavFile.mintNSample > 0 Then
      mdblWavFileLength_sec = vWavFile.mintNSample / vWavFile.mintSamplesPerSec
    End If
    intSampleCount = 0
    Call SetFileStreamPosition(vWavFile.mfst, vWavFile.mlngDataStart + intSampleCount * vWavFile.mshoBytesPerSample)
    Do
      ' Samples left up to the data end; each pass reads at most 32768 of them, and intSampleCount
      ' holds the absolute index of buffer element 0.
      intNSampSeg = (vWavFile.mlngDataEnd - vWavFile.mfst.Position) \ vWavFile.mshoBytesPerSample  ' Anm. Do statt For-Next, da sich der Dateistreampointer mit dem Einlesen verschiebt

      If intNSampSeg <= 0 Then Exit Do
      Select Case vWavFile.mshoBitsPerSample
        Case 8
          ' intNSamp is the last buffer index to read. For example, 40000 remaining samples give
          ' 32767 on the first pass and 7231 on the second.
          intNSamp = MinInt(intNSampSeg, 32768) - 1
          For intSample = 0 To intNSamp
            shoLeft(intSample) = clsWavFile.SampleOfByte(vWavFile.mbrd.ReadByte())
            If vWavFile.mblnStereo Then shoRight(intSample) = clsWavFile.SampleOfByte(vWavFile.mbrd.ReadByte())
          Next
        Case 16
          intNSamp = MinInt(intNSampSeg, 32768) - 1
          For intSample = 0 To intNSamp
            shoLeft(intSample) = vWavFile.mbrd.ReadInt16()
            If vWavFile.mblnStereo Then shoRight(intSample) = vWavFile.mbrd.ReadInt16()
          Next
      End Select
      '
      For intSample = 0 To intNSamp

        If vWavFile.mblnStereo Then
          shoDominant = clsWavFile.DominantSample(shoLeft(intSample), shoRight(intSample))
        Else
          shoDominant = shoLeft(intSample)
        End If
        '
        dblAmp = Math.Abs(CDbl(shoDominant)) / 32768
        dblAmp *= dblAmp  ' quadriert
        '
        ' main sound
        If aintBegin(0) = -1 Then
          ' first wave
          If Math.Abs(CInt(shoDominant)) >= vGate.mshoOpenHeight Then
            aintBegin(0) = intSampleCount + intSample
            dblMainEnergy = dblAmp
          Else
            ' continue search for begin
          End If
        Else
          ' end part
          If aintBegin(1) = -1 Then
            ' second wave => gap end
            ' erst wenn eine genügend große Lücke gefunden ist, dann kann
            ' man beurteilen, ob die erste Wellenbreite genügend groß gewesen ist
            If shoDominant = -32768 Then
              dblMainEnergy += dblAmp  ' max Amplitude
            ElseIf Math.Abs(CInt(shoDominant)) >= vGate.mshoCloseHeight Then
              dblMainEnergy += dblAmp
            Else
              aintBegin(1) = intSampleCount + intSample
              dblEnergy = dblMainEnergy
            End If
          Else
            ' A loud sample inside the gap cancels it. The restored energy includes the quiet gap
            ' samples that were added to dblEnergy in the meantime.
            If shoDominant = -32768 Then
              aintBegin(1) = -1  ' ja, doch weiter
              dblMainEnergy = dblEnergy
            ElseIf Math.Abs(CInt(shoDominant)) >= vGate.mshoCloseHeight Then
              aintBegin(1) = -1  ' ja, doch weiter
              dblMainEnergy = dblEnergy
            Else
              dblEnergy += dblAmp
              ' The gap counts as closed after mintCloseWidth_smp samples; for example, a gap
              ' starting at 5000 with width 2205 closes at sample 7205.
              If intSampleCount + intSample >= aintBegin(1) + vGate.mintCloseWidth_smp Then
                ' a bit found
                If aintBegin(1) - aintBegin(0) >= vGate.mintOpenWidth_smp Then
                  objWavBit = New clsWavBit()
                  With objWavBit
                    ' Gate offsets are added to the edges, with 0 and the file's last sample as
                    ' limits. For example, an open start of 1000 with mintOpenBegin_smp -441 gives
                    ' 559.
                    .mintSampleMin = MinMaxInt(aintBegin(0) + vGate.mintOpenBegin_smp, 0, vWavFile.mintSampleMax)
                    .mintSampleMax = MinMaxInt(aintBegin(1) + vGate.mintCloseEnd_smp, 0, vWavFile.mintSampleMax)
                    .mintNSample = objWavBit.mintSampleMax - objWavBit.mintSampleMin + 1
                    .mintNMainSample = (aintBegin(1) - aintBegin(0))
                    .msngSecMin = objWavBit.mintSampleMin / vWavFile.mintSamplesPerSec
                    .msngSecMax = objWavBit.mintSampleMax / vWavFile.mintSamplesPerSec
                    .msngSecLen = objWavBit.msngSecMax - objWavBit.msngSecMin
                    .mdblMainRMS = Math.Sqrt(dblMainEnergy / objWavBit.mintNMainSample)

                    ' .mintItemID = no assignment yet
                    With objWavBit
                      .mintGateOpenBegin_smp = MinMaxInt(aintBegin(0) + vGate.mintOpenBegin_smp, .mintSampleMin, .mintSampleMax)
                      .mintGateOpenEnd_smp = MinMaxInt(aintBegin(0) + vGate.mintOpenEnd_smp, .mintSampleMin, .mintSampleMax)
                      .mintGateCloseBegin_smp = MinMaxInt(aintBegin(1) + vGate.mintCloseBegin_smp, .mintSampleMin, .mintSampleMax)
                      .mintGateCloseEnd_smp = MinMaxInt(aintBegin(1) + vGate.mintCloseEnd_smp, .mintSampleMin, .mintSampleMax)
                    End With
                  End With

                  ' The count is raised before the bit is stored, so index 0 stays unused. Going
                  ' past the allocation adds 100 spare slots; for example, the first bit allocates
                  ' indices up to 101.
                  mintNBit += 1
                  If mintNBit > mintMBit Then
                    Call ReDimBit(mintNBit + 100)
                  End If

                  mBit(mintNBit) = objWavBit
                End If

                If Not lblStatus Is Nothing Then
                  ' Progress is only reported when a gap closes, as the percentage of samples
                  ' scanned so far.
                  lblStatus.Text = Tx(Ty("Schneiden: ~1%§04235§"), CultStr((intSampleCount + intSample + 1) / vWavFile.mintNSample * 100, 0, False))
                  lblStatus.Refresh()
                End If
                If Not pic Is Nothing Then pic.Invalidate()
                Call DoEvents(genuDoEventsReason.LongLoopInCDev)
                aintBegin(0) = -1
                aintBegin(1) = -1
                dblMainEnergy = 0
                dblEnergy = 0
              End If
            End If
          End If
        End If
      Next

      ' The next chunk's indices continue from the samples just read.
      intSampleCount += intNSamp + 1
    Loop

    If Not lblStatus Is Nothing Then
      lblStatus.Text = ""
      lblStatus.Refresh()
    End If
  End Sub
  Private Sub ReDimBit(vintNewDim As Integer)

    ' The array only grows; Preserve keeps the stored bits.
    If vintNewDim > mintMBit Then
      ReDim Preserve mBit(vintNewDim)
      mintMBit = vintNewDim
    End If

  End Sub
  Friend Function HasItemID() As Boolean
    Dim i As Integer,
        bln As Boolean

    bln = False
    For i = 1 To mintNBit
      ' Any nonzero ID counts, including negative ones.
      If mBit(i).mintItemID <> 0 Then
        bln = True
        Exit For
      End If
    Next i

    Return bln
  End Function
  Friend Sub ClearItemIDs()
    Dim i As Integer

    For i = 1 To mintNBit
      mBit(i).mintItemID = 0
    Next i

  End Sub
  '
  Friend Function BitRange(vintWavBitMin As Integer, vintWavBitMax As Integer) As clsWavBit
    '
    If vintWavBitMin = vintWavBitMax Then
      ' Equal indices return the stored object itself, not a copy, so changes the caller makes
      ' reach the list.
      Return mBit(vintWavBitMin)
    Else
      If vintWavBitMin > vintWavBitMax Then
        ' The swap lets callers pass the two ends in either order.
        Call SwapInt(vintWavBitMin, vintWavBitMax)
      End If

      Dim objWavBit As New clsWavBit
      ' The merged bit covers everything from the lower bit's start to the higher bit's end,
      ' including any bits and gaps between them.
      objWavBit.CombineFromMinMax(mBit(vintWavBitMin), mBit(vintWavBitMax))
      Return objWavBit
    End If
  End Function
  Friend Function ResultCaption() As String
    Dim i As Integer,
        dbl As Double
    '
    dbl = 0
    For i = 1 To mintNBit
      dbl += mBit(i).msngSecLen
    Next
    ' The average divides by mintNBit, so the empty case is returned first.
    If mintNBit = 0 Then
      Return Ty("Grafische Übersicht über die per Noise Gate geschnittene Sprachaufnahme: Keine Vertonungen identifiziert§04236§")
    Else
      Return Tx(Ty("Grafische Übersicht über die per Noise Gate geschnittene Sprachaufnahme: ~1 Vertonungen mit durchschnittlich ~2 Sek. Länge identifiziert§04237§"),
                            CultStr(mintNBit),
                            CultStr(dbl / mintNBit, 3, False))
    End If
  End Function
  Friend Sub Paint(g As Graphics,
                   pic As PictureBox,
                   Optional ByVal vintSelBitMin As Integer = -1,
                   Optional ByVal vintSelBitMax As Integer = -1)
    Dim brShadow As SolidBrush,
        brWrong As SolidBrush
    Dim i As Integer,
        intH1 As Integer,
        intH2 As Integer,
        intWidth As Integer,
        intLeft As Integer,
        intTop As Integer
    '
    brShadow = New SolidBrush(gColors(clsColors.menuType.SystemControlText))
    brWrong = New SolidBrush(gColors(clsColors.menuType.ResultBad))
    intH1 = MaxInt(pic.ClientRectangle.Height - 5, 1)
    intH2 = MaxInt(pic.ClientRectangle.Height - 1, 1)

    g.Clear(pic.BackColor)
    ' Without a file length there is no scale, so only the cleared background is drawn.
    If mdblWavFileLength_sec > 0 Then

      For i = 1 To mintNBit
        ' Seconds map linearly to pixels, and intTop holds the right edge. For example, 1.5 s in a
        ' 6 s file and a 400-pixel box gives x 100.
        intLeft = mBit(i).msngSecMin / mdblWavFileLength_sec * pic.ClientRectangle.Width
        intTop = mBit(i).msngSecMax / mdblWavFileLength_sec * pic.ClientRectangle.Width
        ' One pixel is left between neighbouring bars, and each bar is at least 1 pixel wide.
        intWidth = MaxInt(intTop - intLeft - 1, 1)

        ' The default -1 selects nothing, since indices start at 1. Selected bits are drawn at
        ' full height; the others are inset by two pixels at the top.
        If i >= vintSelBitMin And i <= vintSelBitMax Then
          g.FillRectangle(brWrong, intLeft, 0, intWidth, intH2)
        Else
          g.FillRectangle(brShadow, intLeft, 2, intWidth, intH1)
        End If
      Next i
    End If
    brWrong.Dispose()
    brShadow.Dispose()
  End Sub

End Class
