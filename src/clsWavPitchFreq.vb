''' <summary>
''' Holds one pitch estimate, a frequency over an inclusive sample range, and maps a frequency to a
''' vertical share on a logarithmic scale. clsWavPitch stores, copies, smooths and paints these, and
''' changes the open frequency field in place.
''' </summary>
Friend Class clsWavPitchFreq

  Friend mintSampleMin As Integer
  Friend mintSampleMax As Integer
  Friend msngFreq As Single

  '==================================================================
  Friend Sub New(vintSampleMin As Integer, vintSampleMax As Integer, vsngFreq As Single)

    mintSampleMin = vintSampleMin
    mintSampleMax = vintSampleMax
    msngFreq = vsngFreq

  End Sub

  '==================================================================
  Friend Sub New(vSource As clsWavPitchFreq)

    mintSampleMin = vSource.mintSampleMin
    mintSampleMax = vSource.mintSampleMax
    msngFreq = vSource.msngFreq

  End Sub

  Friend ReadOnly Property SampleCount() As Integer
    Get
      ' Both ends count: samples 10 to 19 give 10.
      Return mintSampleMax - mintSampleMin + 1
    End Get
  End Property

  ''' <summary>
  ''' Returns 0 at the top frequency's logarithm and 1 at the bottom one's; e.g. 200 Hz on a 100 to
  ''' 400 Hz scale gives 0.5.
  ''' </summary>
  Friend Shared Function RelativeFreq(vdblFreq As Double, vdblPaintFreqMinLog As Double, vdblPaintFreqMaxLog As Double) As Double
    Return (Math.Log(vdblFreq) - vdblPaintFreqMaxLog) / (vdblPaintFreqMinLog - vdblPaintFreqMaxLog)
  End Function

  Friend Function RelativeFreq(vdblPaintFreqMinLog As Double, vdblPaintFreqMaxLog As Double) As Double
    Return (Math.Log(msngFreq) - vdblPaintFreqMaxLog) / (vdblPaintFreqMinLog - vdblPaintFreqMaxLog)
  End Function

End Class
