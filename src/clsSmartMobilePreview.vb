''' <summary>
''' Collects preview items in a 1-based array that grows as needed. StopCreation turns True once
''' mintIEntry reaches mintNEntry.
''' </summary>
Friend Class clsSmartMobilePreview
    Friend mItem() As clsSmartMobilePreviewItem
    Friend mintNItem As Integer
    Friend mintNEntry As Integer
    Friend mintIEntry As Integer

    Friend Sub New(vintNEntry As Integer)

        mintNEntry = vintNEntry
        mintIEntry = 0
        mintNItem = 0
    End Sub

    Friend Sub Add(vNewItem As clsSmartMobilePreviewItem)

        mintNItem += 1
        ' Example: the first Add allocates CInt(1.5) = 2, so indices 0 to 2 exist. The third Add
        ' grows the array to CInt(4.5) = 4.
        If mItem Is Nothing OrElse mItem.Length <= mintNItem Then _
            ReDim Preserve mItem(CInt(mintNItem * 1.5))
        mItem(mintNItem) = vNewItem

    End Sub

    Friend ReadOnly Property StopCreation As Boolean
        Get
            Return mintIEntry >= mintNEntry
        End Get
    End Property

End Class
