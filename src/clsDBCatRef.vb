''' <summary>
''' Holds a row index paired with its text, both set by the constructor.
''' </summary>
Friend Class clsDBCatRef

    Friend mintRowIndex As Integer
    Friend mstrText As String

    Friend Sub New(ByVal vintRowIndex As Integer, ByVal vstrText As String)
        mintRowIndex = vintRowIndex
        mstrText = vstrText
    End Sub
End Class
