' Measures and draws text with TextRenderer: one class for a single line, and one that wraps text
' into lines on top of it. clsTextRenderer keeps a normal font and, when a DPI factor is not 1, an
' enlarged copy that it uses for every measure and draw. It takes the padding TextRenderer adds
' off each measure, and draws the text with a space on either side inside a padded rectangle.
' clsTextRendererMultiLine owns one clsTextRenderer and wraps text by measuring pieces of it
' through that renderer, keeping line ranges and extents until the font, width or offset change.
' Calls that pass text go through a Text setter, so they re-measure or re-wrap before answering;
' the font must be set before the text for the measure to use it.
Option Explicit On
Option Strict On

Imports System.Windows.Forms
Imports System.Drawing


Friend Class clsTextRenderer
    ''' <summary>
    ''' Factors given to the constructor. The enlarged font's size follows the Y factor alone; apart
    ''' from setting the flag below, the X factor only scales the Mono drawing rectangle and is
    ''' returned by DpiFacX.
    ''' </summary>
    Private msngDpiFacX As Single
    Private msngDpiFacY As Single
    ''' <summary>
    ''' True when either factor differs from 1. It then selects mfntLarge for every measure, height
    ''' and draw, and it decides whether mfntLarge exists to be disposed.
    ''' </summary>
    Private mblnUseDpiFact As Boolean
    Private mfntNormal As Font
    Private mfntLarge As Font
    ''' <summary>
    ''' Text as stored after the ampersand step of the Text setter, and on Mono with CR and LF
    ''' removed; Size() relies on this form when it re-measures.
    ''' </summary>
    Private mstrText As String
    ''' <summary>
    ''' Measured size of mstrText with TextRenderer's padding taken off the width; the height is
    ''' kept as measured, also for an empty string.
    ''' </summary>
    Private msizReal As Size
    ''' <summary>
    ''' Set by the Font setter and cleared by the Text setter, so Size() knows the stored measure
    ''' belongs to an older font.
    ''' </summary>
    Private mblnFontChanged As Boolean
    Private Const mstrSPACE As String = " "
    ''' <summary>
    ''' Width of one space less the padding: the margin DrawPadded's added spaces take up on each
    ''' side.
    ''' </summary>
    Private mintSpaceWidth As Integer
    Private msizWithSpace As Size
    ''' <summary>
    ''' Padding TextRenderer adds once to any measure: twice the width of one space less the width
    ''' of two spaces. If a space measures 10 and two spaces 14, this is 6, and mintSpaceWidth
    ''' becomes 10 - 6 = 4.
    ''' </summary>
    Private mintExtraSpace As Integer
    Private Shared tffSingleLine As TextFormatFlags = TextFormatFlags.SingleLine

    ''' <summary>
    ''' With both factors 1 the normal font is used; otherwise an enlarged one as well. The font
    ''' starts as the default control font.
    ''' </summary>
    Friend Sub New(ByVal vsngDpiFacX As Single, ByVal vsngDpiFacY As Single)
        ' The factors must be stored before Font is set, because the Font setter reads
        ' mblnUseDpiFact. Font must be set before Text, because the Text setter measures with the
        ' font chosen there.
        msngDpiFacX = vsngDpiFacX
        msngDpiFacY = vsngDpiFacY
        mblnUseDpiFact = (vsngDpiFacX <> 1 OrElse vsngDpiFacY <> 1)
        Font = Control.DefaultFont
        Text = ""
    End Sub

    ''' <summary>
    ''' Releases the fonts this object built; mfntLarge is disposed only when the factors made the
    ''' Font setter create it.
    ''' </summary>
    Friend Sub Dispose()
        mfntNormal.Dispose()
        If mblnUseDpiFact Then mfntLarge.Dispose()
    End Sub

    Friend ReadOnly Property DpiFacX As Single
        Get
            Return msngDpiFacX
        End Get
    End Property

    Friend ReadOnly Property DpiFacY As Single
        Get
            Return msngDpiFacY
        End Get
    End Property

    ''' <summary>
    ''' The getter returns the normal font even when the enlarged one is the font used for measuring
    ''' and drawing.
    ''' </summary>
    Friend Property Font As Font
        Get
            Return mfntNormal
        End Get
        Set(value As Font)
            If mfntNormal IsNot Nothing Then mfntNormal.Dispose()
            mfntNormal = NewSecureFont(value, value.Style)
            If mblnUseDpiFact Then
                If mfntLarge IsNot Nothing Then mfntLarge.Dispose()
                ' The enlarged size scales by the Y factor only: a 9-point font with DpiFacX 1.5
                ' and DpiFacY 2 becomes 18 points.
                mfntLarge =
                        NewSecureFont(value.Name, CSng(value.Size * msngDpiFacY), value.Style,
                            value.Unit)
            End If
            ' Space width and padding are measured with the font that drawing will use, so the
            ' padded rectangle matches the drawn string.
            If mblnUseDpiFact Then
                mintSpaceWidth = Measure(mstrSPACE, mfntLarge).Width
                mintExtraSpace =
                        2 * Measure(mstrSPACE, mfntLarge).Width -
                        Measure(mstrSPACE & mstrSPACE, mfntLarge).Width
            Else
                mintSpaceWidth = Measure(mstrSPACE, mfntNormal).Width
                mintExtraSpace =
                    2 * Measure(mstrSPACE, mfntNormal).Width -
                    Measure(mstrSPACE & mstrSPACE, mfntNormal).Width
            End If
            mintSpaceWidth = MaxInt(mintSpaceWidth - mintExtraSpace, 0)
            ' The stored text is not re-measured here. Size(), Width() and Height() do it on their
            ' next call, and the overloads taking text re-measure anyway.
            mblnFontChanged = True
        End Set
    End Property

    Friend Property Text As String
        Get
            Return mstrText
        End Get
        Set(value As String)
            ' TextRenderer without the NoPrefix flag reads a single & as a mnemonic prefix, so the
            ' text is stored with & turned into &&, which measures and draws as one ampersand.
            mstrText = SReplace(value, "&", "&&", False)
            ' With SingleLine Windows draws line breaks as nothing, Mono breaks the line there.
            If clsMonoProblem.IsRunningInMono() Then mstrText = mstrText.Replace(vbCr, "").Replace(vbLf, "")
            ' Measure with the same font DrawPadded will draw with.
            If mblnUseDpiFact Then
                msizWithSpace = Measure(mstrText, mfntLarge)
            Else
                msizWithSpace = Measure(mstrText, mfntNormal)
            End If
            ' An empty string still reports a full line height, so an empty line keeps its
            ' vertical space; only its width is zero.
            If String.IsNullOrEmpty(mstrText) Then
                msizReal.Width = 0
                msizReal.Height = msizWithSpace.Height
            Else
                ' Take the padding off a non-empty measure: a raw width of 70 with padding 6 gives
                ' 64.
                msizReal.Width = MaxInt(msizWithSpace.Width - mintExtraSpace, 0)
                msizReal.Height = msizWithSpace.Height
            End If
            ' Clearing the flag here marks the measure as current for the font that is now set.
            mblnFontChanged = False
        End Set
    End Property

    ''' <summary>
    ''' Height of the font used for drawing, the enlarged one when a factor is not 1; the multi-line
    ''' class uses it as its line spacing.
    ''' </summary>
    Friend Function FontHeight() As Integer
        If mblnUseDpiFact Then Return mfntLarge.Height
        Return mfntNormal.Height
    End Function

    Friend Function Size() As Size
        ' After a font change the stored text is re-measured. It is first turned back from && to
        ' &, since the Text setter doubles ampersands again and would otherwise turn one & into
        ' four.
        If mblnFontChanged Then Me.Text = SReplace(mstrText, "&&", "&", False)
        Return msizReal
    End Function

    ''' <summary>
    ''' Each overload taking text re-measures through the Text setter before answering, whether or
    ''' not the text changed.
    ''' </summary>
    Friend Function Size(ByVal vstrText As String) As Size
        Me.Text = vstrText
        Return msizReal
    End Function

    ''' <summary>
    ''' Font is set before Text so that the measure uses the new font.
    ''' </summary>
    Friend Function Size(ByVal vstrText As String, ByVal vfntText As Font) As Size
        Me.Font = vfntText
        Me.Text = vstrText
        Return msizReal
    End Function

    ''' <summary>
    ''' Goes through Size(), so a pending font change is measured first.
    ''' </summary>
    Friend Function Width() As Integer
        Return Size().Width
    End Function

    Friend Function Width(ByVal vstrText As String) As Integer
        Me.Text = vstrText
        Return msizReal.Width
    End Function

    Friend Function Width(ByVal vstrText As String, ByVal vfntText As Font) As Integer
        Me.Font = vfntText
        Me.Text = vstrText
        Return msizReal.Width
    End Function

    Friend Function Height() As Integer
        Return Size().Height
    End Function

    Friend Function Height(ByVal vstrText As String) As Integer
        Me.Text = vstrText
        Return msizReal.Height
    End Function

    Friend Function Height(ByVal vstrText As String, ByVal vfntText As Font) As Integer
        Me.Font = vfntText
        Me.Text = vstrText
        Return msizReal.Height
    End Function

    ''' <summary>
    ''' Padded rectangle for the string DrawPadded draws with one space on either side. It starts
    ''' one space width plus half the padding left of vintX, and is two space widths plus the
    ''' padding wider than the text. With X 100, space 4, padding 6 and text width 50, it runs from
    ''' 93 and is 64 wide, so the text itself still starts near vintX.
    ''' </summary>
    Private Function Rectangle(ByVal vintX As Integer, ByVal vintY As Integer) As Rectangle
        Rectangle = New Rectangle(vintX - mintSpaceWidth - mintExtraSpace \ 2, vintY,
                Width() + 2 * mintSpaceWidth + mintExtraSpace, Height())
    End Function

    ''' <summary>
    ''' Mono's TextRenderer leaves trailing spaces out of the measure, so there a string ending in a
    ''' space is measured with an "a" after it, less the width of that "a".
    ''' </summary>
    Private Shared Function Measure(ByVal vstrText As String, ByVal vfnt As Font) As Size
        Dim siz As Size = TextRenderer.MeasureText(vstrText, vfnt)
        If vstrText.EndsWith(mstrSPACE) AndAlso clsMonoProblem.IsRunningInMono() Then
            ' The width comes from the string with an "a" added, less the width of one "a" without
            ' padding (two "a"s less one). If "ab a" measures 50, "aa" 24 and "a" 14, the
            ' space-ended "ab " gets 50 - 10 = 40, with the padding included once as in other
            ' measures.
            siz.Width = TextRenderer.MeasureText(vstrText & "a", vfnt).Width -
                    TextRenderer.MeasureText("aa", vfnt).Width + TextRenderer.MeasureText("a", vfnt).Width
        End If
        Return siz
    End Function

    Private Function RectangleDEL(ByVal vintX As Integer, ByVal vintY As Integer) As Point
    End Function

    ''' <summary>
    ''' Draws the stored text; it is re-measured only if the font changed since it was set.
    ''' </summary>
    Friend Sub DrawText(ByVal g As System.Drawing.Graphics, ByVal vintX As Integer, ByVal vintY As Integer,
            ByVal vcolText As Color)
        DrawPadded(g, vintX, vintY, vcolText)
    End Sub

    ''' <summary>
    ''' Setting Text first gives the padded rectangle the new measure.
    ''' </summary>
    Friend Sub DrawText(ByVal g As System.Drawing.Graphics, ByVal vstrText As String, ByVal vintX As Integer,
            ByVal vintY As Integer, ByVal vcolText As Color)
        Me.Text = vstrText
        DrawPadded(g, vintX, vintY, vcolText)
    End Sub

    Friend Sub DrawText(ByVal g As System.Drawing.Graphics, ByVal vstrText As String, ByVal vfntText As Font,
            ByVal vintX As Integer, ByVal vintY As Integer, ByVal vcolText As Color)
        Me.Font = vfntText
        Me.Text = vstrText
        DrawPadded(g, vintX, vintY, vcolText)
    End Sub

    ''' <summary>
    ''' Windows draws TextRenderer text in device pixels whatever the page unit, and a page printed
    ''' with a DPI factor is laid out in device pixels of that factor per page unit. Mono draws the
    ''' text in page units, so there it is scaled back by the factor, at the size Windows gives (the
    ''' enlarged font measured at 96 dpi) and unclipped, as the glyphs may run a little wider. The
    ''' SingleLine flag keeps TextRenderer from wrapping inside the padded rectangle.
    ''' </summary>
    Private Sub DrawPadded(ByVal g As System.Drawing.Graphics, ByVal vintX As Integer, ByVal vintY As Integer,
            ByVal vcolText As Color)
        ' Without a DPI factor, the normal font is drawn as it is in the padded rectangle.
        If Not mblnUseDpiFact Then
            TextRenderer.DrawText(g, mstrSPACE & mstrText & mstrSPACE, mfntNormal, Rectangle(vintX, vintY),
                    vcolText, tffSingleLine)
        ElseIf Not clsMonoProblem.IsRunningInMono() Then
            TextRenderer.DrawText(g, mstrSPACE & mstrText & mstrSPACE, mfntLarge, Rectangle(vintX, vintY),
                    vcolText, tffSingleLine)
        Else
            ' The rectangle is built in the enlarged font's pixels and shrunk by the reciprocal
            ' factors. With factor 2, a rectangle at 200,40 sized 120 by 30 is drawn at 100,20
            ' sized 60 by 15.
            Dim rctPx As Rectangle = Rectangle(vintX, vintY)
            Dim sngX As Single = 1 / msngDpiFacX
            Dim sngY As Single = 1 / msngDpiFacY
            ' Page units an inch: the pixels of a preview image, 100 on a printer page in Display
            ' units. Mono places printed text right only in points, and prints its glyphs at 96/72
            ' of their size.
            Dim sngUnitsPerInch As Single = 96 * mfntLarge.GetHeight(g) / mfntLarge.GetHeight(96)
            ' State is saved before the transform and page unit change, and restored after
            ' drawing, so the caller's Graphics is left as it was.
            Dim gstState As Drawing2D.GraphicsState = g.Save()
            ' Units per inch within one unit of DpiY mean the page unit is the device pixel; any
            ' other value switches the drawing to points.
            If Math.Abs(sngUnitsPerInch - g.DpiY) > 1 Then
                ' The factors take the unit change in: at 100 units an inch each is multiplied by
                ' 0.72, so a factor of 2 gives 0.36.
                sngX = sngX * 72 / sngUnitsPerInch
                sngY = sngY * 72 / sngUnitsPerInch
                ' Only the world offset is carried over, converted to points: an offset of 50
                ' units at 100 an inch becomes 36 points. Any scale or rotation in the old
                ' transform is dropped by ResetTransform.
                Dim mtxWorld As Drawing2D.Matrix = g.Transform
                g.ResetTransform()
                g.PageUnit = GraphicsUnit.Point
                g.TranslateTransform(mtxWorld.OffsetX * 72 / sngUnitsPerInch, mtxWorld.OffsetY * 72 / sngUnitsPerInch)
            End If
            ' The font is rebuilt in points at the enlarged size times sngY, so with factor 2 and
            ' no unit change an 18-point enlarged font draws at 9 points. It is disposed after
            ' this one draw.
            Using fntPage As Font = NewSecureFont(mfntLarge.Name, mfntLarge.SizeInPoints * sngY, mfntLarge.Style, GraphicsUnit.Point)
                TextRenderer.DrawText(g, mstrSPACE & mstrText & mstrSPACE, fntPage,
                        New Rectangle(CInt(rctPx.X * sngX), CInt(rctPx.Y * sngY), CInt(rctPx.Width * sngX), CInt(rctPx.Height * sngY)),
                        vcolText, tffSingleLine Or TextFormatFlags.NoClipping)
            End Using
            g.Restore(gstState)
        End If
    End Sub
End Class

''' <summary>
''' Wraps text into lines within WidthMax, with the first line starting FirstLineOffset pixels
''' further right. Each line is stored as a 1-based character range into the text. Changing
''' the font, width or offset marks the layout stale, and SetData re-wraps it.
''' </summary>
Friend Class clsTextRendererMultiLine
    ''' <summary>
    ''' Appended to the first line when only that line is drawn and the text doesn't fit.
    ''' </summary>
    Private Const mstrAND_SO_ON As String = "..."
    ''' <summary>
    ''' The single-line renderer does every measure and draw; its font and DPI factors are this
    ''' object's.
    ''' </summary>
    Private mTextRenderer As clsTextRenderer
    Private mstrText As String
    ''' <summary>
    ''' Size of the first paragraph measured as one unwrapped line, taken on the first pass of the
    ''' wrap.
    ''' </summary>
    Private msizRealSingleLine As Size
    ''' <summary>
    ''' Size of the first wrapped line after trailing spaces are trimmed; it is zeroed when wrapping
    ''' gives up.
    ''' </summary>
    Private msizRealFirstLine As Size
    ''' <summary>
    ''' End of the last line that took a paragraph's whole remainder: X is its left edge plus its
    ''' width, and Y is the top of that line.
    ''' </summary>
    Private mpntRealNextText As Point
    ''' <summary>
    ''' X is the widest right edge of any line, offset included; Y is set from a line that ends a
    ''' paragraph, as its top plus its height.
    ''' </summary>
    Private mpntRealMaxExtent As Point
    Private mintWidthMax As Integer
    Private mintFirstLineOffset As Integer
    ''' <summary>
    ''' True while the stored line ranges may not match the font, width or offset; the first SetData
    ''' overload re-wraps only when it is set.
    ''' </summary>
    Private mblnFontOrWidthChanged As Boolean
    ''' <summary>
    ''' Number of wrapped lines. Lines are numbered from 1, so entry 0 of the arrays is unused.
    ''' </summary>
    Private mintNLine As Integer
    ''' <summary>
    ''' 1-based first and last character of each line in mstrText. Positions count the line-break
    ''' characters, so they index the text as given; a line of only spaces has its last before its
    ''' first.
    ''' </summary>
    Private mintLineCharMin() As Integer
    Private mintLineCharMax() As Integer
    ''' <summary>
    ''' Characters of the first paragraph to show before "..." when only the first line is drawn; it
    ''' equals the paragraph length when the paragraph fits.
    ''' </summary>
    Private mintSingleLineCharMax As Integer
    ''' <summary>
    ''' Upper bound the two line arrays are currently dimensioned to.
    ''' </summary>
    Private mintMLineChar As Integer

    Friend Enum menuAlignX
        Left
        Centre
        Right
    End Enum

    ''' <summary>
    ''' The layout starts stale, so the first query wraps whatever text and width are set by then.
    ''' </summary>
    Friend Sub New(ByVal vsngDpiFacX As Single, ByVal vsngDpiFacY As Single)
        mTextRenderer = New clsTextRenderer(vsngDpiFacX, vsngDpiFacY)
        mstrText = ""
        mblnFontOrWidthChanged = True
    End Sub


    Friend Sub Dispose()
        mTextRenderer.Dispose()
    End Sub

    Friend ReadOnly Property DpiFacX As Single
        Get
            Return mTextRenderer.DpiFacX
        End Get
    End Property

    Friend ReadOnly Property DpiFacY As Single
        Get
            Return mTextRenderer.DpiFacY
        End Get
    End Property

    Friend Property Font As Font
        Get
            Return mTextRenderer.Font
        End Get
        Set(value As Font)
            ' Changing the font, width or offset only marks the layout stale. The lines are
            ' rebuilt by the next SetData or Text set, and DrawText(g, x, y, ...) uses the old
            ' ranges until then.
            mTextRenderer.Font = value
            mblnFontOrWidthChanged = True
        End Set
    End Property

    ''' <summary>
    ''' Width available to every line; the first line gets WidthMax less FirstLineOffset.
    ''' </summary>
    Friend Property WidthMax As Integer
        Get
            Return mintWidthMax
        End Get
        Set(value As Integer)
            mintWidthMax = value
            mblnFontOrWidthChanged = True
        End Set
    End Property

    Friend Property FirstLineOffset As Integer
        Get
            Return mintFirstLineOffset
        End Get
        Set(value As Integer)
            mintFirstLineOffset = value
            mblnFontOrWidthChanged = True
        End Set
    End Property

    Friend Property Text As String
        Get
            Return mstrText
        End Get
        Set(value As String)
            If String.IsNullOrEmpty(value) Then
                mstrText = ""
            Else
                ' The character ranges stored below index the caller's text. The single-line
                ' renderer escapes each piece itself.
                mstrText = value
            End If
            mintNLine = 0
            Dim lngStartCharOfLine As Integer
            Dim intPos As Integer
            Dim intLastBlank As Integer
            Dim lngLen As Integer
            ' The first line starts at the offset; each later wrapped line starts at 0.
            Dim intX As Integer = mintFirstLineOffset
            Dim intY As Integer = 0
            Dim lngHeight As Integer = mTextRenderer.FontHeight
            Dim lngMaxWidth As Integer
            mpntRealMaxExtent.X = 0
            lngStartCharOfLine = 0
            Dim sizLine As Size
            Dim strCompleteLine As String
            ' Each paragraph between vbNewLine pairs is wrapped on its own; a lone CR or LF stays
            ' inside a paragraph.
            Dim vstrWord() As String = Split(mstrText, vbNewLine)
            If (vstrWord Is Nothing) OrElse (vstrWord.Length = 0) Then
                mblnFontOrWidthChanged = False
                Exit Property
            End If
            For Each strCompleteLine In vstrWord
                intPos = 1
                Do
                    mintNLine += 1
                    If mintNLine > mintMLineChar Then
                        mintMLineChar = CInt(mintNLine * 1.5)
                        ReDim Preserve mintLineCharMin(mintMLineChar)
                        ReDim Preserve mintLineCharMax(mintMLineChar)
                    End If

                    ' First try the whole rest of the paragraph. If it fits the space left on this
                    ' line, it ends the paragraph and the search below is skipped.
                    sizLine = mTextRenderer.Size(Mid(strCompleteLine, intPos))
                    If mintNLine = 1 Then msizRealSingleLine = sizLine
                    If sizLine.Width <= mintWidthMax - intX Then
                        If mintNLine = 1 Then
                            msizRealFirstLine = msizRealSingleLine
                            mintSingleLineCharMax = strCompleteLine.Length
                        End If
                        mintLineCharMin(mintNLine) = lngStartCharOfLine + intPos
                        mintLineCharMax(mintNLine) = lngStartCharOfLine + strCompleteLine.Length
                        mpntRealNextText.X = intX + sizLine.Width
                        mpntRealNextText.Y = intY
                        mpntRealMaxExtent.X = MaxInt(mpntRealMaxExtent.X, intX + sizLine.Width)
                        mpntRealMaxExtent.Y = intY + sizLine.Height
                        Exit Do
                    End If

                    ' Binary search for the most characters from intPos that fit: intMin counts a
                    ' piece that fits and intMax one that doesn't, starting from none and the
                    ' whole rest, which the test above found too wide. With 100 units free and 20
                    ' characters left, trying 10 (60 wide), 15 (95), 17 (110) and 16 (102) ends
                    ' with intMin 15.
                    Dim intMin As Integer = 0
                    Dim intMax As Integer = strCompleteLine.Length - intPos + 1
                    Dim intWidth As Integer
                    Dim intNChar As Integer
                    Do
                        intNChar = (intMin + intMax) \ 2
                        intWidth = mTextRenderer.Width(Mid(strCompleteLine, intPos, intNChar))
                        Select Case (mintWidthMax - intX).CompareTo(intWidth)
                            ' An exact fit ends the search at once with that count.
                            Case 0
                                intMin = intNChar
                                intMax = intMin + 1
                                Exit Do
                            Case 1
                                intMin = intNChar
                            Case -1
                                intMax = intNChar
                        End Select
                    Loop Until intMin + 1 >= intMax
                    ' For the first line, a second search, bounded by the count found above, finds
                    ' how many characters still fit with "..." after them.
                    If mintNLine = 1 Then
                        Dim intMin1 As Integer = 0
                        Dim intMax1 As Integer = intMin
                        Do
                            intNChar = (intMin1 + intMax1) \ 2
                            intWidth = mTextRenderer.Width(Mid(strCompleteLine, intPos, intNChar) & mstrAND_SO_ON)
                            Select Case (mintWidthMax - intX).CompareTo(intWidth)
                                Case 0
                                    intMin1 = intNChar
                                    intMax1 = intMin1 + 1
                                    Exit Do
                                Case 1
                                    intMin1 = intNChar
                                Case -1
                                    intMax1 = intNChar
                            End Select
                        Loop Until intMin1 + 1 >= intMax1
                        mintSingleLineCharMax = intMin1
                    End If
                    ' lngLen is the 1-based position just past the characters that fit; below it
                    ' becomes the start of the next line.
                    lngLen = intPos + intMin
                    ' The break goes after the last space at or before that position, so a space
                    ' that itself didn't fit still ends this line. Failing that, it goes after the
                    ' last hyphen among the characters that fit, keeping the hyphen on this line;
                    ' failing both, the word is cut where the fit ends. For "hello world" with 7
                    ' characters fitting, the space at 6 makes the next line start at 7.
                    intLastBlank = InStrRev(strCompleteLine, " ", lngLen)
                    If intLastBlank >= intPos Then
                        lngLen = intLastBlank + 1
                    ElseIf lngLen > 1 Then
                        intLastBlank = InStrRev(strCompleteLine, "-", lngLen - 1)
                        If intLastBlank >= intPos Then
                            lngLen = intLastBlank + 1
                        End If
                    End If
                    lngMaxWidth = lngLen
                    ' Trailing spaces are left off the line: in that example the walk back skips
                    ' the space at 6 and the line ends at 5, "hello".
                    Do : lngMaxWidth -= 1 : Loop While lngMaxWidth >= intPos AndAlso Mid(strCompleteLine, lngMaxWidth, 1) = " "
                    mintLineCharMin(mintNLine) = lngStartCharOfLine + intPos
                    mintLineCharMax(mintNLine) = lngStartCharOfLine + lngMaxWidth
                    ' A line that is all spaces measures as empty but is still one font height
                    ' tall.
                    If intPos <= lngMaxWidth Then
                        sizLine = mTextRenderer.Size(Mid(strCompleteLine, intPos, lngMaxWidth - intPos + 1))
                    Else
                        sizLine.Width = 0
                        sizLine.Height = mTextRenderer.FontHeight
                    End If
                    mpntRealMaxExtent.X = MaxInt(mpntRealMaxExtent.X, intX + sizLine.Width)
                    If mintNLine = 1 Then msizRealFirstLine = sizLine
                    ' No progress at x 0 means not one character fits the full width. The count
                    ' and extents are reset to zero and this paragraph is left, which also stops
                    ' the loop from running forever. On an offset first line no progress is
                    ' allowed, since the next line has the full width.
                    If intPos >= lngLen And intX <= 0 Then
                        mintNLine = 0
                        msizRealFirstLine.Width = 0
                        msizRealFirstLine.Height = 0
                        mpntRealNextText.X = 0
                        mpntRealNextText.Y = 0
                        mpntRealMaxExtent.X = 0
                        mpntRealMaxExtent.Y = 0
                        Exit Do
                    End If
                    ' The next line starts after the break, at x 0 and one line height down.
                    intPos = lngLen
                    intX = 0
                    intY += sizLine.Height
                Loop
                ' Step over the paragraph and its two line-break characters so the ranges keep
                ' indexing the whole text.
                lngStartCharOfLine += (Len(strCompleteLine) + Len(vbNewLine))
            Next

            mblnFontOrWidthChanged = False
        End Set
    End Property

    Friend Function FontHeight() As Integer
        Return mTextRenderer.FontHeight
    End Function

    ''' <summary>
    ''' Integer.MinValue in either argument keeps the current width or offset. This overload
    ''' re-wraps only when something changed since the last wrap, so repeated queries don't
    ''' re-measure.
    ''' </summary>
    Private Sub SetData(ByVal vintWidthMax As Integer, ByVal vintFirstLineOffset As Integer)
        If vintWidthMax <> Integer.MinValue Then Me.WidthMax = vintWidthMax
        If vintFirstLineOffset <> Integer.MinValue Then Me.FirstLineOffset = vintFirstLineOffset
        If mblnFontOrWidthChanged Then Me.Text = mstrText
    End Sub

    ''' <summary>
    ''' Passing text always re-wraps, even when the text, width and offset are unchanged.
    ''' </summary>
    Private Sub SetData(ByVal vstrText As String, ByVal vintWidthMax As Integer, ByVal vintFirstLineOffset As Integer)
        If vintWidthMax <> Integer.MinValue Then Me.WidthMax = vintWidthMax
        If vintFirstLineOffset <> Integer.MinValue Then Me.FirstLineOffset = vintFirstLineOffset
        Me.Text = vstrText
    End Sub

    ''' <summary>
    ''' The font goes in before Text so that the wrap measures with it.
    ''' </summary>
    Private Sub SetData(ByVal vstrText As String, ByVal vfntText As Font, ByVal vintWidthMax As Integer,
            ByVal vintFirstLineOffset As Integer)
        If vintWidthMax <> Integer.MinValue Then Me.WidthMax = vintWidthMax
        If vintFirstLineOffset <> Integer.MinValue Then Me.FirstLineOffset = vintFirstLineOffset
        Me.Font = vfntText
        Me.Text = vstrText
    End Sub

    ''' <summary>
    ''' Line count from the current wrap; 0 for a width in which no character fits.
    ''' </summary>
    Friend Function RealLineCount(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vintWidthMax, vintFirstLineOffset)
        Return mintNLine
    End Function

    Friend Function RealLineCount(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return mintNLine
    End Function

    Friend Function RealLineCount(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return mintNLine
    End Function

    ''' <summary>
    ''' Size of the whole first paragraph on one line; it is wider than WidthMax when the paragraph
    ''' had to wrap.
    ''' </summary>
    Friend Function RealSizeSingleLine(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Size
        SetData(vintWidthMax, vintFirstLineOffset)
        Return msizRealSingleLine
    End Function

    Friend Function RealSizeSingleLine(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Size
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return msizRealSingleLine
    End Function

    Friend Function RealSizeSingleLine(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Size
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return msizRealSingleLine
    End Function

    Friend Function RealWidthSingleLine(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vintWidthMax, vintFirstLineOffset)
        Return msizRealSingleLine.Width
    End Function

    Friend Function RealWidthSingleLine(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return msizRealSingleLine.Width
    End Function

    Friend Function RealWidthSingleLine(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return msizRealSingleLine.Width
    End Function

    Friend Function RealHeightSingleLine(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vintWidthMax, vintFirstLineOffset)
        Return msizRealSingleLine.Height
    End Function

    Friend Function RealHeightSingleLine(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return msizRealSingleLine.Height
    End Function

    Friend Function RealHeightSingleLine(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return msizRealSingleLine.Height
    End Function

    ''' <summary>
    ''' Size of the first wrapped line, with trailing spaces excluded.
    ''' </summary>
    Friend Function RealSizeFirstLine(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Size
        SetData(vintWidthMax, vintFirstLineOffset)
        Return msizRealFirstLine
    End Function

    Friend Function RealSizeFirstLine(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Size
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return msizRealFirstLine
    End Function

    Friend Function RealSizeFirstLine(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Size
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return msizRealFirstLine
    End Function

    Friend Function RealWidthFirstLine(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vintWidthMax, vintFirstLineOffset)
        Return msizRealFirstLine.Width
    End Function

    Friend Function RealWidthFirstLine(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return msizRealFirstLine.Width
    End Function

    Friend Function RealWidthFirstLine(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return msizRealFirstLine.Width
    End Function

    Friend Function RealHeightFirstLine(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vintWidthMax, vintFirstLineOffset)
        Return msizRealFirstLine.Height
    End Function

    Friend Function RealHeightFirstLine(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return msizRealFirstLine.Height
    End Function

    Friend Function RealHeightFirstLine(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return msizRealFirstLine.Height
    End Function

    ''' <summary>
    ''' Where following text could continue: right after the last line that ended a paragraph.
    ''' </summary>
    Friend Function RealPointNextText(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Point
        SetData(vintWidthMax, vintFirstLineOffset)
        Return mpntRealNextText
    End Function

    Friend Function RealPointNextText(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Point
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealNextText
    End Function

    Friend Function RealPointNextText(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Point
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealNextText
    End Function

    Friend Function RealXNextText(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vintWidthMax, vintFirstLineOffset)
        Return mpntRealNextText.X
    End Function

    Friend Function RealXNextText(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealNextText.X
    End Function

    Friend Function RealXNextText(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealNextText.X
    End Function

    Friend Function RealYNextText(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vintWidthMax, vintFirstLineOffset)
        Return mpntRealNextText.Y
    End Function

    Friend Function RealYNextText(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealNextText.Y
    End Function

    Friend Function RealYNextText(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealNextText.Y
    End Function

    ''' <summary>
    ''' Right edge of the widest line, and bottom of a line that ended a paragraph.
    ''' </summary>
    Friend Function RealPointMaxExtent(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Point
        SetData(vintWidthMax, vintFirstLineOffset)
        Return mpntRealMaxExtent
    End Function

    Friend Function RealPointMaxExtent(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Point
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealMaxExtent
    End Function

    Friend Function RealPointMaxExtent(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Point
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealMaxExtent
    End Function

    Friend Function RealXMaxExtent(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vintWidthMax, vintFirstLineOffset)
        Return mpntRealMaxExtent.X
    End Function

    Friend Function RealXMaxExtent(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealMaxExtent.X
    End Function

    Friend Function RealXMaxExtent(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealMaxExtent.X
    End Function

    Friend Function RealYMaxExtent(Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vintWidthMax, vintFirstLineOffset)
        Return mpntRealMaxExtent.Y
    End Function

    Friend Function RealYMaxExtent(ByVal vstrText As String, Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealMaxExtent.Y
    End Function

    Friend Function RealYMaxExtent(ByVal vstrText As String, ByVal vfntText As Font,
            Optional ByVal vintWidthMax As Integer = Integer.MinValue,
            Optional ByVal vintFirstLineOffset As Integer = Integer.MinValue) As Integer
        SetData(vstrText, vfntText, vintWidthMax, vintFirstLineOffset)
        Return mpntRealMaxExtent.Y
    End Function

    ''' <summary>
    ''' Draws from the stored line ranges without re-wrapping, one font height apart; nothing is
    ''' drawn when there are no lines.
    ''' </summary>
    Friend Sub DrawText(ByVal g As System.Drawing.Graphics, ByVal vintX As Integer, ByVal vintY As Integer,
            ByVal vcolText As Color, Optional ByVal veintAlignX As menuAlignX = menuAlignX.Left,
            Optional ByVal vblnFirstLineOnly As Boolean = False)
        Dim lngX As Integer
        Dim lngY As Integer = vintY
        Dim strText As String
        For intLine As Integer = 1 To mintNLine
            ' For the first line only, the whole text is drawn when its length doesn't exceed the
            ' characters that fit, and otherwise the fitting part with "...". When no characters
            ' fit before "...", the first line's own range is drawn.
            If vblnFirstLineOnly And mintSingleLineCharMax >= Len(mstrText) Then
                strText = mstrText
            ElseIf vblnFirstLineOnly And mintSingleLineCharMax > 0 Then
                strText = Mid(mstrText, 1, mintSingleLineCharMax) & mstrAND_SO_ON
            ElseIf mintLineCharMax(intLine) >= mintLineCharMin(intLine) Then
                strText = Mid(mstrText, mintLineCharMin(intLine), mintLineCharMax(intLine) - mintLineCharMin(intLine) + 1)
            Else
                strText = ""
            End If
            ' Only the first line is shifted by the offset.
            lngX = vintX + IIfInt(intLine = 1, mintFirstLineOffset, 0)
            ' With a positive WidthMax the alignment replaces that offset: centring 120 units of
            ' text in 200 puts it at vintX + 40, and right alignment puts it at vintX + 80.
            If mintWidthMax > 0 Then
                Select Case veintAlignX
                    Case menuAlignX.Left
                    Case menuAlignX.Centre
                        lngX = vintX + (mintWidthMax - mTextRenderer.Width(strText)) \ 2
                    Case menuAlignX.Right
                        lngX = vintX + mintWidthMax - mTextRenderer.Width(strText)
                End Select
            End If
            ' Each draw re-measures the line through the single-line renderer's Text setter.
            mTextRenderer.DrawText(g, strText, lngX, lngY, vcolText)
            If vblnFirstLineOnly Then Exit For
            lngY += Me.FontHeight
        Next

    End Sub

    Friend Sub DrawText(ByVal g As System.Drawing.Graphics, ByVal vstrText As String, ByVal vintX As Integer,
            ByVal vintY As Integer, ByVal vcolText As Color, Optional ByVal veintAlignX As menuAlignX = menuAlignX.Left,
            Optional ByVal vblnFirstLineOnly As Boolean = False)
        ' Setting Text re-wraps with the current width and offset before drawing.
        Me.Text = vstrText
        DrawText(g, vintX, vintY, vcolText, veintAlignX, vblnFirstLineOnly)
    End Sub

    Friend Sub DrawText(ByVal g As System.Drawing.Graphics, ByVal vstrText As String, ByVal vfntText As Font,
            ByVal vintX As Integer, ByVal vintY As Integer, ByVal vcolText As Color,
            Optional ByVal veintAlignX As menuAlignX = menuAlignX.Left, Optional ByVal vblnFirstLineOnly As Boolean = False)
        Me.Font = vfntText
        Me.Text = vstrText
        DrawText(g, vintX, vintY, vcolText, veintAlignX, vblnFirstLineOnly)
    End Sub
End Class
