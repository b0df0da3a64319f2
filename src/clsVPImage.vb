Friend Class clsVPImage
    '
    Friend mstrKey As String 'key for accessing by vpimgcol (case insensitive!)
    Friend mimgImage As System.Drawing.Image
    'physical size in pixels
    Friend mintPhysicalWidth_px As Integer
    Friend mintPhysicalHeight_px As Integer
    'display zoomed size in pixels
    Friend mintDisplayWidth_px As Integer
    Friend mintDisplayHeight_px As Integer
    '
    Friend Sub New(ByVal vstrKey As String, ByVal vstrImagePathFile As String)
        '
        mstrKey = vstrKey
        '
        Try
            '
            mimgImage = Image.FromFile(vstrImagePathFile)
            mintPhysicalWidth_px = mimgImage.Width
            mintPhysicalHeight_px = mimgImage.Height
            '
        Catch ex As Exception
            '
            mimgImage = Nothing
            mintPhysicalWidth_px = 0
            mintPhysicalHeight_px = 0
            '
        End Try
        '
    End Sub
    '
    Friend Sub CalcSize(ByVal vOpt As clsPicStyle, ByVal vintCanvasWidth As Integer, ByVal vintCanvasHeight As Integer, Optional ByVal vsngDpiFacX As Single = 1, Optional ByVal vsngDpiFacY As Single = 1)
        '
        Dim sngZoomPicX As Double
        Dim intBorder As Integer
        '
        If mintPhysicalWidth_px = 0 Or mintPhysicalHeight_px = 0 Then
            mintDisplayWidth_px = 0
            mintDisplayHeight_px = 0
            Exit Sub
        End If
        '
        sngZoomPicX = vOpt.msngPicZoom
        '
        If vOpt.mblnPicBorder Then
            ' The border is counted on both sides. It is added after zooming, so the picture
            ' zoom does not scale it.
            intBorder = 2 * vOpt.mintPicBorder_px
        Else
            intBorder = 0
        End If
        '
        'MINIMUM SIZE: scale up if necessary
        If vOpt.mblnPicSizeMin Then
            'width:
            If CInt(mintPhysicalWidth_px * sngZoomPicX) + intBorder < vOpt.mintPicWidthMin_px Then
                ' Example: a 200 x 100 picture with a 10 px total border and a 300 px minimum
                ' width gets (300 - 10) / 200 = 1.45, which makes it 300 px wide.
                sngZoomPicX = MaxDbl(sngZoomPicX, (vOpt.mintPicWidthMin_px - intBorder) / mintPhysicalWidth_px)
            End If
            'height:
            If CInt(mintPhysicalHeight_px * sngZoomPicX) + intBorder < vOpt.mintPicHeightMin_px Then
                sngZoomPicX = MaxDbl(sngZoomPicX, (vOpt.mintPicHeightMin_px - intBorder) / mintPhysicalHeight_px)
            End If
        End If
        '
        'MAXIMUM SIZE: scale down if necessary
        If vOpt.mblnPicSizeMax Then
            'width:
            If CInt(mintPhysicalWidth_px * sngZoomPicX) + intBorder > vOpt.mintPicWidthMax_px Then
                ' The maximum limits run after the minimum limits, so a maximum wins where the
                ' two conflict. Example: a 250 px maximum gives (250 - 10) / 200 = 1.2.
                sngZoomPicX = MinDbl(sngZoomPicX, (vOpt.mintPicWidthMax_px - intBorder) / mintPhysicalWidth_px)
            End If
            'height:
            If CInt(mintPhysicalHeight_px * sngZoomPicX) + intBorder > vOpt.mintPicHeightMax_px Then
                sngZoomPicX = MinDbl(sngZoomPicX, (vOpt.mintPicHeightMax_px - intBorder) / mintPhysicalHeight_px)
            End If
        End If
        '
        'MAX PIC SIZE: take canvas size into account, if adapt to canvas size:
        If vOpt.mblnPicAdaptToCanvasWidth AndAlso CInt(mintPhysicalWidth_px * sngZoomPicX) + intBorder > vintCanvasWidth / vsngDpiFacX Then
            ' The canvas is given in DPI-scaled pixels and is divided by the DPI factor to
            ' compare in unscaled units. Example: 800 px at factor 1.25 allows 640.
            sngZoomPicX = MinDbl(sngZoomPicX, (vintCanvasWidth / vsngDpiFacX - intBorder) / mintPhysicalWidth_px)
        End If
        If vOpt.mblnPicAdaptToCanvasHeight AndAlso CInt(mintPhysicalHeight_px * sngZoomPicX) + intBorder > vintCanvasHeight / vsngDpiFacY Then
            sngZoomPicX = MinDbl(sngZoomPicX, (vintCanvasHeight / vsngDpiFacY - intBorder) / mintPhysicalHeight_px)
        End If
        '
        'MIN PIC SIZE: scale up if necessary
        If vOpt.mblnPicSizeMin Then
            'if non-proportional, use the option with larger sngZo:
            If CInt(mintPhysicalWidth_px * sngZoomPicX) + intBorder < vOpt.mintPicWidthMin_px And CInt(mintPhysicalHeight_px * sngZoomPicX) + intBorder < vOpt.mintPicHeightMin_px Then
                ' After the canvas limits, a minimum is enforced again only when both sides
                ' are below it. The smaller ratio is used, so one side reaches its minimum and
                ' a canvas limit on a single side still holds.
                sngZoomPicX = MaxDbl(sngZoomPicX, MinDbl((vOpt.mintPicWidthMin_px - intBorder) / mintPhysicalWidth_px, (vOpt.mintPicHeightMin_px - intBorder) / mintPhysicalHeight_px))
            End If
        End If
        '
        'pic size in pixels including border!
        mintDisplayWidth_px = Int((mintPhysicalWidth_px * sngZoomPicX + intBorder) * vsngDpiFacX)
        mintDisplayHeight_px = Int((mintPhysicalHeight_px * sngZoomPicX + intBorder) * vsngDpiFacY)
        '
    End Sub
    '
    Friend Function IsValid() As Boolean
        Return mimgImage IsNot Nothing And mintPhysicalWidth_px > 0 And mintPhysicalHeight_px > 0
    End Function
    '
    Friend Sub Dispose()
        If mimgImage IsNot Nothing Then
            mimgImage.Dispose()
            ' Set to Nothing, so calling Dispose again does nothing.
            mimgImage = Nothing
        End If
    End Sub
