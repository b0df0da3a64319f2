' Records microphone audio through DirectSound into a PCM WAV file, streaming a looping one-second
' capture buffer to disk one chunk at a time. StartRecording works only on a freshly built
' instance: it picks a device, writes a placeholder header and starts a 33 ms form timer. Each
' tick stores at most one finished chunk and, when a noise gate or overflow action is set, scans
' its frames for clipping and for the end of speech, which triggers AutoStopRecording and a
' callback into the owning form. StopRecording writes the final header with the stored byte count
' and disposes the capture objects, after which Status stays Done. Shared helpers measure the
' background noise level with a three-second recording, list capture devices, and paint status
' text into a picture box.
Partial Friend Class clsWavRecording
#Region "   Constants and Enums"

    ''' <summary>
    ''' Lifecycle of one instance: StartRecording proceeds only from Created, Recording is set once
    ''' capture and timer are running, and Done is set at the start of StopRecording so that later
    ''' stop calls return at once.
    ''' </summary>
    Friend Enum menuStatus As Integer
        FileError = -1
        Created = 0
        Recording
        Done
    End Enum

    ''' <summary>
    ''' Passed by the tick into AutoStopRecording and forwarded unchanged to the form's
    ''' StopRecording; only OutOfTime can also raise the explanatory dialog.
    ''' </summary>
    Friend Enum menuStopReason As Integer
        EndOfSpeech
        OutOfTime
        UserCancel
        Overflow
        BufferNotCapturing
        ErrorOrException
    End Enum

    '   Recording unit defaults
    Friend Const mintRECUNIT_SAMPLES_PER_SECOND As Integer = 44100
    ''' <summary>
    ''' Unit format used by the first two constructors and by NoiseGate: 44100 Hz, 16 bit, mono
    ''' gives BlockAlign 1 * (16 \ 8) = 2 bytes and 44100 * 2 = 88200 bytes per second.
    ''' </summary>
    Friend Const mshoRECUNIT_BITS_PER_SAMPLE As Short = 16
    Friend Const mshoRECUNIT_CHANNELS As Short = 1
    Friend Const mdblRECUNIT_MAX_DURATION_SEC As Double = 20

    ' Gate defaults
    Friend Const msngGATE_HEIGHT_MIN As Single = 0.002
    ''' <summary>
    ''' Bounds for the gate open height, as a fraction of full scale; NoiseGate clamps noise *
    ''' msngNOISE_FAC into this range, e.g. noise 0.01 gives 0.02 and noise 0.15 gives 0.3, clamped
    ''' to 0.2.
    ''' </summary>
    Friend Const msngGATE_HEIGHT_MAX As Single = 0.2
    Friend Const msngNOISE_FAC As Single = 2
    ''' <summary>
    ''' Range for a measured noise level: RecordNoise rejects a peak above msngNOISE_MAX and clamps
    ''' an accepted one up to at least msngNOISE_MIN.
    ''' </summary>
    Friend Const msngNOISE_MIN As Single = 0.001
    Friend Const msngNOISE_MAX As Single = 0.1
    Friend Const msngNOISE_DEFAULT As Single = 0.01
    ''' <summary>
    ''' Decimal places used when the current noise level is shown in the out-of-time message.
    ''' </summary>
    Friend Const mintNOISE_DIGITS As Integer = 3
    Friend Const mintGATE_CLOSE_WIDTH_MIN_ms As Integer = 100
    Friend Const mintGATE_CLOSE_WIDTH_MAX_ms As Integer = 1000
    Friend Const mintGATE_CLOSE_WIDTH_DEFAULT_ms As Integer = 300

    '   Capture buffer
    Private Const msngBUFFER_SIZE_SEC As Single = 1
    ''' <summary>
    ''' The capture buffer holds msngBUFFER_SIZE_SEC of audio split into this many chunks; at 88200
    ''' bytes per second each chunk is 29400 bytes, about a third of a second.
    ''' </summary>
    Private Const mintCHUNKS_IN_BUFFER As Integer = 3

    ''' <summary>
    ''' Chooses which form display the tick invalidates on every timer tick, whether or not a chunk
    ''' was stored.
    ''' </summary>
    Friend Enum menuTimerAction As Integer
        None = -1
        FrmMedia_PicOscillationInvalidate = 0
        FrmTraining_PicHapi = 1
    End Enum

    ''' <summary>
    ''' Chooses which form's StopRecording AutoStopRecording calls after stopping, so the form can
    ''' react to the stop reason.
    ''' </summary>
    Friend Enum menuAutoStopAction As Integer
        None = -1
        FrmMedia_StopRecording = 0
        FrmTraining_StopRecording = 1
        FrmConnect_StopRecording = 2
    End Enum

    ''' <summary>
    ''' Any value other than None makes the tick analyze each chunk and stop with Overflow once
    ''' clipping has been seen.
    ''' </summary>
    Friend Enum menuOverflowAction As Integer
        None = -1
        FrmMedia_StopRecording = 0
        FrmTraining_StopRecording = 1
        FrmConnect_StopRecording = 2
    End Enum
#End Region
#Region "   Members"
    ''' <summary>
    ''' Element type handed to CaptureBuffer.Read so that it returns a Byte array, which StoreChunk
    ''' writes and the tick casts to Byte().
    ''' </summary>
    Private Shared mtypBYTE As Type = Type.GetType("System.Byte")
    Private mstrPathFile As String
    Private mwavFormat As Microsoft.DirectX.DirectSound.WaveFormat
    Private mNoiseGate As clsWavNoiseGate
    ''' <summary>
    ''' Gate markers in sample frames since the start: index 0 is where the gate opened, index 1
    ''' where it tentatively closed; -1 means not yet reached.
    ''' </summary>
    Private mintGateSample(1) As Integer
    ''' <summary>
    ''' True between a gate opening and its first close, so that only that first close is checked
    ''' against the settling duration.
    ''' </summary>
    Private mblnGateJustOpened As Boolean
    ''' <summary>
    ''' Start and end frames of accepted speech; index 0 is set only once by the first accepted
    ''' segment, index 1 moves to each later accepted segment's end; -1 until then.
    ''' </summary>
    Private mintTrimSample(1) As Integer
    Private meintTimerAction As menuTimerAction
    Private meintAutoStopAction As menuAutoStopAction
    Private meintOverflowAction As menuOverflowAction
    Private mdblMaxDuration_sec As Double
    Private mblnShowOutOfTimeInfo As Boolean
    Private msngCurrentNoise As Single
    Private WithEvents mtimTimer As System.Windows.Forms.Timer
    Private mbufCapture As Microsoft.DirectX.DirectSound.CaptureBuffer = Nothing
    Private mcapSoundCard As Microsoft.DirectX.DirectSound.Capture = Nothing
    Private mdviDeviceInfo As Microsoft.DirectX.DirectSound.DeviceInformation
    Private mfstOutput As System.IO.FileStream = Nothing
    ''' <summary>
    ''' Sized mintCHUNKS_IN_BUFFER + 1 because a VB bound is the upper index; chunks use indices 1
    ''' to mintCHUNKS_IN_BUFFER and index 0 is never filled.
    ''' </summary>
    Private mintChunkStart(mintCHUNKS_IN_BUFFER) As Integer
    Private mintChunkLength(mintCHUNKS_IN_BUFFER) As Integer
    ''' <summary>
    ''' One-based index of the next chunk the tick or StopRecording will store; it cycles 1, 2, 3,
    ''' 1.
    ''' </summary>
    Private mintCurChunk As Integer
    Private mdblRecorded_sec As Double
    Private mintRecorded_byt As Integer
    Private meintStatus As menuStatus
    ''' <summary>
    ''' Longest gate-open span, in frames, among the segments completed so far.
    ''' </summary>
    Private mintMaxWidth_smp As Integer
    ''' <summary>
    ''' Running frame counter for the gate markers; it advances once per analyzed frame and stays at
    ''' its value when the tick does not analyze a chunk.
    ''' </summary>
    Private mintCurSample As Integer
    Private mblnOverflow As Boolean
    ''' <summary>
    ''' -1 means no pitch has been measured; StartRecording sets 0 and TestFreqMid stores the
    ''' measured value.
    ''' </summary>
    Private msngFreqMid As Single = -1
    Private mblnDisposed As Boolean
    ''' <summary>
    ''' Peak absolute sample of the chunk just analyzed; the total below keeps the largest chunk
    ''' peak since the last gate reset.
    ''' </summary>
    Private mintMaxSampleOfLastChunk As Integer
    Private mintMaxSampleTotal As Integer
