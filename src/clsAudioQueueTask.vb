' Describes one step of an audio queue: playing a whole file, playing a millisecond range of a
' file, pausing for a fixed or file-relative time, or raising a notification. Each constructor
' fixes the step kind and fills only the fields that kind uses. The read-only properties hide
' fields that do not belong to the kind, returning -1, 0 or an empty string instead. A relative
' pause reports a Duration of 0 until SetAbsoluteDuration turns it into a fixed pause.
Option Strict Off
Option Explicit On

Friend Class clsAudioQueueTask
	
	''' <summary>
	''' Names what should be signalled when a Notify step is reached; every constructor other than
	''' the Notify one sets None.
	''' </summary>
	Friend Enum menuNotify As Integer
		None = -1
		ClsMusic_AudioQueueDone = 0
		FrmMedia_AudioQueueDone_MoveNext = 1
		FrmMedia_AudioQueueDone_DontMove = 2
		FrmConnect_ViewNextAudioFile = 3
	End Enum
	
	Friend Enum menuType As Integer
		PlayFile = 0
		PlayFilePart = 1
		Pause = 2
		Notify = 3
		RelativePause = 4 'Pause duration relative to duration of audio file
	End Enum
	
	Private mstrArgument As String
	Private meintType As menuType
	Private meintNotify As menuNotify
	Private mintStartPos_ms As Integer 'for PlayFilePart only
	Private mintStopPos_ms As Integer 'for PlayFilePart only
	Private mstrMedFileOrKey As String 'for PlayFile or PlayFilePart only
	Private mblnUseDirectXForWAV As Boolean 'for PlayFile or PlayFilePart only
	
	Friend Sub New(ByVal veintNotify As menuNotify)
		meintType = menuType.Notify
		meintNotify = veintNotify
		mintStartPos_ms = -1
		mintStopPos_ms = -1
		mstrArgument = ""
		mstrMedFileOrKey = ""
	End Sub
	
	Friend Sub New(ByVal vstrPathFile As String, ByVal vblnUseDirectXForWAV As Boolean, Optional ByVal vstrMedFileOrKey As String = "")
		meintType = menuType.PlayFile
		meintNotify = menuNotify.None
		mintStartPos_ms = -1
		mintStopPos_ms = -1
		mstrArgument = vstrPathFile
		mblnUseDirectXForWAV = vblnUseDirectXForWAV
		mstrMedFileOrKey = vstrMedFileOrKey
	End Sub
	
	Friend Sub New(ByVal vstrPathFile As String, ByVal vintStartPos_ms As Integer, ByVal vintStopPos_ms As Integer, ByVal vblnUseDirectXForWAV As Boolean, Optional ByVal vstrMedFileOrKey As String = "")
		meintType = menuType.PlayFilePart
		meintNotify = menuNotify.None
		mintStartPos_ms = vintStartPos_ms
		mintStopPos_ms = vintStopPos_ms
		mstrArgument = vstrPathFile
		mblnUseDirectXForWAV = vblnUseDirectXForWAV
		mstrMedFileOrKey = vstrMedFileOrKey
	End Sub
	
	''' <summary>
	''' Both pause kinds keep their length as text in mstrArgument; for a relative pause the value
	''' is a percentage, applied later by SetAbsoluteDuration. Positions stay at 0 here, but
	''' StartPos and StopPos still report -1.
	''' </summary>
	Friend Sub New(ByVal vblnIsRelativePause As Boolean, ByVal vsngPauseDuration As Single)
		If vblnIsRelativePause Then
			meintType = menuType.RelativePause
			meintNotify = menuNotify.None
			mstrArgument = DataStr(vsngPauseDuration)
			mstrMedFileOrKey = ""
		Else
			meintType = menuType.Pause
			meintNotify = menuNotify.None
			mstrArgument = DataStr(vsngPauseDuration)
			mstrMedFileOrKey = ""
		End If
	End Sub
	
	Friend ReadOnly Property PathFile() As String
		Get
			If meintType = menuType.Pause Then
				PathFile = ""
			Else
				PathFile = mstrArgument
			End If
		End Get
	End Property
	
	''' <summary>
	''' Only a fixed Pause yields a length; a RelativePause still reads 0 until converted.
	''' </summary>
	Friend ReadOnly Property Duration() As Single
		Get
			If meintType = menuType.Pause Then
				Duration = DataSng(mstrArgument, 0)
			Else
				Duration = 0
			End If
		End Get
	End Property
	
	Friend ReadOnly Property Type() As menuType
		Get
			Type = meintType
		End Get
	End Property
	
	Friend ReadOnly Property Notify() As menuNotify
		Get
			Notify = meintNotify
		End Get
	End Property
	
	Friend ReadOnly Property StartPos() As Integer
		Get
			If meintType = menuType.PlayFilePart Then
				StartPos = mintStartPos_ms
			Else
				StartPos = -1
			End If
		End Get
	End Property
	
	Friend ReadOnly Property StopPos() As Integer
		Get
			If meintType = menuType.PlayFilePart Then
				StopPos = mintStopPos_ms
			Else
				StopPos = -1
			End If
		End Get
	End Property
	
	''' <summary>
	''' Turns a relative pause into a fixed one, in the unit of vdblDuration: a stored 50 with a
	''' duration of 8 gives 8 * 50 / 100 = 4. Because the type becomes Pause, a second call leaves
	''' the value unchanged, and other kinds are ignored.
	''' </summary>
	Friend Sub SetAbsoluteDuration(ByVal vdblDuration As Double)
		If meintType = menuType.RelativePause Then
			meintType = menuType.Pause
			mstrArgument = DataStr(vdblDuration * DataSng(mstrArgument, 0) / 100)
		End If
	End Sub
	
	Friend ReadOnly Property MedFileOrKey() As String
		Get
			MedFileOrKey = mstrMedFileOrKey
		End Get
	End Property
	
	Friend ReadOnly Property UseDirectXForWAV() As Boolean
		Get
			UseDirectXForWAV = mblnUseDirectXForWAV
		End Get
	End Property
End Class
