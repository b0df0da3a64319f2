' Builds the ordered list of print entries for the current vocabulary entry from a compose format,
' then reworks that list so layout can place it. When fill-ins are wanted, a first pass over the
' same word and phrase loops registers one fill-in per gap or per asked-for line, and the fill-in
' types are set before any text is composed. The compose pass writes the format's pre text, then a
' loop for each word or phrase type through ComposeLin, with mid, pre and post texts, and trims
' texts that ended up framing nothing. Later passes number the tables, rewrite brackets, insert
' non-breaking spaces, append a sentence icon, give symbols the style of neighbouring text, and in
' hide-text mode compact the list. They then renumber paragraphs for tables and for pictures on
' their own line and fill mblnPrinParIsPrecededByBrOnly. mblnAllowLayout is set only at the very
' end, and an exception leaves the list empty.
Option Strict Off
Option Explicit On

Partial Friend Class clsVP
	
	'Mengengerüst
	
	'Parameter für Compose und Layout
	
	'Parameter, die bei Compose ermittelt werden
	
	Friend Sub Compose(ByVal veintCT As genuCT, ByVal vFormat As clsVPComposeFormat, ByVal veintGapWizard As menuGapWizard, ByVal vintNAddSentIcons As Integer, Optional ByVal veintCont As clsAbf.menuCont = clsAbf.menuCont.FormOrGap, Optional ByVal vblnHideText As Boolean = False)
		Dim intIPrePrin As Integer
		Dim x As Integer
		
		Dim blnPreAlreadyPrinted As Boolean
		
		Dim intTable As Integer
		Dim intRow As Integer
		
		Dim vGCont As clsVGap
		Dim strPayLoad As String
		Dim blnGapFound As Boolean
		Dim intIPayLoadLScan As Integer
		Dim intIPayLoadPreRScan As Integer
		Dim intIPayLoadR As Integer
		Dim intGCont As Integer
		Dim vFormatLin As clsVPComposeFormatLin
		Dim vFormatType As clsVPComposeFormatType
		Dim intMD As clsAbf.menuBlock
		Dim intMx As Integer
		Dim intMV As menuComposeVisibility
		Dim intPosit As Integer
		Dim vVLin As clsVLin
		
		Dim vParCol As clsParCol
		Dim vLangVFDef As clsLanguage = Nothing
		
		' When composing is not allowed the method returns at once, leaving the existing entries,
		' their count and both flags as they were.
		If Not (mblnAllowCompose) Then Exit Sub
		
		Dim intMax As Integer
		Dim st As String
		Dim intParNr As Integer
		Dim intIUseAdd As menuStyAdd
		Dim vPrePrinTo As clsPrePrin
		Dim vPrePrinTo2 As clsPrePrin
		Dim vStyTo As clsSty
		Dim vStyTo2 As clsSty
		Dim intColTo As Integer
		Dim vStyBefore As clsSty
		Dim intIPrePrin2 As Integer
		Dim intLen1 As Integer
		Dim intLastText As Integer
		Dim blnBefore As Boolean
		Dim blnAfter As Boolean
		Dim blnCrossOut As Boolean
		Dim intCorr As Integer
		
		Dim intNewMax As Integer
		
		Dim vPrePrinBefore As clsPrePrin
		Dim vPreBefore As clsPrePrin
		
		Try
			' These three styles are copied into fields so they hold the format's values while the
			' entries are composed.
			meintGapStyle = vFormat.meintGapStyle
			meintMedStyle = vFormat.meintMedStyle
			meintIPAStyle = vFormat.meintIPAStyle
			
			vFormatLin = vFormat.mLinMain
			
			' Only language index 1 or 2 picks a definition; any other index leaves vLangVFDef as
			' Nothing, and that value is still passed to ComposeLin and CreateLargeChoice.
			If Not mComposeOpts Is Nothing Then
				If mVEntry.mintILang = 1 Then
					vLangVFDef = mComposeOpts.mVFLang(1)
				ElseIf mVEntry.mintILang = 2 Then 
					vLangVFDef = mComposeOpts.mVFLang(2)
				End If
			End If
			
			' mintNPrePrin is the count of 1-based entries in mPrePrin; the breaks array stays
			' cleared until it is rebuilt at the end.
			mintNPrePrin = 0
			mblnPrinParIsPrecededByBrOnly = Nothing
			
			' This fill-in pass walks the same types and lines as the compose pass below, so the
			' fill-ins exist and carry their types before ComposeLin gets mFillIns.
			If veintGapWizard = menuGapWizard.CreateFillIns Then
				mComposeFillIn.ResetFillIn(mFillIns)
				
				If vFormatLin.mintNType > 0 Then
					For x = 1 To vFormatLin.mintNType
						vFormatType = vFormatLin.mType(x)
						
						Select Case vFormatType.mstrElem
							Case "[wrd]"
								intMD = clsAbf.menuBlock.Wrd
								intMx = mVEntry.mintNWrd
							Case "[phr]"
								intMD = clsAbf.menuBlock.Phr
								' Phrases are the lines after the words, so their count is all
								' lines minus the words.
								intMx = mVEntry.mintNVLin - mVEntry.mintNWrd
							Case Else
								intMD = 0
						End Select
						
						If intMD <> 0 Then
							' A type runs when its start index is within the count or when it uses
							' a visibility matrix; for phrases the bounds are moved by the word
							' count so the loop index is the absolute line number. Example: with 3
							' words, a phrase range 1..2 becomes 4..5, which reads mVLin(3) and
							' mVLin(4) and matrix characters 4 and 5.
							If vFormatType.mintFrom <= intMx Or vFormatType.mblnUseMatrix Then
								vFormatType.SetLoopMinMax(intMx)
								If intMD = clsAbf.menuBlock.Phr Then 
									vFormatType.mintLoopMin = vFormatType.mintLoopMin + mVEntry.mintNWrd
									vFormatType.mintLoopMax = vFormatType.mintLoopMax + mVEntry.mintNWrd
								End If
								
								For vFormatType.mintILoop = vFormatType.mintLoopMin To vFormatType.mintLoopMax
									vVLin = mVEntry.mVLin(vFormatType.mintILoop - 1)
									If vFormatType.mblnUseMatrix Then
										' The matrix holds one visibility digit per line, read at
										' the absolute line position; a character that DataInt
										' cannot read gives 0.
										intMV = DataInt(Mid(vFormatType.mstrMx, vFormatType.mintILoop, 1), 0)
									Else
										intMV = menuComposeVisibility.Visible
									End If
									
									' Comment lines never get fill-ins, and neither do invisible
									' lines.
									If intMV <> menuComposeVisibility.Invisible And vVLin.Type <> clsVLin.menuType.Comment And vVLin.Type <> clsVLin.menuType.GeneralComment Then
										strPayLoad = vVLin.mstrText
										
										blnGapFound = False
										
										' Gap markers are scanned only when gaps are shown, either
										' in form/gap mode or in translation mode for lines that
										' are not asked for.
										If vFormat.mblnGapShow And (veintCont = clsAbf.menuCont.FormOrGap Or (veintCont = clsAbf.menuCont.Translation And intMV <> menuComposeVisibility.AskedFor)) Then
											intIPayLoadLScan = InStr(strPayLoad, "[gap")
											
											Do While intIPayLoadLScan
												intIPayLoadR = InStr(intIPayLoadLScan, strPayLoad, "]")
												intIPayLoadPreRScan = InStr(intIPayLoadR + 1, strPayLoad, "[/gap]")
												' The gap number lies between "[gap" and the next
												' "]". Example: in "ab [gap3]x[/gap]" the marker
												' starts at 4 and "]" is at 9, so Mid reads 1
												' character from 8, giving 3; an unreadable number
												' gives gap 0.
												intGCont = DataInt(Mid(strPayLoad, intIPayLoadLScan + "[gap".Length, intIPayLoadR - (intIPayLoadLScan + "[gap".Length)), 0)
												
												vGCont = vVLin.mVGap(intGCont)
												If Not vGCont Is Nothing And vFormat.mblnGapShow Then
													mFillIns.AddFillIn((intMV), vGCont.mVAdds.HasWro, mVEntry.mintILang)
													blnGapFound = True
												End If
												
												' The next search starts past "[gap", and a closing
												' "[/gap]" does not match "[gap", so each opening
												' marker is counted once.
												intIPayLoadLScan = InStr(intIPayLoadLScan + "[gap".Length, strPayLoad, "[gap")
											Loop 
										End If
										
										' A line that yielded no gap fill-in gets one fill-in for
										' the whole line when it is a form line, or, in
										' translation mode, a normal line that is asked for.
										If Not blnGapFound And ((veintCont = clsAbf.menuCont.Translation And ((vVLin.Type = clsVLin.menuType.Normal And intMV = menuComposeVisibility.AskedFor) Or vVLin.Type = clsVLin.menuType.Form)) Or (veintCont = clsAbf.menuCont.FormOrGap And vVLin.Type = clsVLin.menuType.Form)) Then
											mFillIns.AddFillIn((intMV), vVLin.mVAdds.HasWro, mVEntry.mintILang)
										End If
									End If
								Next vFormatType.mintILoop
							End If
						End If
					Next x
				End If
				
				' Types are assigned only after every fill-in of the entry has been collected.
				mComposeFillIn.SetFillInTypes(mFillIns, mComposeOpts, veintCT)
			End If
			
			' intPosit and vParCol are shared by every ComposeText and ComposeLin call below, so
			' each call carries on from the paragraph and column where the last one stopped,
			' starting at paragraph 1, column 0.
			intPosit = 0
			intMV = menuComposeVisibility.Invisible
			vParCol = New clsParCol
			With vParCol
				.mintPar = 1
				.mintCol = 0
			End With
			
			' Each Pos1/Pos2 pair records the entry count before a text and that count plus one
			' after it, so a later test of mintNPrePrin against Pos2 shows whether anything was
			' appended since.
			vFormatLin.mintPrePos1 = mintNPrePrin
			
			If vFormatLin.mstrPre <> "" Then ComposeText(vFormat, mFillIns, vFormatLin.mstrPre, "", clsVP.menuStyAdd.None, clsVP.menuStyAdd.None, clsVP.menuStyAdd.Sep, vParCol, clsVP.menuCont.TextSep, clsVP.menuField.Main, Nothing, Nothing, Nothing, Nothing, genuMTView.Unknown, 0, True, False)
			
			vFormatLin.mintPrePos2 = mintNPrePrin + 1
			
			' The mid bounds start equal to the pre bounds, so no mid text is written before the
			' first type that produces entries.
			vFormatLin.mintMidPos1 = vFormatLin.mintPrePos1
			vFormatLin.mintMidPos2 = vFormatLin.mintPrePos2
			
			If vFormatLin.mintNType > 0 Then
				For x = 1 To vFormatLin.mintNType
					vFormatType = vFormatLin.mType(x)
					
					' A mid separator is written only when entries were added since the pre text
					' or the last mid, so separators fall only between groups that produced
					' output.
					If mintNPrePrin >= vFormatLin.mintMidPos2 Then
						vFormatLin.mintMidPos1 = mintNPrePrin
						
						If vFormatLin.mstrMid <> "" Then ComposeText(vFormat, mFillIns, vFormatLin.mstrMid, "", clsVP.menuStyAdd.None, clsVP.menuStyAdd.None, clsVP.menuStyAdd.Sep, vParCol, clsVP.menuCont.TextSep, clsVP.menuField.Main, Nothing, Nothing, Nothing, Nothing, genuMTView.Unknown, 0, True, False)
						vFormatLin.mintMidPos2 = mintNPrePrin + 1
					End If
					
					intIUseAdd = menuStyAdd.None
					
					Select Case vFormatType.mstrElem
						Case "[wrd]"
							intMD = clsAbf.menuBlock.Wrd
							intMx = mVEntry.mintNWrd
							intIUseAdd = menuStyAdd.MainWrd
						Case "[phr]"
							intMD = clsAbf.menuBlock.Phr
							intMx = mVEntry.mintNVLin - mVEntry.mintNWrd
							intIUseAdd = menuStyAdd.MainPhr
						Case Else
							intMD = 0
					End Select
					
					' Type-specific style additions apply only when the format type asks for them;
					' otherwise the type's texts use no addition.
					If Not vFormatType.mblnStyAdd Then intIUseAdd = clsVP.menuStyAdd.None
					
					If intMD <> 0 Then
						' Loop bounds mark where this type's output starts, so the pre and post
						' decisions below can tell whether its lines appended anything.
						vFormatLin.mintLoopPos1 = mintNPrePrin
						vFormatLin.mintLoopPos2 = mintNPrePrin + 1
						
						If vFormatType.mintFrom <= intMx Or vFormatType.mblnUseMatrix Then
							vFormatType.SetLoopMinMax(intMx)
							If intMD = clsAbf.menuBlock.Phr Then 
								vFormatType.mintLoopMin = vFormatType.mintLoopMin + mVEntry.mintNWrd
								vFormatType.mintLoopMax = vFormatType.mintLoopMax + mVEntry.mintNWrd
							End If
							
							For vFormatType.mintILoop = vFormatType.mintLoopMin To vFormatType.mintLoopMax
								vVLin = mVEntry.mVLin(vFormatType.mintILoop - 1)
								
								If vFormatType.mblnUseMatrix Then
									intMV = DataInt(Mid(vFormatType.mstrMx, vFormatType.mintILoop, 1), 0)
								Else
									intMV = menuComposeVisibility.Visible
								End If
								
								If intMV <> menuComposeVisibility.Invisible Then
									' Each visible line is composed with the shared position,
									' paragraph state and fill-ins; invisible lines add nothing.
									ComposeLin(vFormat, vFormatLin, vFormatType, veintGapWizard, veintCont, mFillIns, intPosit, intIUseAdd, vParCol, intMD, vVLin, intMV, vLangVFDef)
								End If
							Next vFormatType.mintILoop
						End If
						
						' An enforced type writes its pre text even when its lines produced
						' nothing; that raises the count, so the post text below is then written
						' too.
						If vFormatType.mblnEnforce And mintNPrePrin < vFormatLin.mintLoopPos2 Then
							If vFormatType.mstrPre <> "" Then ComposeText(vFormat, mFillIns, vFormatType.mstrPre, "", intIUseAdd, clsVP.menuStyAdd.None, clsVP.menuStyAdd.None, vParCol, clsVP.menuCont.TextSep, clsVP.menuField.Main, Nothing, Nothing, Nothing, Nothing, genuMTView.Unknown, 0, True, intMV = clsVP.menuComposeVisibility.LeaveEmptySpace)
						End If
						' The post text follows only when this type's loop or its enforced pre
						' text added entries.
						If mintNPrePrin >= vFormatLin.mintLoopPos2 Then
							If vFormatType.mstrPost <> "" Then ComposeText(vFormat, mFillIns, vFormatType.mstrPost, "", intIUseAdd, clsVP.menuStyAdd.None, clsVP.menuStyAdd.None, vParCol, clsVP.menuCont.TextSep, clsVP.menuField.Main, Nothing, Nothing, Nothing, Nothing, genuMTView.Unknown, 0, True, intMV = clsVP.menuComposeVisibility.LeaveEmptySpace)
						End If
					End If
				Next x
			End If
			
			' Unless all texts must show, an entry whose lines produced nothing is cut back to
			' before the pre text, leaving only what came earlier; otherwise a trailing mid with
			' nothing after it is dropped before the closing text is added.
			If Not vFormat.mblnAllShow And mintNPrePrin < vFormatLin.mintPrePos2 Then
				mintNPrePrin = vFormatLin.mintPrePos1
			Else
				If vFormatLin.mintMidPos1 > vFormatLin.mintPrePos1 And mintNPrePrin < vFormatLin.mintMidPos2 Then
					mintNPrePrin = vFormatLin.mintMidPos1
				End If
				If vFormat.mstrAllPost <> "" Then ComposeText(vFormat, mFillIns, vFormat.mstrAllPost, "", clsVP.menuStyAdd.None, clsVP.menuStyAdd.None, clsVP.menuStyAdd.Sep, vParCol, clsVP.menuCont.TextSep, clsVP.menuField.Main, Nothing, Nothing, Nothing, Nothing, genuMTView.Unknown, 0, True, False)
			End If
			
			' Large choices are built only after composing, when every fill-in of the entry is
			' known.
			If veintGapWizard = menuGapWizard.CreateFillIns Then mComposeFillIn.CreateLargeChoice(mFillIns, mComposeOpts, vLangVFDef)
			
			'Tabellen abzählen
			intRow = 0
			' Runs of consecutive entries in a column get the same table number, and others get 0.
			' Example: columns 0,1,1,0,2 give tables 0,1,1,0,2.
			intTable = 0
			If mintNPrePrin > 0 Then
				Do 
					intRow = intRow + 1
					If mPrePrin(intRow).mintCol > 0 Then
						intTable = intTable + 1
						While mPrePrin(intRow).mintCol > 0
							mPrePrin(intRow).mintTable = intTable
							intRow = intRow + 1
							If intRow > mintNPrePrin Then Exit Do
						End While
					End If
					' This resets the row that ended a run, or a row outside any column, to table
					' 0.
					mPrePrin(intRow).mintTable = 0
				Loop Until intRow >= mintNPrePrin
			End If
			
			
			'Klammern, die nur Informationssymbole umschließen, werden zu einem Separator
			If mintNPrePrin > 2 Then
				' An opening "(" separator followed only by information symbols and then a ")"
				' separator becomes a plain space separator symbol and the ")" becomes empty; a
				' "(" directly followed by ")" is handled the same way.
				For intIPrePrin = 1 To mintNPrePrin - 2
					If mPrePrin(intIPrePrin).meintCont = menuCont.TextSep Then
						If mPrePrin(intIPrePrin).mstrText = " (" Or mPrePrin(intIPrePrin).mstrText = "(" Then
							intIPrePrin2 = intIPrePrin
							Do While intIPrePrin2 < mintNPrePrin
								intIPrePrin2 = intIPrePrin2 + 1
								If mPrePrin(intIPrePrin2).meintCont <> menuCont.SymbolInf Then Exit Do
							Loop 
							If intIPrePrin2 > intIPrePrin Then
								If mPrePrin(intIPrePrin2).meintCont = menuCont.TextSep Then
									If mPrePrin(intIPrePrin2).mstrText = ")" Then
										mPrePrin(intIPrePrin).mstrText = " "
										mPrePrin(intIPrePrin).meintCont = menuCont.SymbolSep
										mPrePrin(intIPrePrin2).mstrText = ""
									End If
								End If
							End If
						End If
					End If
				Next intIPrePrin
			End If
			
			
			'öffnende Klammern vor einem Absatz- oder Spaltenwechsel zum folgenden Element verschieben
			If mintNPrePrin > 1 Then
				' An opening bracket in the additional field that is followed by a different entry
				' in a later paragraph or another column is moved to that entry's paragraph and
				' column, so it does not stay at the end of the previous line.
				For intIPrePrin = 1 To mintNPrePrin - 1
					intIPrePrin2 = intIPrePrin + 1
					If mPrePrin(intIPrePrin).meintCont = menuCont.TextSep And mPrePrin(intIPrePrin2).meintCont <> menuCont.TextSep Then
						If mPrePrin(intIPrePrin).meintField = menuField.Add And mPrePrin(intIPrePrin2).meintField = menuField.Add Then
							If mPrePrin(intIPrePrin).mintPar < mPrePrin(intIPrePrin2).mintPar Or mPrePrin(intIPrePrin).mintCol <> mPrePrin(intIPrePrin2).mintCol Then
								Select Case mPrePrin(intIPrePrin).mstrText
									Case " (", " [", " {"
										vPrePrinTo = mPrePrin(intIPrePrin)
										' A leading space is dropped, since the bracket now starts
										' its new place.
										vPrePrinTo.mstrText = Mid(mPrePrin(intIPrePrin).mstrText, 2)
										vPrePrinTo.mstrRed = Mid(mPrePrin(intIPrePrin).mstrRed, 2)
										vPrePrinTo.mintPar = mPrePrin(intIPrePrin2).mintPar
										vPrePrinTo.mintCol = mPrePrin(intIPrePrin2).mintCol
										vPrePrinTo = Nothing
									Case "(", "[", "{"
										vPrePrinTo = mPrePrin(intIPrePrin)
										vPrePrinTo.mintPar = mPrePrin(intIPrePrin2).mintPar
										vPrePrinTo.mintCol = mPrePrin(intIPrePrin2).mintCol
										vPrePrinTo = Nothing
								End Select
							End If
						End If
					End If
				Next intIPrePrin
			End If
			
			'Standard-Adjustierungen
			If mintNPrePrin > 1 Then
				' Between adjacent visible text pieces of the same line, paragraph, column and
				' table, the space where plain main text meets italic main text becomes a
				' non-breaking space (ChrW 160), so the two are not split across lines.
				For intIPrePrin = 1 To mintNPrePrin - 1
					vPrePrinTo = mPrePrin(intIPrePrin)
					vPrePrinTo2 = mPrePrin(intIPrePrin + 1)
					If vPrePrinTo.meintCont = menuCont.Text And vPrePrinTo2.meintCont = menuCont.Text Then
						If vPrePrinTo.mVLin Is vPrePrinTo2.mVLin Then
							If vPrePrinTo.EqualsInParColTable(vPrePrinTo2) Then
								If vPrePrinTo.mblnVisible And vPrePrinTo2.mblnVisible Then
									If vPrePrinTo.mintISty >= 0 And vPrePrinTo2.mintISty >= 0 Then
										vStyTo = mStys.mSty(vPrePrinTo.mintISty)
										vStyTo2 = mStys.mSty(vPrePrinTo2.mintISty)
										If vPrePrinTo.meintField = menuField.Main And vPrePrinTo2.meintField = menuField.Main Then
											If Not vStyTo.mblnItalic And vStyTo2.mblnItalic Then
												If StrEndsWith(vPrePrinTo.mstrText, " ", True) Then
													vPrePrinTo.mstrText = Left(vPrePrinTo.mstrText, Len(vPrePrinTo.mstrText) - 1) & ChrW(160)
												ElseIf StrBeginsWith(vPrePrinTo2.mstrText, " ", True) Then 
													vPrePrinTo2.mstrText = ChrW(160) & Mid(vPrePrinTo2.mstrText, 2)
												End If
											End If
										ElseIf vPrePrinTo.meintField = menuField.Add And vPrePrinTo2.meintField = menuField.Add Then
											If vStyTo.mblnItalic And Not vStyTo2.mblnItalic Then
												' After an italic "syn:" or "opp:" label, the next
												' piece's leading space becomes non-breaking,
												' keeping the label with its word.
												If vPrePrinTo.mstrText = "syn:" Or vPrePrinTo.mstrText = "opp:" Then
													If StrBeginsWith(vPrePrinTo2.mstrText, " ", True) Then
														vPrePrinTo2.mstrText = ChrW(160) & Mid(vPrePrinTo2.mstrText, 2)
													End If
												End If
											End If
										End If
									End If
								End If
							End If
						End If
					End If
				Next intIPrePrin
			End If
			
			' A separator longer than 4 characters that starts with ", ", "; " or " / " and ends
			' in a digit, then ".", ":" or ")", then a space, gets a non-breaking final space.
			' Example: ", 2) " (length 5) ends in ')' after '2', so it becomes ", 2)" plus
			' ChrW(160).
			If mintNPrePrin > 1 Then
				For intIPrePrin = 1 To mintNPrePrin - 1
					vPrePrinTo = mPrePrin(intIPrePrin)
					If vPrePrinTo.meintCont = menuCont.TextSep Then
						intLen1 = Len(vPrePrinTo.mstrText)
						If intLen1 > 4 Then
							If StrBeginsWith(vPrePrinTo.mstrText, ", ", True) Or StrBeginsWith(vPrePrinTo.mstrText, "; ", True) Or StrBeginsWith(vPrePrinTo.mstrText, " / ", True) Then
								If StrEndsWith(vPrePrinTo.mstrText, " ", True) Then
									If InStr(".:)", Mid(vPrePrinTo.mstrText, intLen1 - 1, 1)) Then
										If InStr("0123456789", Mid(vPrePrinTo.mstrText, intLen1 - 2, 1)) > 0 Then
											vPrePrinTo.mstrText = Left(vPrePrinTo.mstrText, intLen1 - 1) & ChrW(160)
										End If
									End If
								End If
							End If
						End If
					End If
				Next intIPrePrin
			End If
			
			If mintNPrePrin > 0 Then
				For intIPrePrin = 1 To mintNPrePrin
					vPrePrinTo = mPrePrin(intIPrePrin)
					If vPrePrinTo.meintCont = menuCont.Text Then
						If vPrePrinTo.mblnVisible Then
							' In visible text, spaces before "!", "?" and ":" and after "(" with
							' the ChrW(8776) sign become non-breaking.
							vPrePrinTo.mstrText = SReplace(vPrePrinTo.mstrText, " !", ChrW(160) & "!", True)
							vPrePrinTo.mstrText = SReplace(vPrePrinTo.mstrText, " ?", ChrW(160) & "?", True)
							vPrePrinTo.mstrText = SReplace(vPrePrinTo.mstrText, " :", ChrW(160) & ":", True)
							vPrePrinTo.mstrText = SReplace(vPrePrinTo.mstrText, "(" & ChrW(8776) & " ", "(" & ChrW(8776) & ChrW(160), True)
						End If
					End If
				Next intIPrePrin
			End If
			
			' A positive icon count appends one phrase symbol entry after the last entry.
			If vintNAddSentIcons > 0 And mintNPrePrin > 0 Then
				intColTo = mPrePrin(mintNPrePrin).mintCol
				intParNr = mPrePrin(mintNPrePrin).mintPar
				
				blnPreAlreadyPrinted = False
				' When the last entry sits in a column, the icon goes to a new paragraph in column
				' 0; otherwise it stays in the last entry's paragraph and column, after an added
				' space separator if the last text does not already end in a space.
				If intColTo > 0 Then
					blnPreAlreadyPrinted = True
				ElseIf mintNPrePrin > 0 Then 
					If Not mPrePrin(mintNPrePrin).mblnVisible Then blnPreAlreadyPrinted = False
				End If
				
				If blnPreAlreadyPrinted Then
					intColTo = 0
					intParNr = intParNr + 1
				Else
					If mintNPrePrin > 0 Then
						st = Right(mPrePrin(mintNPrePrin).mstrText, 1)
						If st <> " " Then
							ComposeEnterNewPrePrin(New clsPrePrin(" ", " ", 0, clsVP.menuStyAdd.None, clsVP.menuStyAdd.None, clsVP.menuStyAdd.None, intParNr, intColTo, clsVP.menuCont.SymbolSep, clsVP.menuField.Main, Nothing, Nothing, Nothing, Nothing, genuMTView.Unknown, 0, True, False))
						End If
					End If
				End If
				ComposeEnterNewPrePrin(New clsPrePrin(" ", " ", 0, clsVP.menuStyAdd.None, clsVP.menuStyAdd.None, clsVP.menuStyAdd.None, intParNr, intColTo, clsVP.menuCont.SymbolPhr, clsVP.menuField.Main, Nothing, Nothing, Nothing, Nothing, genuMTView.Unknown, 0, True, False))
			End If
			
			
			' intLastText holds the index of the last non-symbol entry with non-blank text seen so
			' far, used as the text before each symbol.
			intLastText = 0
			
			For intIPrePrin = 1 To mintNPrePrin
				vPrePrinTo = mPrePrin(intIPrePrin)
				
				' Separator symbols are treated like the other symbols in this pass.
				If vPrePrinTo.meintCont <> menuCont.SymbolSep And Not vPrePrinTo.IsSymbol Then
					If Trim(vPrePrinTo.mstrText) <> "" Then intLastText = intIPrePrin
				Else
					blnBefore = intLastText > 0
					blnAfter = False
					If intIPrePrin < mintNPrePrin Then
						For intIPrePrin2 = intIPrePrin + 1 To mintNPrePrin
							If Not mPrePrin(intIPrePrin2).IsSymbol Then
								If mPrePrin(intIPrePrin2).mblnVisible Then
									blnAfter = True
									Exit For
								End If
							End If
						Next intIPrePrin2
					End If
					
					' A symbol takes the style of neighbouring text, and text in its own paragraph
					' is preferred: text before in another paragraph is dropped first, else text
					' after in another paragraph.
					If blnBefore And blnAfter Then
						If mPrePrin(intLastText).mintPar <> mPrePrin(intIPrePrin).mintPar Then
							blnBefore = False
						ElseIf mPrePrin(intIPrePrin2).mintPar <> mPrePrin(intIPrePrin).mintPar Then 
							blnAfter = False
						End If
					End If
					
					' When text lies on both sides, the side not split off by a space wins.
					' Example: "Haus " then a symbol then " rot" drops the text before because it
					' ends in a space, so the symbol takes the style of " rot".
					If blnBefore And blnAfter Then
						If StrEndsWith(mPrePrin(intLastText).mstrText, " ", True) Then
							blnBefore = False
						ElseIf StrBeginsWith(mPrePrin(intIPrePrin2).mstrText, " ", True) Then 
							blnAfter = False
						End If
					End If
					
					If blnBefore Or blnAfter Then
						' Audio media symbols prefer the text after them and other symbols prefer
						' the text before; blnBefore is reset so the next line keeps that choice.
						If mPrePrin(intIPrePrin).meintCont = menuCont.SymbolMed And mPrePrin(intIPrePrin).meintMedTypeView = genuMTView.Aud Then
							intIPrePrin2 = IIfInt(blnAfter, intIPrePrin2, intLastText)
							blnBefore = Not blnAfter
						Else
							intIPrePrin2 = IIfInt(blnBefore, intLastText, intIPrePrin2)
						End If
						
						intIPrePrin2 = IIfInt(blnBefore, intLastText, intIPrePrin2)
						
						With mPrePrin(intIPrePrin)
							.mintISty = mPrePrin(intIPrePrin2).mintISty
							.meintUseStyAdd(0) = mPrePrin(intIPrePrin2).meintUseStyAdd(0)
							.meintUseStyAdd(1) = mPrePrin(intIPrePrin2).meintUseStyAdd(1)
							.meintUseStyAdd(2) = mPrePrin(intIPrePrin2).meintUseStyAdd(2)
						End With
					End If
					
					' Once styled, separator symbols count as separator text for the later stages.
					If mPrePrin(intIPrePrin).meintCont = menuCont.SymbolSep Then
						'Trennsymbole werden zu Trenntext
						mPrePrin(intIPrePrin).meintCont = menuCont.TextSep
					Else
						' A symbol whose main style has a positive size and the same direction and
						' hidden setting as base style 0 falls back to the base style.
						If Not mStys Is Nothing Then
							If mPrePrin(intIPrePrin).mintISty > 0 Then
								vStyTo = mStys.ValidStyMain(mPrePrin(intIPrePrin).mintISty)
								vStyBefore = mStys.ValidStyMain(0)
								If Not vStyTo Is Nothing And Not vStyBefore Is Nothing Then
									If vStyTo.msngSize > 0 Then
										If vStyTo.mblnRightToLeft = vStyBefore.mblnRightToLeft Then
											If vStyTo.mblnHidden = vStyBefore.mblnHidden Then
												'diese Symbole bekommen den Basisstil
												mPrePrin(intIPrePrin).mintISty = 0
											End If
										End If
									End If
								End If
							End If
						End If
					End If
				End If
			Next intIPrePrin
			
			' In hide-text mode the list is compacted in place, keeping only the entries chosen
			' below.
			If vblnHideText Then
				Dim blnVImages() As Boolean
				intIPrePrin2 = 0
				If veintCont = clsAbf.menuCont.FormOrGap Then
					If Not mFillIns Is Nothing Then
						' blnVImages is indexed by the line's index in the entry and marks lines
						' having a fill-in that is not a type-view fill-in.
						ReDim blnVImages(mVEntry.mintNVLin - 1)
						For intIPrePrin = 1 To mintNPrePrin
							vPrePrinTo = mPrePrin(intIPrePrin)
							If vPrePrinTo.mintFillIn > 0 Then
								If Not mFillIns.mFillIn(vPrePrinTo.mintFillIn).IsTypeView Then blnVImages(vPrePrinTo.mVLin.IndexInEntry) = True
							End If
						Next intIPrePrin
					End If
				End If
				
				For intIPrePrin = 1 To mintNPrePrin
					vPrePrinTo = mPrePrin(intIPrePrin)
					' True here means the entry is kept. Media and phrase symbols are always kept,
					' comment lines are dropped, lines without audio are kept, and lines with
					' audio are kept only in QU mode when their fill-in is not type-view or their
					' line is marked.
					blnCrossOut = True
					Select Case vPrePrinTo.meintCont
						Case menuCont.SymbolMed, menuCont.SymbolPhr
						Case menuCont.SymbolInf, menuCont.Text, menuCont.TextSep
							If Not vPrePrinTo.mVLin Is Nothing Then
								Select Case vPrePrinTo.mVLin.Type
									Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment
										blnCrossOut = False
									Case Else
										If vPrePrinTo.mVLin.mVMeds.HasAud Then
											If (veintCont = clsAbf.menuCont.FormOrGap Or mComposeOpts.meintTrainType = genuTT.Dictation) And vPrePrinTo.mintFillIn > 0 And Not mFillIns Is Nothing Then
												blnCrossOut = veintCT = genuCT.QU And Not mFillIns.mFillIn(vPrePrinTo.mintFillIn).IsTypeView
											ElseIf veintCont = clsAbf.menuCont.FormOrGap And Not vPrePrinTo.mVLin Is Nothing Then 
												blnCrossOut = veintCT = genuCT.QU And blnVImages(vPrePrinTo.mVLin.IndexInEntry)
											Else
												blnCrossOut = False
											End If
										End If
								End Select
							End If
					End Select
					
					' Kept entries move down to the next free slot, and the old slot is cleared;
					' intIPrePrin2 counts the entries kept so far.
					If blnCrossOut Then
						intIPrePrin2 = intIPrePrin2 + 1
						If intIPrePrin2 < intIPrePrin Then
							mPrePrin(intIPrePrin2) = mPrePrin(intIPrePrin)
							mPrePrin(intIPrePrin) = Nothing
						End If
					End If
				Next intIPrePrin
				
				' The kept count becomes the new entry count.
				mintNPrePrin = intIPrePrin2
			End If
			
			' An entry that starts a later table while still in the previous entry's paragraph
			' moves to a new paragraph, and intCorr carries that shift to all later entries.
			' Example: paragraphs 1,1,1 with tables 0,1,1 become 1,2,2.
			If mintNPrePrin > 1 Then
				intCorr = 0
				For intIPrePrin = 2 To mintNPrePrin
					vPrePrinBefore = mPrePrin(intIPrePrin - 1)
					vPrePrinTo = mPrePrin(intIPrePrin)
					If vPrePrinTo.mintTable > vPrePrinBefore.mintTable And (vPrePrinTo.mintPar + intCorr) = vPrePrinBefore.mintPar Then
						intCorr = intCorr + 1
					End If
					vPrePrinTo.mintPar = vPrePrinTo.mintPar + intCorr
				Next intIPrePrin
			End If
			
			'Brüche machen
			mblnPrinParIsPrecededByBrOnly = Nothing
			If mintNPrePrin > 0 Then
				intNewMax = 0
				intMax = 0
				
				' The first pass only sizes the breaks array: with embedded pictures on their own
				' line, each picture in column 0 and each entry after a picture in the same
				' paragraph adds one paragraph.
				For intIPrePrin = 1 To mintNPrePrin
					vPrePrinTo = mPrePrin(intIPrePrin)
					If mLayoutPicStyle.mblnPicEmbedded And mLayoutPicStyle.mblnPicOwnLine Then
						If intIPrePrin > 1 And vPrePrinTo.mintCol = 0 Then
							vPreBefore = mPrePrin(intIPrePrin - 1)
							If vPrePrinTo.IsPic(mLayoutPicStyle) Then
								intMax = intMax + 1
							ElseIf vPreBefore.IsPic(mLayoutPicStyle) And vPreBefore.mintPar = vPrePrinTo.mintPar Then 
								intMax = intMax + 1
							End If
						End If
					End If
					intNewMax = MaxInt(intNewMax, vPrePrinTo.mintPar + intMax)
				Next intIPrePrin
				
				ReDim mblnPrinParIsPrecededByBrOnly(intNewMax)
				intMax = 0
				
				' The second pass repeats that count, marks each inserted paragraph as preceded
				' only by a line break, and compares against the previous entry's already shifted
				' paragraph.
				For intIPrePrin = 1 To mintNPrePrin
					vPrePrinTo = mPrePrin(intIPrePrin)
					If mLayoutPicStyle.mblnPicEmbedded And mLayoutPicStyle.mblnPicOwnLine Then
						If intIPrePrin > 1 And vPrePrinTo.mintCol = 0 Then
							vPreBefore = mPrePrin(intIPrePrin - 1)
							If vPrePrinTo.IsPic(mLayoutPicStyle) Then
								intMax = intMax + 1
								mblnPrinParIsPrecededByBrOnly(vPrePrinTo.mintPar + intMax) = True
							ElseIf vPreBefore.IsPic(mLayoutPicStyle) And vPreBefore.mintPar = vPrePrinTo.mintPar + intMax Then 
								intMax = intMax + 1
								mblnPrinParIsPrecededByBrOnly(vPrePrinTo.mintPar + intMax) = True
								' A ", " or "; " separator that now begins the line after a
								' picture loses that prefix.
								If vPrePrinTo.meintCont = menuCont.TextSep Then
									If StrBeginsWith(vPrePrinTo.mstrText, ", ", True) Then
										vPrePrinTo.mstrText = Mid(vPrePrinTo.mstrText, ", ".Length + 1)
									ElseIf StrBeginsWith(vPrePrinTo.mstrText, "; ", True) Then 
										vPrePrinTo.mstrText = Mid(vPrePrinTo.mstrText, "; ".Length + 1)
									End If
								End If
							End If
						End If
					End If
					If intIPrePrin > 1 Then
						vPreBefore = mPrePrin(intIPrePrin - 1)
						' A paragraph change inside the same table is also marked as a line break
						' only.
						If vPrePrinTo.mintPar > vPreBefore.mintPar And vPrePrinTo.mintTable > 0 Then
							If vPrePrinTo.mintTable = vPreBefore.mintTable Then
								mblnPrinParIsPrecededByBrOnly(vPrePrinTo.mintPar + intMax) = True
							End If
						End If
					End If
					' Each entry moves down by the paragraphs inserted so far, which keeps the
					' paragraph numbers in step with the breaks array.
					vPrePrinTo.mintPar = vPrePrinTo.mintPar + intMax
				Next intIPrePrin
			End If
			
			' Layout is allowed only after every pass above has finished.
			mblnAllowLayout = True
		Catch excep As Exception
			' On any exception the entry count drops to 0, so nothing is laid out, and
			' mblnAllowLayout is not set here.
			mintNPrePrin = 0
		End Try
	End Sub
End Class
