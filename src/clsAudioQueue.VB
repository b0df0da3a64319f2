Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class clsAudioQueue
	
	Private Const mintTIMER_INTERVAL_DURING_PAUSE_ms As Integer = 50
	Private Const mintTIMER_INTERVAL_DURING_PARTIAL_PLAY_ms As Integer = 1
	Private Const mintTIMER_INTERVAL_AFTER_ENDING_ms As Integer = 1
	
	Private mPlayback As clsAudioPlayback = Nothing
	Private WithEvents mtimPause As New System.Windows.Forms.Timer
	Private mintVolume As Integer = 100
	Private mintCountDown_ms As Integer
	
	Private mTasks As New clsAudioQueueTasks
	Private mintCurTask As Integer
	
	Private Const mintN_REPLAY_STACK As Integer = 6
	Private mintFillReplayStack As Integer
	Private mReplayStack(mintN_REPLAY_STACK) As clsAudioQueueTasks
	
	Friend Enum menuPlaybackMode As Integer
		Normal = 0
		NormalLoop = 1
		RandomLoop = 2
	End Enum
	Private meintPlaybackMode As menuPlaybackMode
	
	Friend Sub New(ByVal veintPlaybackMode As menuPlaybackMode)
		meintPlaybackMode = veintPlaybackMode
		mPlayback = New clsAudioPlayback(Me)
	End Sub
	
	Friend Sub Clear(ByVal vblnStopPlayback As Boolean)
		mtimPause.Enabled = False
		mintCountDown_ms = 0
		mTasks.Clear()
		mintCurTask = 0
		If vblnStopPlayback Then
			StopPlayback()
		End If
	End Sub
	
	Friend Sub AddFile(ByVal vstrPathFile As String, ByVal vblnStartImmediately As Boolean, ByVal vsngAddRelativePause_perc As Single, ByVal vblnUseDirectXForWav As Boolean, Optional ByVal vstrMedFileOrKey As String = "", Optional ByVal vintStartPos_ms As Integer = -1, Optional ByVal vintStopPos_ms As Integer = -1)
		If vintStartPos_ms >= 0 And vintStopPos_ms > vintStartPos_ms Then
			AddTask(New clsAudioQueueTask(vstrPathFile, vintStartPos_ms, vintStopPos_ms, vblnUseDirectXForWav, vstrMedFileOrKey))
		Else
			AddTask(New clsAudioQueueTask(vstrPathFile, vblnUseDirectXForWav, vstrMedFileOrKey))
		End If
		If vsngAddRelativePause_perc > 0 Then
			AddTask(New clsAudioQueueTask(True, vsngAddRelativePause_perc))
		End If
		If vblnStartImmediately Then
			Start()
		End If
	End Sub
	
	Friend Sub AddPause(ByVal vsngDuration_sec As Single)
		If vsngDuration_sec > 0 Then
			AddTask(New clsAudioQueueTask(False, vsngDuration_sec))
		End If
	End Sub
	
	Friend Sub AddNotification(ByVal veintNotify As clsAudioQueueTask.menuNotify)
		AddTask(New clsAudioQueueTask(veintNotify))
	End Sub
	
	Private Sub AddTask(ByVal vNewTask As clsAudioQueueTask)
		mTasks.Add(vNewTask)
		If mintFillReplayStack > 0 Then
			mReplayStack(mintFillReplayStack).Add(vNewTask)
		End If
	End Sub
	
	Friend Sub Start()
		If mintCurTask = 0 Then
			StartNextTask()
		End If
	End Sub
	
	Private Sub StartNextTask()
		Dim dblP As Double
		Dim vTask As clsAudioQueueTask
		If mTasks.Count = 0 Then Exit Sub
		Do
			Select Case meintPlaybackMode
				Case menuPlaybackMode.Normal
					mintCurTask = mintCurTask + 1
					If mintCurTask > mTasks.Count Then
						Clear(True)
						Exit Sub
					End If
				Case menuPlaybackMode.NormalLoop
					mintCurTask = mintCurTask + 1
					If mintCurTask > mTasks.Count Then
						mintCurTask = 1
					End If
				Case menuPlaybackMode.RandomLoop
					mintCurTask = RndInt(1, mTasks.Count)
			End Select
			vTask = mTasks.mTask(mintCurTask)
			Select Case vTask.Type
				Case clsAudioQueueTask.menuType.Pause
					mintCountDown_ms = vTask.Duration * 1000
					mtimPause.Interval = mintTIMER_INTERVAL_DURING_PAUSE_ms
					mtimPause.Enabled = True
					Exit Sub
				Case clsAudioQueueTask.menuType.PlayFile, clsAudioQueueTask.menuType.PlayFilePart
					mtimPause.Enabled = False
					If Not System.IO.File.Exists(vTask.PathFile) Then
						'skip to next task
					Else
						dblP = StartPlayBack(vTask)
						If mintCurTask < mTasks.Count Then
							If mTasks.mTask(mintCurTask + 1).Type = clsAudioQueueTask.menuType.RelativePause Then
								mTasks.mTask(mintCurTask + 1).SetAbsoluteDuration(dblP)
							End If
						End If
						Exit Sub
					End If
				Case clsAudioQueueTask.menuType.Notify
					Select Case vTask.Notify
						Case clsAudioQueueTask.menuNotify.ClsMusic_AudioQueueDone
							Clear(False)
							gMusic.AudioQueueDone()
							Exit Sub
						Case clsAudioQueueTask.menuNotify.FrmMedia_AudioQueueDone_MoveNext
							Clear(False)
							frmMedia.AudioQueueDone(True)
						Case clsAudioQueueTask.menuNotify.FrmMedia_AudioQueueDone_DontMove
							Clear(False)
							frmMedia.AudioQueueDone(False)
						Case clsAudioQueueTask.menuNotify.FrmConnect_ViewNextAudioFile
							Clear(False)
							frmConnect.ViewNextAudioFile()
							Exit Sub
					End Select
			End Select
		Loop 
	End Sub
	
	Private Function StartPlayBack(ByVal vTask As clsAudioQueueTask) As Double
		Try 
			mPlayback.FromFile(vTask.PathFile, vTask.Type = clsAudioQueueTask.menuType.PlayFilePart, vTask.UseDirectXForWAV)
			Volume = mintVolume
			If vTask.Type = clsAudioQueueTask.menuType.PlayFilePart Then
				mPlayback.CurrentPosition = MinMaxDbl(vTask.StartPos / 1000, 0, mPlayback.Duration)
				mPlayback.Play()
				mtimPause.Interval = mintTIMER_INTERVAL_DURING_PARTIAL_PLAY_ms
				mtimPause.Enabled = True
				StartPlayBack = MinMaxDbl(vTask.StopPos / 1000, 0, mPlayback.Duration) - MinMaxDbl(vTask.StartPos / 1000, 0, mPlayback.Duration)
			Else
				mPlayback.Play()
				StartPlayBack = mPlayback.Duration
			End If
		Catch ex As Exception
		End Try
	End Function
	
	Friend Property PlaybackMode() As menuPlaybackMode
		Get
			PlaybackMode = meintPlaybackMode
		End Get
		Set(ByVal Value As menuPlaybackMode)
			meintPlaybackMode = Value
		End Set
	End Property
	
	Friend Property Volume() As Integer
		Get
			Volume = mintVolume
		End Get
		Set(ByVal Value As Integer)
			mintVolume = Value
			mPlayback.Volume = MinMaxInt(CInt(System.Math.Log10(MaxInt(mintVolume, 1)) * 5000) - 10000, -10000, 0)
		End Set
	End Property
	
	Friend ReadOnly Property Duration() As Double
		Get
			If mintCurTask = 0 Then
				Duration = 0
			Else
				Select Case mTasks.mTask(mintCurTask).Type
					Case clsAudioQueueTask.menuType.Pause
						Duration = mTasks.mTask(mintCurTask).Duration
					Case clsAudioQueueTask.menuType.PlayFile
						Duration = mPlayback.Duration
				End Select
			End If
		End Get
	End Property
	
	Friend ReadOnly Property DurationPlayed() As Double
		Get
			If mintCurTask = 0 Then
				DurationPlayed = 0
			Else
				Select Case mTasks.mTask(mintCurTask).Type
					Case clsAudioQueueTask.menuType.Pause
						DurationPlayed = mTasks.mTask(mintCurTask).Duration - mintCountDown_ms / 1000
					Case clsAudioQueueTask.menuType.PlayFile
						DurationPlayed = mPlayback.CurrentPosition
				End Select
			End If
		End Get
	End Property
	
	Friend ReadOnly Property DurationRemaining() As Double
		Get
			If mintCurTask = 0 Then
				DurationRemaining = 0
			Else
				Select Case mTasks.mTask(mintCurTask).Type
					Case clsAudioQueueTask.menuType.Pause
						DurationRemaining = mintCountDown_ms / 1000
					Case clsAudioQueueTask.menuType.PlayFile
						DurationRemaining = mPlayback.Duration - mPlayback.CurrentPosition
				End Select
			End If
		End Get
	End Property
	
	Friend ReadOnly Property Done() As Boolean
		Get
			Done = (mintCurTask = 0)
		End Get
	End Property
	
	Private Sub StopPlayback()
		Try 
			mPlayback.StopPlayback()
		Catch ex As Exception
		End Try
	End Sub
	
	Friend Sub PlaybackEnding()
		mtimPause.Interval = mintTIMER_INTERVAL_AFTER_ENDING_ms
		mtimPause.Enabled = True
	End Sub
	
	Friend Sub PlaybackStopping()
		mtimPause.Interval = mintTIMER_INTERVAL_AFTER_ENDING_ms
		mtimPause.Enabled = True
	End Sub
	
	Private Sub mtimPause_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtimPause.Tick
		If mTasks.mTask(mintCurTask) Is Nothing Then
			mtimPause.Enabled = False
		Else
			Select Case mTasks.mTask(mintCurTask).Type
				Case clsAudioQueueTask.menuType.Pause
					mintCountDown_ms = mintCountDown_ms - mtimPause.Interval
					If mintCountDown_ms < 0 Then
						mtimPause.Enabled = False
						StartNextTask()
					End If
				Case clsAudioQueueTask.menuType.PlayFile
					mtimPause.Enabled = False
					StartNextTask()
				Case clsAudioQueueTask.menuType.PlayFilePart
					If mPlayback.IsPlaying Then
						If mPlayback.CurrentPosition < mTasks.mTask(mintCurTask).StopPos / 1000 Then
							'Nothing to do yet
						Else
							mtimPause.Enabled = False
							mPlayback.StopPlayback()
						End If
					Else
						mtimPause.Enabled = False
						StartNextTask()
					End If
			End Select
		End If
	End Sub
	
	Friend Sub BeginNewReplayStack(ByVal veintCT As genuCT)
		Dim vintIdx As Integer
		vintIdx = veintCT
		If mReplayStack(vintIdx) Is Nothing Then
			mReplayStack(vintIdx) = New clsAudioQueueTasks
		End If
		mReplayStack(vintIdx).Clear()
		mintFillReplayStack = veintCT
	End Sub
	
	Friend Sub FinishReplayStack()
		mintFillReplayStack = 0
	End Sub
	
	Friend Sub ClearReplayStacks()
		Dim intCT As Integer
		FinishReplayStack()
		For intCT = 1 To mintN_REPLAY_STACK
			If mReplayStack(intCT) Is Nothing Then
				'Nothing to do here
			Else
				mReplayStack(intCT).Clear()
			End If
		Next 
	End Sub
	
	Friend Function HasReplayStack(ByVal veintCT As genuCT) As Boolean
		Dim intCT As Integer
		intCT = veintCT
		If mReplayStack(intCT) Is Nothing Then
			HasReplayStack = False
		Else
			HasReplayStack = (mReplayStack(intCT).Count > 0)
		End If
	End Function
	
	Friend Sub ReplayFromStack(ByVal veintCT As genuCT)
		Dim intCT As Integer
		Dim vStack As clsAudioQueueTasks
		
		Clear(True)
		intCT = veintCT
		vStack = mReplayStack(intCT)
		If vStack Is Nothing Then
			UnexpectedCase("")
			Exit Sub
		End If
		FinishReplayStack()
		If vStack.Count = 0 Then Exit Sub
		For intCT = 1 To vStack.Count
			mTasks.Add(vStack.mTask(intCT))
		Next 
		Start()
	End Sub
	
	Friend Function ReplayStackContains(ByVal veintCT As genuCT, ByVal vVP As clsVP) As Boolean
		Dim vPrePrin As clsPrePrin
		Dim vstrText As String
		Dim intPP As Integer
		
		If mReplayStack(veintCT) Is Nothing Then
			ReplayStackContains = False
			Exit Function
		End If
		ReplayStackContains = True
		
		For intPP = 1 To vVP.mintNPrePrin
			vPrePrin = vVP.mPrePrin(intPP)
			If vPrePrin Is Nothing Then
				'nothing to do
			Else
				vstrText = vPrePrin.VMedsAudElemText
				If vstrText = vbNullString Then
					'nothing to do
				Else
					If mReplayStack(veintCT).Contains(vstrText) Then
						'nothing to do
					Else
						ReplayStackContains = False
						Exit For
					End If
				End If
			End If
		Next 
	End Function
End Class
