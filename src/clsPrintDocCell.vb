' Lays out and draws one table cell of a printed document. The constructor fills in default
' insets, colours and alignment and registers the cell with its row. BeginPrint resets the
' measured sizes. CalcCellWidth and CalcHeight measure the cell in printer pixels, and PrintPage
' draws the background, frame, icon and text at the canvas's current Y. Horizontal placement comes
' from mdblXMin_1 and mdblXMax_1, which are fractions of the canvas width and must be set before
' CalcHeight or PrintPage. Every length given in cm becomes pixels through the parent document's
' page info.
Option Explicit On
Option Strict On

Friend Class clsPrintDocCell
  
  'PRIVATE CONSTS
  
  Friend Const msngPREF_INSET_X As Single = 0.15 'suggested inset in cm
  Friend Const msngPREF_INSET_Y As Single = 0.05 'suggested inset in cm
  Friend Const mdblCELL_WIDTH_MIN As Double = 0.2 'proportion of total width (less column gaps)
  Friend Const mdblUSE_MAX_CELL_WIDTH_LIMIT As Double = 0.7 'proportion of total width (less column gaps)
  ''' <summary>
  ''' Token in the cell text that PrintPage replaces with the current page number before measuring
  ''' and drawing.
  ''' </summary>
  Friend Const mstrREPLACE_PAGE_NUM As String = "[[Page]]"
  
  'PUBLIC VARS
  
  Friend mParentDoc As clsPrintDoc
  Friend mParentRow As clsPrintDocRow
  Friend mintJoinCellsX As Int32 'columns to join seen as one cell in case later columns are sparse
  Friend msngInsetL_cm, msngInsetR_cm As Single 'in cm
  Friend msngInsetT_cm, msngInsetB_cm As Single 'in cm
  Friend mFrame As clsPrintDocFrame
  Friend mimgIcon As Image
  Friend msngIconGap_cm As Single
  Friend mstrText As String
  Friend mStyle As clsPrintDocStyle
  Friend meintAlignX As clsTextRendererMultiLine.menuAlignX
  Friend mblnOnlyFirstLine As Boolean
  Friend mcolForeColor As Color
  Friend mcolBackColor As Color
  
  ''' <summary>
  ''' Left and right cell edges as fractions of the canvas width; their difference times the canvas
  ''' width is the cell width, so 0.25 and 0.75 on a 2000 px canvas give 1000 px.
  ''' </summary>
  Friend mdblXMin_1, mdblXMax_1 As Double
  ''' <summary>
  ''' Results of CalcHeight and CalcCellWidth in printer pixels; BeginPrint sets both to zero.
  ''' </summary>
  Friend mintHeight_px As Int32
  Friend mintWidthSum_px As Int32
  
  Friend Sub New(ByVal vAddToRow As clsPrintDocRow, _
      ByVal vstrText As String, ByVal vStyle As clsPrintDocStyle, Optional ByVal vintJoinCellsX As Int32 = 1)
  
    mParentRow = vAddToRow
    mParentDoc = vAddToRow.mParentDoc
    ' Values below 1 become 1, so a cell spans at least its own column.
    mintJoinCellsX = MaxInt(vintJoinCellsX, 1)
    msngInsetL_cm = msngPREF_INSET_X
    msngInsetR_cm = msngPREF_INSET_X
    msngInsetT_cm = msngPREF_INSET_Y
    msngInsetB_cm = msngPREF_INSET_Y
    mFrame = Nothing
    mimgIcon = Nothing
    msngIconGap_cm = 0
    mstrText = vstrText
    mStyle = vStyle
    meintAlignX = clsTextRendererMultiLine.menuAlignX.Left
    mblnOnlyFirstLine = True
    mcolForeColor = Color.Black
    ' Nothing gives Color.Empty, which PrintPage tests to skip the background fill.
    mcolBackColor = Nothing
    
    If vAddToRow IsNot Nothing Then
      vAddToRow.AddCell(Me)
    
    End If
    
  End Sub
  
  Friend Sub BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    
    mintHeight_px = 0
    mintWidthSum_px = 0
    
    mStyle.BeginPrint(sender, e)
  
  End Sub
  
  Friend Sub Clear()
    
  
  End Sub
  
  Friend Sub Dispose()
    
  
  End Sub
  
  ''' <summary>
  ''' Measures the width the cell needs on one unwrapped line: left inset, icon with gap, text width
  ''' and right inset. At 600 dpi each default 0.15 cm inset is 35 px, so 400 px of text with no
  ''' icon sums to 470 px. The canvas width is not used.
  ''' </summary>
  Friend Sub CalcCellWidth(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
      ByVal vintCanvasWidth_px As Int32, Optional ByVal vProgress As clsProgress = Nothing)
    
    mStyle.Init(e)
    
    mintWidthSum_px = 0
    mintWidthSum_px += mParentDoc.mPageInfo.PixOfCmX(msngInsetL_cm)
    mintWidthSum_px += IconAndGapWidth()
    mintWidthSum_px += mStyle.mTextRendererML.RealWidthSingleLine(mstrText, Int32.MinValue, Int32.MinValue)
    mintWidthSum_px += mParentDoc.mPageInfo.PixOfCmX(msngInsetR_cm)
    
  End Sub
  
  ''' <summary>
  ''' The icon is scaled to the font ascent in height with its aspect ratio kept, so a 32×16 image
  ''' at a 50 px ascent is 100 px wide; the gap in pixels is added. The Height check keeps a
  ''' zero-height image from dividing by zero.
  ''' </summary>
  Private Function IconAndGapWidth() As Int32
    
    If mimgIcon IsNot Nothing AndAlso mimgIcon.Height > 0 Then
      Return CInt(mimgIcon.Width / mimgIcon.Height * mStyle.mintFontAscent_px) + mParentDoc.mPageInfo.PixOfCmX(msngIconGap_cm)
    
    Else
      Return 0
    
    End If
  
  End Function
  
  Friend Sub CalcHeight(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
      ByVal vintCanvasWidth_px As Int32, Optional ByVal vProgress As clsProgress = Nothing)
    
    mStyle.Init(e)
    
    mintHeight_px = 0
    mintHeight_px += mParentDoc.mPageInfo.PixOfCmY(msngInsetT_cm)
    ' One line takes the font height. Otherwise the text is wrapped to the cell width less both
    ' insets and the icon, and the wrapped height is used.
    If mblnOnlyFirstLine Then
      mintHeight_px += mStyle.mintFontHeight_px
    Else
      Dim intCellWidthMax_px As Int32 = CInt(vintCanvasWidth_px * (mdblXMax_1 - mdblXMin_1))
      intCellWidthMax_px -= mParentDoc.mPageInfo.PixOfCmX(msngInsetL_cm + msngInsetR_cm)
      intCellWidthMax_px -= IconAndGapWidth()
      mintHeight_px += mStyle.mTextRendererML.RealYMaxExtent(mstrText, intCellWidthMax_px, 0)
    
    End If
    mintHeight_px += mParentDoc.mPageInfo.PixOfCmY(msngInsetB_cm)
    
  End Sub
  
  ''' <summary>
  ''' When vblnPrintCurPage is False, only the style is prepared and Completed is returned, so
  ''' skipped pages still pass through this call without drawing.
  ''' </summary>
  Friend Function PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
      ByVal vCanvas As clsPrintDocCanvas, ByVal vblnPrintCurPage As Boolean, _
      Optional ByVal vProgress As clsProgress = Nothing) As clsPrintDoc.menuPrintPageResult
    
    mStyle.Init(e)
    
    If vblnPrintCurPage Then
      
      Dim YMaxTotalExtent_px As Int32
      
      Dim intTextYMaxExtent_px As Int32
      Dim intRectLeft_px As Int32
      Dim intRectWidth_px As Int32
      Dim intRectTextWidth_px As Int32
      Dim intRectTextLeft_px As Int32
      Dim intRectTextTop_px As Int32
      Dim intInsetLeft_px As Int32
      Dim intInsetTop_px As Int32
      Dim intInsetBottom_px As Int32
      Dim intRectTextHeight_px As Int32
      
      Dim sngDpiFacX As Single
      Dim sngDpiFacY As Single
      Dim strText As String
      Dim brsBack As SolidBrush
      
      intRectWidth_px = CInt(vCanvas.mintWidth_px * (mdblXMax_1 - mdblXMin_1))
      intRectTextWidth_px = intRectWidth_px - mParentDoc.mPageInfo.PixOfCmX(msngInsetL_cm + msngInsetR_cm)
      intRectLeft_px = vCanvas.mintBorderL_px + CInt(mdblXMin_1 * vCanvas.mintWidth_px)
      
      intInsetTop_px = mParentDoc.mPageInfo.PixOfCmY(msngInsetT_cm)
      intInsetBottom_px = mParentDoc.mPageInfo.PixOfCmY(msngInsetB_cm)
      
      strText = mstrText
      ' The page number is put in first, so any wrapped height is measured on the text as printed.
      strText = SReplace(strText, mstrREPLACE_PAGE_NUM, CultStr(mParentDoc.mintCurPage, True), False)
      
      intRectTextLeft_px = intRectLeft_px + mParentDoc.mPageInfo.PixOfCmX(msngInsetL_cm)
      intRectTextTop_px = vCanvas.CurY_px + intInsetTop_px
      
      ' Keeps the text's left edge from before the icon shifts it; the icon is drawn from this X.
      intTextYMaxExtent_px = intRectTextLeft_px
      intInsetLeft_px = IconAndGapWidth()
      
      If mimgIcon IsNot Nothing AndAlso mimgIcon.Height > 0 Then
        intRectTextLeft_px += intInsetLeft_px
        intRectTextWidth_px -= intInsetLeft_px
      
      End If
      
      ' With mblnOnlyFirstLine the text box is one font height tall and the renderer's WidthMax is
      ' set to the available width. Otherwise the box is as tall as the text wrapped to that
      ' width.
      If mblnOnlyFirstLine Then
        intRectTextHeight_px = mStyle.mTextRendererML.FontHeight()
        mStyle.mTextRendererML.WidthMax = intRectTextWidth_px
      Else
        intRectTextHeight_px = mStyle.mTextRendererML.RealYMaxExtent(strText, intRectTextWidth_px, 0)
      
      End If
      
      YMaxTotalExtent_px = intInsetTop_px + intRectTextHeight_px + intInsetBottom_px
      ' If the cell would reach below the canvas bottom, nothing is drawn and CanvasTooSmall is
      ' returned.
      If vCanvas.CurY_px + YMaxTotalExtent_px > vCanvas.mintBorderT_px + vCanvas.mintHeight_px Then
        UnexpectedCase("")
        Return clsPrintDoc.menuPrintPageResult.CanvasTooSmall
      
      End If
      
      ' Positions are in printer pixels; dividing by DPI/100 turns them into the Graphics'
      ' hundredths of an inch, so 600 px at 600 dpi become 100.
      sngDpiFacX = e.Graphics.DpiX / 100
      sngDpiFacY = e.Graphics.DpiY / 100
      
      If mcolBackColor <> Nothing Then
        brsBack = New SolidBrush(mcolBackColor)
        ' The fill leaves one unit uncovered on every edge of the cell rectangle.
        e.Graphics.FillRectangle(brsBack, CInt(intRectLeft_px / sngDpiFacX) + 1, _
            CInt(vCanvas.CurY_px / sngDpiFacY) + 1, _
            CInt(intRectWidth_px / sngDpiFacX) - 2, CInt(YMaxTotalExtent_px / sngDpiFacY) - 2)
        brsBack.Dispose()
      
      End If
      
      If mFrame IsNot Nothing Then
        ' The frame height comes from the parent row, not from this cell, so every framed cell in
        ' a row is as tall as the row.
        mFrame.Draw(e.Graphics, intRectLeft_px / sngDpiFacX, vCanvas.CurY_px / sngDpiFacY, _
            (intRectWidth_px + 1) / sngDpiFacX, (mParentRow.mintHeight_px + 1) / sngDpiFacY)
      
      End If
      
      If mimgIcon IsNot Nothing AndAlso mimgIcon.Height > 0 Then
        e.Graphics.DrawImage(mimgIcon, intTextYMaxExtent_px / sngDpiFacX, _
            intRectTextTop_px / sngDpiFacY, CSng(mimgIcon.Width / mimgIcon.Height * mStyle.mintFontAscent_px) / sngDpiFacX, _
            mStyle.mintFontAscent_px / sngDpiFacY)
      
      End If
      
      mStyle.mTextRendererML.DrawText(e.Graphics, strText, intRectTextLeft_px, intRectTextTop_px, mcolForeColor, meintAlignX, mblnOnlyFirstLine)
      
    End If
    
    Return clsPrintDoc.menuPrintPageResult.Completed
  
  End Function
  
End Class
