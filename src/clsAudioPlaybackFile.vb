' Plays a WAV file in the background with My.Computer.Audio.Play and rebuilds the playback state
' that this call does not report. The duration comes from the file's header via clsWavFile, and
' the start time is stored when Play runs. A 50 ms timer compares elapsed wall-clock time with the
' duration plus 0.1 s to decide when to tell the audio queue that playback ended. Playing and
' CurrentPosition are derived from the same start time.
#Region ":GENERAL COMMENT"
#Region "#DOKUMENTATION"
#Region "Beschreibung"
'..............................................................................
' [My.Computer.Audio.Play] has a bug for some files. This is well known,
' Microsoft claim "by design" and gives no solution in Feb 2008
'..............................................................................
#End Region
#End Region
#End Region

Friend Class clsAudioPlaybackFile

#Region ":MODULE VARIABLES & CONSTANTS"
#Region ":PRIVATE CONSTANTS"
    Private Const mintTIMER_INTERVAL_ms As Integer = 50
    Private Const mdblADDITIONAL_TIME_s As Double = 0.1
#End Region

#Region ":PRIVATE DATA CONTAINER"
    Private mAudioQueue As clsAudioQueue

    Private mstrPathFile As String
    Private mdblDuration As Double
    Private mblnCanPlay As Boolean

    Private mtimTimer As Timer
    ''' <summary>
    ''' The default Date value (Nothing) marks "not started" or "stopped".
    ''' </summary>
    Private mdtmStart As Date ' not set to getTimerValueX ...
#End Region
#End Region

#Region ":CONSTRUCTION & DESTRUCTION"
    Friend Sub New(ByVal vstrPathFile As String, _
                   ByVal vAudioQueue As clsAudioQueue)
        LogLine("clsAudioPlaybackFile.New: " & vstrPathFile, False)

        Dim Wav As New clsWavFile(vstrPathFile, False, False)
        ' If the header cannot be read, no timer is created and CanPlay is False, so the caller
        ' must not call Play.
        If Not Wav.mblnHeaderLoaded Then
            mAudioQueue = Nothing
            mstrPathFile = ""
            mdblDuration = 0.0#
            mblnCanPlay = False

        Else
            mAudioQueue = vAudioQueue

            mstrPathFile = vstrPathFile
            mdblDuration = Wav.Duration
            mblnCanPlay = True

            mtimTimer = New Timer
            AddHandler mtimTimer.Tick, AddressOf mtimTimer_Tick
        End If
        mdtmStart = Nothing

        ' The WAV file is closed in both branches; only its duration is kept.
        Wav.Close()
        Wav.Dispose(True)
    End Sub
#End Region

#Region ":CHECK/DO PLAYBACK"
    Friend ReadOnly Property CanPlay() As Boolean
        Get
            Return mblnCanPlay
        End Get
    End Property

    Friend Sub Play()
        LogLine("clsAudioPlaybackFile: Audio.Play " & mstrPathFile, False)
        My.Computer.Audio.Play(mstrPathFile, AudioPlayMode.Background)
        mdtmStart = Now

        mtimTimer.Interval = mintTIMER_INTERVAL_ms
        mtimTimer.Enabled = True
    End Sub

    Friend Sub StopPlayback()
        LogLine("clsAudioPlaybackFile: StopPlayback", False)
        mtimTimer.Enabled = False
        My.Computer.Audio.Stop()
        mdtmStart = Nothing
    End Sub

    Friend Sub Dispose()
        mtimTimer.Enabled = False
        mtimTimer.Dispose()
        mdtmStart = Nothing
    End Sub

    Friend ReadOnly Property Playing() As Boolean
        Get
            If mdtmStart = Nothing Then
                Return False
            Else
                Return Now.Subtract(mdtmStart).TotalSeconds < _
                       (mdblDuration + mdblADDITIONAL_TIME_s)
            End If
        End Get
    End Property

    Friend ReadOnly Property Duration() As Double
        Get
            Return mdblDuration
        End Get
    End Property

    Friend ReadOnly Property CurrentPosition() As Double
        Get
            If mdtmStart = Nothing Then
                Return 0.0#
            Else
                ' Elapsed wall-clock time, so it keeps growing past the duration until
                ' StopPlayback or Dispose clears the start time.
                Return Now.Subtract(mdtmStart).TotalSeconds
            End If
        End Get
    End Property

    Private Sub mtimTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Example: a 2.0 s file is reported ended at the first tick after 2.1 s, about 2.1 to 2.15
        ' s after Play. The timer is switched off so the report happens once.
        If CurrentPosition > mdblDuration + mdblADDITIONAL_TIME_s Then
            mtimTimer.Enabled = False
            mAudioQueue.PlaybackEnding()
        End If
    End Sub
#End Region

End Class
