' Keeps a 1-based, grow-only array of clsAbf entries and runs whole-list operations on them: exam
' preparation and result passes, moving between incomplete entries, shuffling, block and VocID
' sorts, and text save and load. The capacity (mintMAbf) and the used count (mintNAbf) are kept
' separate, so slots past the count keep their objects and are reused by AddNew, Split and the
' loaders. Save writes the count, then each entry, then mlngWikiRevisionID, and Load reads them
' back in that order. The Prepare passes rewrite mintBox, mintMis and mintTry, so they change
' which entries the navigation methods skip as complete.
Option Strict Off
Option Explicit On
Friend Class clsAbfs
	
	''' <summary>
	''' Slots 1..mintNAbf hold live entries; slot 0 and slots past mintNAbf still hold allocated
	''' objects.
	''' </summary>
	Friend mAbf() As clsAbf
	''' <summary>
	''' Starts at -1 so that the first ReDimAbf call creates every slot from index 0 upward.
	''' </summary>
	Private mintMAbf As Integer = -1 'Dimension of array mAbf()
	
	Private mintNAbf As Integer 'N of Abfs used in mAbf
	
	''' <summary>
	''' Written after the entries by Save; Clear and LoadVT2 set it to 0, and Load sets it to 0 for
	''' file versions below 40025.
	''' </summary>
	Friend mlngWikiRevisionID As Long
	
	Public Sub New()
		ReDimAbf(1)
	End Sub
	
	Friend ReadOnly Property Count() As Integer
		Get
			Count = mintNAbf
		End Get
	End Property
	
	''' <summary>
	''' Only the count is reset, so the clsAbf objects in the slots stay alive and AddNew clears and
	''' reuses them instead of allocating new ones.
	''' </summary>
	Friend Sub Clear()
		mintNAbf = 0 '117092: dont change mintMAbf!!! never free memory!
		mlngWikiRevisionID = 0
	End Sub
	
	''' <summary>
	''' Clamps into 1..mintNAbf through MinMaxInt, so for example 0 becomes 1 and 9 becomes 5 when
	''' there are 5 entries.
	''' </summary>
	Friend Function ValidIndex(ByVal vintIAbf As Integer) As Integer
		
		'Returns a valid Index for array mAbf()
		ValidIndex = MinMaxInt(vintIAbf, 1, mintNAbf)
		
	End Function
	
	Friend Function IsValidIndex(ByVal vintIAbf As Integer) As Boolean
		
		'Returns if vintIAbf is a valid Index for array mAbf()
		IsValidIndex = vintIAbf > 0 And _
		vintIAbf <= mintNAbf
		
	End Function
	
	Friend Function AddNew() As clsAbf
		
		'Adds a clsAbf-Object to mAbf() and returns a reference
		
		mintNAbf += 1
		' Grows with 100 spare slots so that repeated adds do not resize the array each time.
		If mintNAbf > mintMAbf Then ReDimAbf(mintNAbf + 100)
		' The reused slot may still hold an older entry's data, so it is cleared before it is
		' handed out.
		mAbf(mintNAbf).Clear()
		AddNew = mAbf(mintNAbf)
		
	End Function
	
	''' <summary>
	''' Appends a copy of entry vintAbf1 and divides its question columns between the original and
	''' the copy, driven by the fate strings.
	''' </summary>
	Friend Sub Split(ByVal vUnitOpt As clsUnitOpt, ByVal vintAbf1 As Integer, ByVal vstrVocFate As String, ByVal vstrSentFate As String, ByVal vchrSplitChar As Char)
		
		'Splits Entry
		
		Dim intIChar As Integer
		Dim strAdjVocQue As String
		Dim strAdjSentQue As String
		
		mintNAbf += 1
		vUnitOpt.mintNAbfSplit += 1
		' The new slot is filled by CopyFrom, so only capacity is needed here and the slot is not
		' cleared first.
		If mintNAbf > mintMAbf Then ReDimAbf(mintNAbf + 10)
		
		'copy vintAbf1 to mintNAbf
		mAbf(mintNAbf).CopyFrom(mAbf(vintAbf1))
		
		'clear exam result for rechecking both entries from zero
		With mAbf(mintNAbf)
			.mintMis = 0
			.mintTry = 0
			.mintTime = 0
		End With
		
		'adjust vocabulary questions
		strAdjVocQue = IIfStr(vUnitOpt.mblnShowRestVocF, "2", "1")
		' The copy was taken before this loop, so it still has "3" where the original is changed
		' and the original keeps "3" where the copy is changed. Each question column therefore
		' stays asked in exactly one of the two entries, for example a fate char equal to
		' vchrSplitChar at position 2 leaves the question at position 2 in the copy only.
		For intIChar = 1 To Len(mAbf(vintAbf1).mstrQVocMx)
			If StrContainsAt(mAbf(vintAbf1).mstrQVocMx, intIChar, "3", True, 0) Then
				If StrContainsAt(vstrVocFate, intIChar, CStr(vchrSplitChar), True, 0) Then
					'"column" is not in question mode
					Mid$(mAbf(vintAbf1).mstrQVocMx, intIChar, 1) = strAdjVocQue
				Else
					'new entry gets question
					Mid$(mAbf(mintNAbf).mstrQVocMx, intIChar, 1) = strAdjVocQue
				End If
			End If
		Next 
		
		'adjust sentence questions
		strAdjSentQue = IIfStr(vUnitOpt.mblnShowRestSentF, "2", "0")
		For intIChar = 1 To Len(mAbf(vintAbf1).mstrQSentMx)
			If StrContainsAt(mAbf(vintAbf1).mstrQSentMx, intIChar, "3", True, 0) Then
				If StrContainsAt(vstrSentFate, intIChar, CStr(vchrSplitChar), True, 0) Then
					'"column" is not in question mode
					Mid$(mAbf(vintAbf1).mstrQSentMx, intIChar, 1) = strAdjSentQue
				Else
					'new entry gets question
					Mid$(mAbf(mintNAbf).mstrQSentMx, intIChar, 1) = strAdjSentQue
				End If
			End If
		Next 
		
	End Sub
	
	''' <summary>
	''' Only ever grows the array, and each new slot gets a fresh clsAbf so that every index up to
	''' mintMAbf can be used without a Nothing check.
	''' </summary>
	Private Sub ReDimAbf(ByVal vintNewDim As Integer)
		
		Dim intIAbf As Integer
		
		'Dimensionset ist ausreichend
		If vintNewDim <= mintMAbf Then Exit Sub
		
		'Dimensionset um vintNNewDim erweitern
		ReDim Preserve mAbf(vintNewDim)
		
		For intIAbf = mintMAbf + 1 To vintNewDim
			mAbf(intIAbf) = New clsAbf
		Next 
		mintMAbf = vintNewDim
		
	End Sub
	
	''' <summary>
	''' Skips leading entries that count as complete (mintBox = 100 while an exam runs, otherwise
	''' mintMis = 100) and returns mintNAbf + 1 when every entry is complete, or 1 when the list is
	''' empty.
	''' </summary>
	Friend Function IndexOfFirstIncomplete(ByVal vblnExamRunning As Boolean) As Integer
		
		'Return the Index of the first incomplete Abf
		
		IndexOfFirstIncomplete = 1
		
		'fast-forward
		If vblnExamRunning Then
			Do While IndexOfFirstIncomplete <= mintNAbf AndAlso mAbf(IndexOfFirstIncomplete).mintBox = 100
				IndexOfFirstIncomplete = IndexOfFirstIncomplete + 1
			Loop 
		Else
			Do While IndexOfFirstIncomplete <= mintNAbf AndAlso mAbf(IndexOfFirstIncomplete).mintMis = 100
				IndexOfFirstIncomplete = IndexOfFirstIncomplete + 1
			Loop 
		End If
		
	End Function
	
	''' <summary>
	''' Returns 0 when no earlier incomplete entry exists or vintCurIndex is not positive; slot 0 is
	''' always allocated, so reading it during the loop does not fail.
	''' </summary>
	Friend Function IndexOfPrevIncomplete(ByVal vblnExamRunning As Boolean, ByVal vintCurIndex As Integer) As Integer
		
		'Return the Index of the previous incomplete Abf
		
		IndexOfPrevIncomplete = 0
		If vintCurIndex > 0 Then
			IndexOfPrevIncomplete = vintCurIndex - 1
			
			'fast-forward
			If vblnExamRunning Then
				Do While IndexOfPrevIncomplete > 0 And mAbf(IndexOfPrevIncomplete).mintBox = 100
					IndexOfPrevIncomplete = IndexOfPrevIncomplete - 1
				Loop 
			Else
				Do While IndexOfPrevIncomplete > 0 And mAbf(IndexOfPrevIncomplete).mintMis = 100
					IndexOfPrevIncomplete = IndexOfPrevIncomplete - 1
				Loop 
			End If
		End If
	End Function
	
	''' <summary>
	''' Returns 0 when vintCurIndex is already at or past the last entry, and mintNAbf + 1 when only
	''' complete entries follow it, so callers have to handle both values.
	''' </summary>
	Friend Function IndexOfNextIncomplete(ByVal vblnExamRunning As Boolean, ByVal vintCurIndex As Integer) As Integer
		
		'Return the Index of the next incomplete Abf
		
		IndexOfNextIncomplete = 0
		If vintCurIndex < mintNAbf Then
			IndexOfNextIncomplete = vintCurIndex + 1
			
			'fast-forward
			If vblnExamRunning Then
				Do While IndexOfNextIncomplete <= mintNAbf AndAlso mAbf(IndexOfNextIncomplete).mintBox = 100
					IndexOfNextIncomplete = IndexOfNextIncomplete + 1
				Loop 
			Else
				Do While IndexOfNextIncomplete <= mintNAbf AndAlso mAbf(IndexOfNextIncomplete).mintMis = 100
					IndexOfNextIncomplete = IndexOfNextIncomplete + 1
				Loop 
			End If
		End If
	End Function
	
	''' <summary>
	''' Walks back from the end and returns 0 when every entry is complete or the list is empty.
	''' </summary>
	Friend Function IndexOfLastIncomplete(ByVal vblnExamRunning As Boolean) As Integer
		
		'Return the Index of the last incomplete Abf
		
		IndexOfLastIncomplete = mintNAbf
		
		'fast-forward
		If vblnExamRunning Then
			Do While IndexOfLastIncomplete > 0
				If mAbf(IndexOfLastIncomplete).mintBox <> 100 Then Exit Do
				IndexOfLastIncomplete = IndexOfLastIncomplete - 1
			Loop 
		Else
			Do While IndexOfLastIncomplete > 0 AndAlso mAbf(IndexOfLastIncomplete).mintMis = 100
				IndexOfLastIncomplete = IndexOfLastIncomplete - 1
			Loop 
		End If
		
	End Function
	
	Friend Sub RestoreExamResult()
		
		'Recalc state before exam report
		
		Dim intIAbf As Integer
		
		For intIAbf = 1 To mintNAbf
			mAbf(intIAbf).RestoreExamResult()
		Next 
		
	End Sub
	
	''' <summary>
	''' Flips mintMis to 100 - mintMis, so 30 becomes 70. Tried entries with a positive box are
	''' marked with box 100 and try 1 and are counted; every other entry gets box 0, which
	''' IndexOf...Incomplete then treats as not yet done during the exam.
	''' </summary>
	Friend Function PrepareEvalForTrainingExam() As Integer
		
		'Return count of test entries
		
		Dim intIAbf As Integer
		
		PrepareEvalForTrainingExam = 0
		
		For intIAbf = 1 To mintNAbf
			mAbf(intIAbf).mintMis = (100 - mAbf(intIAbf).mintMis) 'new content by connection
			If mAbf(intIAbf).mintTry > 0 And mAbf(intIAbf).mintBox > 0 Then
				mAbf(intIAbf).mintBox = 100
				mAbf(intIAbf).mintTry = 1
				PrepareEvalForTrainingExam = PrepareEvalForTrainingExam + 1
				
			Else
				mAbf(intIAbf).mintBox = 0
				
			End If
		Next 
		
	End Function
	
	''' <summary>
	''' Only counts the tried entries and changes nothing in them.
	''' </summary>
	Friend Function PrepareEvalForConnectExam() As Integer
		
		'Return count of test entries
		
		Dim intIAbf As Integer
		
		PrepareEvalForConnectExam = 0
		
		For intIAbf = 1 To mintNAbf
			If mAbf(intIAbf).mintTry > 0 Then
				PrepareEvalForConnectExam = PrepareEvalForConnectExam + 1
			End If
		Next 
		
	End Function
	
	Friend Function HasCont(ByVal veintICont As clsAbf.menuCont) As Boolean
		
		Dim intIAbf As Integer
		
		HasCont = False
		For intIAbf = 1 To mintNAbf
			If mAbf(intIAbf).meintCont = veintICont Then
				HasCont = True
				Exit For
			End If
		Next 
		
	End Function
	
	Friend Sub StoreExamResult()
		
		'Stores result of an exam.
		'Only for training exam
		'Formats mintMis and mintBox for showing on screen
		
		Dim intIAbf As Integer
		
		For intIAbf = 1 To mintNAbf
			mAbf(intIAbf).StoreExamResult()
		Next 
		
	End Sub
	
	''' <summary>
	''' Mean of mintBox over the used entries, for example boxes 100, 0 and 50 give 50; an empty
	''' list gives 0 rather than dividing by zero.
	''' </summary>
	Friend Function Progress() As Single
		
		Dim intIAbf As Integer
		Dim intSum As Integer
		
		intSum = 0
		If mintNAbf > 0 Then
			For intIAbf = 1 To mintNAbf
				intSum = intSum + mAbf(intIAbf).mintBox
			Next 
			Progress = intSum / mintNAbf
		Else
			Progress = 0
		End If
		
	End Function
	
	''' <summary>
	''' Load reads the same layout, so the count line has to stay first and the revision ID last.
	''' </summary>
	Friend Sub Save(ByVal swr As System.IO.StreamWriter)
		
		Dim intIAbf As Integer
		
		swr.WriteLine(DataStr(mintNAbf))
		
		For intIAbf = 1 To mintNAbf
			mAbf(intIAbf).Save(swr)
		Next 
		
		swr.WriteLine(DataStr(mlngWikiRevisionID))
		
	End Sub
	
	Friend Sub LoadVT2(ByVal vintNFile As Integer)
		
		'Note: the entries can be sorted
		'the use of intIAbf is guaranteed only after sort
		'never expect intIAbf=sortvalue=VocID=index
		
		Dim intIAbf As Integer
		
		' Uses a legacy numbered file opened by the caller; the count is read before any entries
		' so the array can be grown first.
		Input(vintNFile, mintNAbf)
		If mintNAbf + 10 > mintMAbf Then ReDimAbf(mintNAbf + 10)
		
		For intIAbf = 1 To mintNAbf
			mAbf(intIAbf).LoadVT2(vintNFile)
		Next 
		
		mlngWikiRevisionID = 0
		
	End Sub
	
	Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer)
		
		'Note: the entries can be sorted
		'the use of intIAbf is guaranteed only after sort
		'never expect intIAbf=sortvalue=VocID=index
		
		Dim intIAbf As Integer
		
		' V1 and V2 formats are rejected before anything is read, which leaves the current count
		' and entries as they were.
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase("")
				Exit Sub
				
			Case Else
				mintNAbf = DataInt(srd.ReadLine, 0)
				
		End Select
		
		' Keeps 10 spare slots beyond the loaded count so that later AddNew or Split calls do not
		' resize the array at once.
		If mintNAbf + 10 > mintMAbf Then ReDimAbf(mintNAbf + 10)
		
		For intIAbf = 1 To mintNAbf
			mAbf(intIAbf).Load(veintVersion, srd, vintFileVersion)
		Next 
		
		' Files below version 40025 have no revision line after the entries, so none is read for
		' them.
		If vintFileVersion < 40025 Then
			mlngWikiRevisionID = 0
			
		Else
			mlngWikiRevisionID = DataLng(srd.ReadLine, 0)
			
		End If
	End Sub
	
	''' <summary>
	''' Returns the largest mintISum among the entries, not a sum; it is 0 for an empty list or when
	''' no value is above 0.
	''' </summary>
	Friend ReadOnly Property CountAbfSum() As Integer
		Get
			
			Dim intIAbf As Integer
			
			CountAbfSum = 0
			For intIAbf = 1 To mintNAbf
				If mAbf(intIAbf).mintISum > CountAbfSum Then
					CountAbfSum = mAbf(intIAbf).mintISum
				End If
			Next 
			
		End Get
	End Property
	
	''' <summary>
	''' Counts only entries whose mintTry is exactly 1, while the Prepare methods test mintTry &gt;
	''' 0.
	''' </summary>
	Friend ReadOnly Property CountTried() As Integer
		Get
			
			Dim intIAbf As Integer
			
			CountTried = 0
			For intIAbf = 1 To mintNAbf
				If mAbf(intIAbf).mintTry = 1 Then
					CountTried = CountTried + 1
				End If
			Next 
			
		End Get
	End Property
	
	''' <summary>
	''' vstrFieldSum is a "/"-separated list of column names; only columns of a selection type
	''' (SelRef, SelNum, SelText, SelAttr) are used.
	''' </summary>
	Friend Sub CalcCatMatch(ByVal vVF As clsVF, ByVal vstrFieldSum As String)
		
		'Calculates for every clsAbf a string
		'with the values of all columns of certain category
		
		Dim intNField As Integer
		Dim intIField As Integer
		Dim intIAbf As Integer
		Dim strField() As String = Nothing
		Dim dtbr As System.Data.DataColumn
		Dim aeintFT() As genuFT = Nothing
		Dim dtrVoc As System.Data.DataRow = Nothing
		Dim strFieldName As String
		Dim strCatMatch As String
		
		Try
			'Korrektur 101014
			If mintNAbf < 1 Then Exit Sub
			
			intNField = 0
			' The loop relies on NextStr taking names off the local copy of vstrFieldSum until it
			' is empty.
			Do 
				strFieldName = NextStr(vstrFieldSum, "/")
				If Not String.IsNullOrEmpty(strFieldName) Then
					'check if number of Selection-Field
					'we can not be sure that "NextStr(vstrFieldSum, "/")"
					'contains the column name form "112, 120"
					'It may be changed to 112 (-> IDRefColumn)
					
					For	Each dtbr In vVF.mdtabVoc.Columns
						' A name is replaced by its IDRefColumn form when a column carries that
						' form, so either form of the name matches the column.
						If dtbr.ColumnName = clsVF.IDRefColumn(strFieldName) Then
							strFieldName = clsVF.IDRefColumn(strFieldName)
						End If
						If dtbr.ColumnName = strFieldName Then
							Select Case vVF.GetFieldType(dtbr)
								Case genuFT.SelRef, genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
								Case Else
									Continue For
							End Select
							intNField = intNField + 1
							ReDim Preserve strField(intNField)
							ReDim Preserve aeintFT(intNField)
							strField(intNField) = strFieldName
							aeintFT(intNField) = vVF.GetFieldType(dtbr)
						End If
					Next 
				End If
			Loop Until vstrFieldSum = ""
			
			' With no matching selection column every entry gets an empty match string, so no
			' stale value from an earlier call is left.
			If intNField = 0 Then
				For intIAbf = 1 To mintNAbf
					mAbf(intIAbf).mstrCatMatch = ""
				Next 
				Exit Sub
			End If
			
			For intIAbf = 1 To mintNAbf
				
				' Looks up the vocabulary row by mintVocID through the table's primary key;
				' entries with no row get an empty match string.
				dtrVoc = vVF.mdtabVoc.Rows.Find(mAbf(intIAbf).mintVocID)
				If dtrVoc Is Nothing Then
					mAbf(intIAbf).mstrCatMatch = ""
				Else
					strCatMatch = ""
					For intIField = 1 To intNField
						' Each value is followed by ChrW(0). Text values have their own ChrW(0)
						' replaced by ChrW(1) so the separator stays unambiguous, and numbers are
						' written through DataStr of a Single.
						Select Case aeintFT(intIField)
							Case genuFT.SelRef, genuFT.SelNum
								strCatMatch = strCatMatch & _
								DataStr(ObjSng(dtrVoc.Item(strField(intIField)), 0, 0)) & _
								ChrW(0)
							Case genuFT.SelText, genuFT.SelAttr
								strCatMatch = strCatMatch & _
								SReplace(ObjStr(dtrVoc.Item(strField(intIField)), "", ""), ChrW(0), ChrW(1), False) & _
								ChrW(0)
						End Select
					Next 
					mAbf(intIAbf).mstrCatMatch = strCatMatch
				End If
			Next 
			
		Catch objException As System.Exception
			' Any exception ends the method with no report, so entries handled before the failure
			' keep their new strings and the rest keep their old ones.
			Exit Sub
			
		Finally
			dtrVoc = Nothing
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Swaps references only, so both slots stay filled and no entry is copied.
	''' </summary>
	Friend Sub Swap(ByVal vintAbf1 As Integer, ByVal vintAbf2 As Integer)
		Dim Z As clsAbf
		
		Z = mAbf(vintAbf1)
		mAbf(vintAbf1) = mAbf(vintAbf2)
		mAbf(vintAbf2) = Z
		
	End Sub
	
	''' <summary>
	''' Tried entries get box 100 and add mintTime / 100 clamped to 0..vsngMaxTimePerEntry, for
	''' example mintTime 2500 with a maximum of 20 adds 20 rather than 25; the total is rounded down
	''' by Int.
	''' </summary>
	Friend Function PrepareEvalForView(ByVal vsngMaxTimePerEntry As Single) As Integer
		
		'Return total (estimated) time for search
		
		Dim intIAbf As Integer
		Dim sngTotalTime As Single
		
		sngTotalTime = 0
		
		For intIAbf = 1 To mintNAbf
			If mAbf(intIAbf).mintTry > 0 Then
				mAbf(intIAbf).mintBox = 100
				sngTotalTime = sngTotalTime + MinMaxSng(mAbf(intIAbf).mintTime / 100, 0.0!, vsngMaxTimePerEntry)
				
			Else
				mAbf(intIAbf).mintBox = 0
				
			End If
		Next 
		PrepareEvalForView = Int(sngTotalTime)
	End Function
	
	Friend Sub MixAll()
		
		'Mischt alle
		
		Dim intIAbf As Integer
		Dim intIZuf As Integer
		
		'Mixing
		For intIAbf = 1 To mintNAbf
			intIZuf = RndInt(1, mintNAbf)
			Swap(intIAbf, intIZuf)
		Next 
		
	End Sub
	
	''' <summary>
	''' Orders ascending by mintSortValue for the sort in SortJoinEntries.
	''' </summary>
	Private Class clsCompareBySortValue
		Implements System.Collections.Generic.IComparer(Of clsAbf)
		
		Public Function Compare(ByVal x As clsAbf, ByVal y As clsAbf) As Integer Implements System.Collections.Generic.IComparer(Of clsAbf).Compare
			If x.mintSortValue < y.mintSortValue Then
				Compare = -1
			ElseIf x.mintSortValue > y.mintSortValue Then 
				Compare = 1
			Else
				Compare = 0
			End If
		End Function
	End Class
	
	''' <summary>
	''' Orders ascending by mintVocID for the sort in SortWrdAndPhr.
	''' </summary>
	Private Class clsCompareByVocID
		Implements System.Collections.Generic.IComparer(Of clsAbf)
		
		Public Function Compare(ByVal x As clsAbf, ByVal y As clsAbf) As Integer Implements System.Collections.Generic.IComparer(Of clsAbf).Compare
			If x.mintVocID < y.mintVocID Then
				Compare = -1
			ElseIf x.mintVocID > y.mintVocID Then 
				Compare = 1
			Else
				Compare = 0
			End If
		End Function
	End Class
	
	''' <summary>
	''' Two passes over the list first copy the veintFirstBlock entries and then all others into a
	''' temporary array, so each group keeps its relative order, for example blocks B,A,B,A with A
	''' first become A,A,B,B.
	''' </summary>
	Friend Sub SortSeparateBlocks(ByVal veintFirstBlock As clsAbf.menuBlock)
		
		'Nach Block sortieren
		
		Dim intI As Integer
		Dim intJ As Integer
		Dim intIAbfAdj As Integer
		Dim mAbfAdj() As clsAbf
		
		If mintNAbf <= 1 Then Exit Sub
		
		ReDim mAbfAdj(mintNAbf)
		intIAbfAdj = 0
		
		For intJ = 1 To 2
			For intI = 1 To mintNAbf
				With mAbf(intI)
					Select Case intJ
						Case 1
							If .meintBlock = veintFirstBlock Then
								intIAbfAdj = intIAbfAdj + 1
								
								mAbfAdj(intIAbfAdj) = mAbf(intI)
							End If
						Case 2
							If .meintBlock <> veintFirstBlock Then
								intIAbfAdj = intIAbfAdj + 1
								
								mAbfAdj(intIAbfAdj) = mAbf(intI)
							End If
					End Select
				End With
			Next 
		Next 
		
		For intI = 1 To mintNAbf
			mAbf(intI) = mAbfAdj(intI)
		Next 
		
	End Sub
	
	Friend ReadOnly Property VocIDMax() As Integer
		Get
			
			'VocIDMax() = Max[VocID]
			
			Dim intIAbf As Integer
			
			VocIDMax = 0
			For intIAbf = 1 To mintNAbf
				VocIDMax = MaxInt(VocIDMax, mAbf(intIAbf).mintVocID)
			Next 
			
		End Get
	End Property
	
	
	''' <summary>
	''' Groups entries by VocID at the position where that VocID first appears, with first-block
	''' entries ahead of the others. The key is 2 * the first index of the VocID, plus 1 outside the
	''' first block; for example entries (VocID 7, B), (3, A), (7, A) with A first get keys 3, 4 and
	''' 2 and sort to (7, A), (7, B), (3, A).
	''' </summary>
	Friend Sub SortJoinEntries(ByVal veintFirstBlock As clsAbf.menuBlock)
		Dim ZintIAbf As Integer
		Dim ZintVocID As Integer
		Dim ZintSortValue() As Integer
		Dim Z As clsAbf
		
		If mintNAbf <= 1 Then Exit Sub
		
		'sortieren der Abfs
		
		ReDim ZintSortValue(VocIDMax)
		
		For ZintIAbf = 1 To mintNAbf
			Z = mAbf(ZintIAbf)
			ZintVocID = Z.mintVocID
			If ZintSortValue(ZintVocID) = 0 Then
				ZintSortValue(ZintVocID) = ZintIAbf
				Z.mintSortValue = ZintIAbf * 2
			Else
				Z.mintSortValue = ZintSortValue(ZintVocID) * 2
			End If
			If Z.meintBlock <> veintFirstBlock Then Z.mintSortValue += 1
		Next 
		
		clsSort(Of clsAbf).Sort(mAbf, 1, mintNAbf, New clsCompareBySortValue, Nothing, 0, 100)
		
	End Sub
	
	Friend Sub SortWrdAndPhr(ByVal veintFirstBlock As clsAbf.menuBlock)
		Dim ZintIAbf As Integer
		Dim ZintIAbf2 As Integer
		'UPGRADE_WARNING: Number wurde in kompatiblen Datentyp aktualisiert.
		Dim aintOrderList() As Integer = Nothing
		Dim lngAbf1 As Integer
		Dim lngAbf2 As Integer
		Dim Za1 As clsAbf
		Dim Za2 As clsAbf
		
		If mintNAbf <= 1 Then Exit Sub
		
		' The loop below uses aintOrderList as mAbf indices in VocID order, so entries that share
		' a VocID are next to each other in it.
		clsSort(Of clsAbf).Sort(aintOrderList, 1, mAbf, 1, mintNAbf, New clsCompareByVocID, True, Nothing, 0, 100)
		
		For ZintIAbf = 1 To mintNAbf - 1
			
			ZintIAbf2 = ZintIAbf
			
			' Scans forward from the current position only while the VocID stays the same and
			' stops at the first swap.
			Do While ZintIAbf2 < mintNAbf
				
				ZintIAbf2 = ZintIAbf2 + 1
				
				' The pair is ordered by array index, so lngAbf1 is always the earlier slot.
				If aintOrderList(ZintIAbf) < aintOrderList(ZintIAbf2) Then
					lngAbf1 = aintOrderList(ZintIAbf)
					lngAbf2 = aintOrderList(ZintIAbf2)
					
				Else
					lngAbf1 = aintOrderList(ZintIAbf2)
					lngAbf2 = aintOrderList(ZintIAbf)
					
				End If
				
				Za1 = mAbf(lngAbf1)
				Za2 = mAbf(lngAbf2)
				
				If Za1.mintVocID <> Za2.mintVocID Then
					'kein Wort/Phrase-Pärchen
					Exit Do
				End If
				
				' When the earlier slot is outside the first block and the later slot is inside
				' it, their slots are exchanged; aintOrderList still points to the same two slots,
				' which now hold swapped entries with the same VocID.
				If (Za1.meintBlock = veintFirstBlock) = False And _
				Za2.meintBlock = veintFirstBlock Then 
					mAbf(lngAbf1) = Za2
					mAbf(lngAbf2) = Za1
					Exit Do
				End If
				
			Loop 
		Next 
		
	End Sub
End Class
