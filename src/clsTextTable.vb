' Parses text of CRLF-separated lines with tab-separated cells into a table and writes it back in
' the same format. clsTextTable splits the lines, optionally makes the first one a header, and
' passes each remaining line to Add, which builds a clsTextTableRow. When there is a header, its
' cell count fixes every row's width. Rows are stored from index 1 upward, with mintNRow as the
' count, so every loop runs 1 To mintNRow. Column edits go to the header and then to each row.
#Region "Imports"
Imports System.Text
#End Region

Friend Class clsTextTable
#Region "Member"
	Friend mHeader As clsTextTableRow
	''' <summary>
	''' Slot 0 is never used. Rows occupy 1..mintNRow, and after growth the array can be longer than
	''' the count.
	''' </summary>
	Friend mRow() As clsTextTableRow = New clsTextTableRow(0) {}
	Friend mintNRow As Integer = 0
	Private mblnValid As Boolean = True
#End Region
	Friend Sub New()
		
	End Sub
	Friend Sub New(ByVal vstrText As String, ByVal vblnContainsHeader As Boolean)
		Dim srow() As String = Split(vstrText, vbCrLf)
		Dim ic As Integer
		Dim i As Integer
		
		If srow Is Nothing OrElse srow.Length = 0 Then
			MsgBoxWithProgramTitle(Ty("Die Tabelle ist leer!§09692§"), MsgBoxStyle.OkOnly)
			Exit Sub
		End If
		
		If vblnContainsHeader Then
			mHeader = New clsTextTableRow(srow(0), -1)
			ic = 1
			' The header is invalid only when the first line is empty.
			mblnValid = mHeader.IsValid
			If Not mblnValid Then
				UnexpectedCase("")
				Exit Sub
			End If
		Else
			mHeader = Nothing
			ic = 0
			mblnValid = True
		End If
		
		' Rejected lines are skipped and only non-empty ones are reported. Split on empty text, or
		' on text with a trailing CRLF, yields an empty last line that is dropped silently.
		For i = ic To srow.Length - 1
			If Not Add(srow(i)) Then
				If Not String.IsNullOrEmpty(srow(i)) Then
					MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}}: die Zeile '~1' entspricht nicht dem erwarteten Aufbau!§09693§"), New String() {srow(i)}), MsgBoxStyle.OkOnly)
				End If
			End If
		Next i
	End Sub
	Friend Function Add(ByVal vstrRow As String) As Boolean
		Dim r1 As clsTextTableRow
		
		' Without a header, -1 lets each row keep as many cells as its line splits into, so row
		' widths may differ.
		If mHeader Is Nothing Then
			r1 = New clsTextTableRow(vstrRow, -1)
		Else
			r1 = New clsTextTableRow(vstrRow, mHeader.CellCount)
		End If
		
		If Not r1.IsValid Then Return False
		
		' The count is raised before storing, so the array grows once it is full. Starting at
		' length 1, the first Add gives ReDim mRow(2), which is length 3. The third Add gives
		' CInt(4.5) = 4, which is length 5.
		mintNRow = mintNRow + 1
		If mintNRow >= mRow.Length Then
			ReDim Preserve mRow(CInt(mintNRow * 1.5))
		End If
		mRow(mintNRow) = r1
		Return True
	End Function
	Friend ReadOnly Property IsValid() As Boolean
		Get
			Return mblnValid
		End Get
	End Property
	Friend Function ToText() As String
		Dim str1 As StringBuilder = New StringBuilder
		Dim i As Integer

		If mHeader IsNot Nothing Then
			str1.Append(mHeader.ToText(True))
		End If

		' Each row's text ends in CRLF, so the output ends with one.
		For i = 1 To mintNRow
			str1.Append(mRow(i).ToText(False))
		Next i

		Return str1.ToString
	End Function
	''' <summary>
	''' Returns -1 without a header, because rows may then differ in width. ColumnCountMax gives the
	''' widest row instead.
	''' </summary>
	Friend ReadOnly Property CellCount() As Integer
		Get
			If mHeader Is Nothing Then
				Return -1
			End If
			Return mHeader.CellCount
		End Get
	End Property
	Friend ReadOnly Property RowCount() As Integer
		Get
			Return mintNRow
		End Get
	End Property
	Friend Sub InsertColumn(ByVal vintNewColumn As Integer, Optional ByVal vstrDefaultValue As String = "")
		
		If mHeader IsNot Nothing Then
			mHeader.InsertColumn(vintNewColumn, vstrDefaultValue)
		End If
		
		For i As Integer = 1 To mintNRow
			mRow(i).InsertColumn(vintNewColumn, vstrDefaultValue)
		Next i
	End Sub
	Friend Sub MoveColumn(ByVal vintSourceColumn As Integer, ByVal vintDestColumn As Integer, Optional ByVal vstrNewSourceValue As String = "")
		If mHeader IsNot Nothing Then
			mHeader.MoveCell(vintSourceColumn, vintDestColumn, vstrNewSourceValue)
		End If
		
		For i As Integer = 1 To mintNRow
			mRow(i).MoveCell(vintSourceColumn, vintDestColumn, vstrNewSourceValue)
		Next i
	End Sub
	
	''' <summary>
	''' Ignores the header and returns 0 when there are no rows.
	''' </summary>
	Friend ReadOnly Property ColumnCountMax() As Integer
		Get
			Dim m As Integer
			For i As Integer = 1 To mintNRow
				m = MaxInt(m, mRow(i).CellCount)
			Next i
			Return m
		End Get
	End Property
	
End Class
Friend Class clsTextTableRow
	Implements ISortedArrayItem(Of String)

#Region "Member"

	#Region "ISortedArrayItem"
	#Region "save/load"

	''' <summary>
	''' Rows are not persisted. Each Save and Load overload only calls UnexpectedCase.
	''' </summary>
	Private Sub Save(ByVal bwr As System.IO.BinaryWriter) Implements ISortedArrayItem(Of String).Save
		UnexpectedCase("")
	End Sub
	Private Sub Load(ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
		UnexpectedCase("")
	End Sub
	Private Sub Save(ByVal swr As System.IO.StreamWriter) Implements ISortedArrayItem(Of String).Save
		UnexpectedCase("")
	End Sub
	Private Sub Load(ByVal brd As System.IO.BinaryReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
		UnexpectedCase("")
	End Sub
	#End Region
	Public Property SortValue() As String Implements ISortedArrayItem(Of String).SortValue
		Get
			Return ToString()
		End Get
		Set(ByVal value As String)
			UnexpectedCase("")
		End Set
	End Property
	#End Region

	Friend mstrCell() As String
	''' <summary>
	''' Selects the cell that ToString, and so SortValue, returns. It starts at 0 and InsertColumn
	''' shifts it.
	''' </summary>
	Friend mintToStringCell As Integer

	Private mblnIsValid As Boolean

#End Region
	Public Sub New()
	End Sub
	''' <summary>
	''' With header count 2, "a&lt;tab&gt;b&lt;tab&gt;c" keeps a,b. With 4, it becomes a,b,c,"". A
	''' Nothing or empty line leaves mstrCell Nothing and the row invalid.
	''' </summary>
	Friend Sub New(ByVal vstrRow As String, Optional ByVal vintHeaderCellCount As Integer = -1)
		If String.IsNullOrEmpty(vstrRow) Then
			mblnIsValid = False
			Exit Sub
		End If
		
		Dim ic As Integer
		
		Dim ss() As String = Split(vstrRow, vbTab)
		If ss Is Nothing OrElse ss.Length = 0 Then
			mblnIsValid = False
			Exit Sub
		End If
		
		If vintHeaderCellCount < 0 Then
			vintHeaderCellCount = ss.Length
		End If
		
		ReDim mstrCell(vintHeaderCellCount - 1)
		For ic = 0 To vintHeaderCellCount - 1
			If ic < ss.Length Then
				mstrCell(ic) = ss(ic)
			Else
				mstrCell(ic) = ""
			End If
		Next ic
		
		mblnIsValid = True
	End Sub
	Public Overrides Function ToString() As String
		Return Cell(mintToStringCell)
	End Function
	Friend ReadOnly Property IsValid() As Boolean
		Get
			Return mblnIsValid
		End Get
	End Property
	Friend Function ToText(ByVal vblnIsHeader As Boolean) As String
		Dim ic As Integer
		Dim str1 As StringBuilder = New StringBuilder
		
		For ic = 0 To mstrCell.Length - 1
			If ic > 0 Then
				str1.Append(ControlChars.Tab)
			End If
			str1.Append(mstrCell(ic))
		Next ic
		str1.Append(vbCrLf)
		
		Return str1.ToString
	End Function
	Friend ReadOnly Property CellCount() As Integer
		Get
			If mstrCell Is Nothing Then Return 0
			Return mstrCell.Length
		End Get
	End Property
	Friend Function Cell(ByVal vintIndex As Integer) As String
		' Also out of range when mstrCell is Nothing, since CellCount is then 0.
		If vintIndex < 0 Or vintIndex >= CellCount Then
			UnexpectedCase("")
			Return Nothing
		Else
			Return mstrCell(vintIndex)
		End If
	End Function
	
	#Region "CellIndex"
	''' <summary>
	''' Returns the first matching index, or -1 if none. The default Text comparison ignores case.
	''' </summary>
	Friend Function CellIndex(ByVal vstrText As String, Optional ByVal vcmp As CompareMethod = CompareMethod.Text) As Integer
		Dim i As Integer
		Dim iRes As Integer = -1
		
		For i = 0 To CellCount - 1
			If StrComp(mstrCell(i), vstrText, vcmp) = 0 Then
				iRes = i
				Exit For
			End If
		Next i
		Return iRes
	End Function
	#End Region
	
	#Region "InsertColumn, MoveColumn"
	Friend Sub InsertColumn(ByVal vintNewColumn As Integer, Optional ByVal vstrDefaultValue As String = "")
		' Cells a,b,c with an insert at 1 give ReDim(3), then a shift to a,b,b,c, then a,X,b,c. An
		' index past the end grows the array to that index and leaves the gap cells Nothing.
		ReDim Preserve mstrCell(MaxInt(mstrCell.Length, vintNewColumn))
		For i As Integer = mstrCell.Length - 1 To vintNewColumn + 1 Step -1
			mstrCell(i) = mstrCell(i - 1)
		Next i
		mstrCell(vintNewColumn) = vstrDefaultValue

		' Keeps the sort cell pointing at the same data after the shift.
		If mintToStringCell >= vintNewColumn Then mintToStringCell += 1
	End Sub
	''' <summary>
	''' Copies the source cell over the destination cell and then resets the source; the
	''' destination's old value is lost. If either index is past the end, the array grows to cover
	''' it first.
	''' </summary>
	Friend Sub MoveCell(ByVal vintSourceColumn As Integer, ByVal vintDestColumn As Integer, Optional ByVal vstrNewSourceValue As String = "")
		If vintSourceColumn >= mstrCell.Length Or vintDestColumn >= mstrCell.Length Then
			ReDim Preserve mstrCell(MaxInt(vintSourceColumn, vintDestColumn, mstrCell.Length - 1))
		End If
		mstrCell(vintDestColumn) = mstrCell(vintSourceColumn)
		mstrCell(vintSourceColumn) = vstrNewSourceValue
	End Sub
	#End Region

End Class
