Option Strict Off
Option Explicit On


''' <summary>
''' Sections are stored 1-based in mSect, with index 0 unused, and kept in ascending sample order.
''' The backward loops and early exits below rely on that order.
''' </summary>
Friend Class clsWavSects

  Private mintSamplesPerSec As Integer

  '/// Handles a collection of WAV subsections (clsWavSect elements)
  '/// It can be used either to record the exact selection or for display of the hawav curve

  Friend mSect() As clsWavSect
  ''' <summary>
  ''' Number of sections in use. mintMSect is the highest allocated index.
  ''' </summary>
  Friend mintNSect As Integer
  Friend mintMSect As Integer

  Friend Sub New(ByVal vWavFile As clsWavFile, _
                 Optional ByVal vintSampleMin As Integer = -1, _
                 Optional ByVal vintSampleMax As Integer = -1)

    ' Kept so that positions given in seconds can be turned into sample numbers.
    mintSamplesPerSec = vWavFile.mintSamplesPerSec

    If vintSampleMin < 0 Then
      ' Without a start sample, the single section covers the whole file, samples 0 to
      ' mintSampleMax.
      Me.Add(New clsWavSect(0, vWavFile.mintSampleMax, False, False)) ' empty WavSect = no selected samples
    Else
      Me.Add(New clsWavSect(MinMaxInt(vintSampleMin, 0, vWavFile.mintSampleMax), _
                            MinMaxInt(vintSampleMax, 0, vWavFile.mintSampleMax), _
                             False, False))

    End If
  End Sub

  Private Sub Add(ByVal vSect As clsWavSect)
    mintNSect += 1
    RedimSect(mintNSect)
    mSect(mintNSect) = vSect
  End Sub

  Private Sub RedimSect(ByVal vintNewDimMin As Integer)
    If mintMSect < vintNewDimMin Then
      ' Grows to 1.5 times the needed size, rounded to an Integer. Needing 3 gives 4.5, stored as
      ' 4; needing 5 gives 7.5, stored as 8.
      mintMSect = vintNewDimMin * 1.5
      ReDim Preserve mSect(mintMSect)
    End If
  End Sub

  Private Sub InsertSect(ByVal vintInsertAt As Integer, ByVal vNewSect As clsWavSect)
    ' Capacity is ensured first. Copying from the top down moves each section before its slot is
    ' overwritten. vintInsertAt may be mintNSect + 1 to append.
    RedimSect(mintNSect + 1)
    For lintSect As Integer = mintNSect To vintInsertAt Step -1
      mSect(lintSect + 1) = mSect(lintSect)
    Next lintSect

    mSect(vintInsertAt) = vNewSect
    mintNSect += 1
  End Sub

  Friend Function SubtractSharpenedCurve(ByVal vdblPosMin_s As Double, _
                                         ByVal vdblPosMax_s As Double, _
                                         ByVal vblnSubtractSharpenedCurve As Boolean) As Boolean

    ' Seconds are rounded to the nearest sample, e.g. 1.5 s at 44100 samples/s gives sample 66150.
    SubtractSharpenedCurve = SubtractSharpenedCurve(CInt(vdblPosMin_s * mintSamplesPerSec), CInt(vdblPosMax_s * mintSamplesPerSec), vblnSubtractSharpenedCurve)

  End Function

  Friend Function SubtractSharpenedCurve(ByVal vintSampleMin As Integer, _
                                         ByVal vintSampleMax As Integer, _
                                         ByVal vblnSubtractSharpenedCurve As Boolean) As Boolean
    '/// Sets wheter the sharpened curve is to be substracted for clsWavSect elements 
    '/// which sample range is contained in the given range

    Dim lintSect As Integer
    Dim lSect As clsWavSect
    Dim lblnModified As Boolean


    ' Without a section nothing is within the track.
    If mintNSect = 0 OrElse vintSampleMax < mSect(1).mintSampleMin Then
      Return False   ' No selection is within the track
    End If
    If vintSampleMin > mSect(mintNSect).mintSampleMax Then
      Return False   ' No selection is within the track
    End If


    lintSect = mintNSect
    lblnModified = False

    ' Walks from the last section down, so sections inserted at or after lintSect never shift the
    ' ones still to be visited.
    While lintSect > 0
      lSect = mSect(lintSect)

      If lSect.mintSampleMin <= vintSampleMax Then
        If lSect.mintSampleMax < vintSampleMin Then
          Exit While   ' Break loop, since no further sections will come
        End If

        If lSect.mintSampleMin >= vintSampleMin And lSect.mintSampleMax <= vintSampleMax Then
          ' The section lies completely within the selected range
          lSect.mblnSubtractSharpenedCurve = vblnSubtractSharpenedCurve
          lblnModified = True

        ElseIf vintSampleMin <= lSect.mintSampleMin Then
          ' The beginning of the section is to be changed:
          InsertSect(lintSect, New clsWavSect(lSect.mintSampleMin, vintSampleMax, False, vblnSubtractSharpenedCurve)) ' The new section becomes begin of section to be processed 
          ' Example: section 100..500 with range 50..200 becomes 100..200 with the new flag,
          ' followed by 201..500 unchanged.
          lSect.mintSampleMin = MaxInt(lSect.mintSampleMin, vintSampleMax + 1)
          lblnModified = True

        ElseIf vintSampleMax >= lSect.mintSampleMax Then
          ' The end of the section is to be changed:
          InsertSect(lintSect + 1, New clsWavSect(vintSampleMin, lSect.mintSampleMax, lSect.mblnOverlapWithNext, vblnSubtractSharpenedCurve))
          ' Example: section 100..500 with range 300..600 becomes 100..299, followed by 300..500
          ' with the new flag. The overlap flag moves to the later part.
          lSect.mintSampleMax = MinInt(lSect.mintSampleMax, vintSampleMin - 1)
          lSect.mblnOverlapWithNext = False ' For graphical display
          lblnModified = True
        Else
          ' A part in the middle of the section is to be changed 
          InsertSect(lintSect + 1, New clsWavSect(vintSampleMin, vintSampleMax, False, vblnSubtractSharpenedCurve))
          ' Example: section 100..500 with range 200..300 becomes 100..199, then 200..300 with the
          ' new flag, then 301..500 keeping the old flags. Inserting at +1 and then +2 keeps
          ' ascending order.
          InsertSect(lintSect + 2, New clsWavSect(vintSampleMax + 1, lSect.mintSampleMax, lSect.mblnOverlapWithNext, lSect.mblnSubtractSharpenedCurve))
          lSect.mintSampleMax = vintSampleMin - 1
          lSect.mblnOverlapWithNext = False ' For graphical display
          lblnModified = True
        End If

      End If
      lintSect -= 1
    End While

    Return lblnModified   ' Some modifications were made

  End Function


  Friend Function Remove(ByVal vdblPosMin_s As Double, _
                         ByVal vdblPosMax_s As Double) As Boolean

    Remove = Remove(CInt(vdblPosMin_s * mintSamplesPerSec), CInt(vdblPosMax_s * mintSamplesPerSec))

  End Function

  Friend Function Remove(ByVal vintSampleMin As Integer, _
                         ByVal vintSampleMax As Integer) As Boolean
    '/// Removes the sample range from the current WAV selection

    Dim lintSect As Integer
    Dim lSect As clsWavSect
    Dim lblnModified As Boolean


    If mintNSect = 0 OrElse vintSampleMax < mSect(1).mintSampleMin Then
      Return False   ' No selection is within the track
    End If
    If vintSampleMin > mSect(mintNSect).mintSampleMax Then
      Return False   ' No selection is within the track
    End If

    lintSect = mintNSect
    lblnModified = False

    ' Walks backward, so deleting or inserting at lintSect only shifts sections already visited.
    While lintSect > 0
      lSect = mSect(lintSect)

      If lSect.mintSampleMin <= vintSampleMax Then
        If lSect.mintSampleMax < vintSampleMin Then
          Exit While   ' Break loop, since no further sections will come
        End If

        If lSect.mintSampleMin >= vintSampleMin And lSect.mintSampleMax <= vintSampleMax Then
          ' The section lies completely within the selected range
          For lintL As Integer = lintSect To mintNSect - 1
            mSect(lintL) = mSect(lintL + 1)
          Next
          mintNSect -= 1

        ElseIf vintSampleMin <= lSect.mintSampleMin Then
          ' The beginning of the section is to be removed:
          lSect.mintSampleMin = MaxInt(lSect.mintSampleMin, vintSampleMax + 1)

        ElseIf vintSampleMax >= lSect.mintSampleMax Then
          ' The end of the section is to be removed:
          lSect.mintSampleMax = MinInt(lSect.mintSampleMax, vintSampleMin - 1)


        Else
          ' A part in the middle of the section is to be removed:

          InsertSect(lintSect, New clsWavSect(lSect.mintSampleMin, vintSampleMin - 1, True, lSect.mblnSubtractSharpenedCurve))
          ' Example: removing 200..300 from section 100..500 leaves 100..199, marked to overlap
          ' with the next, and 301..500.
          lSect.mintSampleMin = vintSampleMax + 1
        End If
        ' Any section touched by the range counts as a modification.
        lblnModified = True
      End If
      lintSect -= 1
    End While


    Return lblnModified   ' Some modifications were made

  End Function


End Class

''' <summary>
''' Sample bounds are inclusive at both ends.
''' </summary>
Friend Class clsWavSect
  '/// Basic element used for a WavSects collection

  Friend mintSampleMin As Integer
  Friend mintSampleMax As Integer
  Friend mblnOverlapWithNext As Boolean
  Friend mblnSubtractSharpenedCurve As Boolean

  Friend Sub New(ByVal vintSampleMin As Integer, _
                 ByVal vintSampleMax As Integer, _
                 ByVal vblnOverlapWithNext As Boolean, _
                 ByVal vblnSubtractSharpenedCurve As Boolean)

    mintSampleMin = vintSampleMin
    mintSampleMax = vintSampleMax
    mblnOverlapWithNext = vblnOverlapWithNext
    mblnSubtractSharpenedCurve = vblnSubtractSharpenedCurve

  End Sub


  Friend Function Contains(ByVal vintSampleMin As Integer, _
                           ByVal vintSampleMax As Integer) As Boolean
    '/// True is the sample range belongs to the clsWavSect element

  End Function

  Friend ReadOnly Property SampleCount() As Integer
    Get
      ' Inclusive bounds: 100..199 holds 100 samples.
      SampleCount = mintSampleMax - mintSampleMin + 1
    End Get
  End Property

End Class
