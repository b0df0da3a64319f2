''' <summary>
''' Pairs a prefix string with the text file field it goes before; the constructor sets both.
''' </summary>
Friend Class clsTextExportElem
    Friend mstrPrefix As String
    Friend mField As clsTextFileField
    Friend Sub New(ByVal vstrPrefix As String, ByVal vField As clsTextFileField)
        mstrPrefix = vstrPrefix
        mField = vField
    End Sub
End Class
