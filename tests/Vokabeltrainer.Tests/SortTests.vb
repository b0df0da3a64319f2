Imports Xunit
Imports Vokabeltrainer

Public Class SortTests
    <Fact>
    Public Sub CompareStringTextIgnoresCaseBinaryDoesNot()
        ' Text comparison ignores case, Binary does not, and under Binary the test requires
        ' Nothing to compare equal to an empty string.
        Assert.Equal(0, New clsSortCompareString(CompareMethod.Text).Compare("abc", "ABC"))
        Assert.NotEqual(0, New clsSortCompareString(CompareMethod.Binary).Compare("abc", "ABC"))
        Assert.Equal(0, New clsSortCompareString(CompareMethod.Binary).Compare(Nothing, ""))
    End Sub
End Class
