' Plays a video file with the DirectX AudioVideoPlayback Video class inside a given WinForms
' control, and adjusts the surrounding controls once playback ends. PlayFile stops any clip still
' held, records the owner and post-playback controls, loads the file, applies the stored volume
' and starts playing. PlaybackFinished is reached either from the library's Ending event or from
' StopPlayback, and it uses the settings from the last PlayFile call. One clip is held at a time,
' and the query properties return neutral values while none is loaded.
Imports Microsoft.DirectX.AudioVideoPlayback
Imports System.Windows.Forms

Friend Class clsVideo
    ''' <summary>
    ''' Declared WithEvents so that the Ending handler below is wired to whichever clip is currently
    ''' assigned.
    ''' </summary>
    Private WithEvents mvidPlayback As Video = Nothing
    '
    Private mintVolume As Integer = 100 '%
    Private mctrOwner As Control
    Private mctrShowAfterPlayback As Control
    Private mblnHideCtrOwnerAfterPlayback As Boolean

    Friend Sub PlayFile(ByVal vstrPathFile As String, ByVal vctrOwner As Control, _
                        ByVal vblnHideCtrOwnerAfterPlayback As Boolean, _
                        Optional ByVal  vctrShowAfterPlayback As Control = Nothing)
        Try
            ' Stopping first runs PlaybackFinished with the controls of the previous call, because
            ' the fields below are only overwritten afterwards.
            If Not mvidPlayback Is Nothing Then
                'Okay anscheinend wurde das was rauskam NICHT abgespielt!!
                'Wir müssen es abwürgen!
                StopPlayback()
            End If

            mctrOwner = vctrOwner
            mctrShowAfterPlayback = vctrShowAfterPlayback
            mblnHideCtrOwnerAfterPlayback = vblnHideCtrOwnerAfterPlayback

            mvidPlayback = Video.FromFile(vstrPathFile)

            ' Must come after FromFile, since the Volume setter only reaches the library when a
            ' clip exists.
            Volume = mintVolume

            With mvidPlayback
                ' Owner is set before Play so the video is shown inside the given control.
                .Owner = mctrOwner
                .Play()
            End With

        Catch ex As System.Exception
            Try
                ' On any failure the clip is disposed and dropped, so Playing reports False and
                ' the time properties report 0.
                If Not mvidPlayback Is Nothing Then mvidPlayback.Dispose()
            Catch
            End Try
            mvidPlayback = Nothing
        End Try
    End Sub  'PlayFile
    Friend ReadOnly Property Playing() As Boolean
        Get
            If mvidPlayback Is Nothing Then
                Return False
            Else
                Return mvidPlayback.Playing
            End If
        End Get
    End Property  'Playing
    Friend Property Volume() As Integer
        Get
            Return mintVolume
        End Get

        Set(ByVal Value As Integer)
            mintVolume = Value
            'Volume einstellen
            If Not mvidPlayback Is Nothing Then
                Try
                    ' Percent is mapped logarithmically and clamped to -10000..0 (hundredths of a
                    ' decibel): 100 gives 0, 10 gives -5000, 1 gives -10000, and above 100 clamps
                    ' to 0. 0 or a negative value mutes the clip at -10000.
                    If mintVolume <= 0 Then
                        mvidPlayback.Audio.Volume = -10000
                    Else
                        mvidPlayback.Audio.Volume = MinMaxInt(CInt(Math.Log10(mintVolume) * 5000) - 10000, -10000, 0)
                    End If
                Catch ex As Exception
                    'Nur ignorieren!!!!
                End Try
            End If
        End Set
    End Property  'Volume

    Friend ReadOnly Property Duration() As Double
        Get
            If mvidPlayback Is Nothing Then
                Return 0
            Else
                Return mvidPlayback.Duration
            End If
        End Get
    End Property  'Duration

    Friend ReadOnly Property CurrentPosition() As Double
        Get
            If mvidPlayback Is Nothing Then
                Return 0
            Else
                Return mvidPlayback.CurrentPosition
            End If
        End Get
    End Property  'CurrentPosition

    Friend ReadOnly Property RemainingDuration() As Double
        Get
            If mvidPlayback Is Nothing Then
                Return 0
            Else
                ' Both values come from the library in the same unit; for example, a duration of
                ' 12.5 at position 4.0 leaves 8.5.
                Return mvidPlayback.Duration - mvidPlayback.CurrentPosition
            End If
        End Get
    End Property  'RemainingDuration

    Friend Sub StopPlayback()
        Try
            If mvidPlayback Is Nothing Then
                Exit Sub
            Else
                ' Controls are restored before disposal, and the field is then Nothing, so a
                ' second call exits early.
                If mvidPlayback.Playing Then
                    mvidPlayback.Stop()
                End If
                PlaybackFinished()
                mvidPlayback.Dispose()
                mvidPlayback = Nothing
            End If

        Catch ex As System.Exception
            'nada 
        End Try
    End Sub  'StopPlayback

    Private Sub mvidPlayback_Ending(ByVal sender As Object, ByVal e As System.EventArgs) Handles mvidPlayback.Ending
        ' A clip that ends on its own is not disposed here; it stays held until StopPlayback or
        ' the next PlayFile, which then runs PlaybackFinished again on the same controls.
        PlaybackFinished()
    End Sub ' _Ending

    Private Sub PlaybackFinished()
        Try

            If mblnHideCtrOwnerAfterPlayback Then
                mctrOwner.Visible = False
            End If
            If Not mctrShowAfterPlayback Is Nothing Then
                mctrShowAfterPlayback.Visible = True
                ' Visible is read back because WinForms reports False while a parent is hidden,
                ' and only a control that is really shown is brought to the front.
                If mctrShowAfterPlayback.Visible Then
                    mctrShowAfterPlayback.BringToFront()
                End If
            End If

        Catch ex As Exception
            'ist unwichtig, wenn es nicht klappt!
        End Try
    End Sub
End Class  'clsVideo
