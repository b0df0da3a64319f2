' Holds the audio queue as a growable 1-based array of tasks, with Contains looking up queued
' playback by media key.
Option Strict Off
Option Explicit On

Friend Class clsAudioQueueTasks
	
	Friend mTask() As clsAudioQueueTask
	Friend mintNTask As Integer
	Private mintMTask As Integer
	
	Friend ReadOnly Property Count() As Integer
		Get
			Count = mintNTask
		End Get
	End Property
	
	Friend Sub Clear()
		Dim intTask As Integer
		If mintMTask > 0 Then
			For intTask = 1 To CInt(mintMTask)
				mTask(intTask) = Nothing
			Next 
		End If
		mintNTask = 0
	End Sub
	
	''' <summary>
	''' Slot 0 is never used, and capacity jumps to the count plus 10: the first Add gives indices 0
	''' to 11, and the twelfth grows it to 22.
	''' </summary>
	Friend Sub Add(ByVal vNewTask As clsAudioQueueTask)
		mintNTask = mintNTask + 1
		If mintNTask > mintMTask Then
			mintMTask = mintNTask + 10
			ReDim Preserve mTask(mintMTask)
		End If
		mTask(mintNTask) = vNewTask
	End Sub
	
	''' <summary>
	''' Tasks added without a key hold an empty string and so match a search for one.
	''' </summary>
	Friend Function Contains(ByVal vstrMedFileOrKey As String) As Boolean
		Dim intTask As Integer
		Dim vTask As clsAudioQueueTask
		
		Contains = False
		For intTask = 1 To mintNTask
			vTask = mTask(intTask)
			Select Case vTask.Type
				Case clsAudioQueueTask.menuType.PlayFile, clsAudioQueueTask.menuType.PlayFilePart
					If vTask.MedFileOrKey = vstrMedFileOrKey Then
						Contains = True
						Exit Function
					End If
				Case clsAudioQueueTask.menuType.Pause, clsAudioQueueTask.menuType.Notify, clsAudioQueueTask.menuType.RelativePause
				Case Else
					Call UnexpectedCase("")
			End Select
		Next 
	End Function
End Class
