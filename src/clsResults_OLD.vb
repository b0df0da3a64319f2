''' <summary>
''' Keeps per-vocabulary-ID learning results in a 1-based array of clsResult_OLD records and stores
''' them in a binary file. mintNResult counts the IDs in use and mintMResult the allocated records,
''' and ReDimResult raises both. Indexed getters grow the array on demand, while setters accept only
''' IDs within the used count. LoadOrCreate either loads an existing file or builds a cleared set
''' sized to the largest ID and saves it, and Save writes only once mblnActive is true.
''' </summary>
Friend Class clsResults_OLD
	Friend mblnActive As Boolean
	Private mResult() As clsResult_OLD
	Private mintNResult As Integer
	Private mintMResult As Integer
	
	Friend Function Result(ByVal vintVocID As Integer) As clsResult_OLD
		' IDs outside 1..mintMResult return Nothing rather than throwing; slots between the used
		' count and the capacity are still returned.
		If vintVocID <= 0 Or vintVocID > mintMResult Then
			Result = Nothing
		Else
			Result = mResult(vintVocID)
		End If
	End Function
	
	Default Friend Property bytFilter(ByVal vintVocID As Integer) As Byte
        Get
            ' Reading an ID beyond capacity grows the array and raises the used count to that ID,
            ' so this getter can change state.
            If vintVocID > mintMResult Then ReDimResult(vintVocID)
            Return mResult(vintVocID).mbytFilter
        End Get
        Set(ByVal Value As Byte)
            ' Setters never grow the array; writing to an ID above the used count reports an
            ' unexpected case and drops the value.
            If vintVocID > mintNResult Then
                UnexpectedCase("")
            Else
                mResult(vintVocID).mbytFilter = Value
            End If
        End Set
    End Property

    Friend Property bytBook(ByVal vintVocID As Integer) As Byte
        Get
            If vintVocID > mintMResult Then ReDimResult(vintVocID)
            Return mResult(vintVocID).mbytBook
        End Get
        Set(ByVal Value As Byte)
            If vintVocID > mintNResult Then
                UnexpectedCase("")
            Else
                mResult(vintVocID).mbytBook = Value
            End If
        End Set
    End Property

    Friend Property intSort(ByVal vintVocID As Integer) As Integer
        Get
            If vintVocID > mintMResult Then ReDimResult(vintVocID)
            Return mResult(vintVocID).mintSort
        End Get
        Set(ByVal Value As Integer)
            If vintVocID > mintNResult Then
                UnexpectedCase("")
            Else
                mResult(vintVocID).mintSort = Value
            End If
        End Set
    End Property

    Friend Property sngFirstLearned(ByVal vintVocID As Integer) As Single
        Get
            If vintVocID > mintMResult Then ReDimResult(vintVocID)
            Return mResult(vintVocID).msngFirstLearned
        End Get
        Set(ByVal Value As Single)
            If vintVocID > mintNResult Then
                UnexpectedCase("")
            Else
                mResult(vintVocID).msngFirstLearned = Value
            End If
        End Set
    End Property

    Friend Property sngLastLearned(ByVal vintVocID As Integer) As Single
        Get
            If vintVocID > mintMResult Then ReDimResult(vintVocID)
            Return mResult(vintVocID).msngLastLearned
        End Get
        Set(ByVal Value As Single)
            If vintVocID > mintNResult Then
                UnexpectedCase("")
            Else
                mResult(vintVocID).msngLastLearned = Value
            End If
        End Set
    End Property

    Friend Property bytValue(ByVal vintVocID As Integer) As Byte
        Get
            If vintVocID > mintMResult Then ReDimResult(vintVocID)
            Return mResult(vintVocID).mbytValue
        End Get
        Set(ByVal Value As Byte)
            If vintVocID > mintNResult Then
                UnexpectedCase("")
            Else
                mResult(vintVocID).mbytValue = Value
            End If
        End Set
    End Property

    Friend Property shoUnits(ByVal vintVocID As Integer) As Short
        Get
            If vintVocID > mintMResult Then ReDimResult(vintVocID)
            Return mResult(vintVocID).mshoUnits
        End Get
        Set(ByVal Value As Short)
            If vintVocID > mintNResult Then
                UnexpectedCase("")
            Else
                mResult(vintVocID).mshoUnits = Value
            End If
        End Set
    End Property

    Friend Property bytWeightAvg(ByVal vintVocID As Integer) As Byte
        Get
            If vintVocID > mintMResult Then ReDimResult(vintVocID)
            Return mResult(vintVocID).mbytWeightAvg
        End Get
        Set(ByVal Value As Byte)
            If vintVocID > mintNResult Then
                UnexpectedCase("")
            Else
                mResult(vintVocID).mbytWeightAvg = Value
            End If
        End Set
    End Property

    Friend Property bytTutBox(ByVal vintVocID As Integer) As Byte
        Get
            If vintVocID > mintMResult Then ReDimResult(vintVocID)
            Return mResult(vintVocID).mbytTutBox
        End Get
        Set(ByVal Value As Byte)
            If vintVocID > mintNResult Then
                UnexpectedCase("")
            Else
                mResult(vintVocID).mbytTutBox = Value
            End If
        End Set
    End Property

    Friend Property intTutPos(ByVal vintVocID As Integer) As Integer
        Get
            If vintVocID > mintMResult Then ReDimResult(vintVocID)
            Return mResult(vintVocID).mintTutPos
        End Get
        Set(ByVal Value As Integer)
            If vintVocID > mintNResult Then
                UnexpectedCase("")
            Else
                mResult(vintVocID).mintTutPos = Value
            End If
        End Set
    End Property

    Friend Property sngTutNextDate(ByVal vintVocID As Integer) As Single
        Get
            If vintVocID > mintMResult Then ReDimResult(vintVocID)
            Return mResult(vintVocID).msngTutNextDate
        End Get
        Set(ByVal Value As Single)
            If vintVocID > mintNResult Then
                UnexpectedCase("")
            Else
                mResult(vintVocID).msngTutNextDate = Value
            End If
        End Set
    End Property

    Friend ReadOnly Property intFilterCount() As Integer
        Get
            Dim i As Integer

            intFilterCount = 0
            For i = 1 To mintNResult
                ' mbytFilter is a Byte tested as a Boolean, so any non-zero value counts as
                ' filtered.
                If mResult(i).mbytFilter Then intFilterCount += 1
            Next
        End Get
    End Property

    Friend Property intNResult() As Integer
        Get
            intNResult = mintNResult
        End Get
        Set(ByVal Value As Integer)
            ' Only the count changes here, not the array, and the indexed setters index the array
            ' up to this count.
            mintNResult = Value
        End Set
    End Property

    Friend ReadOnly Property intMResult() As Integer
        Get
            intMResult = mintMResult
        End Get
    End Property

    Private Sub Clear(ByVal vblnTutPosNew As Boolean)
		Dim i As Integer
		
		' Clear, ClearTrainResults and ClearFilter walk the whole capacity, not just the used
		' count.
		For i = 1 To mintMResult
			mResult(i).Clear(vblnTutPosNew)
		Next 
	End Sub
	
	Friend Sub Dispose()
		mResult = Nothing
	End Sub
	
	Friend Sub ClearTrainResults()
		Dim i As Integer
		
		For i = 1 To mintMResult
			mResult(i).ClearTrainResults()
		Next 
	End Sub
	
	''' <summary>
	''' Grows only and never shrinks: new slots get fresh records, then slots from the old used
	''' count up to the capacity are cleared with a new tutor position. Example: with capacity 10
	''' and 4 used, ReDimResult(15) adds records 11..15, clears 5..15 and sets the used count to 15.
	''' From the same start, ReDimResult(8) clears 5..10 and sets the used count to 8.
	''' </summary>
	Friend Sub ReDimResult(ByVal vintNewDim As Integer)
		Dim i As Integer
		
		If mintMResult < vintNewDim Then
			ReDim Preserve mResult(vintNewDim)
			For i = mintMResult + 1 To vintNewDim
				mResult(i) = New clsResult_OLD
			Next 
			mintMResult = vintNewDim
		End If
		
		If mintNResult < vintNewDim Then
			For i = mintNResult + 1 To mintMResult
				mResult(i).Clear(True)
			Next 
			mintNResult = vintNewDim
		End If
	End Sub
	
	Friend Sub ClearFilter()
		Dim i As Integer
		
		For i = 1 To mintMResult
			' Assigning False to the Byte field stores 0.
			mResult(i).mbytFilter = False
		Next 
	End Sub
	
	Friend Sub LoadOrCreate(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, ByVal vintVocIDMax As Integer)
		Dim blnCreateNew As Boolean
		Dim blnSave As Boolean
		
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase("")
				Exit Sub
			Case Else
				' The count is reset first, so when no file is loaded a fully cleared set of
				' vintVocIDMax records is built.
				mintNResult = 0
				blnCreateNew = True
				blnSave = False
				If String.IsNullOrEmpty(vstrPathFile) = False Then
					If FileExists(vstrPathFile) Then
						' A failed load leaves the set inactive and skips saving, so the file is
						' not rewritten.
						If Load(veintVersion, vstrPathFile, vintVocIDMax) <> 0 Then
							mblnActive = False
							Exit Sub
						End If
						blnCreateNew = False
					End If
				End If
				
				If blnCreateNew Then
					ReDimResult(vintVocIDMax)
					mintNResult = vintVocIDMax
					' Clear(False) resets every allocated record again, this time without a new
					' tutor position.
					Clear(False)
					blnSave = True
				ElseIf vintVocIDMax > mintNResult Then 
					Dim i As Integer
					' Records past the loaded count are cleared with a new tutor position before
					' they are counted as used.
					For i = mintNResult + 1 To vintVocIDMax
						mResult(i).Clear(True)
					Next 
					mintNResult = vintVocIDMax
				ElseIf vintVocIDMax < mintNResult Then 
				End If
				
				mblnActive = True
				
				If blnSave Then
					' Only a newly created set is saved here; a loaded set is left as read.
					Save(vstrPathFile, Nothing)
				End If
		End Select
	End Sub
	
	Friend Function LoadVT2(ByVal vstrPathFile As String, Optional ByVal vintIVocIDMax As Integer = 0) As Integer
        Dim lngFileSize As Long
        Dim bytBuffer() As Byte
        Dim intBuffer As Integer
        Dim stm As IO.FileStream = Nothing
        Dim rdr As IO.BinaryReader = Nothing

		Try
			lngFileSize = SecureFileSize(vstrPathFile)
			' Capacity is estimated at one record per 12 bytes of file, or the given minimum if
			' that is larger; CInt rounds the quotient.
			ReDimResult(MaxInt(CInt(lngFileSize / 12), vintIVocIDMax))
            stm = New IO.FileStream(vstrPathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
			rdr = New IO.BinaryReader(stm, gencBINARY_READER)
				
			mintNResult = 0
			' A PeekChar result of -1 means end of stream, so an empty file leaves zero results
			' but still marks the set active.
			If rdr.PeekChar <> - 1 Then 
				' A 12-byte header block is consumed before the records, and its first two bytes
				' are combined little-endian into intBuffer.
				bytBuffer = rdr.ReadBytes(12)
				intBuffer = bytBuffer(1) * 256 + bytBuffer(0)
				While rdr.PeekChar <> - 1
					mintNResult = mintNResult + 1
					' Each record reads itself from the reader, and the number of records read
					' until the stream ends becomes mintNResult.
					mResult(mintNResult).LoadVT2(rdr, mintNResult)
				End While
			End If
			
			mblnActive = True
			
			LoadVT2 = 0
			
		Catch exc As Exception
			
			' Errors are not reported here; the caller only sees -1.
			LoadVT2 = - 1
			
		Finally
			SecureClose(rdr, stm)
			
		End Try
	End Function
	Friend Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, ByVal vintIVocIDMax As Integer) As Integer
		Dim stm As IO.FileStream
        Dim rdr As IO.BinaryReader
		
		Load = - 1
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase("")
				Exit Function
			Case Else
				stm = Nothing
				rdr = Nothing
				Try
					
					stm = New IO.FileStream(vstrPathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    rdr = New IO.BinaryReader(stm)
					
                    ' The header is three Int32 values: the format version, the data version
                    ' handed to each record, and the record count, matching what Save writes.
                    Dim intVersion As Integer = rdr.ReadInt32
                    Dim intVersionData As Integer = rdr.ReadInt32

                    ' A file of a newer format is reported and the records are cleared, with -1
                    ' returned.
                    If 40050 < intVersion Then
                        VersionError(vstrPathFile, intVersion)
                        Clear(True)
                        Exit Function
                    End If
                    Dim intCount As Integer = rdr.ReadInt32
                    mintNResult = intCount
                    ' Sizing to at least vintIVocIDMax also raises the used count to that size and
                    ' clears the records beyond those in the file.
                    ReDimResult(MaxInt(mintNResult, vintIVocIDMax))

                    For i As Integer = 1 To intCount
                        mResult(i).Load(veintVersion, rdr, intVersionData)
                    Next

                    mblnActive = True
                    ' 0 is returned only after every record is read; on an exception the error is
                    ' reported and -1 remains.
                    Load = 0

                Catch exc As Exception

                    ErrorMsg(genuErrorLevel.High, exc, vstrPathFile)

                Finally
                    SecureClose(rdr, stm)

                End Try
		End Select
	End Function
	Friend Sub Save(ByVal vstrPathFile As String, ByVal vVF As clsVF)
        Dim stm As IO.FileStream = Nothing
        Dim wtr As IO.BinaryWriter = Nothing
        Dim SecSave As clsSecureSave = Nothing

        ' An empty path saves nothing, and an inactive set is reported and not written.
        If String.IsNullOrEmpty(vstrPathFile) Then Exit Sub

        If mblnActive = False Then
            UnexpectedCase("")
            Exit Sub
        End If

        ' Data goes to clsSecureSave's SavePathFile rather than straight to vstrPathFile.
        ' Exceptions are handed to SecSave, and FinishAndDispose runs after the streams are
        ' closed.
        SecSave = New clsSecureSave(vstrPathFile)

        Try
            stm = New IO.FileStream(SecSave.SavePathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            wtr = New IO.BinaryWriter(stm)

            ' Writes 30011 as the format version and 40050 as the data version, then the count;
            ' Load reads back the same three Int32 values.
            wtr.Write(30011)
            wtr.Write(40050)
            wtr.Write(mintNResult)

            For i As Integer = 1 To mintNResult
                mResult(i).Save(wtr)
            Next

        Catch exc As Exception

            SecSave.Exception(exc)

        Finally
            SecureClose(wtr, stm)

        End Try


        SecSave.FinishAndDispose(False)
    End Sub
End Class