End Class
'
Friend Class clsVPLayoutYRange
    '
    'clsVPLayoutYRange contains both YPos for layout calculation, and YEndText, YEnd, and AscentDescent for layout and paint processes.
    'Whereas YPos is an input variable, YEndText, YEnd and AscentDescent must be calculated.
    'Min/Max operations on YEndText and YEnd are allowed. YPos remains constant or is shifted by center/base adjustment.
    '
    Private mintYPos As Integer 'upper border of available height
    '
    Private mintAscent As Integer
    Private mintDescent As Integer
    '
    Private mintYEnd As Integer 'lower border of objects, incl. underline, border, etc.
    Private mintYEndText As Integer 'without underline, border, etc.
    '
    'preserve this sequence! (used in .initialize and copyfrom)
    Friend Sub Initialize(ByVal vintYPos As Integer)
        ' An empty range has zero height: both ends start at YPos.
        mintYPos = vintYPos
        mintAscent = 0
        mintDescent = 0
        mintYEnd = mintYPos
        mintYEndText = mintYPos
    End Sub
    '
    'preserve this sequence! (used in .initialize and copyfrom)
    Private Sub CopyFrom(ByVal vSource As clsVPLayoutYRange, ByVal vblnCopyYPos As Boolean)
        If vblnCopyYPos Then
            mintYPos = vSource.mintYPos
        End If
        mintYEnd = vSource.mintYEnd
        mintAscent = vSource.mintAscent
        mintDescent = vSource.mintDescent
        mintYEndText = vSource.mintYEndText
    End Sub
    '
    Friend Sub Maximize(ByVal vPrePrin As clsPrePrin, ByVal vLayoutPicStyle As clsPicStyle, ByVal vintADD_TO_YEND As Integer)
        '
        'contains YPos for layout calculation, and YEndText, YEnd, and AscentDescent for layout and paint processes.
        'the method will compare YEndText, YEnd, and AscentDescent, then choose the largest values
        'YPos needs not to be considered (is an input variable)
        '
        'max asc und desc
        mintAscent = MaxInt(mintAscent, vPrePrin.mintLayoutAscent_px)
        mintDescent = MaxInt(mintDescent, vPrePrin.mintLayoutDescent_px)
        'max yend
        mintYEnd = MaxInt(mintYEnd, mintYPos + vPrePrin.mintLayoutHeight_px + vintADD_TO_YEND)
        'max yendtext
        If Not vPrePrin.IsPic(vLayoutPicStyle) Then
            'text or med symbol
            mintYEndText = MaxInt(mintYEndText, mintYPos + vPrePrin.mintLayoutHeight_px + vintADD_TO_YEND)
        Else
            'pic
            mintYEndText = MaxInt(mintYEndText, mintYPos + vintADD_TO_YEND)
        End If
        '
    End Sub
    '
    Friend Sub Maximize(ByVal vPrin As clsPrin, ByVal vLayoutPicStyle As clsPicStyle)
        'max yend (incl. underline, border, etc)
        mintYEnd = MaxInt(mintYEnd, vPrin.mintYEnd)
        'max asc und desc
        mintAscent = MaxInt(mintAscent, vPrin.mintAscent)
        mintDescent = MaxInt(mintDescent, vPrin.mintDescent)
        'max yendtext
        If Not vPrin.IsPic(vLayoutPicStyle) Then mintYEndText = MaxInt(mintYEndText, vPrin.mintYEnd)
    End Sub
    '
    Private Sub Maximize(ByVal vYRange As clsVPLayoutYRange)
        'max yend (incl. underline, border, etc)
        mintYEnd = MaxInt(mintYEnd, vYRange.mintYEnd)
        'max asc und desc
        mintAscent = MaxInt(mintAscent, vYRange.mintAscent)
        mintDescent = MaxInt(mintDescent, vYRange.mintDescent)
        'max yendtext
        mintYEndText = MaxInt(mintYEndText, vYRange.mintYEnd)
    End Sub
    '
    'verschieben des layoutbereichs
    Friend Sub MoveY(ByVal vintAddY As Integer)
        ' Only the ends are shifted; YPos stays as it was given.
        mintYEnd += vintAddY
        mintYEndText += vintAddY
    End Sub
    '
    Friend ReadOnly Property YPos() As Integer
        Get
            Return mintYPos
        End Get
    End Property
    '
    Friend ReadOnly Property YEnd() As Integer
        Get
            Return mintYEnd
        End Get
    End Property
    '
    Friend ReadOnly Property YEndText() As Integer
        Get
            Return mintYEndText
        End Get
    End Property
    '
    Friend ReadOnly Property Ascent() As Integer
        Get
            Return mintAscent
        End Get
    End Property
    '
    Friend ReadOnly Property Descent() As Integer
        Get
            Return mintDescent
        End Get
    End Property
    '
