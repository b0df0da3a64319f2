''' <summary>
''' Records one language column found in a vocabulary table's title row: its language, its original
''' title, its position in the tab-separated row and its slot in the owning clsUICols array.
''' </summary>
Friend Class clsUICol
    Friend mParentCols As clsUICols
    Friend mintTableIndex As Integer
    Friend mintArrayIndex As Integer

    Friend mISOLang As clsISOLang
    Friend mstrTitle As String

    Friend Sub New(ByVal vParentCols As clsUICols,
                   ByVal vintTableIndex As Integer,
                   ByVal vintParentIndex As Integer,
                   ByVal vISOLang As clsISOLang,
                   ByVal vstrTitle As String)
        mParentCols = vParentCols
        mintTableIndex = vintTableIndex
        mintArrayIndex = vintParentIndex
        mISOLang = vISOLang
        mstrTitle = vstrTitle
    End Sub

    Friend ReadOnly Property Title() As String
        Get
            Return mstrTitle
        End Get
    End Property

End Class
