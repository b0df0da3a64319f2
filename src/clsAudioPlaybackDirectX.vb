' Wraps one DirectX AudioVideoPlayback Audio object so that load and playback errors are absorbed
' here. maudDirectX is Nothing until FromFile loads a file, and again after a failed load or
' Dispose. Most members check for this, catch exceptions and fall back to zero or False. Because
' the field is declared WithEvents, each new object assigned by FromFile is hooked to the Ending
' and Stopping handlers, which forward to the audio queue.
#Region ":GENERAL COMMENT"
#Region "#DOKUMENTATION"
#Region "Beschreibung"
'..............................................................................
#End Region
#End Region
#End Region

Friend Class clsAudioPlaybackDirectX

#Region ":MODULE VARIABLES & CONSTANTS"
#Region ":PRIVATE DATA CONTAINER"
    Private WithEvents maudDirectX As Microsoft.DirectX.AudioVideoPlayback.Audio
    Private mAudioQueue As clsAudioQueue
#End Region
#End Region

#Region ":CONSTRUCTION & DESTRUCTION"
    Friend Sub New(ByVal vAudioQueue As clsAudioQueue)
        ' Starts empty; no DirectX object exists until FromFile runs.
        maudDirectX = Nothing
        mAudioQueue = vAudioQueue
    End Sub
#End Region

#Region ":DATA I/O"
    Friend Sub FromFile(ByVal vstrPathFile As String)
        Try
            ' An unreadable or unsupported file leaves the field Nothing, which CanPlay reports as
            ' False.
            maudDirectX = Microsoft.DirectX.AudioVideoPlayback.Audio.FromFile(vstrPathFile)
        Catch ex As Exception
            maudDirectX = Nothing
        End Try
    End Sub

    Friend ReadOnly Property CanPlay() As Boolean
        Get
            Return Not (maudDirectX Is Nothing)
        End Get
    End Property

    Friend Sub Play()
        Try
            If Not (maudDirectX Is Nothing) Then
                maudDirectX.Play()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Friend Sub StopPlayback()
        Try
            If Not (maudDirectX Is Nothing) Then
                maudDirectX.Stop()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Friend Sub Dispose()
        Try
            If Not (maudDirectX Is Nothing) Then
                maudDirectX.Dispose()
            End If
            ' Cleared so that CanPlay turns False and FromFile can load the next file into the
            ' same wrapper.
            maudDirectX = Nothing

        Catch ex As Exception

        End Try
    End Sub

    Friend ReadOnly Property Playing() As Boolean
        Get
            If maudDirectX Is Nothing Then
                Return False
            Else
                ' If reading the state throws, the getter returns the default False.
                Try
                    Return maudDirectX.Playing
                Catch ex As Exception

                End Try
            End If
        End Get
    End Property

    Friend ReadOnly Property Duration() As Double
        Get
            If Not (maudDirectX Is Nothing) Then
                Try
                    Return maudDirectX.Duration
                Catch ex As Exception
                    Return 0
                End Try
            Else
                Return 0.0#
            End If
        End Get
    End Property

    Friend Sub SeekCurrentPosition(ByVal vdblTime As Double)
        ' Seeks to an absolute position rather than one relative to the current position.
        maudDirectX.SeekCurrentPosition( _
                vdblTime, Microsoft.DirectX.AudioVideoPlayback.SeekPositionFlags.AbsolutePositioning)
    End Sub
    Friend Property CurrentPosition() As Double
        Get
            If maudDirectX Is Nothing Then
                Return 0.0#
            Else
                Try
                    Return maudDirectX.CurrentPosition
                Catch ex As Exception
                    Return 0.0#
                End Try
            End If
        End Get
        Set(ByVal value As Double)
            If Not (maudDirectX Is Nothing) Then
                Try
                    maudDirectX.CurrentPosition = value
                Catch ex As Exception

                End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' Volume values pass to DirectX unchanged; a failed read gives 0 and a failed write is
    ''' ignored.
    ''' </summary>
    Friend Property Volume() As Integer
        Get
            If maudDirectX Is Nothing Then
                Return 0
            Else
                Try
                    Return maudDirectX.Volume
                Catch ex As Exception
                    Return 0
                End Try
            End If
        End Get
        Set(ByVal value As Integer)
            If Not (maudDirectX Is Nothing) Then
                Try
                    maudDirectX.Volume = value
                Catch ex As Exception

                End Try
            End If
        End Set
    End Property
#End Region

#Region ":HANDLER FOR EVENTS"
    ''' <summary>
    ''' Raised by DirectX when the file plays to its end, and forwarded so the queue can react.
    ''' </summary>
    Private Sub maudPlayback_Ending(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles maudDirectX.Ending
        mAudioQueue.PlaybackEnding()
    End Sub

    ''' <summary>
    ''' Forwards the Stopping event, raised when playback is stopped, to the queue.
    ''' </summary>
    Private Sub maudPlayback_Stopping(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles maudDirectX.Stopping
        mAudioQueue.PlaybackStopping()
    End Sub
#End Region

End Class
