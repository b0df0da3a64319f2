''' <summary>
''' Holds one preview entry: vocable id, picture and language indices, target file, and the paint
''' offset and further-offset flag it was created with.
''' </summary>
Friend Class clsSmartMobilePreviewItem
    Friend mintVocID As Integer
    Friend mintPic As Integer
    Friend mintLang As Integer
    Friend mstrFolderFile As String
    Friend mblnFurtherOffsetRequired As Boolean
    Friend mintPaintOffsetY_px As Integer

    Friend Sub New(vintVocID As Integer, vintPic As Integer, vintLang As Integer, vstrFolderFile As String, vblnFurtherOffsetRequired As Boolean, vintPaintOffsetY_px As Integer)
        mintVocID = vintVocID
        mintPic = vintPic
        mintLang = vintLang
        mstrFolderFile = vstrFolderFile
        mblnFurtherOffsetRequired = vblnFurtherOffsetRequired
        mintPaintOffsetY_px = vintPaintOffsetY_px
    End Sub
End Class
