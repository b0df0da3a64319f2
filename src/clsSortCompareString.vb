''' <summary>
''' Adapts StrComp to IComparer(Of String), so sorting uses the binary or text comparison chosen at
''' construction.
''' </summary>
Friend Class clsSortCompareString
    Implements IComparer(Of String)

    Private mcmpMethod As CompareMethod

    Friend Sub New(vcmpMethod As CompareMethod)
        mcmpMethod = vcmpMethod
    End Sub

    Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
        Compare = StrComp(x, y, mcmpMethod)
    End Function
End Class
