''' <summary>
''' Parses a slash-separated list of phon=example pairs into a fixed grid of clsHAPIPhonExample
''' objects with a set number of rows and columns, indexed from 1. The grid is filled column by
''' column in the constructor, and it is then only read. Example returns Nothing for any position
''' outside the grid.
''' </summary>
Friend Class clsHAPIPhonExamples

    Private meintLang As clsHAPI.menuLang
    Private mintRows As Integer
    Private mintCols As Integer
    Private mExampleOfRowAndCol(,) As clsHAPIPhonExample

    Friend Sub New(ByVal veintLang As clsHAPI.menuLang, ByVal vintRows As Integer, ByVal vintCols As Integer, ByVal vstrText As String)

        Dim lintCol As Integer
        Dim lintPosMin As Integer
        Dim lintRow As Integer
        Dim lstrPair As String
        Dim lstrPhon As String
        Dim lstrExample As String

        meintLang = veintLang
        mintRows = vintRows
        mintCols = vintCols

        ' The array runs 0..rows by 0..cols. Row 0 and column 0 are never filled, and Example
        ' rejects them.
        ReDim mExampleOfRowAndCol(mintRows, mintCols)

        ' Column-major order: with 2 rows and 2 columns, the first pair goes to row 1 col 1, the
        ' second to row 2 col 1, and the third to row 1 col 2.
        For lintCol = 1 To mintCols
            For lintRow = 1 To mintRows
                lstrPair = NextStr(vstrText, "/")
                lintPosMin = InStr(lstrPair, "=")
                ' A pair without "=" becomes the phoneme, with an empty example; e.g. "a" gives
                ' phon "a" and example "", while "a=ah" gives "a" and "ah".
                If lintPosMin = 0 Then lintPosMin = Len(lstrPair) + 1
                lstrPhon = Left(lstrPair, lintPosMin - 1)
                lstrExample = Mid(lstrPair, lintPosMin + "=".Length)
                mExampleOfRowAndCol(lintRow, lintCol) = New clsHAPIPhonExample(lstrPhon, lstrExample)
            Next lintRow
        Next lintCol

    End Sub

    Friend ReadOnly Property RowCount() As Integer
        Get
            Return mintRows
        End Get
    End Property

    Friend ReadOnly Property ColCount() As Integer
        Get
            Return mintCols
        End Get
    End Property

    Friend ReadOnly Property Lang() As clsHAPI.menuLang
        Get
            Return meintLang
        End Get
    End Property

    Friend Function Example(ByVal vintRow As Integer, ByVal vintCol As Integer) As clsHAPIPhonExample
        If vintRow <= 0 Or vintRow > mintRows Or vintCol <= 0 Or vintCol > mintCols Then
            Return Nothing
        Else
            Return mExampleOfRowAndCol(vintRow, vintCol)
        End If
    End Function

End Class
