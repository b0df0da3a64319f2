''' <summary>
''' Holds an error message and a text selection, and the constructor stores the start two positions
''' lower than the value it is given.
''' </summary>
Friend Class clsTextExportError
    Friend mstrMsg As String
    Friend mintSelStart As Integer
    Friend mintSelLength As Integer
    Friend Sub New(ByVal vstrMsg As String, ByVal vintSelStart As Integer, ByVal vintSelLength As Integer)
        mstrMsg = vstrMsg
        mintSelStart = vintSelStart - 2
        mintSelLength = vintSelLength
    End Sub
End Class
