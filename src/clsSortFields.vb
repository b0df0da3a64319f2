' Converts a sort setting between three forms: a bracketed sort string, up to three clsSortField
' slots, and the three combo box and checkbox pairs of frmSort. PrepareFrm fills the combos from
' the available fields, SetToFrm selects the entries that match a parsed object, and
' GetStringFromFrm turns the user's choices back into a string such as "{[Rnd-Var]
' DESC}{Voc.[DateCreated]}", which FromString can parse again. Combo captions (the gstrSort...Capt
' values) map one to one to internal field names, so the Select Case lists in Caption, SetToFrm,
' FieldType and GetStringFromFrm must stay in step.
Option Strict On
Option Explicit On

Imports Vokabeltrainer.modCommonVar

Friend Class clsSortFields
	
	''' <summary>
	''' Number of sort slots; every form loop indexes cboSort and chkDesc from 1 to this value, so
	''' the form needs that many controls.
	''' </summary>
	Friend Const mintM_FIELD As Integer = 3
	''' <summary>
	''' Separator item placed between groups in the combos; GetStringFromFrm treats a selected
	''' separator like no selection.
	''' </summary>
	Const mstrSORT_SEP As String = "---------"
	''' <summary>
	''' Suffix written by GetStringFromFrm and matched right after the closing bracket by
	''' FromString, so both sides depend on this exact text, including the leading space.
	''' </summary>
	Friend Const mstrDESC As String = " DESC"
	
	''' <summary>
	''' Slots are 1-based: ReDim mField(3) gives indices 0 to 3, only 1 to mintM_FIELD are filled,
	''' and index 0 stays Nothing.
	''' </summary>
	Friend mField() As clsSortField
	''' <summary>
	''' Number of slots filled by the last FromString; entries above it keep their earlier contents.
	''' </summary>
	Friend mintNField As Integer
	
	Friend Sub New()
		
		' Initialize fills slots 1 to 3 with empty fields, so SetToFrm can read every slot even
		' when fewer were parsed.
		ReDim mField(3)
		Initialize()
		
	End Sub
	
	Friend Sub New(ByVal vstrSortStr As String, ByVal vVF As clsVF)
		
		ReDim mField(3)
		Initialize()
		FromString(vstrSortStr, vVF)
		
	End Sub
	
	Private Sub Initialize()
		
		Dim intI As Integer
		
		For intI = 1 To mintM_FIELD
			mField(intI) = New clsSortField
		Next 
		
	End Sub
	
	''' <summary>
	''' Only resets the count; the field objects stay in mField.
	''' </summary>
	Friend Sub Dispose()
		
		mintNField = 0
		
	End Sub
	
	''' <summary>
	''' Parses up to three bracketed names in order. Example: "{Voc.[Wort] DESC}{[Rnd-Fix]}" gives
	''' slot 1 from "Wort" (mapped through vVF.FieldNameReal), descending because the five
	''' characters after the first "]" are " DESC". The text is then cut after that "]" to
	''' "}{[Rnd-Fix]}", and slot 2 becomes Rnd-Fix ascending. Prefixes such as "Voc." and the braces
	''' are never read.
	''' </summary>
	Friend Sub FromString(ByVal vstrSortStr As String, ByVal vVF As clsVF)
		
		Dim strFieldNameReal As String
		Dim intPosL As Integer
		Dim ENewFT As genuFT
		Dim intPosR As Integer
		Dim blnDesc As Boolean
		
		
		mintNField = 0
		' Null or empty input leaves the object with no fields, which Caption reports as none.
		If String.IsNullOrEmpty(vstrSortStr) = True Then Exit Sub
		
		' Further bracketed names are ignored once three slots are filled.
		While InStr(vstrSortStr, "]") > 0 And mintNField < mintM_FIELD
			
			'Nächstes Feld: "[befehl]"
			mintNField += 1
			
			'befehl="Unteroperationen"
			intPosL = InStr(vstrSortStr, "[")
			intPosR = InStr(vstrSortStr, "]")
			strFieldNameReal = vVF.FieldNameReal(Mid(vstrSortStr, intPosL + 1, intPosR - intPosL - 1))
			
			Select Case strFieldNameReal
				
				Case "Rnd-Var", "Rnd-Fix", "User_Value", "User_Age", "User_FirstLearned", "User_LastLearned", "User_Book", "User_Units", "User_TutBox", "User_TutPos", "User_TutNextDate"
					
					'deutsch oder englisch: neutraler Aliasname
					ENewFT = FieldType(vVF, strFieldNameReal)
					
				'----- user defined field
				Case Else
					' A name that is neither a Voc column nor a table is still stored, with type
					' Unknown, after UnexpectedCase is called.
					If vVF.VocColumnExists(strFieldNameReal) = True Then 
						
						'Richtigen Aliasname in englisch oder deutsch setzen
						ENewFT = FieldType(vVF, strFieldNameReal)
					ElseIf vVF.TableExists(strFieldNameReal) = True Then 
						
						' A name that matches a table refers to the content of that table.
						ENewFT = genuFT.RefCont
					Else
						UnexpectedCase("")
						ENewFT = genuFT.Unknown
					End If
			End Select
			
			' Compares the text right after "]" with mstrDESC; any other text, including a shorter
			' remainder, means ascending.
			blnDesc = (Mid(vstrSortStr, intPosR + Len("]"), Len(mstrDESC)) = mstrDESC)
			mField(mintNField) = New clsSortField(strFieldNameReal, ENewFT, blnDesc)
			
			'Aus Text entfernen
			vstrSortStr = Mid(vstrSortStr, intPosR + 1)
		End While
		
	End Sub
	
	
	''' <summary>
	''' Parses the string into a temporary object only to build its caption.
	''' </summary>
	Friend Overloads Shared Function Caption(ByVal vblnMultiLine As Boolean, ByVal vstrSortStr As String, ByVal vVF As clsVF) As String
		
		Dim sortFields As New clsSortFields(vstrSortStr, vVF)
		
		Caption = sortFields.Caption(vblnMultiLine)
		
		sortFields.Dispose()
		
	End Function
	
	''' <summary>
	''' Builds a readable list: slots 2 onwards are joined with ", " plus the translated "dann nach"
	''' text, then a line break when vblnMultiLine is True and a space otherwise. Known internal
	''' names show their caption global, and any other name is shown as stored. A descending slot
	''' gets the "(abwärts)" text appended.
	''' </summary>
	Friend Overloads Function Caption(ByVal vblnMultiLine As Boolean) As String
		
		Dim intI As Integer
		
		Dim strField As String
		
		If mintNField = 0 Then
			Caption = Ty("(Keine)§05496§")
		Else
			Caption = ""
			For intI = 1 To mintNField
				If intI > 1 Then Caption = Caption & ", " & Ty("dann nach§05497§") & IIfStr(vblnMultiLine, vbCrLf, " ")
				
				strField = ""
				Select Case mField(intI).mstrField
					Case "Rnd-Fix" : strField = gstrSortRandomFixCapt
					Case "Rnd-Var" : strField = gstrSortRandomVarCapt
					Case "User_Value" : strField = gstrSortUserValueCapt
					Case "User_Age" : strField = gstrSortUserAgeCapt
					Case "User_FirstLearned" : strField = gstrSortUserFirstLearnedCapt
					Case "User_LastLearned" : strField = gstrSortUserLastLearnedCapt
					Case "User_Book" : strField = gstrSortUserBookCapt
					Case "User_Units" : strField = gstrSortUserUnitsCapt
					Case "User_TutBox" : strField = gstrSortUserTutBoxCapt
					Case "User_TutPos" : strField = gstrSortUserTutPosCapt
					Case "User_TutNextDate" : strField = gstrSortUserTutNextDateCapt
					Case "DateCreated" : strField = gstrSortDateCreatedCapt
					Case "DateChanged" : strField = gstrSortDateChangedCapt
					Case Else : strField = mField(intI).mstrField
				End Select
				Caption = Caption & strField
				
				If mField(intI).mblnDesc = True Then Caption = Caption & " " & Ty("(abwärts)§05498§")
				
			Next 
		End If
		
	End Function
	
	''' <summary>
	''' For each of the three slot pairs, clears the combo selection, then selects the item whose
	''' text equals the caption for the slot's field, or the name itself if it has no caption. If
	''' several items match, the last one wins. Slots above mintNField still drive the combo from
	''' whatever mField holds, but their checkbox is only cleared.
	''' </summary>
	Friend Sub SetToFrm(ByVal frm As frmSort)
		
		Dim cbo As ComboBox
		Dim chk As CheckBox
		Dim intI As Integer
		
		Dim strField As String
		
		For intI = 1 To mintM_FIELD
			
			cbo = frm.cboSort(intI)
			chk = frm.chkDesc(intI)
			
			SetCbo(cbo, -1)
			For intIndex As Integer = 0 To cbo.Items.Count - 1
				strField = mField(intI).mstrField
				
				Select Case strField
					Case "Rnd-Var" : strField = gstrSortRandomVarCapt
					Case "Rnd-Fix" : strField = gstrSortRandomFixCapt
					Case "User_Value" : strField = gstrSortUserValueCapt
					Case "User_Age" : strField = gstrSortUserAgeCapt
					Case "User_FirstLearned" : strField = gstrSortUserFirstLearnedCapt
					Case "User_LastLearned" : strField = gstrSortUserLastLearnedCapt
					Case "User_Book" : strField = gstrSortUserBookCapt
					Case "User_Units" : strField = gstrSortUserUnitsCapt
					Case "User_TutBox" : strField = gstrSortUserTutBoxCapt
					Case "User_TutPos" : strField = gstrSortUserTutPosCapt
					Case "User_TutNextDate" : strField = gstrSortUserTutNextDateCapt
					Case "DateCreated" : strField = gstrSortDateCreatedCapt
					Case "DateChanged" : strField = gstrSortDateChangedCapt
				End Select
				
				If ObjStr(cbo.Items(intIndex), "", "") = strField Then
					SetCbo(cbo, intIndex)
				End If
				
			Next 
			SetChk(chk, False)
			If mintNField >= intI Then
				If mField(intI).mblnDesc = True Then
					SetChk(chk, True)
				End If
			End If
			
		Next 
	End Sub
	
	
	''' <summary>
	''' Maps the fixed pseudo names to their enum values and asks vVF.GetFieldType for any other
	''' name; an exception there yields Unknown instead of propagating.
	''' </summary>
	Private Function FieldType(ByVal vVF As clsVF, ByVal vstrFieldName As String) As genuFT
		
		Try
			
			Select Case vstrFieldName
				Case "Rnd-Var" : Return genuFT.RandomVar
				Case "Rnd-Fix" : Return genuFT.RandomFix
				Case "User_Value" : Return genuFT.Value
				Case "User_Age" : Return genuFT.Age
				Case "User_FirstLearned" : Return genuFT.FirstLearned
				Case "User_LastLearned" : Return genuFT.LastLearned
				Case "User_Book" : Return genuFT.Book
				Case "User_Units" : Return genuFT.Units
				Case "User_TutBox" : Return genuFT.TutBox
				Case "User_TutPos" : Return genuFT.TutPos
				Case "User_TutNextDate" : Return genuFT.TutNextDate
			End Select
			
			Return vVF.GetFieldType(vstrFieldName)
		Catch ex As Exception
			Return genuFT.Unknown
		End Try
		
	End Function
	
	
	''' <summary>
	''' Reverse of SetToFrm: builds one {token} per slot whose selection is past index 0, which
	''' PrepareFrm always fills with a separator. Date fields get a "Voc." prefix. Other names
	''' become "Table.[alias]" when Voc holds the reference column for that caption, and
	''' "Voc.[alias]" otherwise. Example: slot 1 set to Rnd-Var with its box checked, and the other
	''' slots empty, gives "{[Rnd-Var] DESC}".
	''' </summary>
	Friend Overloads Shared Function GetStringFromFrm(ByVal frm As frmSort, ByVal vVF As clsVF) As String
		
		Dim strCaptchoice As String
		Dim strSortChoice As String
		strSortChoice = ""
		For i As Short = 1 To clsSortFields.mintM_FIELD
			If frm.cboSort(i).SelectedIndex > 0 Then
				strCaptchoice = Trim(frm.cboSort(i).Text)
				
				Select Case strCaptchoice
					Case "", mstrSORT_SEP
						strCaptchoice = ""
					Case gstrSortRandomVarCapt
						strCaptchoice = "[Rnd-Var]"
					Case gstrSortRandomFixCapt
						strCaptchoice = "[Rnd-Fix]"
					Case gstrSortDateCreatedCapt
						strCaptchoice = "Voc.[DateCreated]"
					Case gstrSortDateChangedCapt
						strCaptchoice = "Voc.[DateChanged]"
					Case gstrSortUserValueCapt
						strCaptchoice = "[User_Value]"
					Case gstrSortUserAgeCapt
						strCaptchoice = "[User_Age]"
					Case gstrSortUserFirstLearnedCapt
						strCaptchoice = "[User_FirstLearned]"
					Case gstrSortUserLastLearnedCapt
						strCaptchoice = "[User_LastLearned]"
					Case gstrSortUserBookCapt
						strCaptchoice = "[User_Book]"
					Case gstrSortUserUnitsCapt
						strCaptchoice = "[User_Units]"
					Case gstrSortUserTutBoxCapt
						strCaptchoice = "[User_TutBox]"
					Case gstrSortUserTutPosCapt
						strCaptchoice = "[User_TutPos]"
					Case gstrSortUserTutNextDateCapt
						strCaptchoice = "[User_TutNextDate]"
					Case Else
						If vVF.VocColumnExists(clsVF.IDRefColumn(strCaptchoice)) Then
							' wenn Tabelle
							strCaptchoice = strCaptchoice & ".[" & vVF.FieldNameAlias(strCaptchoice) & "]"
						Else
							' wenn Spalte in Voc
							strCaptchoice = "Voc.[" & vVF.FieldNameAlias(frm.cboSort(i).Text) & "]"
						End If
				End Select
				
				' DESC is only added to a real token, so a checked box beside a separator produces
				' nothing.
				If BlnOfChk(frm.chkDesc(i)) AndAlso strCaptchoice <> "" Then
					strCaptchoice = strCaptchoice & clsSortFields.mstrDESC
				End If
				
				If strCaptchoice <> "" Then
					strSortChoice = strSortChoice & "{" & strCaptchoice & "}"
				End If
				
			End If
		Next 
		
		Return strSortChoice
	End Function
	
	
	''' <summary>
	''' Rebuilds all three combos with the same item list: a leading separator, the Nr, 1 and 2
	''' fields if present, a separator, every other bracketed field in order, a separator, any date
	''' fields found plus the two random entries, a separator, and the nine user statistics. This
	''' order fixes the indices that GetStringFromFrm and SetToFrm work with.
	''' </summary>
	Friend Shared Sub PrepareFrm(ByVal frm As frmSort, ByVal vstrSortChoice As String, ByVal vVF As clsVF)
		
		Dim i As Short
		Dim blnDateCreated As Boolean
		Dim blnDateChanged As Boolean
		Dim intPosL As Integer
		Dim intPosR As Integer
		Dim strField As String
		
		'----- leeren
		For i = 1 To clsSortFields.mintM_FIELD
			frm.cboSort(i).Items.Clear()
		Next 
		
		'SortChoice: Zunächst evtl. NewRecord löschen
		PrepareFrmAddSep(frm)
		' These calls also cut their token out of vstrSortChoice, so the loop below does not add
		' those fields a second time.
		PrepareFrmAddEntry(frm, vstrSortChoice, "[Nr]", vVF)
		PrepareFrmAddEntry(frm, vstrSortChoice, "[1]", vVF)
		PrepareFrmAddEntry(frm, vstrSortChoice, "[2]", vVF)
		PrepareFrmAddSep(frm)
		
		blnDateCreated = False
		blnDateChanged = False
		
		Do While InStr(vstrSortChoice, "]") > 0  'solange alle Klammeren da
			intPosL = InStr(vstrSortChoice, "[")
			intPosR = InStr(intPosL, vstrSortChoice, "]")
			strField = ""
			' A pair "[]" leaves strField empty instead of calling Mid with a zero length.
			If intPosR - intPosL - 1 > 0 Then
				strField = Mid(vstrSortChoice, intPosL + 1, intPosR - intPosL - 1)
			End If
			Select Case strField
				' Date fields are only noted here and are listed later, beside the random entries.
				Case "DateCreated" : blnDateCreated = True
				Case "DateChanged" : blnDateChanged = True
				Case "Edited" 'nichts tun
				Case Else
					For i = 1 To clsSortFields.mintM_FIELD
						frm.cboSort(i).Items.Add(vVF.FieldNameReal(strField))
					Next 
			End Select
			' Drops the text up to this "]" so the next pass finds the following pair.
			vstrSortChoice = Mid(vstrSortChoice, intPosR + 1)
		Loop 
		
		PrepareFrmAddSep(frm)
		
		For i = 1 To clsSortFields.mintM_FIELD
			If blnDateCreated Then frm.cboSort(i).Items.Add(gstrSortDateCreatedCapt)
			If blnDateChanged Then frm.cboSort(i).Items.Add(gstrSortDateChangedCapt)
			
			frm.cboSort(i).Items.Add(gstrSortRandomVarCapt)
			frm.cboSort(i).Items.Add(gstrSortRandomFixCapt)
			
		Next 
		
		PrepareFrmAddSep(frm)
		
		For i = 1 To clsSortFields.mintM_FIELD
			With frm.cboSort(i).Items
				.Add(gstrSortUserValueCapt)
				.Add(gstrSortUserAgeCapt)
				.Add(gstrSortUserFirstLearnedCapt)
				.Add(gstrSortUserLastLearnedCapt)
				.Add(gstrSortUserBookCapt)
				.Add(gstrSortUserUnitsCapt)
				.Add(gstrSortUserTutBoxCapt)
				.Add(gstrSortUserTutPosCapt)
				.Add(gstrSortUserTutNextDateCapt)
			End With
		Next 
		
	End Sub
	
	Private Shared Sub PrepareFrmAddSep(ByVal frm As frmSort)
		
		For i As Short = 1 To clsSortFields.mintM_FIELD
			frm.cboSort(i).Items.Add(clsSortFields.mstrSORT_SEP)
		Next 
		
	End Sub
	
	''' <summary>
	''' Uses only the first occurrence of vstrIAdd: its name without the brackets is added to each
	''' combo, and the token is cut out of rstrSortChoice. Example: "[Nr]" found at position 5
	''' removes characters 5 to 8.
	''' </summary>
	Private Shared Sub PrepareFrmAddEntry(ByVal frm As frmSort, ByRef rstrSortChoice As String, ByVal vstrIAdd As String, ByVal vVF As clsVF)
		
		Dim intPos As Integer
		
		intPos = InStr(rstrSortChoice, vstrIAdd)
		If intPos > 0 Then
			For i As Short = 1 To clsSortFields.mintM_FIELD
				frm.cboSort(i).Items.Add(vVF.FieldNameReal(Mid(vstrIAdd, 2, Len(vstrIAdd) - 2)))
			Next i
			rstrSortChoice = StrWithoutMid(rstrSortChoice, intPos, intPos + Len(vstrIAdd) - 1)
		End If
		
	End Sub
	
	
	Friend Function IsAscendingVocIDOrder() As Boolean
		'Prüft, ob das Sortfields-Objekt eine Sortieroperation hat ([Nr] aufst.)
		'Anwendung: eine T1-Liste dann in einer Voc-Suche wieder zu finden
		
		Return (mintNField = 1 AndAlso _
			mField(1).mstrField = "Nr" And Not mField(1).mblnDesc)
		
	End Function
	
End Class