#End Region
#Region "   Shared Methods for TextRenderer"
    Private Shared mTextRenderer As clsTextRenderer
    ''' <summary>
    ''' Runs once before the class is first used and builds a single text renderer that all
    ''' instances share for their paint methods.
    ''' </summary>
    Shared Sub New()
        LogLine("clsWavRecording.Shared Sub New 1", False)
        mTextRenderer = New clsTextRenderer(1, 1)
        mTextRenderer.Font = NewSecureFont("Arial", 12, System.Drawing.FontStyle.Bold)
        LogLine("clsWavRecording.Shared Sub New 2", False)
    End Sub
#End Region
#Region "   Constructor/Destructor, initialization"

    '*******************************************************************************
    '* Purpose: Constructor when created for "current" Recording
    '*******************************************************************************
    Friend Sub New(ByVal vstrPathFile As String, _
                    Optional ByVal veintTimerAction As menuTimerAction = menuTimerAction.None, _
                    Optional ByVal veintAutoStopAction As menuAutoStopAction = menuAutoStopAction.None, _
                    Optional ByVal veintOverflowAction As menuOverflowAction = menuOverflowAction.None)

        LogLine("clsWavRecording.New A1", False)
        ' Passes no noise gate, so the tick never detects end of speech and analyzes chunks only
        ' when an overflow action is set.
        Call Initialize(vstrPathFile, Nothing, _
             mintRECUNIT_SAMPLES_PER_SECOND, mshoRECUNIT_BITS_PER_SAMPLE, _
             mshoRECUNIT_CHANNELS, _
             veintTimerAction, veintAutoStopAction, veintOverflowAction)
        LogLine("clsWavRecording.New A2", False)
    End Sub

    '*******************************************************************************
    '* Purpose: Constructor; caller provides options
    '*******************************************************************************
    Friend Sub New(ByVal vstrPathFile As String, _
                    ByVal vOptionsOpt As clsOptionsOpt, _
                    Optional ByVal veintTimerAction As menuTimerAction = menuTimerAction.None, _
                    Optional ByVal veintAutoStopAction As menuAutoStopAction = menuAutoStopAction.None, _
                    Optional ByVal veintOverflowAction As menuOverflowAction = menuOverflowAction.None)
        Dim lNoiseGate As clsWavNoiseGate

        LogLine("clsWavRecording.New B1", False)
        ' The gate is derived from the options' noise level and close width through NoiseGate, for
        ' the fixed unit format.
        lNoiseGate = NoiseGate(vOptionsOpt)
        Call Initialize(vstrPathFile, lNoiseGate, _
             mintRECUNIT_SAMPLES_PER_SECOND, mshoRECUNIT_BITS_PER_SAMPLE, _
             mshoRECUNIT_CHANNELS, _
             veintTimerAction, veintAutoStopAction, veintOverflowAction)
        LogLine("clsWavRecording.New B2", False)
    End Sub

    Friend Sub New(ByVal vstrPathFile As String, ByVal vNoiseGate As clsWavNoiseGate, _
                    ByVal vintSamplesPerSecond As Integer, _
                    ByVal vshoBitsPerSample As Short, _
                    ByVal vshoChannels As Short, _
                    Optional ByVal veintTimerAction As menuTimerAction = menuTimerAction.None, _
                    Optional ByVal veintAutoStopAction As menuAutoStopAction = menuAutoStopAction.None, _
                    Optional ByVal veintOverflowAction As menuOverflowAction = menuOverflowAction.None)

        LogLine("clsWavRecording.New C1", False)
        ' Takes an explicit format, so the caller's gate has to match these sample rate and bit
        ' depth values.
        Call Initialize(vstrPathFile, vNoiseGate, _
             vintSamplesPerSecond, vshoBitsPerSample, _
             vshoChannels, _
             veintTimerAction, veintAutoStopAction, veintOverflowAction)
        LogLine("clsWavRecording.New C2", False)
    End Sub

    ''' <summary>
    ''' Builds the PCM WaveFormat and sets gate and trim markers to their not-yet-seen values, so
    ''' the tick's gate logic starts in the waiting-for-open state.
    ''' </summary>
    Private Sub Initialize(ByVal vstrPathFile As String, ByVal vNoiseGate As clsWavNoiseGate, _
                    ByVal vintSamplesPerSecond As Integer, _
                    ByVal vshoBitsPerSample As Short, _
                    ByVal vshoChannels As Short, _
                    ByVal veintTimerAction As menuTimerAction, _
                    ByVal veintAutoStopAction As menuAutoStopAction, _
                    ByVal veintOverflowAction As menuOverflowAction)

        mstrPathFile = vstrPathFile
        mNoiseGate = vNoiseGate
        mwavFormat = New Microsoft.DirectX.DirectSound.WaveFormat()
        With mwavFormat
            .FormatTag = 1 '   PCM
            .SamplesPerSecond = vintSamplesPerSecond
            .BitsPerSample = vshoBitsPerSample
            .Channels = vshoChannels
            ' Integer division turns bits into whole bytes per sample: 8 bit gives 1, 16 bit gives
            ' 2, times the channel count.
            .BlockAlign = CShort(vshoChannels * (vshoBitsPerSample \ 8))
            .AverageBytesPerSecond = vintSamplesPerSecond * .BlockAlign
        End With
        meintTimerAction = veintTimerAction
        meintAutoStopAction = veintAutoStopAction
        meintOverflowAction = veintOverflowAction
        Call ResetGateSample()
        mintTrimSample(0) = -1
        mintTrimSample(1) = -1
        ' Only Created lets StartRecording proceed, so each instance records at most once.
        meintStatus = menuStatus.Created
    End Sub

    ''' <summary>
    ''' Returns the gate to waiting for an opening; used at setup, when a segment is discarded
    ''' during settling and after each completed segment.
    ''' </summary>
    Private Sub ResetGateSample()
        mintGateSample(0) = -1
        mintGateSample(1) = -1
        mblnGateJustOpened = False
    End Sub

    ''' <summary>
    ''' Turns user options into a gate for the unit format: the open height is the noise level
    ''' scaled and clamped, and the close width is the option value in seconds converted to
    ''' milliseconds.
    ''' </summary>
    Friend Shared Function NoiseGate(ByVal vOptionsOpt As clsOptionsOpt) As clsWavNoiseGate
        Dim lCutOpt As clsWavCutOpt
        Dim lNoiseGate As clsWavNoiseGate
        Dim lsngOpenHeight As Single

        lCutOpt = New clsWavCutOpt()
        lNoiseGate = New clsWavNoiseGate()
        ' Example: a stored noise of 0.0005 doubles to 0.001 and is raised to the 0.002 minimum.
        lsngOpenHeight = MinMaxSng(vOptionsOpt.msngNoise * msngNOISE_FAC, msngGATE_HEIGHT_MIN, msngGATE_HEIGHT_MAX)
        lCutOpt.SetPrefsNoiseGate(lsngOpenHeight, _
            CInt((1000 * vOptionsOpt.msngGateCloseWidth)))
        ' Sample-based gate thresholds are computed for 44100 Hz and 16 bit, matching what the
        ' first two constructors record.
        lNoiseGate.GetFromOpt(lCutOpt, mintRECUNIT_SAMPLES_PER_SECOND, mshoRECUNIT_BITS_PER_SAMPLE)
        Return lNoiseGate
    End Function

    ''' <summary>
    ''' Releases the file, capture buffer, capture device and timer, each only if present; the flag
    ''' makes later calls return at once, and any exception is swallowed, leaving the flag False.
    ''' </summary>
    Friend Sub Dispose()
        Try
            If mblnDisposed Then
                Exit Sub
            End If
            If Not (mfstOutput Is Nothing) Then
                ' StopRecording rewrites the header before calling this, so closing the stream
                ' here is the last write to the WAV file.
                mfstOutput.Close()
                mfstOutput.Dispose()
            End If
            If Not (mbufCapture Is Nothing) Then
                mbufCapture.Dispose()
                mbufCapture = Nothing
            End If
            If Not (mcapSoundCard Is Nothing) Then
                mcapSoundCard.Dispose()
                mcapSoundCard = Nothing
            End If
            If Not (mtimTimer Is Nothing) Then
                mtimTimer.Dispose()
                mtimTimer = Nothing
            End If
            mblnDisposed = True
        Catch exc As Exception
        End Try
    End Sub

#End Region
#Region "   Properties"
    '*******************************************************************************
    '* Purpose: WaveFormat
    '*
    '*          Don't display WaveFormat information (f.ex. in training, A1), as this
    '*          would confuse users.
    '*******************************************************************************
    Friend ReadOnly Property Format() As Microsoft.DirectX.DirectSound.WaveFormat
        Get
            Return mwavFormat
        End Get
    End Property

    '*******************************************************************************
    '* Purpose: DeviceInformation (hardware device for recording)
    '*
    '*          Don't display DeviceInformation (f.ex. in training, A1), as this
    '*          would confuse users.
    '*******************************************************************************
    Friend ReadOnly Property Device() As Microsoft.DirectX.DirectSound.DeviceInformation
        Get
            ' Nothing until StartRecording has chosen a device; it stays readable after Dispose.
            Return mdviDeviceInfo
        End Get
    End Property

    '*******************************************************************************
    '* Purpose: RecordedSeconds
    '*******************************************************************************
    Friend ReadOnly Property RecordedSeconds() As Double
        Get
            ' Sum of stored byte counts divided by AverageBytesPerSecond, accumulated by
            ' StoreChunk.
            Return mdblRecorded_sec
        End Get
    End Property

    '*******************************************************************************
    '* Purpose: RecordedBytes
    '*******************************************************************************
    Friend ReadOnly Property RecordedBytes() As Integer
        Get
            ' Exact number of audio bytes written after the header; StopRecording writes it as the
            ' data length.
            Return mintRecorded_byt
        End Get
    End Property

    '*******************************************************************************
    '* Purpose: Status
    '*******************************************************************************
    Friend ReadOnly Property Status() As menuStatus
        Get
            Return meintStatus
        End Get
    End Property

    '*******************************************************************************
    '* Purpose: Overflow (indicates whether "clipping" (übersteuern) took place)
    '*******************************************************************************
    Friend ReadOnly Property Overflow() As Boolean
        Get
            ' Set by the tick as soon as any analyzed sample reaches a format limit and only
            ' cleared by StartRecording; chunks that are not analyzed never set it.
            Overflow = mblnOverflow
        End Get
    End Property

    ''' <summary>
    ''' Loads the WAV at the given path, computes its pitch and keeps the mid frequency for
    ''' FreqMidTooLow and PaintFreqMidTooLow, then releases the file.
    ''' </summary>
    Friend Sub TestFreqMid(ByVal vstrPF As String)
        Dim lWavFile As clsWavFile

        lWavFile = New clsWavFile(vstrPF, False, True)
        lWavFile.CalcPitch(0.025)
        msngFreqMid = lWavFile.mPitch.FreqMid(0.5, 0, 0)
        lWavFile.Dispose(True)
    End Sub

    Friend ReadOnly Property FreqMidTooLow() As Boolean
        Get
            ' -1 means TestFreqMid has not run; that is reported and the property then returns
            ' False.
            If msngFreqMid < 0 Then
                UnexpectedCase("")
            End If
            ' True only for a measured value from 0 up to below 80, e.g. 60 gives True and 120
            ' gives False.
            FreqMidTooLow = ((msngFreqMid >= 0) And (msngFreqMid < 80))
        End Get
    End Property

#End Region
#Region "   Start"
    '*******************************************************************************
    '* Purpose: Will include recording in Training A1:
    '*          Called from frmTraining after A1 clue is reached.
    '*          Also includes detecting when spoken input starts.
    '*          WAV recording will be stopped on input end or timeout and subsequently frmTraining will go on to A2.
    '*******************************************************************************
    Friend Function StartRecordingInTraining(ByVal vOptionsOpt As clsOptionsOpt, _
                                             Optional ByVal vdblMaxDuration_sec As Double = -1, _
                                             Optional ByVal vblnShowOutOfTimeInfo As Boolean = False) As Integer

        ' Training takes the noise level and microphone name from the user options.
        Return StartRecording(vOptionsOpt.msngNoise, vOptionsOpt.mstrMicrophone, vdblMaxDuration_sec, vblnShowOutOfTimeInfo)
    End Function

    '*******************************************************************************
    '* Purpose: Recording in Media is reached when Speak button is clicked.
    '*          There is no detection of when spoken input starts and no autostop
    '*          on timeout or end of input; user needs to click stop button to stop recording.
    '*******************************************************************************
    Friend Function StartRecordingInMedia(ByVal vWinOpt As clsWinOpt, _
                                          Optional ByVal vdblMaxDuration_sec As Double = -1, _
                                          Optional ByVal vblnShowOutOfTimeInfo As Boolean = False) As Integer

        ' Media takes the noise level and microphone name from the window options instead.
        Return StartRecording(vWinOpt.msngMediNoise, vWinOpt.mstrMediMicrophone, vdblMaxDuration_sec, vblnShowOutOfTimeInfo)
    End Function

    '*******************************************************************************
    '* Purpose: General start
    '*******************************************************************************
    Private Function StartRecording(ByVal vsngCurrentNoise As Single, ByVal vstrMicrophone As String, _
                                    Optional ByVal vdblMaxDuration_sec As Double = -1, _
                                    Optional ByVal vblnShowOutOfTimeInfo As Boolean = False) As Integer

        Dim lcdcDeviceColl As Microsoft.DirectX.DirectSound.CaptureDevicesCollection
        Dim lcapSoundCard As Microsoft.DirectX.DirectSound.Capture
        Dim lbufdesc As Microsoft.DirectX.DirectSound.CaptureBufferDescription
        Dim ldviDeviceInfo As Microsoft.DirectX.DirectSound.DeviceInformation
        Dim lblnFound As Boolean
        Dim lintSum As Integer
        Dim lintI As Integer

        ' Returns -1 unless the instance is still Created; the same -1 covers every failure below,
        ' and 0 means capture and timer are running.
        If meintStatus <> menuStatus.Created Then
            Return -1
        End If
        msngCurrentNoise = vsngCurrentNoise
        ' A value of 0 or less, such as the default -1, turns off the out-of-time stop because the
        ' tick requires a positive limit.
        mdblMaxDuration_sec = vdblMaxDuration_sec
        mblnShowOutOfTimeInfo = vblnShowOutOfTimeInfo
        Try
            '   Define buffer description and recording destination
            lbufdesc = New Microsoft.DirectX.DirectSound.CaptureBufferDescription()
            ' One second of audio: 1 * 88200 = 88200 bytes for the unit format.
            lbufdesc.BufferBytes = CInt(msngBUFFER_SIZE_SEC * (mwavFormat.AverageBytesPerSecond))
            ' account for existing rounding issue on creating the Buffer.  Round down to nearest 1/12 second
            lbufdesc.BufferBytes = lbufdesc.BufferBytes - (lbufdesc.BufferBytes Mod 12)
            lbufdesc.Format = mwavFormat
            '   Split capture buffer in chunks, store begin of each chunk and its length
            lintSum = lbufdesc.BufferBytes
            For lintI = 1 To mintCHUNKS_IN_BUFFER
                If lintI = 1 Then
                    mintChunkStart(lintI) = 0
                Else
                    mintChunkStart(lintI) = mintChunkStart(lintI - 1) + mintChunkLength(lintI - 1)
                End If
                If lintI < mintCHUNKS_IN_BUFFER Then
                    mintChunkLength(lintI) = lbufdesc.BufferBytes \ mintCHUNKS_IN_BUFFER
                    lintSum = lintSum - mintChunkLength(lintI)
                Else
                    mintChunkLength(lintI) = lintSum
                End If
            Next lintI
            '   Find desired device by name
            lcdcDeviceColl = New Microsoft.DirectX.DirectSound.CaptureDevicesCollection()
            lblnFound = False
            ' Matches the saved description exactly, and the first device with that description is
            ' used.
            For Each ldviDeviceInfo In lcdcDeviceColl
                If ldviDeviceInfo.Description = vstrMicrophone Then
                    mdviDeviceInfo = ldviDeviceInfo
                    lblnFound = True
                    Exit For
                End If
            Next
            ' If User's preferred device wasn't found, take first
            If Not (lblnFound) Then
                If lcdcDeviceColl.Count > 0 Then
                    mdviDeviceInfo = lcdcDeviceColl(0)
                Else
                    Return -1
                End If
            End If
            '
            lcapSoundCard = New Microsoft.DirectX.DirectSound.Capture(mdviDeviceInfo.DriverGuid)
            mcapSoundCard = lcapSoundCard
            mbufCapture = New Microsoft.DirectX.DirectSound.CaptureBuffer(lbufdesc, lcapSoundCard)
            ' Capture writes from offset 0, so chunk 1 is the first to be stored.
            mintCurChunk = 1
            '
            mtimTimer = New System.Windows.Forms.Timer()
            ' Creates the folders, and FileMode.Create truncates any earlier file at the same
            ' path.
            Call CreateDirTree(mstrPathFile, True)
            mfstOutput = New System.IO.FileStream(mstrPathFile, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
            ' The header goes in with data length 0 so audio bytes follow the 44 header bytes;
            ' StopRecording rewrites it with the real length.
            Call SaveWavHeader(mfstOutput, 0)
            mblnOverflow = False
            msngFreqMid = 0
            mdblRecorded_sec = 0
            mintRecorded_byt = 0
            ' Looping capture keeps wrapping around the buffer, which is why chunks are taken in
            ' cyclic order.
            mbufCapture.Start(True)
            ' 33 ms gives about 30 ticks per second, several per third-of-a-second chunk, so each
            ' chunk is stored soon after it fills and before capture comes back around to it.
            mtimTimer.Interval = 33
            mtimTimer.Enabled = True
            ' Set only after every step has succeeded; on an exception the status stays Created
            ' and -1 is returned.
            meintStatus = menuStatus.Recording
            Return 0
        Catch exc As Exception
            Return -1
        End Try
    End Function

#End Region
#Region "   Recording: Store data, detect silence ..."
    ''' <summary>
    ''' Polls the capture buffer: refreshes the form display, stores the current chunk once capture
    ''' has moved past it, then optionally checks duration, clipping and the noise gate, calling
    ''' AutoStopRecording when one of them ends the recording.
    ''' </summary>
    Private Sub mtimTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtimTimer.Tick
        Dim lvntBuf As System.Array
        Dim lintNow As Integer
        Dim lintWrite As Integer
        Dim lblnIgnore As Boolean
        Dim lbytChunk() As Byte
        Dim lintBytesPerFrame As Integer
        Dim lintFrames As Integer
        Dim lintFrameNr As Integer
        Dim lshoMax As Short
        Dim lintLeft As Integer
        Dim lintRight As Integer
        '
        Try
            ' If capture has stopped on its own, the recording is ended with BufferNotCapturing
            ' instead of waiting for a cursor that no longer moves.
            If Not (mbufCapture.Capturing) Then
                AutoStopRecording(menuStopReason.BufferNotCapturing)
                Exit Sub
            End If
            Select Case meintTimerAction
                Case menuTimerAction.None
                    '   Do Nothing
                Case menuTimerAction.FrmMedia_PicOscillationInvalidate
                    frmMedia.picOscillation.Invalidate()
                Case menuTimerAction.FrmTraining_PicHapi
                    modForms.frmTraining.PicHapiInvalidate()
                Case Else
                    UnexpectedCase("")
            End Select
            '   Find out where the cursor is
            mbufCapture.GetCurrentPosition(lintNow, lintWrite)
            '   Detect new chunk
            If mintCurChunk < mintCHUNKS_IN_BUFFER Then
                If lintWrite < (mintChunkStart(mintCurChunk) + mintChunkLength(mintCurChunk)) Then
                    Exit Sub
                End If
            Else
                If lintWrite >= (mintChunkStart(1) + mintChunkLength(1)) Then
                    Exit Sub
                End If
            End If
            '
            lvntBuf = StoreChunk(mintChunkStart(mintCurChunk), mintChunkLength(mintCurChunk))
            If mintCurChunk < mintCHUNKS_IN_BUFFER Then
                mintCurChunk = mintCurChunk + 1
            Else
                mintCurChunk = 1
            End If
            '
            mintMaxSampleOfLastChunk = 0
            ' Checked after storing, so the recorded time already includes this chunk and the
            ' recording can run up to one chunk past the limit.
            If (mdblMaxDuration_sec > 0) And (mdblRecorded_sec >= mdblMaxDuration_sec) Then
                AutoStopRecording(menuStopReason.OutOfTime)
            ElseIf (Not (mNoiseGate Is Nothing)) Or (meintOverflowAction <> menuOverflowAction.None) Then
                lblnIgnore = False
                lintBytesPerFrame = mwavFormat.BlockAlign
                lbytChunk = CType(lvntBuf, Byte())
                ' Frames are whole sample groups, e.g. 29400 bytes \ 2 = 14700 mono 16-bit frames.
                lintFrames = lvntBuf.Length \ lintBytesPerFrame
                For lintFrameNr = 0 To lintFrames - 1
                    '   Copy data from bytes into Left and Right
                    If mwavFormat.BitsPerSample = 8 Then
                        '   8-bit format:
                        lintLeft = clsWavFile.SampleOfByte(lbytChunk(lintFrameNr * lintBytesPerFrame + 0))
                        ' Values of 128 and above are folded into the negative range by
                        ' subtracting 256, and a result at -128 or 127 counts as clipping.
                        lintLeft = MinMaxInt(IIfInt(lintLeft < 128, lintLeft, lintLeft - 256), -32768, 32767)
                        If (lintLeft <= -128) Or (lintLeft >= 127) Then
                            mblnOverflow = True
                        End If
                        If mwavFormat.Channels = 2 Then
                            lintRight = clsWavFile.SampleOfByte(lbytChunk(lintFrameNr * lintBytesPerFrame + 1))
                            lintRight = MinMaxInt(IIfInt(lintRight < 128, lintRight, lintRight - 256), -32768, 32767)
                            If (lintRight <= -128) Or (lintRight >= 127) Then
                                mblnOverflow = True
                            End If
                        End If
                    Else
                        '   16-bit format:
                        lintLeft = CInt(lbytChunk(lintFrameNr * lintBytesPerFrame + 0)) + 256 * CInt(lbytChunk(lintFrameNr * lintBytesPerFrame + 1))
                        lintLeft = MinMaxInt(IIfInt(lintLeft < 32768, lintLeft, lintLeft - 65536), -32768, 32767)
                        If (lintLeft <= -32768) Or (lintLeft >= 32767) Then
                            mblnOverflow = True
                        End If
                        If mwavFormat.Channels = 2 Then
                            ' In a 16-bit stereo frame the right sample occupies bytes 2 and 3.
                            lintRight = CInt(lbytChunk(lintFrameNr * lintBytesPerFrame + 2)) + 256 * CInt(lbytChunk(lintFrameNr * lintBytesPerFrame + 3))
                            lintRight = MinMaxInt(IIfInt(lintRight < 32768, lintRight, lintRight - 65536), -32768, 32767)
                            If (lintRight <= -32768) Or (lintRight >= 32767) Then
                                mblnOverflow = True
                            End If
                        End If
                    End If
                    '   Analyze gate for left or right
                    If mNoiseGate Is Nothing Then
                        '   Skip analyzing gate, if no noise gate defined
                        mintCurSample = mintCurSample + 1
                    Else
                        If mwavFormat.Channels = 2 Then
                            ' Stereo frames reduce to one sample through DominantSample before the
                            ' gate thresholds are applied.
                            lshoMax = clsWavFile.DominantSample(CShort(lintLeft), CShort(lintRight))
                        Else
                            lshoMax = CShort(lintLeft)
                        End If
                        ' Negating after CInt keeps -32768 in range, since 32768 does not fit a
                        ' Short.
                        If lshoMax < 0 Then
                            mintMaxSampleOfLastChunk = MaxInt(mintMaxSampleOfLastChunk, -CInt(lshoMax))
                        Else
                            mintMaxSampleOfLastChunk = MaxInt(mintMaxSampleOfLastChunk, lshoMax)
                        End If
                        '   Determine beginning of speech
                        If mintGateSample(0) = -1 Then
                            If Math.Abs(CInt(lshoMax)) >= mNoiseGate.mshoOpenHeight Then
                                mintGateSample(0) = mintCurSample
                                mblnGateJustOpened = True
                            End If
                            '   Determine End of Speech
                        ElseIf mintGateSample(1) = -1 Then
                            If Math.Abs(CInt(lshoMax)) < mNoiseGate.mshoCloseHeight Then
                                mintGateSample(1) = mintCurSample
                                ' If the first close after an opening comes at least the settling
                                ' duration later, the whole segment is discarded and the peak
                                ' reset; a shorter one keeps its close mark.
                                If mblnGateJustOpened Then
                                    If (mintCurSample - mintGateSample(0)) >= mNoiseGate.mintSettlingTimeMinDuration_smp Then
                                        ResetGateSample()
                                        mintMaxSampleTotal = 0
                                    End If
                                    mblnGateJustOpened = False
                                End If
                            End If
                            '   Ignore speech resumed after gate close
                        ElseIf Math.Abs(CInt(lshoMax)) >= mNoiseGate.mshoCloseHeight Then
                            mintGateSample(1) = -1
                            '   Determine completion of Speech.
                        ElseIf mintCurSample >= (mintGateSample(1) + mNoiseGate.mintCloseWidth_smp) Then
                            mintMaxWidth_smp = MaxInt(mintMaxWidth_smp, mintGateSample(1) - mintGateSample(0))
                            If (mintGateSample(1) - mintGateSample(0)) >= mNoiseGate.mintOpenWidth_smp Then
                                If mintTrimSample(0) = -1 Then
                                    mintTrimSample(0) = mintGateSample(0)
                                End If
                                mintTrimSample(1) = mintGateSample(1)
                                ' Only flags end of speech here; the stop happens after the whole
                                ' chunk is analyzed.
                                lblnIgnore = True  '   Plausible A1 - End Speech detected
                            End If
                            ResetGateSample()
                            mintMaxSampleTotal = 0
                        End If
                        mintCurSample = mintCurSample + 1
                    End If
                Next lintFrameNr
                ' The chunk's peak is folded in after the loop, so a gate reset inside the loop
                ' discards only earlier chunks' peaks.
                mintMaxSampleTotal = MaxInt(mintMaxSampleTotal, mintMaxSampleOfLastChunk)
                ' Clipping wins over end of speech, and because the flag is never cleared during a
                ' recording, an earlier clip also stops here once an overflow action is set.
                If (mblnOverflow And (meintOverflowAction <> menuOverflowAction.None)) Then
                    Call AutoStopRecording(menuStopReason.Overflow)
                    Exit Sub
                End If
                ' A later segment that opened in the same chunk is closed at the current frame
                ' and, if long enough, extends the trim end before the recording stops.
                If lblnIgnore And Not (mNoiseGate Is Nothing) Then   '   Requires gate: if no noise gate defined, lblnIgnore will always be False
                    If mintGateSample(0) <> -1 Then
                        If mintGateSample(1) = -1 Then
                            mintGateSample(1) = mintCurSample
                        End If
                        '
                        If ((mintGateSample(1) - mintGateSample(0)) >= mNoiseGate.mintOpenWidth_smp) _
                                Or (mintTrimSample(0) = -1) Then
                            If mintTrimSample(0) = -1 Then
                                mintTrimSample(0) = mintGateSample(0)
                            End If
                            mintTrimSample(1) = mintGateSample(1)
                        End If
                    End If
                    Call AutoStopRecording(menuStopReason.EndOfSpeech)
                End If
            End If
        Catch exc As Exception
            ' Any exception during a tick ends the recording with ErrorOrException.
            Call AutoStopRecording(menuStopReason.ErrorOrException)
        End Try
    End Sub

    '*******************************************************************************
    '* Purpose: Store Chunk
    '*
    '* Inputs: Position in buffer, number of bytes to write
    '* Returns: ByteArray
    '*******************************************************************************
    Private Function StoreChunk(ByVal vintStart As Integer, ByVal vintLength As Integer) As System.Array
        ' Reads the given byte range from the capture buffer, appends it to the file and adds it
        ' to the byte and second counters; Read expects one length per rank, so a one-element
        ' array carries the byte count.
        Dim lintLength() As Integer
        Dim lvntBuf As System.Array = Nothing
        '
        Try
            ReDim lintLength(0)
            lintLength(0) = vintLength
            ' If Read or Write throws, the error is swallowed and the counters are left as they
            ' were, so the returned value may be Nothing.
            lvntBuf = mbufCapture.Read(vintStart, mtypBYTE, Microsoft.DirectX.DirectSound.LockFlag.None, lintLength)
            mfstOutput.Write(CType(lvntBuf, Byte()), 0, lvntBuf.Length)
            mintRecorded_byt = mintRecorded_byt + lvntBuf.Length
            ' Example: a 29400-byte chunk at 88200 bytes per second adds 1/3 second.
            mdblRecorded_sec = mdblRecorded_sec + (lvntBuf.Length / mwavFormat.AverageBytesPerSecond)
        Catch exc As Exception
        End Try
        Return lvntBuf
    End Function

