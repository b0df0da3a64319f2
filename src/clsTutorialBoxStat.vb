' Counts, for each of 17 boxes numbered 0 to 16, how often items were asked and how often they
' were answered right, and turns those counts into a success rate. IncrCounter feeds the counts
' and ProbRight reads them. The counts move to and from text either as one slash-separated string
' or as one value per line, both starting with the highest box index, 16, followed by asked and
' right pairs for boxes 0 to 16.
Option Strict On
Option Explicit On

Friend Class clsTutorialBoxStat
	
       ''' <summary>
       ''' ProbRight reports no rate until a box has been asked at least this many times.
       ''' </summary>
       Private Const mintRELEVANT_ASKED_COUNT_MIN As Integer = 10
	
       ''' <summary>
       ''' Indexed by box number 0 to 16; index i of both arrays belongs to the same box.
       ''' </summary>
       Private mintVocsAsked(16) As Integer
       Private mintVocsRight(16) As Integer
	
	
	Friend Sub Clear()
		Dim intIBox As Integer
		
           For intIBox = 0 To 16
			mintVocsAsked(intIBox) = 0
			mintVocsRight(intIBox) = 0
		Next intIBox
	End Sub
	
	Friend Sub Dispose()
		mintVocsAsked = Nothing
		mintVocsRight = Nothing
	End Sub
	
	Friend Sub CopyFrom(ByVal vSource As clsTutorialBoxStat)
		Dim intIBox As Integer
		
           For intIBox = 0 To 16
			mintVocsAsked(intIBox) = vSource.mintVocsAsked(intIBox)
			mintVocsRight(intIBox) = vSource.mintVocsRight(intIBox)
		Next intIBox
	End Sub
	
	Friend ReadOnly Property ProbRight(ByVal vintIBox As Integer) As Single
		Get
			' Returns -1 when fewer than 10 asks are counted or none was right; otherwise right
			' divided by asked, e.g. 15 of 20 gives 0.75. A box asked 20 times with no right
			' answer therefore also yields -1.
			If (mintVocsAsked(vintIBox) >= mintRELEVANT_ASKED_COUNT_MIN) And (mintVocsRight(vintIBox) > 0) Then
				ProbRight = CSng(mintVocsRight(vintIBox) / mintVocsAsked(vintIBox))
			Else
				ProbRight = -1
			End If
		End Get
	End Property
	
	Public Function ToStringV() As String
           Dim strText As New System.Text.StringBuilder
		Dim intIBox As Integer
		
           ' The leading 16 is the last box index, not a count of boxes, since readers loop from 0
           ' up to and including it.
           strText.Append(DataStr(16) & "/")
           For intIBox = 0 To 16
               strText.Append(DataStr(mintVocsAsked(intIBox)) & "/")
               strText.Append(DataStr(mintVocsRight(intIBox)) & "/")
           Next intIBox
           ToStringV = strText.ToString()
       End Function
	
	Friend Sub FromStringV(ByVal veintVersion As modMain.genuVersion, ByVal vstrText As String)
           Dim intIBox As Integer
           Dim intCount As Integer

           Select Case veintVersion
               Case modMain.genuVersion.V1, genuVersion.V2
                   UnexpectedCase("")
               Case Else
                   Clear()
                   If vstrText <> "" Then
                       intCount = DataInt(NextStr(vstrText, "/"), 0)
                       If intCount > 0 Then
                           ' MinInt caps the loop at box 16; pairs for higher boxes are left in
                           ' the string unread.
                           For intIBox = 0 To MinInt(intCount, 16)
                               mintVocsAsked(intIBox) = DataInt(NextStr(vstrText, "/"), 0)
                               mintVocsRight(intIBox) = DataInt(NextStr(vstrText, "/"), 0)
                           Next intIBox
                       End If
                   End If
           End Select
       End Sub
	
	Friend Sub Save(ByVal swr As System.IO.StreamWriter)
		Dim intIBox As Integer
		
		swr.WriteLine(DataStr(16))
           For intIBox = 0 To 16
               swr.WriteLine(DataStr(mintVocsAsked(intIBox)))
               swr.WriteLine(DataStr(mintVocsRight(intIBox)))
           Next intIBox
       End Sub

       Friend Sub Load(ByVal veintVersion As modMain.genuVersion, ByVal srd As System.IO.StreamReader)
           Dim intIgnore As Integer
           Dim intIBox As Integer
           Dim intCount As Integer

           Select Case veintVersion
               Case modMain.genuVersion.V1, genuVersion.V2
                   UnexpectedCase("")
               Case Else
                   Clear()
                   intCount = DataInt(srd.ReadLine, 0)
                   If intCount > 0 Then
                       ' Pairs for boxes above 16 are read and discarded, so the reader ends after
                       ' the whole block.
                       For intIBox = 0 To intCount
                           If intIBox <= 16 Then
                               mintVocsAsked(intIBox) = DataInt(srd.ReadLine, 0)
                               mintVocsRight(intIBox) = DataInt(srd.ReadLine, 0)
                           Else
                               intIgnore = DataInt(srd.ReadLine, 0)
                               intIgnore = DataInt(srd.ReadLine, 0)
                           End If
                       Next intIBox
                   End If
           End Select
       End Sub
	
	Friend Sub IncrCounter(ByVal vintIBox As Integer, ByVal vblnRight As Boolean)
		' Box numbers outside 0 to 16 are ignored without error.
		If (vintIBox >= 0) And (vintIBox <= 16) Then
			mintVocsAsked(vintIBox) += 1
			If vblnRight Then
				mintVocsRight(vintIBox) += 1
			End If
		End If
	End Sub
End Class
