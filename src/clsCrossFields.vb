Friend Class clsCrossFieldPrelimCw
Friend mintDim1 As Integer 'dimensions corr to prelimcw, depending on what
Friend mintDim2 As Integer 'is queried/fixed
Friend mintDim3 As Integer
Friend mchrText As Char 'word number
Friend mchrStyle As Char 'w = winner, n = new, f(ixed)
''' <summary>
''' This constructor leaves mchrStyle at the default Char value.
''' </summary>
Friend Sub New(ByVal vintDim1 As Integer, ByVal vintDim2 As Integer, ByVal vintDim3 As Integer, ByVal vchrText As Char)
	mintDim1 = vintDim1
	mintDim2 = vintDim2
	mintDim3 = vintDim3
	mchrText = vchrText
End Sub
Friend Sub New(ByVal vintDim1 As Integer, ByVal vintDim2 As Integer, ByVal vintDim3 As Integer, ByVal vchrText As Char, ByVal vchrStyle As Char)
	mintDim1 = vintDim1
	mintDim2 = vintDim2
	mintDim3 = vintDim3
	mchrText = vchrText
	mchrStyle = vchrStyle
End Sub
End Class

Friend Class clsCrossFieldPrelimCwFT
Friend mblnFrom As Boolean 'true: FROM, false: TILL
Friend mintDim1 As Integer 'dim1 and 2 as dimension within mappedfieldarray
Friend mintDim2 As Integer 'to address the coordinates of an abflap
Friend mintValue As Integer ' 0...20
Friend Sub New(ByVal vblnFrom As Boolean, ByVal vintDim1 As Integer, ByVal vintDim2 As Integer, ByVal vintVal As Integer)
	mblnFrom = vblnFrom
	mintDim1 = vintDim1
	mintDim2 = vintDim2
	mintValue = vintVal
End Sub
End Class

Friend Class clsCrossFieldCwBest
'collects for each PrElimCW the abflaps with the best score
Friend mintCAbf As Integer
Friend mintScore As Integer
Friend mintSystem As Integer
Friend mintSysY As Integer
'X indicates origin of PrelimCW (examined system)
Friend mintSysX As Integer
Friend mblnRev As Boolean
Friend Sub New(ByVal vintCAbf As Integer, ByVal vintScore As Integer, _
               ByVal vintSystem As Integer, ByVal vintSysY As Integer, ByVal vintSysX As Integer, ByVal vblnRev As Boolean)
	mintCAbf = vintCAbf
	mintScore = vintScore
	mintSystem = vintSystem
	mintSysY = vintSysY
	mintSysX = vintSysX
	mblnRev = vblnRev
End Sub
End Class
Friend Class clsCrossFieldSpeaker

Friend mintPosX As Integer
Friend mintPosY As Integer
Friend mblnSpeakerVisible As Boolean
Friend Sub New(ByVal vintPosX As Integer, ByVal vintPosY As Integer, _
                Optional ByVal vblnSpeakerVisible As Boolean = False)
	mintPosX = vintPosX
	mintPosY = vintPosY
	mblnSpeakerVisible = vblnSpeakerVisible
End Sub
End Class

Friend Class clsCrossState
'contains punct info on the state of the game
Friend mintNWords As Integer 'number of words displayed 0..5
Friend mintWord() As Integer 'numbers of words displayed
Friend mintFixX, mintFixY As Integer 'fixpoint for chain of words
Friend mblnDeleteBridge As Boolean 'true: text has been deleted from last word
'for the current word mintCurX, mintCurY and meintCurDirec contain the current
'field, and the current direction (top to left-bottom)

Friend mintCurX, mintCurY As Integer
Friend meintCurDirec As clsCrossAbf.menuDirec
Friend mintCurDx, mintCurDy As Integer
Friend mintNLight As Integer 'number of lights
Friend mintLightX() As Integer 'array of X coordinates of lights
Friend mintLightY() As Integer 'array of Y coordinates of lights
Friend mintDispText() As Integer 'text contained in the 4 fields belonging to the current abflap
Friend mintLastCharHelpX, mintLastCharHelpY As Integer 'field for which the current
'character helper was envoked (to suppress multiple helps)

Friend Sub New()
	ReDim mintWord(4)
	ReDim mintDispText(3)
	ReDim mintLightX(10)
	ReDim mintLightY(10)
End Sub
Friend Function DispTextOfCurDirec() As Integer
	' The direction enum value is used directly as an index, so it must lie in 0..3.
	DispTextOfCurDirec = mintDispText(meintCurDirec)
End Function
''' <summary>
''' Lights are 1-based and index 0 stays unused. Arrays grow with 10 spare slots so repeated adds
''' rarely reallocate.
''' </summary>
Friend Sub AddLight(ByVal vintPosX As Integer, ByVal vintPosY As Integer)
	mintNLight = mintNLight + 1
	If mintNLight > UBound(mintLightX) Then
		ReDim Preserve mintLightX(mintNLight + 10)
		ReDim Preserve mintLightY(mintNLight + 10)
	End If
	mintLightX(mintNLight) = vintPosX
	mintLightY(mintNLight) = vintPosY
End Sub
Friend Sub AddLights()
	Dim intX, intY As Integer
	Dim intI, intJ As Integer
	Dim intDirX, intDirY As Integer
	' Zero in either fix coordinate means no fix, as set by ClearFix. With no fix, or with the
	' current field on the fix field, no lights are added.
	If Not mintFixX = 0 And Not mintFixY = 0 And (Not mintFixX = mintCurX Or Not mintFixY = mintCurY) Then
		'lights only for mintnword>0 and if target field unequal to fixfield
		'intX, intY: running variables for lights
		'intDirX, intDirY: overall direction of all lights
		intDirX = 0 : intDirY = 0
		If mintCurX <> mintFixX Then
			intDirX = 1
			If mintCurX < mintFixX Then intDirX = -1
		End If
		If mintCurY <> mintFixY Then
			intDirY = 1
			If mintCurY < mintFixY Then intDirY = -1
		End If
		' The longer axis is stepped one field at a time, so the divisor below is never zero and
		' Step is never 0. On a tie the vertical branch runs, and that delta is nonzero because
		' fix and current differ.
		If Math.Abs(mintCurX - mintFixX) > Math.Abs(mintCurY - mintFixY) Then
			'more horizontal direction
			For intI = mintFixX To mintCurX Step intDirX
				' Int floors, so adding 0.5 rounds to the nearest row. Example: fix (2,3), current
				' (6,5) gives lights (2,3), (3,4), (4,4), (5,5).
				intJ = Int(mintFixY + 0.5 + ((intI - mintFixX) * (mintCurY - mintFixY)) / (mintCurX - mintFixX))
				' The current field itself never gets a light; the trail ends one field before it.
				If Not intI = mintCurX Or Not intJ = mintCurY Then AddLight(intI, intJ)
			Next intI
		Else
			For intJ = mintFixY To mintCurY Step intDirY
				intI = Int(mintFixX + 0.5 + ((intJ - mintFixY) * (mintCurX - mintFixX)) / (mintCurY - mintFixY))
				
				If Not intI = mintCurX Or Not intJ = mintCurY Then AddLight(intI, intJ)
			Next intJ
		End If
	End If
End Sub
''' <summary>
''' Words are stored from index 1 upward and index 0 is never written here. mintWord is bounded
''' 0..4, so the count must not pass 4.
''' </summary>
Friend Sub AddWord(ByVal vintWord As Integer)
	mintNWords = mintNWords + 1
	mintWord(mintNWords) = vintWord
End Sub
''' <summary>
''' vintNRemove should not exceed mintNLight. Slots past the new count keep their old values.
''' </summary>
Friend Sub RemoveFirstLights(ByVal vintNRemove As Integer)
	'remove the first NRemoves lights by shifting all the others down
	Dim intI As Integer
	
	For intI = 1 To mintNLight - vintNRemove
		mintLightX(intI) = mintLightX(vintNRemove + intI)
		mintLightY(intI) = mintLightY(vintNRemove + intI)
	Next 
	mintNLight = mintNLight - vintNRemove
