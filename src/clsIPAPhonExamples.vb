''' <summary>
''' Stores example words for phonetic symbols in a 1-based grid that fills column by column, and
''' gives each entry a screen rectangle for point tests. Add puts each new entry in the next row of
''' the current column, then moves to row 1 of the next column once the rows are used up. Example
''' reads an entry back with bounds checking. Each entry is a clsIPAPhonExample holding the symbol,
''' a key character and the example word, plus a rectangle that SetPosition sets and Contains tests.
''' </summary>
Friend Class clsIPAPhonExamples

    ' Verwaltet die Beispielwörter für IPA-Symbole in Zeilen und Spalten
    Dim meintLang As clsIPA.menuLang
    Dim mintRows As Integer
    Dim mintCols As Integer
    Dim mExampleOfRowAndCol(,) As clsIPAPhonExample

    ''' <summary>
    ''' The column starts at 1 and the row at 0, so the first Add lands on row 1, column 1.
    ''' </summary>
    Dim mintInitCol As Integer
    Dim mintInitRow As Integer

    Friend Sub New(ByVal veintLang As clsIPA.menuLang, ByVal vintRows As Integer, ByVal vintCols As Integer)
        meintLang = veintLang
        mintRows = vintRows
        mintCols = vintCols
        ' ReDim takes upper bounds, so indices run from 0 to the counts. Index 0 is never filled.
        ReDim mExampleOfRowAndCol(mintRows, mintCols)

        mintInitCol = 1
        mintInitRow = 0
    End Sub


    Friend Sub Add(ByVal vstrPhon As String, ByVal vstrExample As String)

        ' With 3 rows, the fourth Add wraps to row 1 of column 2.
        mintInitRow = mintInitRow + 1
        If (mintInitRow > mintRows) Then
            mintInitRow = 1
            mintInitCol = mintInitCol + 1
            If (mintInitCol > mintCols) Then

            End If
        End If

        ' CChar keeps only the first character of the converted symbol.
        Dim chrKey As Char = CChar(clsIPA.LSPhoneticOfIPA(vstrPhon, True, False))
        mExampleOfRowAndCol(mintInitRow, mintInitCol) = New clsIPAPhonExample(vstrPhon, chrKey, vstrExample)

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

    Friend ReadOnly Property Lang() As clsIPA.menuLang
        Get
            Return meintLang
        End Get
    End Property


    Friend Function Example(ByVal vintRow As Integer, ByVal vintCol As Integer) As clsIPAPhonExample
        ' Row or column 0, or beyond the counts, gives Nothing, and so does an unfilled position.
        If vintRow <= 0 Or vintRow > mintRows Or vintCol <= 0 Or vintCol > mintCols Then Return Nothing
        Return mExampleOfRowAndCol(vintRow, vintCol)
    End Function


End Class

Friend Class clsIPAPhonExample
    Dim mstrPhon As String
    Dim mchrKey As Char
    Dim mstrExample As String

    Dim mintXMin As Integer
    Dim mintXMax As Integer
    Dim mintYMin As Integer
    Dim mintYMax As Integer


    Friend Sub New(ByVal vstrPhon As String, ByVal vchrKey As Char, ByVal vstrExample As String)
        mstrPhon = vstrPhon
        mchrKey = vchrKey
        mstrExample = vstrExample
    End Sub

    Friend Sub SetPosition(ByVal vintXMin As Integer, ByVal vintXMax As Integer, ByVal vintYMin As Integer, ByVal vintYMax As Integer)
        mintXMin = vintXMin
        mintXMax = vintXMax
        mintYMin = vintYMin
        mintYMax = vintYMax
    End Sub

    Friend Function Contains(ByVal vintX As Integer, ByVal vintY As Integer) As Boolean
        ' Both edges count as inside, so the bounds are inclusive.
        Contains = vintX >= mintXMin And vintX <= mintXMax And vintY >= mintYMin And vintY <= mintYMax
        Return Contains
    End Function

    Friend ReadOnly Property Phon() As String
        Get
            Return mstrPhon
        End Get
    End Property

    Friend ReadOnly Property Example() As String
        Get
            Return mstrExample
        End Get
    End Property


End Class
