' Plays one audio file at a time through one of two back ends and hides which one is in use. A
' timer-based player handles plain WAV files and a DirectX player handles everything else.
' FromFile stops whatever is playing, picks the back end and stores the choice in meintCurMethod.
' Play, StopPlayback and the properties then dispatch on that field. The DirectX wrapper is built
' once and reused for every file, while the WAV player is created per file and dropped on stop;
' both report the end of playback to the shared queue.
#Region ":GENERAL COMMENT"
#Region "#DOKUMENTATION"
#Region "Beschreibung"
'..............................................................................
#End Region
#End Region
#End Region

Friend Class clsAudioPlayback

#Region ":ENUMS"
    Private Enum menuMethod
        None = -1
        DirectX = 0
        AudioPlay = 1
    End Enum
#End Region

#Region ":MODULE VARIABLES & CONSTANTS"
#Region ":PRIVATE DATA CONTAINER"
    ''' <summary>
    ''' Passed on to both back ends so they can signal ending and stopping.
    ''' </summary>
    Private mAudioQueue As clsAudioQueue

    Private mDirectX As clsAudioPlaybackDirectX
    Private mAudioPlaybackFile As clsAudioPlaybackFile
    ''' <summary>
    ''' The selected back end. None means nothing is loaded: Play does nothing and the properties
    ''' return zero or False.
    ''' </summary>
    Private meintCurMethod As menuMethod
#End Region
#End Region

#Region ":CONSTRUCTION & DESTRUCTION"
    ''' <summary>
    ''' Builds the DirectX wrapper up front. If that throws, the wrapper stays Nothing and a global
    ''' notification flag records the failure. From then on, files can only play through the WAV
    ''' path.
    ''' </summary>
    Friend Sub New(ByVal vAudioQueue As clsAudioQueue)
        mAudioQueue = vAudioQueue

        Try
            mDirectX = New clsAudioPlaybackDirectX(vAudioQueue)
        Catch ex As Exception
            ' I don't get any warning here and no error while
            ' playing any grm_allRules-file or even with manual compiling!??
            mDirectX = Nothing
            gNotify.MediaTypeSources_mblnDirectXFailed = True
        End Try
    End Sub
#End Region

