' Stand-in for Managed DirectX, Microsoft.DirectX.AudioVideoPlayback (Audio, Video): a player without sound or picture.
' Only the members that the program calls. A clip keeps its own time: Play starts the clock, the clip ends after
' its Duration (read from a PCM .wav header; other files count as 0 seconds) and then raises Ending.
Namespace Global.Microsoft.DirectX.AudioVideoPlayback

    Public Enum SeekPositionFlags
        NoPositioning = 0
        AbsolutePositioning = 1
        RelativePositioning = 2
    End Enum

    Public Class Audio
        Implements IDisposable

        Public Event Ending As EventHandler
        Public Event Stopping As EventHandler

        Private mdblDuration As Double
        Private mdblStartPos As Double
        Private mwatch As New System.Diagnostics.Stopwatch()
        Private WithEvents mtim As System.Windows.Forms.Timer
        Private mintVolume As Integer

        Public Sub New(ByVal fileName As String)
            If Not System.IO.File.Exists(fileName) Then Throw New System.IO.FileNotFoundException(fileName)
            ' Duration comes only from a PCM .wav header, so any other file, a video included,
            ' counts as 0 seconds and Ending follows Play at the first tick of the 50 ms timer,
            ' whereas Managed DirectX plays compressed audio and video for their real length.
            mdblDuration = WavDuration(fileName)
        End Sub

        Public Shared Function FromFile(ByVal fileName As String) As Audio
            Return New Audio(fileName)
        End Function

        ''' <summary>Seconds of a PCM .wav file: length of the data chunk / bytes per second; 0 for other files.</summary>
        Friend Shared Function WavDuration(ByVal fileName As String) As Double
            Try
                Using br As New System.IO.BinaryReader(System.IO.File.OpenRead(fileName))
                    If New String(br.ReadChars(4)) <> "RIFF" Then Return 0
                    br.ReadInt32()
                    If New String(br.ReadChars(4)) <> "WAVE" Then Return 0
                    Dim intBytesPerSec As Integer = 0
                    Do While br.BaseStream.Position + 8 <= br.BaseStream.Length
                        Dim strId As New String(br.ReadChars(4))
                        Dim intLen As Integer = br.ReadInt32()
                        If strId = "fmt " Then
                            br.ReadInt16() : br.ReadInt16() : br.ReadInt32()
                            intBytesPerSec = br.ReadInt32()
                            br.BaseStream.Seek(intLen - 12, System.IO.SeekOrigin.Current)
                        ElseIf strId = "data" Then
                            If intBytesPerSec <= 0 Then Return 0
                            Return Math.Min(intLen, br.BaseStream.Length - br.BaseStream.Position) / intBytesPerSec
                        Else
                            br.BaseStream.Seek(intLen + (intLen And 1), System.IO.SeekOrigin.Current)
                        End If
                    Loop
                End Using
            Catch ex As Exception
            End Try
            Return 0
        End Function

        ''' <summary>
        ''' Nothing is heard in this stub, since Play only starts a clock, whereas Managed DirectX
        ''' sends the clip to the sound device.
        ''' </summary>
        Public Sub Play()
            mwatch.Start()
            If mtim Is Nothing Then mtim = New System.Windows.Forms.Timer() With {.Interval = 50}
            mtim.Enabled = True
        End Sub

        Public Sub [Stop]()
            Dim blnWasPlaying As Boolean = Playing
            mwatch.Reset()
            mdblStartPos = 0
            If mtim IsNot Nothing Then mtim.Enabled = False
            If blnWasPlaying Then RaiseEvent Stopping(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property Playing() As Boolean
            Get
                Return mwatch.IsRunning AndAlso CurrentPosition < mdblDuration
            End Get
        End Property

        Public ReadOnly Property Duration() As Double
            Get
                Return mdblDuration
            End Get
        End Property

        Public Property CurrentPosition() As Double
            Get
                Return Math.Min(mdblStartPos + mwatch.Elapsed.TotalSeconds, mdblDuration)
            End Get
            Set(ByVal value As Double)
                mdblStartPos = Math.Max(0, Math.Min(value, mdblDuration))
                If mwatch.IsRunning Then mwatch.Restart()
            End Set
        End Property

        Public Sub SeekCurrentPosition(ByVal time As Double, ByVal flags As SeekPositionFlags)
            If flags = SeekPositionFlags.RelativePositioning Then time += CurrentPosition
            If flags <> SeekPositionFlags.NoPositioning Then CurrentPosition = time
        End Sub

        ''' <summary>Hundredths of a decibel, -10000 (silent) to 0 (full).</summary>
        Public Property Volume() As Integer
            Get
                Return mintVolume
            End Get
            Set(ByVal value As Integer)
                If value < -10000 Or value > 0 Then Throw New ArgumentOutOfRangeException("value")
                ' The value is only stored and changes nothing audible here, unlike Managed
                ' DirectX, where it sets the playback volume.
                mintVolume = value
            End Set
        End Property

        Private Sub mtim_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtim.Tick
            If mwatch.IsRunning AndAlso CurrentPosition >= mdblDuration Then
                mtim.Enabled = False
                mwatch.Stop()
                RaiseEvent Ending(Me, EventArgs.Empty)
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If mtim IsNot Nothing Then mtim.Dispose()
            mtim = Nothing
            mwatch.Reset()
        End Sub
    End Class

    Public Class Video
        Implements IDisposable

        Public Event Ending As EventHandler

        Private WithEvents maud As Audio
        Private mOwner As System.Windows.Forms.Control

        Public Sub New(ByVal fileName As String)
            maud = New Audio(fileName)
        End Sub

        Public Shared Function FromFile(ByVal fileName As String) As Video
            Return New Video(fileName)
        End Function

        ''' <summary>The control the picture would be drawn into.</summary>
        Public Property Owner() As System.Windows.Forms.Control
            Get
                Return mOwner
            End Get
            Set(ByVal value As System.Windows.Forms.Control)
                ' The control is only kept and no picture is ever drawn into it, unlike Managed
                ' DirectX, which renders the video into its owner.
                mOwner = value
            End Set
        End Property

        Public ReadOnly Property Audio() As Audio
            Get
                Return maud
            End Get
        End Property

        Public Sub Play()
            maud.Play()
        End Sub

        Public Sub [Stop]()
            maud.Stop()
        End Sub

        Public ReadOnly Property Playing() As Boolean
            Get
                Return maud.Playing
            End Get
        End Property

        Public ReadOnly Property Duration() As Double
            Get
                Return maud.Duration
            End Get
        End Property

        Public Property CurrentPosition() As Double
            Get
                Return maud.CurrentPosition
            End Get
            Set(ByVal value As Double)
                maud.CurrentPosition = value
            End Set
        End Property

        Private Sub maud_Ending(ByVal sender As Object, ByVal e As EventArgs) Handles maud.Ending
            RaiseEvent Ending(Me, e)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            maud.Dispose()
        End Sub
    End Class

End Namespace
