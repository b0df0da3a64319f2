''' <summary>
''' Describes one export section as an inclusive sample range with a flag for subtracting the
''' sharpened curve, optionally paired with a second range to be merged with it; a negative second
''' minimum means there is no second range.
''' </summary>
Friend Class clsWavExportSect

    Friend mintSampleMin1 As Integer
    Friend mintSampleMax1 As Integer
    Friend mblnSubtractSharpenedCurve1 As Boolean

    Friend mintSampleMin2 As Integer
    Friend mintSampleMax2 As Integer
    Friend mblnSubtractSharpenedCurve2 As Boolean

    Friend Sub New(ByVal vintSampleMin As Integer, ByVal vintSampleMax As Integer, _
                   ByVal vblnSubtractSharpenedCurve1 As Boolean)

        mintSampleMin1 = vintSampleMin
        mintSampleMax1 = vintSampleMax
        mblnSubtractSharpenedCurve1 = vblnSubtractSharpenedCurve1
        ' A second minimum of -1 marks the section as unmerged, which MergesTwoSects tests.
        mintSampleMin2 = -1
        mintSampleMax2 = -1
        mblnSubtractSharpenedCurve2 = False

    End Sub

    Friend Sub New(ByVal vintSampleMin1 As Integer, ByVal vintSampleMax1 As Integer, _
                   ByVal vblnSubtractSharpenedCurve1 As Boolean, _
                   ByVal vintSampleMin2 As Integer, ByVal vintSampleMax2 As Integer, _
                   ByVal vblnSubtractSharpenedCurve2 As Boolean)

        mintSampleMin1 = vintSampleMin1
        mintSampleMax1 = vintSampleMax1
        mblnSubtractSharpenedCurve1 = vblnSubtractSharpenedCurve1
        mintSampleMin2 = vintSampleMin2
        mintSampleMax2 = vintSampleMax2
        mblnSubtractSharpenedCurve2 = vblnSubtractSharpenedCurve2

    End Sub


    Friend ReadOnly Property SampleCount() As Integer
        Get

            ' The bounds are inclusive, so 100 to 199 gives 100; the second range never adds to
            ' the count.
            SampleCount = mintSampleMax1 - mintSampleMin1 + 1

        End Get
    End Property

    Friend ReadOnly Property MergesTwoSects() As Boolean
        Get
            MergesTwoSects = mintSampleMin2 >= 0
        End Get
    End Property

End Class