#Region ":FUNCTIONS"
    Friend Sub FromFile(ByVal vstrPathFile As String, _
                        ByVal vblnPlayPart As Boolean, _
                        ByVal vblnUseDirectXForWAV As Boolean)
        ' Must run before meintCurMethod is reset, because StopPlayback uses the old value to find
        ' the back end to stop.
        StopPlayback()
        meintCurMethod = menuMethod.None

        ' AudioPlay works better!
        ' However, not possible to switch between chanels
        If Not vblnUseDirectXForWAV And Not vblnPlayPart And FileHasSuffix(vstrPathFile, ".wav") Then
            mAudioPlaybackFile = New clsAudioPlaybackFile(vstrPathFile, mAudioQueue)
            If mAudioPlaybackFile.CanPlay Then
                meintCurMethod = menuMethod.AudioPlay
                Exit Sub
            Else
                ' The header could not be read, so control falls through to DirectX.
                mAudioPlaybackFile = Nothing
            End If
        End If

        If mDirectX Is Nothing Then
            meintCurMethod = menuMethod.None
        Else
            meintCurMethod = menuMethod.DirectX
            ' Replaces the audio object inside the reused wrapper; if the load fails, CanPlay is
            ' False and the method falls back to None.
            mDirectX.FromFile(vstrPathFile)
            Dim dblDur As Double = mDirectX.Duration ' for checking issues
            If Not mDirectX.CanPlay Then
                meintCurMethod = menuMethod.None
            End If
        End If
    End Sub

    Friend Sub Play()
        Select Case meintCurMethod
            Case menuMethod.AudioPlay
                If mAudioPlaybackFile Is Nothing Then
                    'Nothing
                Else
                    mAudioPlaybackFile.Play()
                End If

            Case menuMethod.DirectX
                If mDirectX Is Nothing Then
                    'Nothing
                Else
                    mDirectX.Play()
                End If

            Case menuMethod.None

            Case Else
                UnexpectedCase("")
        End Select
    End Sub

    Friend Sub StopPlayback()
        Select Case meintCurMethod
            Case menuMethod.AudioPlay
                If mAudioPlaybackFile Is Nothing Then
                    'Nothing
                Else
                    If mAudioPlaybackFile.Playing Then
                        mAudioPlaybackFile.StopPlayback()
                    End If
                    ' The WAV player is disposed and dropped here because FromFile creates a new
                    ' one for each file.
                    mAudioPlaybackFile.Dispose()
                    mAudioPlaybackFile = Nothing
                End If

            Case menuMethod.DirectX
                If mDirectX Is Nothing Then
                    'Nothing
                Else
                    If mDirectX.Playing Then
                        mDirectX.StopPlayback()
                    End If
                    ' Only the wrapper's audio object is disposed; mDirectX itself is kept for the
                    ' next FromFile.
                    mDirectX.Dispose()
                End If

            ' meintCurMethod is not reset here, so a second call finds the WAV player already
            ' Nothing, or the wrapper empty, and does nothing more.
            Case menuMethod.None

            Case Else
                UnexpectedCase("")
        End Select
    End Sub

    Friend ReadOnly Property IsPlaying() As Boolean
        Get
            Select Case meintCurMethod
                Case menuMethod.AudioPlay
                    If mAudioPlaybackFile Is Nothing Then
                        Return False
                    Else
                        Return mAudioPlaybackFile.Playing
                    End If

                Case menuMethod.DirectX
                    If mDirectX Is Nothing Then
                        Return False
                    Else
                        Return mDirectX.Playing
                    End If

                ' For None no value is returned, so the property yields the language default
                ' False.
                Case menuMethod.None

                Case Else
                    UnexpectedCase("")
            End Select
        End Get
    End Property

    Friend ReadOnly Property Duration() As Double
        Get
            Select Case meintCurMethod
                Case menuMethod.AudioPlay
                    If mAudioPlaybackFile Is Nothing Then
                        Return 0.0#
                    Else
                        Return mAudioPlaybackFile.Duration
                    End If

                Case menuMethod.DirectX
                    If mDirectX Is Nothing Then
                        Return 0.0#
                    Else
                        Return mDirectX.Duration
                    End If

                ' For None the property yields the default 0.
                Case menuMethod.None

                Case Else
                    UnexpectedCase("")
            End Select
        End Get
    End Property

    Friend Property CurrentPosition() As Double
        Get
            Select Case meintCurMethod
                Case menuMethod.AudioPlay
                    If mAudioPlaybackFile Is Nothing Then
                        Return 0.0#
                    Else
                        Return mAudioPlaybackFile.CurrentPosition
                    End If

                Case menuMethod.DirectX
                    If mDirectX Is Nothing Then
                        Return 0.0#
                    Else
                        Return mDirectX.CurrentPosition
                    End If

                Case menuMethod.None

                Case Else
                    UnexpectedCase("")
            End Select
        End Get
        Set(ByVal value As Double)
            ' Only the DirectX back end is repositioned; the other branches leave the value
            ' unused.
            Select Case meintCurMethod
                Case menuMethod.AudioPlay
                    If mAudioPlaybackFile Is Nothing Then
                    Else
                    End If

                Case menuMethod.DirectX
                    If mDirectX Is Nothing Then
                    Else
                        mDirectX.CurrentPosition = value
                    End If

                Case menuMethod.None

                Case Else
                    UnexpectedCase("")
            End Select
        End Set
    End Property

    Friend Property Volume() As Integer
        Get
            Select Case meintCurMethod
                Case menuMethod.AudioPlay
                    If mAudioPlaybackFile Is Nothing Then
                    Else
                        ' The WAV player reports a fixed 100. If it is Nothing, no value is
                        ' returned and the default 0 results.
                        Return 100
                    End If

                Case menuMethod.DirectX
                    If mDirectX Is Nothing Then
                    Else
                        Return mDirectX.Volume
                    End If

                Case menuMethod.None
                    Return 0

                Case Else
                    UnexpectedCase("")
                    Return 0
            End Select
        End Get
        Set(ByVal value As Integer)
            Select Case meintCurMethod
                Case menuMethod.AudioPlay
                    If mAudioPlaybackFile Is Nothing Then
                    Else
                    End If

                Case menuMethod.DirectX
                    If mDirectX Is Nothing Then
                    Else
                        mDirectX.Volume = value
                    End If

                Case menuMethod.None

                Case Else
                    UnexpectedCase("")
            End Select
        End Set
    End Property
#End Region

End Class