End Sub
Friend Sub SetCur(ByVal vintCurX As Integer, ByVal vintCurY As Integer)
	'set current field
	
	mintCurX = vintCurX
	mintCurY = vintCurY
End Sub
Friend Function CurEquals(ByVal vintCompX As Integer, ByVal vintCompY As Integer) As Boolean
	'check if current field given by parameters
	
	CurEquals = (mintCurX = vintCompX And mintCurY = vintCompY)
End Function
Friend Sub SetFix(ByVal vintFixX As Integer, ByVal vintFixY As Integer)
	'set fix field
	
	mintFixX = vintFixX
	mintFixY = vintFixY
End Sub
Friend Sub ClearFix()
	'clear fix
	
	mintFixX = 0
	mintFixY = 0
End Sub
Friend Sub SetDiff(ByVal vintDiffX As Integer, ByVal vintDiffY As Integer)
	'set Direction
	mintCurDx = vintDiffX
	mintCurDy = vintDiffY
End Sub
''' <summary>
''' Load reads exactly this sequence, one value per line. Any change to the order or count must be
''' made in both methods.
''' </summary>
Friend Sub Save(ByVal swr As IO.StreamWriter)
	Dim intN, intI As Integer
	
	swr.WriteLine(DataStr(mintNWords))
	For intI = 0 To 4
		swr.WriteLine(DataStr(mintWord(intI)))
	Next 
	swr.WriteLine(DataStr(mintFixX))
	swr.WriteLine(DataStr(mintFixY))
	swr.WriteLine(DataStr(mblnDeleteBridge))
	swr.WriteLine(DataStr(mintCurX))
	swr.WriteLine(DataStr(mintCurY))
	swr.WriteLine(DataStr(CInt(meintCurDirec)))
	swr.WriteLine(DataStr(mintCurDx))
	swr.WriteLine(DataStr(mintCurDy))
	swr.WriteLine(DataStr(mintNLight))
	' Light pairs are written only for a positive count, and Load reads them under the same
	' condition.
	If mintNLight > 0 Then
		For intI = 1 To mintNLight
			swr.WriteLine(DataStr(mintLightX(intI)))
			swr.WriteLine(DataStr(mintLightY(intI)))
		Next intI
	End If
	For intN = 0 To 3
		swr.WriteLine(DataStr(mintDispText(intN)))
	Next 
	swr.WriteLine(DataStr(mintLastCharHelpX))
	swr.WriteLine(DataStr(mintLastCharHelpY))
