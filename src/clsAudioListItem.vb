''' <summary>
''' Holds one distinct audio text together with a 0-based list of the instances where it occurs,
''' four gate sample positions that default to -1, and a WAV bit range where 0 means no reference.
''' Save writes the text, the instance count, each instance and the four gate values, and the stream
''' constructor reads them back in that order through Load. The WAV bit range, current row and line
''' id are not written. The line id comes from the item's 1-based file position and feeds SourceID.
''' </summary>
Friend Class clsAudioListItem
  Friend mstrText As String
  Friend mInstance() As clsAudioListInstance
  Friend mintNInstance As Integer
  Friend mintGateOpenBegin_smp As Integer
  Friend mintGateOpenEnd_smp As Integer
  Friend mintGateCloseBegin_smp As Integer
  Friend mintGateCloseEnd_smp As Integer
  Friend mintWavBitMin As Integer
  Friend mintWavBitMax As Integer

  'work fields
  Friend mintCurRow As Integer
  Friend mintLineID As Integer 'Excel/Audio listing line id

  Friend Sub New(ByVal vstrText As String)
    Clear()
    mstrText = vstrText
  End Sub

  Friend Sub New(ByVal vstrText As String, ByVal vInstance As clsAudioListInstance)
    Clear()
    mstrText = vstrText
    AddInstance(vInstance)
  End Sub

  Friend Sub New(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader, ByVal vintItemID As Integer)
    Clear()
    Load(veintVersion, srd)
    mintLineID = vintItemID
  End Sub

  Private Sub Clear()
    mintGateOpenBegin_smp = -1
    mintGateOpenEnd_smp = -1
    mintGateCloseBegin_smp = -1
    mintGateCloseEnd_smp = -1
    mintWavBitMin = 0
    mintWavBitMax = 0
    mintCurRow = 0
    mintLineID = 0
  End Sub

  ''' <summary>
  ''' Grows the array by one per call; unlike the list's arrays, instances are 0-based with
  ''' mintNInstance as the count, e.g. the first instance lands at index 0.
  ''' </summary>
  Friend Sub AddInstance(ByVal vInstance As clsAudioListInstance)
    ReDim Preserve mInstance(mintNInstance)
    mInstance(mintNInstance) = vInstance
    mintNInstance = mintNInstance + 1
  End Sub

  Friend Sub Save(ByVal swr As IO.StreamWriter)
    swr.WriteLine(IOText(mstrText))
    swr.WriteLine(DataStr(mintNInstance))
    For intIInst As Integer = 0 To mintNInstance - 1
      mInstance(intIInst).Save(swr)
    Next
    swr.WriteLine(DataStr(mintGateOpenBegin_smp))
    swr.WriteLine(DataStr(mintGateOpenEnd_smp))
    swr.WriteLine(DataStr(mintGateCloseBegin_smp))
    swr.WriteLine(DataStr(mintGateCloseEnd_smp))
  End Sub

  Private Sub Load(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader)

    Select Case veintVersion

      Case genuVersion.V1, genuVersion.V2

        UnexpectedCase("")

      Case Else

        mstrText = IOTextRestore(srd.ReadLine())
        mintNInstance = DataInt(srd.ReadLine(), 0)
        ' With a count of 0, mInstance stays Nothing, which AddInstance can still grow.
        If mintNInstance > 0 Then ReDim mInstance(mintNInstance - 1)

        If mintNInstance > 0 Then
          For intIInst As Integer = 0 To mintNInstance - 1
            mInstance(intIInst) = New clsAudioListInstance(veintVersion, srd)
          Next
        End If

        mintGateOpenBegin_smp = DataInt(srd.ReadLine(), 0)
        mintGateOpenEnd_smp = DataInt(srd.ReadLine(), 0)
        mintGateCloseBegin_smp = DataInt(srd.ReadLine(), 0)
        mintGateCloseEnd_smp = DataInt(srd.ReadLine(), 0)

    End Select
  End Sub

  Friend Sub ClearWavBitRefs()
    mintWavBitMin = 0
    mintWavBitMax = 0
  End Sub

  ''' <summary>
  ''' Empty when min is 0; "7" when min and max are both 7; "7-9" for 7 and 9, with each number
  ''' formatted by CultStr.
  ''' </summary>
  Friend Function WavBitCaption() As String
    If mintWavBitMin = 0 Then
      Return ""
    Else
      If mintWavBitMax = mintWavBitMin Then
        Return CultStr(mintWavBitMin)
      Else
        Return CultStr(mintWavBitMin) & "-" & CultStr(mintWavBitMax)
      End If
    End If
  End Function

  Friend Function SourceID() As String
    Return DataStrDigits(mintLineID, 4, True)
  End Function

  Friend Function TextIsSent() As Boolean
    Return clsMediaCollKeyRef.TextIsTSent(mstrText)
  End Function

End Class
