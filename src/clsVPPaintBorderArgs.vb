''' <summary>
''' Width in pixels and colour of a border to paint, both set at construction.
''' </summary>
Friend Class clsVPPaintBorderArgs
    Friend mintBorderWidth_px As Int32
    Friend mcolColor As Color

    Friend Sub New(ByVal vintWidth_px As Int32, ByVal vcolColor As Color)
        mintBorderWidth_px = vintWidth_px
        mcolColor = vcolColor
    End Sub
End Class