#End Region
#Region "   Stop"
    ''' <summary>
    ''' Stops without storing the partial chunk, optionally explains a timeout, then notifies the
    ''' owning form; stopping first disables the timer, so no tick fires while the message box is
    ''' open.
    ''' </summary>
    Private Sub AutoStopRecording(ByVal veintStopReason As menuStopReason)
        Dim lstrDescription As String
        Dim lstrInfo As String

        Call Me.StopRecording(False)
        ' Only a timeout with no registered speech shows the dialog, and only when the start call
        ' asked for it.
        If (veintStopReason = menuStopReason.OutOfTime) And mblnShowOutOfTimeInfo Then
            lstrDescription = ""
            ' Device is still readable after Dispose because only the capture device, buffer,
            ' timer and file are released, not the device information.
            lstrDescription = Device.Description
            ' The message fills its ~1 placeholders with the maximum duration, the device
            ' description and the current noise level, joined as separate paragraphs.
            lstrInfo = Ty("Die maximale Aufnahmedauer von ~1 Sekunden ist abgelaufen, es wurde aber keine Spracheingabe registriert. Mögliche Ursachen:§08022§")
            lstrInfo = Tx(lstrInfo, CultStr(mdblMaxDuration_sec, 0, True))
            lstrInfo = lstrInfo & vbNewLine & vbNewLine _
                & Ty("1. Sie haben nicht ins Mikrofon gesprochen; klicken Sie ggf. erneut auf das Mikrofon-Symbol, um die Aufnahme zu wiederholen;§08023§")
            lstrInfo = lstrInfo & vbNewLine & vbNewLine _
                & Tx(Ty("2. Das für die Aufnahme verwendete Mikrofon '~1' ist nicht angeschlossen oder deaktiviert;§08024§"), lstrDescription)
            lstrInfo = lstrInfo & vbNewLine & vbNewLine _
                & Tx(Ty("3. Rauschpegel bzw. Hintergrundgeräusche sind lauter als erwartet, so dass der Rauschpegel neu gemessen werden muss (aktueller Wert: ~1)§08025§"), CultStr(msngCurrentNoise, mintNOISE_DIGITS, True))
            lstrInfo = lstrInfo & vbNewLine & vbNewLine _
                & Ty("Einstellungsmöglichkeiten zur Sprachaufnahme finden Sie im Menü 'Einstellungen / Optionen', Registerkarte 'Sprachaufnahme'.§08026§")
            Call MsgBoxWithProgramTitle(lstrInfo, MsgBoxStyle.OkOnly)
        End If
        ' The form receives the same stop reason; None suits callers that poll Status instead.
        Select Case meintAutoStopAction
            Case menuAutoStopAction.None
                '   Do nothing
            Case menuAutoStopAction.FrmMedia_StopRecording
                frmMedia.StopRecording(veintStopReason, False)
            Case menuAutoStopAction.FrmTraining_StopRecording
                modForms.frmTraining.StopRecording(veintStopReason)
            Case menuAutoStopAction.FrmConnect_StopRecording
                modForms.frmConnect.StopRecording(veintStopReason)
            Case Else
                UnexpectedCase("")
        End Select
    End Sub

    '*******************************************************************************
    '* Purpose: Stop recording & store last chunk
    '*******************************************************************************
    Friend Sub StopRecording()
        ' The public stop also stores the partly filled current chunk.
        Me.StopRecording(True)
    End Sub

    '*******************************************************************************
    '* Purpose: Stop recording; if vblnStoreLastChunk=True, store last chunk not yet stored by timer callback,
    '*          do NOT store the partial chunk already overwritten by Hapi in recording buffer!
    '*******************************************************************************
    Private Sub StopRecording(ByVal vblnStoreLastChunk As Boolean)
        Dim lintNow As Integer
        Dim lintWrite As Integer

        ' Only a Recording instance is stopped; the status switches to Done before any other step,
        ' so a second call, such as the form's stop after an auto stop, returns here.
        If meintStatus <> menuStatus.Recording Then
            Exit Sub
        End If
        meintStatus = menuStatus.Done
        Try
            mtimTimer.Enabled = False
            If mbufCapture.Capturing Then
                mbufCapture.Stop()
            End If
            If vblnStoreLastChunk Then
                ' Only the capture position is used; the stored range runs from the start of the
                ' next unstored chunk up to it.
                mbufCapture.GetCurrentPosition(lintNow, lintWrite)
                lintWrite = mintChunkStart(mintCurChunk)
                ' Capture has wrapped behind the chunk start, so the range is stored in two parts,
                ' e.g. chunk 3 starts at 58800 and capture is at 10000: 58800 to 88200, then 0 to
                ' 10000.
                If lintWrite > lintNow Then
                    StoreChunk(lintWrite, mbufCapture.Caps.BufferBytes - lintWrite)
                    lintWrite = 0
                End If
                ' Without wrapping one read suffices, e.g. chunk 2 starts at 29400 and capture is
                ' at 40000, so 10600 bytes are stored.
                If lintNow > lintWrite Then
                    StoreChunk(lintWrite, lintNow - lintWrite)
                End If
            End If
            mfstOutput.Flush()
            ' The header is rewritten at offset 0 with the final data length; errors in these
            ' steps are swallowed and Dispose still runs.
            Call SaveWavHeader(mfstOutput, mintRecorded_byt)
        Catch exc As Exception
        End Try
        Call Me.Dispose()
    End Sub

#End Region
#Region "   WAV Header"

    ''' <summary>
    ''' Writes a 44-byte PCM header at the stream start; RIFF, WAVE, fmt and data tags are 4 bytes
    ''' each, with 16 format bytes.
    ''' </summary>
    Private Function SaveWavHeader(ByVal vfstOutput As System.IO.FileStream, Optional ByVal vintDataLength As Integer = 0) As Integer
        Dim lbinOutput As IO.BinaryWriter
        Dim lshoBlockAlign As Short
        Dim lintOffsetLengthFile As Integer
        Dim lintOffsetLengthData As Integer
        Dim lintDataLength As Integer
        Dim lintTotalLength As Integer
        Dim lblnOdd As Boolean
        '
        lintOffsetLengthFile = "RIFF".Length + 4 + "WAVE".Length + "fmt ".Length + 4
        lintOffsetLengthData = lintOffsetLengthFile + 16 + "data".Length + 4
        lblnOdd = (vintDataLength Mod 2 = 1)
        lintDataLength = lintOffsetLengthData + vintDataLength
        ' The RIFF size excludes the first 8 bytes and counts a pad byte for odd data, e.g. 88200
        ' data bytes give 44 + 88200 - 8 = 88236.
        lintTotalLength = lintOffsetLengthData + vintDataLength + IIfInt(lblnOdd, 1, 0) - ("RIFF".Length + 4)
        Try
            lbinOutput = New IO.BinaryWriter(vfstOutput)
            ' Rewinding lets the final call overwrite the placeholder header; the data after byte
            ' 44 is untouched.
            If vfstOutput.Position <> 0 Then
                vfstOutput.Position = 0
            End If
            ' Characters are written through the writer's default UTF-8 encoding, one byte each
            ' for these ASCII tags.
            lbinOutput.Write("RIFF".ToCharArray())
            lbinOutput.Write(lintTotalLength)
            lbinOutput.Write("WAVE".ToCharArray())
            ' Format chunk
            lbinOutput.Write("fmt ".ToCharArray())
            ' Format chunk size: Channels 2, SamplesPerSecond 4, AverageBytesPerSecond 4,
            ' BlockAlign 2 and BitsPerSample 2 bytes make 16.
            lbinOutput.Write(16)
            lbinOutput.Write(CShort(1)) '   PCM
            lshoBlockAlign = CShort(mwavFormat.Channels * (mwavFormat.BitsPerSample \ 8))
            lbinOutput.Write(mwavFormat.Channels)
            lbinOutput.Write(mwavFormat.SamplesPerSecond)
            lbinOutput.Write(mwavFormat.AverageBytesPerSecond)
            lbinOutput.Write(lshoBlockAlign)
            lbinOutput.Write(mwavFormat.BitsPerSample)
            ' Data Chunk
            lbinOutput.Write("data".ToCharArray())
            lbinOutput.Write(vintDataLength)
            ' Returns 0 on success and -1 on any exception.
            Return 0
        Catch exc As Exception
            Return -1
        End Try
    End Function

#End Region
#Region "   Paint info"
    ''' <summary>
    ''' Draws the elapsed whole seconds centered in the picture box, tinted differently once the
    ''' gate has opened.
    ''' </summary>
    Friend Sub PaintProgress(ByVal pic As PictureBox, ByVal g As Graphics)
        Dim lintX As Integer
        Dim lintY As Integer
        Dim lclrBackAndFore As Color

        g.Clear(pic.BackColor)
        mTextRenderer.Text = Tx(Ty("Aufnahme läuft ...  ~1 Sek.§02294§"), CultStr(RecordedSeconds, 0, True))
        lintX = (pic.ClientRectangle.Width - mTextRenderer.Width()) \ 2
        lintY = (pic.ClientRectangle.Height - mTextRenderer.Height()) \ 2
        ' With the gate closed the plain color is used; once speech has opened it, a half-and-half
        ' blend with the blue text color is used.
        If mintGateSample(0) = -1 Then
            lclrBackAndFore = gColors(clsColors.menuType.ResultPerfect)
        Else
            lclrBackAndFore = clsColors.ColTransition(gColors(clsColors.menuType.ResultPerfect), gColors(clsColors.menuType.StyTextBlue), 0.5)
        End If
        Call mTextRenderer.DrawText(g, lintX, lintY, lclrBackAndFore)
    End Sub

    ''' <summary>
    ''' Draws a centered, upper-cased clipping warning in the bad-result color.
    ''' </summary>
    Friend Sub PaintOverflow(ByVal pic As PictureBox, ByVal g As Graphics)
        Dim lintX As Integer
        Dim lintY As Integer

        g.Clear(pic.BackColor)
        mTextRenderer.Text = Tx("*** ~1 ***", UCase(Ty("Aufnahme übersteuert!§02295§")))
        lintX = (pic.ClientRectangle.Width - mTextRenderer.Width()) \ 2
        lintY = (pic.ClientRectangle.Height - mTextRenderer.Height()) \ 2
        Call mTextRenderer.DrawText(g, lintX, lintY, gColors(clsColors.menuType.ResultBad))
    End Sub

    ''' <summary>
    ''' Draws a centered warning that the recording sounds muffled, adding the measured Hz only when
    ''' TestFreqMid produced a positive value.
    ''' </summary>
    Friend Sub PaintFreqMidTooLow(ByVal pic As PictureBox, ByVal g As Graphics)
        Dim lintX As Integer
        Dim lintY As Integer
        Dim lstr As String

        g.Clear(pic.BackColor)
        If msngFreqMid > 0 Then
            lstr = UCase(Ty("Aufnahme zu dumpf:§09950§")) & " " & Tx(Ty("~1 Hz§09951§"), CultStr(msngFreqMid, 0, True))
        Else
            lstr = UCase(Ty("Aufnahme zu dumpf!§09952§"))
        End If
        mTextRenderer.Text = Tx("*** ~1 ~2 ***", lstr, Ty("(Ggf. Straßenlärm, Trittschall etc.)§09953§"))
        lintX = (pic.ClientRectangle.Width - mTextRenderer.Width()) \ 2
        lintY = (pic.ClientRectangle.Height - mTextRenderer.Height()) \ 2
        Call mTextRenderer.DrawText(g, lintX, lintY, gColors(clsColors.menuType.ResultBad))
    End Sub
