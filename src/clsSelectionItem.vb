' Pairs two integers, mintVocID and mintHash, set directly or copied from another instance.
Option Explicit On

Friend Class clsSelectionItem
    Friend mintVocID As Integer
    Friend mintHash As Integer

    Friend Sub New(ByVal vintVocID As Integer, ByVal vintHash As Integer)
        mintVocID = vintVocID
        mintHash = vintHash
    End Sub
    ''' <summary>
    ''' Copying the fields gives an independent instance; a Nothing vSource throws
    ''' NullReferenceException.
    ''' </summary>
    Friend Sub New(ByVal vSource As clsSelectionItem)
        mintVocID = vSource.mintVocID
        mintHash = vSource.mintHash
    End Sub
End Class
