''' <summary>
''' Wraps a font and builds a multi-line text renderer for it once per print run, along with the
''' font's height, ascent and descent in pixels. Init creates the renderer from the printer
''' graphics' DPI and derives the metrics from the font family's design units. BeginPrint disposes
''' that renderer and zeroes the metrics, so the next Init rebuilds them for the new run's graphics.
''' </summary>
Friend Class clsPrintDocStyle
    ' Defines a Style of print text

    ' Text style
    Friend mfntText As System.Drawing.Font
    Friend mTextRendererML As clsTextRendererMultiLine

    Friend mintFontHeight_px As Integer
    Friend mintFontAscent_px As Integer
    Friend mintFontDescent_px As Integer


    ''' <summary>
    ''' The font may be Nothing; Init then keeps the renderer's own font.
    ''' </summary>
    Friend Sub New(ByVal vfntText As System.Drawing.Font)
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------

        mfntText = vfntText
        mTextRendererML = Nothing

    End Sub

    Friend Sub BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------

        If mTextRendererML Is Nothing Then Exit Sub
        mTextRendererML.Dispose()
        mTextRendererML = Nothing

        mintFontHeight_px = 0
        mintFontAscent_px = 0
        mintFontDescent_px = 0

    End Sub


    Friend Sub Init(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------
        Dim fntStyle As System.Drawing.FontStyle
        Dim fntFam As System.Drawing.FontFamily
        ' Font info
        Dim lngEmHeight As Integer
        Dim sngLineSpacing As Single
        Dim sngFontEmSize As Single
        Dim lngCellAscent As Integer
        Dim sngScaleFactor As Single

        ' Runs only once per print run; later calls keep the existing renderer and metrics.
        If Not mTextRendererML Is Nothing Then Exit Sub

        ' Passes DPI divided by 100, e.g. 6 for 600 dpi.
        mTextRendererML = New clsTextRendererMultiLine(e.Graphics.DpiX / 100.0F, e.Graphics.DpiY / 100.0F)
        If Not mfntText Is Nothing Then mTextRendererML.Font = mfntText

        fntStyle = mTextRendererML.Font.Style
        fntFam = mTextRendererML.Font.FontFamily

        ' Font info
        lngEmHeight = fntFam.GetEmHeight(fntStyle)
        mintFontHeight_px = mTextRendererML.FontHeight
        sngFontEmSize = mTextRendererML.Font.Size
        ' Converts line spacing from design units to font size units. Example: em 2048, spacing
        ' 2355, size 10 gives 11.5.
        sngLineSpacing = CSng(fntFam.GetLineSpacing(fntStyle) / lngEmHeight * sngFontEmSize)

        lngCellAscent = fntFam.GetCellAscent(fntStyle)

        If mTextRendererML.Font.Unit = System.Drawing.GraphicsUnit.Pixel Then
            ' Shouldn't happen
            sngScaleFactor = 1
        Else
            ' Pixels per font-size unit: a renderer height of 46 px over a line spacing of 11.5
            ' gives 4.
            sngScaleFactor = CSng(mintFontHeight_px / sngLineSpacing)
            If Not mTextRendererML.Font.Unit = System.Drawing.GraphicsUnit.Point Then UnexpectedCase("")
        End If

        ' Cell ascent scaled the same way as line spacing: em 2048, ascent 1854, size 10 and
        ' factor 4 give about 36 px, which leaves 46 - 36 = 10 px of descent.
        mintFontAscent_px = CInt(lngCellAscent / lngEmHeight * sngFontEmSize * sngScaleFactor)
        mintFontDescent_px = mintFontHeight_px - mintFontAscent_px

    End Sub

End Class