End Sub
Friend Sub LoadVT2(ByVal vintNFile As Integer)
	Dim shoData As Short
	Dim intN, intDummy, intI, intS As Integer
	Input(vintNFile, mintNWords)
	For intI = 0 To 4
		Input(vintNFile, mintWord(intI))
	Next 
	Input(vintNFile, mintFixX)
	Input(vintNFile, mintFixY)
	Input(vintNFile, shoData)
	mblnDeleteBridge = BlnOfShoVT2(shoData)
	' The older format stores two extra values here that the current state does not keep.
	Input(vintNFile, intDummy) : Input(vintNFile, intDummy)
	Input(vintNFile, mintCurX)
	Input(vintNFile, mintCurY)
	Input(vintNFile, intS)
	Try
		meintCurDirec = CType(intS, clsCrossAbf.menuDirec)
	Catch exc As Exception
		meintCurDirec = clsCrossAbf.menuDirec.Right
	End Try
	Input(vintNFile, mintCurDx)
	Input(vintNFile, mintCurDy)
	
	Input(vintNFile, mintNLight)
	If mintNLight > 0 Then
		' Grows the light arrays before reading so index mintNLight fits, with the same headroom
		' as AddLight.
		If mintNLight > UBound(mintLightX) Then
			ReDim Preserve mintLightX(mintNLight + 10)
			ReDim Preserve mintLightY(mintNLight + 10)
		End If
		For intI = 1 To mintNLight
			Input(vintNFile, mintLightX(intI))
			Input(vintNFile, mintLightY(intI))
		Next intI
	End If
	For intN = 0 To 3
		Input(vintNFile, mintDispText(intN))
	Next 
	Input(vintNFile, mintLastCharHelpX)
	Input(vintNFile, mintLastCharHelpY)
End Sub
Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader)
	Dim intN, intI, intS As Integer

	Select Case veintVersion
		' The V1 and V2 formats are not read here; older files go through LoadVT2.
		Case genuVersion.V1, genuVersion.V2
			UnexpectedCase("")
			
		Case Else
			mintNWords = DataInt(srd.ReadLine, 0)
			For intI = 0 To 4
				mintWord(intI) = DataInt(srd.ReadLine, 0)
			Next 
			mintFixX = DataInt(srd.ReadLine, 0)
			mintFixY = DataInt(srd.ReadLine, 0)
			mblnDeleteBridge = DataBln(srd.ReadLine)
			mintCurX = DataInt(srd.ReadLine, 0)
			mintCurY = DataInt(srd.ReadLine, 0)
			intS = DataInt(srd.ReadLine, 0)
			Try
				meintCurDirec = CType(intS, clsCrossAbf.menuDirec)
			Catch exc As Exception
				meintCurDirec = clsCrossAbf.menuDirec.Right
			End Try
			mintCurDx = DataInt(srd.ReadLine, 0)
			mintCurDy = DataInt(srd.ReadLine, 0)
			
			mintNLight = DataInt(srd.ReadLine, 0)
			If mintNLight > 0 Then
				If mintNLight > UBound(mintLightX) Then
					ReDim Preserve mintLightX(mintNLight + 10)
					ReDim Preserve mintLightY(mintNLight + 10)
				End If
				For intI = 1 To mintNLight
					mintLightX(intI) = DataInt(srd.ReadLine, 0)
					mintLightY(intI) = DataInt(srd.ReadLine, 0)
				Next intI
			End If
			For intN = 0 To 3
				mintDispText(intN) = DataInt(srd.ReadLine, 0)
			Next 
			mintLastCharHelpX = DataInt(srd.ReadLine, 0)
			mintLastCharHelpY = DataInt(srd.ReadLine, 0)
	End Select
End Sub
End Class
