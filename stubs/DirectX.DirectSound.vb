' Stand-in for Managed DirectX, Microsoft.DirectX.DirectSound (sound capture): one capture device that records silence.
' Only the members that the program calls. The capture buffer is a ring buffer whose write position moves on in real
' time at the format's byte rate while capturing; every byte read from it is 0.
Namespace Global.Microsoft.DirectX.DirectSound

    Public Enum LockFlag
        None = 0
        FromWriteCursor = 1
        EntireBuffer = 2
    End Enum

    Public Class WaveFormat
        Public FormatTag As Short = 1
        Public SamplesPerSecond As Integer
        Public BitsPerSample As Short
        Public Channels As Short
        Public BlockAlign As Short
        Public AverageBytesPerSecond As Integer
    End Class

    Public Structure DeviceInformation
        Public Description As String
        Public ModuleName As String
        Public DriverGuid As Guid
    End Structure

    Public Class CaptureDevicesCollection
        Implements IEnumerable

        Friend Shared ReadOnly mSilentDevice As New DeviceInformation() With {
            .Description = "Silent microphone (stand-in)", .ModuleName = "", .DriverGuid = Guid.Empty}

        Public ReadOnly Property Count() As Integer
            Get
                ' One fixed device with the empty driver GUID is always listed, whereas
                ' DirectSound lists the capture devices actually present.
                Return 1
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As DeviceInformation
            Get
                If index <> 0 Then Throw New ArgumentOutOfRangeException("index")
                Return mSilentDevice
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New DeviceInformation() {mSilentDevice}.GetEnumerator()
        End Function
    End Class

    Public Class Capture
        Implements IDisposable

        Public Sub New(ByVal driverGuid As Guid)
            ' Any GUID other than the empty one is refused here, whereas DirectSound opens the
            ' capture device that the GUID names.
            If driverGuid <> Guid.Empty Then Throw New ArgumentException("No such capture device.")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class CaptureBufferDescription
        Public BufferBytes As Integer
        Public Format As WaveFormat
    End Class

    Public Class CaptureBufferCaps
        Public BufferBytes As Integer
    End Class

    Public Class CaptureBuffer
        Implements IDisposable

        Private mDesc As CaptureBufferDescription
        Private mwatch As New System.Diagnostics.Stopwatch()
        Private mblnLooping As Boolean

        Public Sub New(ByVal desc As CaptureBufferDescription, ByVal parent As Capture)
            If desc Is Nothing OrElse desc.Format Is Nothing OrElse desc.BufferBytes <= 0 Then Throw New ArgumentException("desc")
            mDesc = desc
        End Sub

        Public ReadOnly Property Caps() As CaptureBufferCaps
            Get
                Return New CaptureBufferCaps() With {.BufferBytes = mDesc.BufferBytes}
            End Get
        End Property

        Public Sub Start(ByVal looping As Boolean)
            mblnLooping = looping
            mwatch.Restart()
        End Sub

        Public Sub [Stop]()
            mwatch.Stop()
        End Sub

        Public ReadOnly Property Capturing() As Boolean
            Get
                Return mwatch.IsRunning AndAlso (mblnLooping OrElse BytesSoFar() < mDesc.BufferBytes)
            End Get
        End Property

        Private Function BytesSoFar() As Long
            Dim intAlign As Integer = Math.Max(1, CInt(mDesc.Format.BlockAlign))
            Return CLng(mwatch.Elapsed.TotalSeconds * mDesc.Format.AverageBytesPerSecond) \ intAlign * intAlign
        End Function

        ''' <summary>Both positions are the byte offset up to which the buffer has been filled.</summary>
        Public Sub GetCurrentPosition(ByRef capturePosition As Integer, ByRef readPosition As Integer)
            Dim lngBytes As Long = BytesSoFar()
            If Not mblnLooping Then lngBytes = Math.Min(lngBytes, mDesc.BufferBytes - 1)
            capturePosition = CInt(lngBytes Mod mDesc.BufferBytes)
            readPosition = capturePosition
        End Sub

        Public Function Read(ByVal bufferStartingLocation As Integer, ByVal returnedDataType As Type, ByVal flag As LockFlag, ByVal ranks As Integer()) As Array
            ' Every value read is 0, and the start location and lock flag are ignored, whereas
            ' DirectSound returns the captured samples from the given offset.
            Return Array.CreateInstance(returnedDataType, ranks)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mwatch.Stop()
        End Sub
    End Class

End Namespace
