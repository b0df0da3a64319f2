''' <summary>
''' Builds a histogram of values from 0 to 1, with one bin per pixel row of a PictureBox, and draws
''' it there with a tick scale. Initialize must run first: it sizes and zeroes the bins and stores
''' the box. AddValue counts values, and Paint draws the counts and marks the lowest and highest
''' bins used.
''' </summary>
Friend Class clsWavPeak

  Private mpic As PictureBox
  Private mintPeak() As Integer  ' Histogramm
  Private mintNPeak As Integer,
          mintMPeak As Integer,
          mintPeakMax As Integer,
          mintPeakMin As Integer


  Friend Sub Initialize(ByVal pic As PictureBox)

    Dim i As Integer
    '
    mpic = pic
    mintNPeak = pic.ClientRectangle.Height
    If mintNPeak > mintMPeak Or mintMPeak = 0 Then
      mintMPeak = mintNPeak
      ' The array is reused when the box shrinks and only reallocated when it grows or was never
      ' allocated.
      ReDim mintPeak(mintMPeak)
    End If
    For i = 0 To mintNPeak
      mintPeak(i) = 0
    Next
    mintPeakMin = mintNPeak
    mintPeakMax = 0

  End Sub


  Friend Sub AddValue(ByVal vdblValue As Double)

    Dim intPeak As Integer

    intPeak = CInt(mintNPeak * vdblValue)
    ' Bins run from 1 to the height; for example, a value of 0.5 with 200 rows goes into bin 101.
    intPeak = MinMaxInt(intPeak + 1, 1, mintNPeak)

    mintPeak(intPeak) += 1
    mintPeakMin = MinInt(mintPeakMin, intPeak)
    mintPeakMax = MaxInt(mintPeakMax, intPeak)

  End Sub
  '
  Friend Sub Paint(ByVal g As Graphics)

    Dim i As Integer,
        intMaxCount As Integer,
        intX As Integer,
    penMinMax As Pen,
    penSkal As Pen,
    penCurve As Pen


    penMinMax = New Pen(gColors(clsColors.menuType.WavPeakMinMax))
    penSkal = New Pen(gColors(clsColors.menuType.WavPeakSkal))
    penCurve = New Pen(gColors(clsColors.menuType.WavPeakCurve))

    intMaxCount = 0
    For i = 1 To mintNPeak
      intMaxCount = MaxInt(intMaxCount, mintPeak(i))
    Next

    mpic.Visible = True

    g.Clear(gColors(clsColors.menuType.WavPeakDesk))

    For i = 1 To mintNPeak
      If i = mintPeakMin Or i = mintPeakMax Then
        g.DrawLine(penMinMax, 0, i - 1, mpic.ClientRectangle.Width, i - 1)
      Else
        ' Bars are stretched twentyfold relative to the fullest bin and cut off at the box width.
        g.DrawLine(penCurve, 0, i - 1, MinMaxSng(CSng(mintPeak(i)) / CSng(intMaxCount) * mpic.ClientRectangle.Width * 20, 0, mpic.ClientRectangle.Width), i - 1)
      End If
    Next

    For i = 0 To 20
      intX = (mpic.ClientRectangle.Height - 1) * (i / 20)
      g.DrawLine(penSkal, 0, intX, IIfInt(i Mod 5 = 0, mpic.ClientRectangle.Width \ 8, mpic.ClientRectangle.Width \ 25), intX)
    Next

    penMinMax.Dispose()
    penSkal.Dispose()
    penCurve.Dispose()

  End Sub

End Class
