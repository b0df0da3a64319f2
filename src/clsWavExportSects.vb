Friend Class clsWavExportSects

    Private mintOverlapSampleCount As Integer

    Friend mExportSect() As clsWavExportSect
    Friend mintNExportSect As Integer
    Friend mintMExportSect As Integer
    Friend mintOldSampleMax As Integer
    Friend mintNewSampleCount As Integer

    'this contructor can only be used for existing sections with zero detected noise
    Friend Sub New(ByVal vWavFile As clsWavFile, ByVal vWavSects As clsWavSects)

        Dim objSect As clsWavSect
        Dim objNextSect As clsWavSect
        Dim s As Integer

        mintOldSampleMax = vWavFile.mintSampleMax

        'copy all existing sections
        '  and fill gaps between them with ZERO file sections
        For s = 1 To vWavSects.mintNSect
            'get adjacent sections
            objSect = vWavSects.mSect(s)
            Call Add(New clsWavExportSect(objSect.mintSampleMin, objSect.mintSampleMax, False))
            If s < vWavSects.mintNSect Then
                objNextSect = vWavSects.mSect(s + 1)
                ' Only a real gap gets a filler. A section ending at 999 followed by one starting
                ' at 1200 gives the filler 1000..1199.
                If objSect.mintSampleMax + 1 < objNextSect.mintSampleMin Then
                    'insert a data free sections
                    Call Add(New clsWavExportSect(objSect.mintSampleMax + 1, objNextSect.mintSampleMin - 1, True))
                End If
            End If

        Next s

    End Sub

    Friend Sub New(ByVal vsngOVERLAP_s As Single, ByVal vWavFile As clsWavFile, ByVal vWavSects As clsWavSects)

        Dim blnDeleted() As Boolean
        Dim blnFirst As Boolean
        Dim blnNextSubSect As Boolean
        Dim s As Integer
        Dim intNext As Integer
        Dim objSect As clsWavSect
        Dim objNextSect As clsWavSect
        Dim intSampleMin As Integer
        Dim intSampleMax As Integer

        mintOldSampleMax = vWavFile.mintSampleMax
        'erase all sections which get zero samples
        ReDim blnDeleted(0 To vWavSects.mintNSect)

        ' The product is rounded to whole samples; for example, 0.05 s at 44100 samples per second
        ' gives 2205.
        mintOverlapSampleCount = vsngOVERLAP_s * vWavFile.mintSamplesPerSec

        'check, if some overlap samples should be added
        If mintOverlapSampleCount > 0 And vWavSects.mintNSect > 0 Then

            blnNextSubSect = False
            For s = 1 To vWavSects.mintNSect
                objSect = vWavSects.mSect(s)

                ' Count the overlap sub-sections this section must supply: one at its start if the
                ' previous section blends into it, and one at its end if it blends into the next.
                intNext = IIfInt(blnNextSubSect, 1, 0) + IIfInt(objSect.mblnOverlapWithNext, 1, 0)

                'Invalidate the next overlapping sub-section, if:
                '  sub-section is too small
                'Else it is save to separate the current from the next section
                If intNext > 0 And objSect.SampleCount < intNext * mintOverlapSampleCount Then
                    'current section is not usable for 2 subsections with minimum size (= mintOverlapSampleCount)
                    blnDeleted(s) = True
                Else
                    'may be we have to treat the next section, too
                    blnNextSubSect = objSect.mblnOverlapWithNext
                End If
            Next s

        End If

        blnFirst = True
        s = 0
        blnNextSubSect = False

        While s < vWavSects.mintNSect
            s = s + 1

            If blnDeleted(s) Then
                'skip invalid section
            Else
                objSect = vWavSects.mSect(s)

                'find next valid section
                intNext = s
                ' Find the next section that is not deleted. intNext can reach mintNSect + 1,
                ' which is one past blnDeleted, so OrElse must stop before that index is read.
                Do
                    intNext = intNext + 1
                Loop Until intNext > vWavSects.mintNSect OrElse blnDeleted(intNext) = False
                If intNext > vWavSects.mintNSect Then
                    objNextSect = Nothing
                Else
                    objNextSect = vWavSects.mSect(intNext)
                End If

                'get the basic section boundaries
                intSampleMin = objSect.mintSampleMin
                ' These first samples were already exported inside the previous overlap part.
                If blnNextSubSect Then intSampleMin = intSampleMin + mintOverlapSampleCount
                intSampleMax = objSect.mintSampleMax
                If objSect.mblnOverlapWithNext And objNextSect IsNot Nothing Then
                    intSampleMax = intSampleMax - mintOverlapSampleCount
                End If

                'common section samples
                If intSampleMin <= intSampleMax Then
                    'this is the top part
                    Call Add(New clsWavExportSect(intSampleMin, intSampleMax, objSect.mblnSubtractSharpenedCurve))
                End If

                'this is the overlap part
                If objNextSect Is Nothing = False AndAlso objSect.mblnOverlapWithNext Then
                    intSampleMin = intSampleMax + 1
                    intSampleMax = objSect.mintSampleMax
                    ' Overlap part: the tail of this section, paired with the first
                    ' mintOverlapSampleCount samples of the next valid section. For example, with
                    ' section 1000..5000, overlap 100 and next start 8000, the top part is
                    ' 1000..4900 and the overlap is 4901..5000 with 8000..8099.
                    Call Add(New clsWavExportSect(intSampleMin, intSampleMax, objSect.mblnSubtractSharpenedCurve, objNextSect.mintSampleMin, objNextSect.mintSampleMin + mintOverlapSampleCount - 1, objNextSect.mblnSubtractSharpenedCurve))
                End If
                blnNextSubSect = objSect.mblnOverlapWithNext
            End If
        End While

    End Sub

    Friend ReadOnly Property NewSampleCount() As Integer
        Get
            NewSampleCount = mintNewSampleCount
        End Get
    End Property

    Private Sub Add(ByVal vSect As clsWavExportSect)

        mintNExportSect = mintNExportSect + 1

        If mintMExportSect < mintNExportSect Then
            ' Capacity grows to 1.5 times the count, rounded to Integer: 1 gives 2, 3 gives 4, 5
            ' gives 8. Index 0 stays unused.
            mintMExportSect = mintNExportSect * 1.5 'zusätzlich 50 % hinzufügen
            ReDim Preserve mExportSect(0 To mintMExportSect)
        End If

        mExportSect(mintNExportSect) = vSect
        ' Only the first range is counted, so each blend shortens the result by one overlap
        ' length.
        mintNewSampleCount = mintNewSampleCount + vSect.SampleCount

    End Sub

    ''' <summary>
    ''' Returns True when the first range does not start at sample 0, when the last range does not
    ''' reach mintOldSampleMax, or when a check against the gate's begin or end sample count holds.
    ''' With no sections it returns False.
    ''' </summary>
    Friend Function ReTrimWavFile(ByVal vGate As clsWavNoiseGate) As Boolean

        ReTrimWavFile = False

        If mintNExportSect = 0 Then Exit Function
        If mExportSect(1).mintSampleMin1 > 0 Then Return True
        If mExportSect(1).mintSampleMax1 < -vGate.mintOpenBegin_smp Then Return True
        If mExportSect(mintNExportSect).mintSampleMax1 < mintOldSampleMax Then Return True
        If mExportSect(mintNExportSect).mintSampleMin1 > mintOldSampleMax - vGate.mintCloseEnd_smp Then Return True

        Return False

    End Function

End Class
