Interface IMediaForm
    ''' <summary>
    ''' Forms implementing this start a recording through the given clsHAPINet.
    ''' </summary>
    Sub StartRecording(ByVal vHapiNet As clsHAPINet)

End Interface