End Class
'
Friend Class clsVPLayoutLinYRange
    'contains max of several yRanges (of prins per line):
    'mintMaxYEndText: Y max of all texts
    'mintMaxYEnd: Y max including underline, border, etc
    '
    'layout specs:
    'mintYEndText = mintMaxYEndText ... lower end of text on this line
    'mintYEnd = mintMaxYEnd ... lower end of ALL prins on this line
    '
    Private mintYPos As Integer 'as read only for layoutyrange
    Private mintMaxAscent As Integer
    Private mintMaxDescent As Integer
    '
    'max (yEnd { prin(intPrin, intLin) } ), i.e. mintMaxYEnd = max mintYEnd (prin) positioned at lin, with intLin constant
    Private mintMaxYEnd As Integer 'max underline, etc.
    '
    Private mintMaxYEndText As Integer 'max text
    '
    Friend Sub Initialize(ByVal vintYPos As Integer)
        mintYPos = vintYPos
        mintMaxAscent = 0
        mintMaxDescent = 0
        mintMaxYEnd = mintYPos
        mintMaxYEndText = mintYPos
    End Sub
    '
    Friend Sub Maximize(ByVal vYRange As clsVPLayoutYRange)
        'max (yEnd { prin(intPrin, intLin) } )
        mintMaxAscent = MaxInt(mintMaxAscent, vYRange.Ascent)
        mintMaxDescent = MaxInt(mintMaxDescent, vYRange.Descent)
        mintMaxYEnd = MaxInt(mintMaxYEnd, vYRange.YEnd)
        mintMaxYEndText = MaxInt(mintMaxYEndText, vYRange.YEndText)
    End Sub
    '
    'verschieben des layoutbereichs
    Friend Sub MoveY(ByVal vintAddY As Integer)
        mintMaxYEnd += vintAddY
        mintMaxYEndText += vintAddY
    End Sub
    '
    Friend ReadOnly Property YPos() As Integer
        Get
            Return mintYPos
        End Get
    End Property
    '
    Friend ReadOnly Property MaxYEnd() As Integer
        Get
            ' A line is never shorter than its font metrics. Example: YPos 100, ascent 15,
            ' descent 5 and MaxYEnd 110 give 120.
            Return MaxInt(mintMaxYEnd, mintYPos + mintMaxAscent + mintMaxDescent)
        End Get
    End Property
    '
    Friend ReadOnly Property MaxYEndText() As Integer
        Get
            Return mintMaxYEndText
        End Get
    End Property
    '
    Friend ReadOnly Property MaxTextHeight() As Integer
        Get
            ' This is measured from the YPos passed to Initialize.
            Return mintMaxYEndText - mintYPos
        End Get
    End Property
    '
    Friend ReadOnly Property MaxAscent() As Integer
        Get
            Return mintMaxAscent
        End Get
    End Property
    '
    Friend ReadOnly Property MaxDescent() As Integer
        Get
            Return mintMaxDescent
        End Get
    End Property
    '