#End Region
#Region "   Share static methods"

    ''' <summary>
    ''' Fills the box with capture device descriptions in enumeration order, the same strings
    ''' StartRecording matches; an enumeration error leaves the entries added up to that point.
    ''' </summary>
    Friend Shared Sub MicrophonesToCbo(ByVal vcbo As ComboBox)
        Dim lcdcDeviceColl As Microsoft.DirectX.DirectSound.CaptureDevicesCollection
        Dim ldviDeviceInfo As Microsoft.DirectX.DirectSound.DeviceInformation

        LogLine("clsWavRecording.MicrophonesToCbo 1", False)
        vcbo.Items.Clear()
        Try
            lcdcDeviceColl = New Microsoft.DirectX.DirectSound.CaptureDevicesCollection()
            For Each ldviDeviceInfo In lcdcDeviceColl
                vcbo.Items.Add(ldviDeviceInfo.Description)
            Next
        Catch exc As Exception
        End Try
        LogLine("clsWavRecording.MicrophonesToCbo 2", False)
    End Sub


    ''' <summary>
    ''' Measures noise for the user options and saves the level and the current time only on
    ''' success; -1 means failed or cancelled and nothing is saved.
    ''' </summary>
    Friend Shared Function RecordNoiseAndSaveToOptions(ByVal vUser As clsUser, ByVal vOptionsOpt As clsOptionsOpt, _
            ByVal vMusic As clsMusic, ByVal vblnSpontaneous As Boolean, _
            ByVal vInstallInfo As clsInstallInfo) As Single
        Dim lsngNoise As Single

        lsngNoise = RecordNoise(vUser, vMusic, vOptionsOpt.msngNoise, vOptionsOpt.mstrMicrophone, vblnSpontaneous)
        If lsngNoise >= 0 Then
            vOptionsOpt.msngNoise = lsngNoise
            vOptionsOpt.mdtmNoiseRecorded = Now
            vOptionsOpt.Save(vInstallInfo, clsFile.menuLocation.Personal, vUser)
        End If
        Return lsngNoise
    End Function

    ''' <summary>
    ''' Same as the options variant, but stores the result in the window options' media fields.
    ''' </summary>
    Friend Shared Function RecordNoiseAndSaveToWinOpt(ByVal vUser As clsUser, ByVal vWinOpt As clsWinOpt, _
            ByVal vMusic As clsMusic, ByVal vblnSpontaneous As Boolean, _
            ByVal vInstallInfo As clsInstallInfo) As Single
        Dim lsngNoise As Single

        lsngNoise = RecordNoise(vUser, vMusic, vWinOpt.msngMediNoise, vWinOpt.mstrMediMicrophone, vblnSpontaneous)
        If lsngNoise >= 0 Then
            vWinOpt.msngMediNoise = lsngNoise
            vWinOpt.mdtmMediNoiseRecorded = Now
            vWinOpt.Save(vInstallInfo, clsFile.menuLocation.Personal, vUser)
        End If
        Return lsngNoise
    End Function

    '*******************************************************************************
    '* Purpose: Record background noise (without pressing any key) for 3 seconds besides standard background sound,
    '*          analyze amplitude, return relative Noise level
    '*
    '* Inputs: vUser.TempPath
    '*******************************************************************************
    Friend Shared Function RecordNoise(ByVal vUser As clsUser, ByVal vMusic As clsMusic, ByVal vsngCurrentNoise As Single, _
            ByVal vstrMicrophoneName As String, ByVal vblnSpontaneous As Boolean) As Single
        Dim lintVolume As Integer
        Dim lsngReturnNoise As Single
        Dim lblnSuccess As Boolean
        Dim lstr As String
        Const lcstr_RecordNoise_wav As String = "_RecordNoise.wav"
        Dim lstrPF As String
        Dim lstrDescription As String
        Dim ldblRecorded_sec As Double

        lstrPF = ""
        ' Stays -1 unless a measurement is accepted.
        lsngReturnNoise = -1
        lstrPF = PathAndFile(vUser.TempPath, lcstr_RecordNoise_wav)

        Try
            ' Playing media is stopped and background music muted so they do not count as noise;
            ' the music volume is restored before returning.
            clsMedia.StopAudio()
            clsMedia.StopVideo()
            If vMusic IsNot Nothing Then
                lintVolume = vMusic.Volume
                vMusic.Volume = 0
            End If
' Every retry starts here with a fresh file and a fresh recording.
check:
            If FileExists(lstrPF) Then
                Call SecureKill(lstrPF)
            End If
            If vblnSpontaneous Then
                lstr = Ty("Vor der ersten Sprachaufnahme muss der Rauschpegel gemessen werden, der bei Audioaufnahmen mit Ihrem Mikrofon entsteht.§08027§")
            Else
                lstr = Ty("Mit dieser Funktion wird der Rauschpegel gemessen, der bei Audioaufnahmen mit Ihrem Mikrofon entsteht.§02303§")
            End If
            lstr = lstr & " " & Ty("Je besser Ihr Mikrofon ist und je geringer die Hintergrundgeräusche, desto niedriger ist der Rauschpegel.§02304§")
            lstr = lstr & vbNewLine & vbNewLine & Ty("Der Rauschpegel wird benötigt, damit der+V+trainer während einer Audioaufnahme automatisch erkennen kann, wann Sie zu sprechen beginnen und enden.§02305§")
            lstr = lstr & " " & Ty("Außerdem ermöglicht diese Messung das automatisch Schneiden von Aufnahmen (d.h. Entfernen von Stille am Beginn und Ende einer Aufnahme).§02306§")
            lstr = lstr & vbNewLine & vbNewLine & Tx(Ty("Um die Messung zu starten, klicken Sie bitte auf OK und warten Sie ~1 Sekunden lang.§02307§"), CultStr(3.0))
            lstr = lstr & " " & Ty("Sprechen Sie in dieser Zeit bitte *nicht* ins Mikrofon, damit die Lautstärke der normalen Hintergrundgeräusche gemessen werden kann.§02308§")
            Call MsgBoxNormal(lstr, MsgBoxStyle.OkOnly, Ty("Rauschpegel messen§02309§"))
            lstrDescription = ""
            ' An instance without gate or actions records for 3 seconds and ends through OutOfTime
            ' in the tick, without a dialog since the info flag stays at its default.
            Dim lRecording As New clsWavRecording(lstrPF)
            Call lRecording.StartRecording(vsngCurrentNoise, vstrMicrophoneName, 3.0)
            ' Pumping messages keeps the timer ticking; the loop ends once the timeout stop sets
            ' Done.
            Do While (lRecording.Status = menuStatus.Recording)
                modForms.gfrmFrame.MousePointerRecording()
                Call DoEvents(genuDoEventsReason.BackgroundTask)
            Loop
            MousePointerDefault()
            ldblRecorded_sec = lRecording.RecordedSeconds
            lstrDescription = lRecording.Device.Description
            lRecording.Dispose()
            lstr = ""
            lblnSuccess = True
            ' Less than half of the 3 seconds means capture did not deliver enough data.
            If ldblRecorded_sec < (1.5) Then
                lstr = Tx(Ty("Aufnahme fehlgeschlagen: Es wurden nur ~1 von ~2 Sekunden aufgenommen.§08028§"), _
                          CultStr(ldblRecorded_sec, 3, True), _
                          CultStr(3.0, 3, True))
            Else
                '   Find max amplitude
                Dim lwavNoise As New clsWavFile(lstrPF, False, True)
                If Not lwavNoise.mblnHeaderLoaded Then
                    lstr = Ty("Aufnahme fehlgeschlagen: Die aufgenommene Datei konnte nicht gelesen werden.§08029§")
                    lwavNoise.Dispose(True)
                Else
                    Dim ldblMaxAmp As Double
                    ' The peak as a fraction of the largest possible amplitude, e.g. a peak at a
                    ' fifth of full scale gives 0.2, above msngNOISE_MAX, so the attempt is
                    ' rejected.
                    ldblMaxAmp = lwavNoise.MaxAmp(True) / lwavNoise.MaxPossibleAmp
                    lwavNoise.Dispose(True)
                    If ldblMaxAmp > msngNOISE_MAX Then
                        '   Measured noise is too high => try again or Cancel
                        lstr = Tx(Ty("Versuch fehlgeschlagen: Aufnahme zu laut (max. Amplitude: ~1).§08030§"), _
                                  CultStr(ldblMaxAmp, 3, True))
                        lstr = lstr & vbNewLine & vbNewLine & _
                                      Ty("Bitte sprechen Sie während der Messung des Rauschpegels *nicht* ins Mikrofon, da nur normale Hintergrundgeräusche aufgenommen werden sollen.§08031§")
                    Else
                        '   Success => Return measured and statistically judged noise
                        lblnSuccess = False
                        ' Accepted peaks are raised to at least the minimum, e.g. 0.0004 becomes
                        ' 0.001.
                        lsngReturnNoise = MinMaxSng(CSng(ldblMaxAmp), msngNOISE_MIN, msngNOISE_MAX)
                    End If
                End If
            End If
            If Not (lblnSuccess) Then
                lstr = Ty("Die Messung wurde erfolgreich durchgeführt.§08032§") & vbNewLine & vbNewLine & _
                       Tx(Ty("(Mikrofon: ~1; gemessener Rauschpegel: ~2).§08033§"), _
                                lstrDescription, CultStr(Int(lsngReturnNoise * 1000) / 1000, 3, True))  '   We need to round to 3 digits due to French locale (otherwise "0,001")
                If vblnSpontaneous Then
                    lstr = lstr & vbNewLine & vbNewLine & Ty("Bitte klicken Sie auf OK, um mit der Sprachaufnahme zu beginnen.§08034§")
                End If
                Call MsgBoxNormal(lstr, MsgBoxStyle.OkOnly, Ty("Messung erfolgreich!§08035§"))
            Else
                lstr = lstr & vbNewLine & vbNewLine & _
                       Ty("Möchten Sie die Messung des Rauschpegels wiederholen?§08036§")
                Dim lintMsgBox As Integer = CInt(MsgBoxStyle.YesNoCancel)
                ' Yes repeats the measurement; No or Cancel falls through and returns -1.
                If MsgBoxNormal(lstr, CType(lintMsgBox, MsgBoxStyle), Tx(Ty("Rauschpegel-Messung mit '~1' wiederholen?§08037§"), lstrDescription)) = MsgBoxResult.Yes Then
                    GoTo check
                End If
            End If

            If vMusic IsNot Nothing Then
                vMusic.Volume = lintVolume
            End If
            Return lsngReturnNoise
        Catch exc As Exception
            ' Any exception is reported with the file path and the method returns -1.
            ErrorMsg(genuErrorLevel.High, exc, lstrPF, "")
            Return -1
        End Try
    End Function

#End Region

End Class
