Interface IMediaForm
    ''' <summary>
    ''' Forms implementing this start a recording through the given clsHAPINet.
    ''' </summary>
    Sub StartRecording(ByVal vHapiNet As clsHAPINet)

    ''' <summary>
    ''' The controls clsMedia shows a medium in: bitmap, video, text, preview box and their
    ''' container.
    ''' </summary>
    ReadOnly Property IPicBitmap() As PictureBox
    ReadOnly Property IPicAvi() As PictureBox
    ReadOnly Property IPicBox() As PictureBox
    ReadOnly Property IRtfDisplay() As RichTextBox
    ReadOnly Property IContainerControl() As ContainerControl

End Interface