End Class
'
Friend Class clsVPLayoutParYRange
    'contains max of several linyranges (of lins per par):
    'mintYPos;
    'mintMaxYEndText: Y max of all ...
    'mintMaxYEnd: _ _ up to and incl. lin
    '
    'application:
    'jede par/col an jeder stelle ist ein lin
    'mintYEnd: maximaler ende des aktuellen prin bei grösster lin; ist immer gleich in allen par/col
    '
    'per par:
    'mintYEnd(lin): max aller yend(aller par/col bis und mit lin)
    'mintYEndText(lin): max aller yendtext(aller par/col bis und mit lin)
    Private mintYPos As Integer
    Private mintMaxYPos As Integer
    Private mintMaxYEnd As Integer
    Private mintMaxYEndText As Integer 'bzw. don't care
    '
    'maximum of all columns (yend of all prin of current par/col)
    '-> at the end of all cols, it must be the same!
    '
    Friend Sub Initialize(ByVal vintYPos As Integer)
        mintYPos = vintYPos
        mintMaxYPos = vintYPos
        mintMaxYEnd = mintYPos
        mintMaxYEndText = mintYPos
    End Sub
    '
    Friend Sub CopyFrom(ByVal vSource As clsVPLayoutYRange, ByVal vblnCopyYPos As Boolean)
        'Layout: Prep:
        'another par starts:
        If vblnCopyYPos Then
            ' With vblnCopyYPos False, the top is kept and only the ends are taken from
            ' vSource.
            mintYPos = vSource.YPos
            mintMaxYPos = vSource.YPos
        End If
        mintMaxYEnd = vSource.YEnd
        mintMaxYEndText = vSource.YEndText
    End Sub
    '
    Friend Sub Maximize(ByVal vLinYRange As clsVPLayoutLinYRange)
        ' This tracks the top of the lowest line, which LastLineMaxTextHeight measures from.
        mintMaxYPos = MaxInt(mintMaxYPos, vLinYRange.YPos)
        mintMaxYEnd = MaxInt(mintMaxYEnd, vLinYRange.MaxYEnd)
        mintMaxYEndText = MaxInt(mintMaxYEndText, vLinYRange.MaxYEndText)
    End Sub
    '
    'verschieben des layoutbereichs
    Friend Sub MoveY(ByVal vintAddY As Integer)
        mintMaxYEnd += vintAddY
        mintMaxYEndText += vintAddY
    End Sub
    '
    Friend ReadOnly Property YPos() As Integer
        Get
            Return mintYPos
        End Get
    End Property
    '
    Friend ReadOnly Property MaxYEnd() As Integer
        Get
            Return mintMaxYEnd
        End Get
    End Property
    '
    Private ReadOnly Property MaxYPos() As Integer
        Get
            Return mintMaxYPos
        End Get
    End Property
    '
    Private ReadOnly Property MaxYEndText() As Integer
        Get
            Return mintMaxYEndText
        End Get
    End Property
    '
    Friend ReadOnly Property LastLineMaxTextHeight() As Integer
        Get
            ' Example: lines starting at 100 and 130 with a maximum text end of 150 give 20.
            Return mintMaxYEndText - mintMaxYPos
        End Get
    End Property
End Class
