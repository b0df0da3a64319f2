Namespace BreakOut
''' <summary>
''' A field cell (column, row) or a step between cells, used to walk the field cell by cell.
''' </summary>
Friend Class clsVectorInt
    Friend mintX As Integer
    Friend mintY As Integer

    Friend Sub New(ByVal vintX As Integer, ByVal vintY As Integer)
        mintX = vintX
        mintY = vintY
    End Sub

    Friend Sub New(ByVal vVector As clsVectorInt)
        mintX = vVector.mintX
        mintY = vVector.mintY
    End Sub

    ''' <summary>
    ''' The opposite step, as a new vector.
    ''' </summary>
    Friend ReadOnly Property Inversion() As clsVectorInt
        Get
            Return New clsVectorInt(-mintX, -mintY)
        End Get
    End Property

    Friend Sub Move(ByVal vStep As clsVectorInt)
        mintX = mintX + vStep.mintX
        mintY = mintY + vStep.mintY
    End Sub

    ''' <summary>
    ''' True when the cell lies outside a field of vintSizeX columns and vintSizeY rows.
    ''' </summary>
    Friend Function IsOutside(ByVal vintSizeX As Integer, ByVal vintSizeY As Integer) As Boolean
        Return mintX < 0 Or mintY < 0 Or mintX >= vintSizeX Or mintY >= vintSizeY
    End Function

    Friend Function IsEqual(ByVal vVector As clsVectorInt) As Boolean
        Return mintX = vVector.mintX And mintY = vVector.mintY
    End Function

End Class
End Namespace
