''' <summary>
''' Collects search hits in an array that Add grows by one slot per call, while mintNResult counts
''' the entries.
''' </summary>
Friend Class clsDictSearchResults
    Friend mResult() As clsDictSearchResult
    Friend mintNResult As Integer

    Friend Sub Add(ByVal vResult As clsDictSearchResult)
        ' Each call copies the array into one that is a slot larger.
        ReDim Preserve mResult(mintNResult)
        mResult(mintNResult) = vResult
        mintNResult += 1
    End Sub

    Friend ReadOnly Property HasResult() As Boolean
        Get
            Return Not (mResult Is Nothing OrElse mResult.Length <= 0)
        End Get
    End Property

    Friend ReadOnly Property HasPreciseMatch() As Boolean
        Get
            ' A Nothing array leaves the property at its default of False.
            If mResult Is Nothing Then Exit Property

            For mintIndexResult As Integer = 0 To mResult.Length - 1
                If mResult(mintIndexResult).mblnPreciseMatch Then Return True
            Next
            Return False
        End Get
    End Property
End Class
