''' <summary>
''' Holds one attribute of a parsed tag: its name is lowercased on creation, and its value is kept
''' exactly as given and written back inside double quotes.
''' </summary>
Friend Class clsXMLAttribute

    Friend mstrName As String
    Friend mstrValue As String

    Friend Sub New(vstrName As String, vstrValue As String)
        mstrName = LCase(vstrName)
        mstrValue = vstrValue
    End Sub

    Friend Sub Save(ByVal vswrNN As System.IO.StreamWriter)
        vswrNN.Write(" " & mstrName & "=""" & mstrValue & """")
    End Sub

    Public Overrides Function ToString() As String
        Return mstrName & "=""" & mstrValue & """"
    End Function
End Class
