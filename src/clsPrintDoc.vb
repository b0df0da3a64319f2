''' <summary>
''' Lays out a list of tables on printed pages, with an optional header at the top and an optional
''' footer at the bottom, and splits the body of each page into equal-width columns. BeginPrint
''' resets the run state and must come before PrintPage. Each PrintPage call walks forward from page
''' 1 to the requested page, using the table and row recorded by SetPageStart to skip pages whose
''' successor's start is already known. PrintPage2 fills one page: header, footer, then tables
''' flowing through column canvases handed out by NextCanvas. Canvases push mintColumnYEnd_px down
''' through AddToCurY, and DrawLinesBetweenColumns and NextCanvas read that value back. CancelPrint
''' sets a flag that PrintPage2 checks between steps.
''' </summary>
Class clsPrintDoc

  Friend msngBorderL_cm, msngBorderR_cm, msngBorderT_cm, msngBorderB_cm As Single
  Friend msngColumnGapX_cm As Single
  Friend mblnLandscape As Boolean
  Friend mHeader, mFooter As clsPrintDocTable
  Friend mTable() As clsPrintDocTable
  Friend mintNTable As Integer
  Friend mPageInfo As clsPrintDocPageInfo
  Friend mTotalCanvas As clsPrintDocCanvas
  ''' <summary>
  ''' Page, table and row that layout has reached; PrintPage2 advances the table and row, and
  ''' PrintPage restores them from the recorded page starts.
  ''' </summary>
  Friend mintCurPage, mintCurTable, mintCurTableRow As Integer
  Friend mCurCanvas As clsPrintDocCanvas
  Friend mCurCanvasTable As clsPrintDocTable
  Friend mintCurNColumns, mintCurIColumn As Integer
  ''' <summary>
  ''' Top of the current column region, in page pixels; every column canvas of the region starts
  ''' here.
  ''' </summary>
  Friend mintColumnYStart_px As Integer
  ''' <summary>
  ''' Lowest Y reached by body content so far. It is raised by clsPrintDocCanvas.AddToCurY and is
  ''' used as the bottom of the column lines and the top of the next column region.
  ''' </summary>
  Friend mintColumnYEnd_px As Integer
  ''' <summary>
  ''' Bottom limit for column canvases: the page height minus the bottom border, then minus the
  ''' footer height once the footer is placed.
  ''' </summary>
  Friend mintPageYEnd_px As Integer

  Friend Enum menuPrintDocResult
    Err = -1
    CanvasTooSmall
    Completed
    Incomplete
    Cancelled
  End Enum

  Friend Enum menuPrintPageResult
    Err = -1
    Completed
    CanvasInadequate
    CanvasTooSmall
    Cancelled
  End Enum

  Friend Enum menuTask
    Print
    Preview
    Count
  End Enum

  ''' <summary>
  ''' Copies borders and orientation from the options, but always uses a 0.8 cm column gap.
  ''' </summary>
  Friend Sub New(vOpt As clsPrintDocOpt)

    msngBorderL_cm = vOpt.msngBrdLeft_cm
    msngBorderR_cm = vOpt.msngBrdRight_cm

    msngBorderT_cm = vOpt.msngBrdTop_cm
    msngBorderB_cm = vOpt.msngBrdBottom_cm

    msngColumnGapX_cm = 0.8
    mblnLandscape = vOpt.mblnLandscape

  End Sub

  Private Sub New(Optional ByVal vsngBorderL_cm As Single = 2.5, _
                  Optional ByVal vsngBorderR_cm As Single = 2.5, _
                  Optional ByVal vsngBorderT_cm As Single = 2.5, _
                  Optional ByVal vsngBorderB_cm As Single = 2, _
                  Optional ByVal vsngColumnGapX_cm As Single = 0.5)

    msngBorderL_cm = vsngBorderL_cm
    msngBorderR_cm = vsngBorderR_cm

    msngBorderT_cm = vsngBorderT_cm
    msngBorderB_cm = vsngBorderB_cm

    msngColumnGapX_cm = vsngColumnGapX_cm
    mblnLandscape = False

  End Sub

  Friend Sub Clear()

    ' Clears tables from last to first and leaves the count at zero. The array keeps its slots, so
    ' AddTable overwrites them.
    Do While mintNTable > 0
      mintNTable -= 1
      mTable(mintNTable).Clear()
    Loop
    
  End Sub

  Friend Sub ResetPageStart()
    ' Forgets every recorded page start, so the next PrintPage lays out every page from the first.
    ' The arrays keep their size.
    mintNPageStart = 0
  End Sub

  Friend Sub Dispose()
    If mHeader IsNot Nothing Then mHeader.Dispose()
    If mFooter IsNot Nothing Then mFooter.Dispose()
    Do While mintNTable > 0
      mintNTable -= 1
      mTable(mintNTable).Dispose()
    Loop
  End Sub
  
  Friend Sub AddTable(ByVal vNewTable As clsPrintDocTable)

    ' Grows the array by about half when it is full. Empty gives ReDim (CInt(1.5)) = upper bound
    ' 2, so 3 slots; with 3 tables it becomes upper bound 6, so 7 slots.
    If mTable Is Nothing OrElse mTable.Length <= mintNTable Then ReDim Preserve mTable(CInt(1.5 * (mintNTable + 1)))
    mTable(mintNTable) = vNewTable
    mintNTable += 1

  End Sub

  Friend ReadOnly Property DocumentName(ByVal vAct As clsAct, vSelection As clsSelection) As String
    Get
      Return Tx("~1-~2-~3", _
                vAct.mstrFolder, _
                vAct(False), _
                Ty("Lernergebnisse§09239§"))
    End Get
  End Property

  Friend Sub BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

    ' Page count reads -1 until a PrintPage run returns Completed.
    gNotify.PrintDoc_mintNPages = -1
    mblnCancel = False
    mblnPrinting = True

    mintCurPage = 0
    mintCurTable = 0
    mCurCanvas = Nothing

    If mHeader IsNot Nothing Then mHeader.BeginPrint(sender, e)
    If mFooter IsNot Nothing Then mFooter.BeginPrint(sender, e)
    Dim i As Integer
    For i = 0 To mintNTable - 1
      mTable(i).BeginPrint(sender, e)
    Next i

  End Sub

  Friend Sub QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    ' Applies the stored orientation to every page the printer asks about.
    e.PageSettings.Landscape = mblnLandscape
  End Sub

  Friend Function PrintPage(ByVal sender As Object, _
                            ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                            ByVal vintPage As Integer, _
                            ByVal veintTask As menuTask, _
                            ByVal lblPrinting As Label, _
                            ByVal lblPagesPrinted As Label, _
                            ByVal lblVocsPrinted As Label, _
                            ByVal lblCalcPages As Label, _
                            Optional ByVal vProgress As clsProgress = Nothing, _
                            Optional ByVal vPageInfo As clsPrintDocPageInfo = Nothing) As menuPrintDocResult

    ' A caller-supplied page geometry wins; otherwise it is built from this page event.
    If vPageInfo IsNot Nothing Then
      mPageInfo = vPageInfo
    Else
      mPageInfo = New clsPrintDocPageInfo(e)
    End If
    mTotalCanvas = New clsPrintDocCanvas(mPageInfo, _
                                         msngBorderL_cm, _
                                         msngBorderR_cm, _
                                         msngBorderT_cm, _
                                         msngBorderB_cm)

    ' Page 1 always starts at table 0, row 0. An entry that is already recorded is left as it is.
    Call SetPageStart(1, 0, 0)

    If veintTask = menuTask.Preview Then
      Call e.Graphics.Clear(gColors(clsColors.menuType.PreviewBg))
    End If

    mintCurPage = 0
    mintCurTable = 0
    mintCurTableRow = 0
    mintTotalRowCount = 0

    Dim eintResult As menuPrintDocResult

    ' Pages before the requested one are laid out with blnPrintCurPage False, which carries layout
    ' forward to the requested page.
    Do
      mintCurPage += 1
      Dim blnPrintCurPage As Boolean = mintCurPage = vintPage
      ' For a page with a recorded start, restore its table and row. The recorded value -1 marks
      ' an unknown start and leaves the row alone.
      If mintCurPage <= mintNPageStart Then
        mintCurTable = mintPageStartTable(mintCurPage)
        If mintCurTable >= 0 And mintCurTable < mintNTable Then mintCurTableRow = mintPageStartRow(mintCurPage)
        ' Layout is skipped only when a later page's start is already recorded. The last recorded
        ' page must still be laid out to learn where the page after it begins.
        If mintCurPage < mintNPageStart And Not blnPrintCurPage Then Continue Do
      End If

      If blnPrintCurPage And veintTask = menuTask.Print And lblPrinting IsNot Nothing Then
        lblPrinting.Text = Tx(Ty("Drucke Seite ~1... {{Statusanzeige}}§09240§"), _
                              CultStr(mintCurPage))
      End If
      If lblPagesPrinted IsNot Nothing Then
        lblPagesPrinted.Text = CultStr(mintCurPage, True)
        lblPagesPrinted.Refresh()
      End If

      eintResult = PrintPage2(sender, _
                              e, _
                              veintTask, _
                              blnPrintCurPage, _
                              lblPrinting, _
                              lblPagesPrinted, _
                              lblVocsPrinted, _
                              lblCalcPages, _
                              vProgress)

      ' Incomplete means the page filled up, so the position reached becomes the start of the next
      ' page.
      Select Case eintResult
        Case menuPrintDocResult.Err, menuPrintDocResult.CanvasTooSmall, menuPrintDocResult.Cancelled
          Return eintResult
        Case menuPrintDocResult.Incomplete
          Call SetPageStart(mintCurPage + 1, mintCurTable, mintCurTableRow)
      End Select

      ' In Count mode the label reports the total row count together with the page count, for
      ' example "3 rows on 2 pages".
      If blnPrintCurPage And veintTask = menuTask.Count And lblCalcPages IsNot Nothing Then
        If mintTotalRowCount = 1 Then
          If mintCurPage = 1 Then
            lblCalcPages.Text = Ty("(1 Zeile auf 1 Seite)§09241§")
          Else
            lblCalcPages.Text = Tx(Ty("(1 Zeile auf ~1 Seiten)§09242§"), _
                                   CultStr(mintCurPage, True))
          End If
        Else
          If mintCurPage = 1 Then
            lblCalcPages.Text = Tx(Ty("(~1 Zeilen auf 1 Seite)§09243§"), _
                                   CultStr(mintTotalRowCount, True))
          Else
            lblCalcPages.Text = Tx(Ty("(~1 Zeilen auf ~2 Seiten)§09244§"), _
                                   CultStr(mintTotalRowCount, True), _
                                   CultStr(mintCurPage, True))
          End If
        End If
        lblCalcPages.Refresh()
      End If

    Loop Until mintCurPage >= vintPage Or eintResult = menuPrintDocResult.Completed

    ' Publishes the page count only when the last table finished, since that is when mintCurPage
    ' is the last page.
    If eintResult = menuPrintDocResult.Completed Then gNotify.PrintDoc_mintNPages = mintCurPage

    Return eintResult

  End Function

  Private Function PrintPage2(ByVal sender As Object, _
                              ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                              ByVal veintTask As menuTask, _
                              ByVal vblnPrintCurPage As Boolean, _
                              ByVal lblPrinting As Label, _
                              ByVal lblPagesPrinted As Label, _
                              ByVal lblVocsPrinted As Label, _
                              ByVal lblCalcPages As Label, _
                              Optional ByVal vProgress As clsProgress = Nothing) As menuPrintDocResult

    ' Column index -1 makes the first NextCanvas call produce column 0.
    mintCurIColumn = -1
    mintColumnYStart_px = mPageInfo.PixOfCmY(msngBorderT_cm)
    mintColumnYEnd_px = mintColumnYStart_px
    mintPageYEnd_px = mPageInfo.mintPageHeight_px - mPageInfo.PixOfCmY(msngBorderB_cm)

    mCurCanvas = Nothing
    mCurCanvasTable = Nothing

    ' No table left means the document ended on an earlier page.
    If mintCurTable >= mintNTable Then Return menuPrintDocResult.Completed
    If mblnCancel Then Return menuPrintDocResult.Cancelled

    If mHeader IsNot Nothing Then
      mHeader.CalcCellWidths(sender, e, mTotalCanvas.mintWidth_px, vProgress)
      mHeader.CalcHeight(sender, e, mTotalCanvas.mintWidth_px, vProgress)
      ' The header gets the full width between the side borders. A header taller than the whole
      ' usable height can never fit on any page.
      If mHeader.mintHeightSum_px > mTotalCanvas.mintHeight_px Then Return menuPrintDocResult.CanvasTooSmall
      ' The header canvas starts lower by the header's preceding space and loses that much height.
      Dim HCanvas As New clsPrintDocCanvas(mTotalCanvas, _
                                           mPageInfo.PixOfCmY(mHeader.msngPrecedingSpaceY_cm))
      Select Case mHeader.PrintPage(sender, _
                                    e, _
                                    HCanvas, _
                                    vblnPrintCurPage, _
                                    0, _
                                    vProgress)
        Case menuPrintPageResult.Completed
          ' Body columns begin directly below the header.
          mintColumnYEnd_px += mHeader.mintHeightSum_px
          mintColumnYStart_px = mintColumnYEnd_px
        Case menuPrintPageResult.Cancelled
          Return menuPrintDocResult.Cancelled
        Case Else
          Return menuPrintDocResult.Err
      End Select
    End If

    If mblnCancel Then Return menuPrintDocResult.Cancelled

    If mFooter IsNot Nothing Then
      mFooter.CalcCellWidths(sender, e, mTotalCanvas.mintWidth_px, vProgress)
      mFooter.CalcHeight(sender, e, mTotalCanvas.mintWidth_px, vProgress)
      ' The footer must fit between the content placed so far and the bottom border.
      If mintColumnYEnd_px + mFooter.mintHeightSum_px > mPageInfo.mintPageHeight_px - mPageInfo.PixOfCmY(msngBorderB_cm) Then Return menuPrintDocResult.CanvasTooSmall
      ' Places the footer at the bottom of the usable area: its top is the canvas height minus the
      ' footer height, moved down by its preceding space.
      Dim FCanvas As New clsPrintDocCanvas(mTotalCanvas, _
                                           mTotalCanvas.mintHeight_px - _
                                             mFooter.mintHeightSum_px + _
                                             mPageInfo.PixOfCmY(mFooter.msngPrecedingSpaceY_cm))
      Select Case mFooter.PrintPage(sender, _
                                    e, _
                                    FCanvas, _
                                    vblnPrintCurPage, _
                                    0, _
                                    vProgress)
        Case menuPrintPageResult.Completed
          ' Keeps column canvases above the footer.
          mintPageYEnd_px -= mFooter.mintHeightSum_px
        Case menuPrintPageResult.Cancelled
          Return menuPrintDocResult.Cancelled
        Case Else
          UnexpectedCase("")
          Return menuPrintDocResult.Err
      End Select
    End If

    If mblnCancel Then Return menuPrintDocResult.Cancelled

    Dim intResult As menuPrintDocResult = menuPrintDocResult.Incomplete

' Loops table by table until the page is full, a table errors or is cancelled, or the last table
' completes.
Cont:

    With mTable(mintCurTable)

      If mCurCanvas Is Nothing Then
        ' NextCanvas returns False once every column on this page is used. The page is then left
        ' with the result Incomplete.
        If Not NextCanvas(mTable(mintCurTable)) Then GoTo ExitSub
      End If

      .CalcCellWidths(sender, e, mCurCanvas.mintWidth_px, vProgress)
      If mblnCancel Then Return menuPrintDocResult.Cancelled

      Select Case .PrintPage(sender, _
                             e, _
                             mCurCanvas, _
                             vblnPrintCurPage, _
                             mintCurTableRow, _
                             vProgress)
        Case menuPrintPageResult.Err
          intResult = menuPrintDocResult.Err
          GoTo ExitSub
        Case menuPrintPageResult.Cancelled
          intResult = menuPrintDocResult.Cancelled
          GoTo ExitSub
        ' The column is full. Dropping the canvas makes the next pass move on to the next column
        ' or end the page.
        Case menuPrintPageResult.CanvasInadequate, menuPrintPageResult.CanvasTooSmall
          Call DrawLinesBetweenColumns(e)
          mCurCanvas = Nothing
        Case menuPrintPageResult.Completed
          ' Following space counts toward mintColumnYEnd_px, because the canvas type is Body.
          Call mCurCanvas.AddToCurY(mPageInfo.PixOfCmY(.msngFollowingSpaceY_cm), _
                                    Me, _
                                    clsPrintDocTable.menuType.Body)
          mintCurTable += 1
          mintCurTableRow = 0
          If mintCurTable >= mintNTable Then
            intResult = menuPrintDocResult.Completed
            Call DrawLinesBetweenColumns(e)
            GoTo ExitSub
          Else
            With mTable(mintCurTable)
              ' A table that needs a new set of columns closes the current region. The next region
              ' then starts below the lowest content, plus the table's preceding space.
              If .mblnNewPageColumns Or .mintNPageColumns <> mintCurNColumns Then
                Call DrawLinesBetweenColumns(e)
                mintColumnYEnd_px += mPageInfo.PixOfCmY(.msngPrecedingSpaceY_cm)
                mCurCanvas = Nothing
              Else
                Call mCurCanvas.AddToCurY(mPageInfo.PixOfCmY(.msngPrecedingSpaceY_cm), _
                                          Me, _
                                          clsPrintDocTable.menuType.Body)
              End If
            End With
          End If
        Case Else
          UnexpectedCase("")
          intResult = menuPrintDocResult.Err
          GoTo ExitSub
      End Select

    End With

    GoTo Cont

ExitSub:

    PrintPage2 = intResult

  End Function

  Friend Sub SetPageStart(ByVal vintPage As Integer, _
                          ByVal vintTable As Integer, _
                          ByVal vintRow As Integer)
    ' Grows both arrays to half again the page number, for example page 3 gives CInt(4.5) = 4,
    ' because CInt rounds half to even. Index 0 is never used.
    If mintMPageStart < vintPage Then
      mintMPageStart = CInt(vintPage * 1.5)
      ReDim Preserve mintPageStartTable(mintMPageStart), _
                     mintPageStartRow(mintMPageStart)
    End If
    ' An existing entry is never overwritten, so a page's start stays as it was first recorded.
    If mintNPageStart >= vintPage Then Exit Sub
    ' Pages skipped over get -1 as table and row, which PrintPage treats as unknown.
    Do While mintNPageStart < vintPage
      mintNPageStart += 1
      mintPageStartTable(mintNPageStart) = -1
      mintPageStartRow(mintNPageStart) = -1
    Loop
    mintPageStartTable(mintNPageStart) = vintTable
    mintPageStartRow(mintNPageStart) = vintRow
  End Sub

  Friend ReadOnly Property Printing() As Boolean
    Get
      Return mblnPrinting
    End Get
  End Property

  Friend Sub CancelPrint()
    mblnCancel = True
  End Sub

  Friend ReadOnly Property Cancelling() As Boolean
    Get
      Return mblnCancel
    End Get
  End Property

  Friend Sub EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    mblnPrinting = False
  End Sub

  ''' <summary>
  ''' Returns True with mCurCanvas set to a usable canvas. It returns False when the table needs
  ''' another column but the page has none left.
  ''' </summary>
  Friend Function NextCanvas(ByVal vForTable As clsPrintDocTable) As Boolean
    If vForTable IsNot mCurCanvasTable Then
      ' Neue Tabelle
      mCurCanvasTable = vForTable
      ' A new table reuses the current canvas only if it keeps the same column count and does not
      ' ask for new columns. Otherwise a new region starts at the lowest Y reached.
      If vForTable.mblnNewPageColumns Or vForTable.mintNPageColumns <> mintCurNColumns Then
        ' Neuer Spaltenbereich für die Tabelle
        mintCurNColumns = vForTable.mintNPageColumns
        mintCurIColumn = -1
        mintColumnYStart_px = mintColumnYEnd_px
      ElseIf mCurCanvas IsNot Nothing Then
        ' Weiter im selben Bereich
        Return True
      End If
    End If

    mintCurIColumn += 1
    ' Example: with 2 columns, indices 0 and 1 are used, and the third request fails, which ends
    ' the page.
    If mintCurIColumn >= mintCurNColumns Then Return False
    Dim eintColumnWidth_px As Integer, eintGapWidth_px As Integer, eintBorderL_px As Integer
    eintGapWidth_px = mPageInfo.PixOfCmX(msngColumnGapX_cm)
    eintColumnWidth_px = ColumnWidth(mintCurNColumns, _
                                     eintGapWidth_px)
    ' Column i starts at the left border plus i times the column width plus the gap, for example
    ' width 760 and gap 80 put column 1 840 pixels to the right of column 0.
    eintBorderL_px = mPageInfo.PixOfCmX(msngBorderL_cm) + _
                      mintCurIColumn * (eintColumnWidth_px + eintGapWidth_px)
    ' The position is made relative to the printer's hard margins. The height runs from the region
    ' top down to the page limit, which lies above the footer.
    mCurCanvas = New clsPrintDocCanvas(mintCurPage, _
                                       mintCurIColumn, _
                                       eintBorderL_px - _
                                         mPageInfo.mintHardMarginL_px, _
                                       mintColumnYStart_px - _
                                         mPageInfo.mintHardMarginT_px, _
                                       eintColumnWidth_px, _
                                       mintPageYEnd_px - mintColumnYStart_px)
    Return True
  End Function

  Private Function ColumnWidth(ByVal vintNColumns As Integer, _
                               ByVal vintGapWidth_px As Integer) As Integer
    ' Equal share of the space between the borders after the gaps, for example (1600 - 1 × 80) / 2
    ' = 760 for 2 columns. CInt rounds the result.
    ColumnWidth = CInt((mPageInfo.mintPageWidth_px - _
                        mPageInfo.PixOfCmX(msngBorderL_cm + _
                                           msngBorderR_cm) - _
                        (vintNColumns - 1) * vintGapWidth_px) / vintNColumns)
  End Function

  Private Sub DrawLinesBetweenColumns(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
    Dim eintColumnWidth_px As Integer, _
        eintGapWidth_px As Integer, _
        eintCurColumn As Integer, _
        eintColumnXStart_px As Integer, _
        eintColumnYStart_px As Integer, _
        eintColumnYEnd_px As Integer
    Dim sngDpiX As Single, sngDpiY As Single

    ' Lines are drawn only for an active multi-column region whose table asks for them.
    If mCurCanvas Is Nothing Then Exit Sub
    If mCurCanvasTable Is Nothing Then Exit Sub
    If Not mCurCanvasTable.mblnLineBetweenColumns Then Exit Sub
    If mintCurNColumns < 2 Then Exit Sub

    ' Divides device pixels by DPI/100 to get hundredths of an inch, for example 600 pixels at 600
    ' dpi become 100.
    sngDpiX = e.Graphics.DpiX / 100
    sngDpiY = e.Graphics.DpiY / 100
    eintGapWidth_px = mPageInfo.PixOfCmX(msngColumnGapX_cm)
    eintColumnWidth_px = ColumnWidth(mintCurNColumns, eintGapWidth_px)

    For eintCurColumn = 1 To mintCurNColumns - 1
      ' Each line sits in the middle of the gap before column i. It runs from the region top to
      ' the lowest content reached.
      eintColumnXStart_px = mPageInfo.PixOfCmX(msngBorderL_cm) + _
                              eintCurColumn * _
                                (eintColumnWidth_px + eintGapWidth_px) - _
                              eintGapWidth_px \ 2 - _
                              mPageInfo.mintHardMarginL_px
      eintColumnYStart_px = mintColumnYStart_px - _
                            mPageInfo.mintHardMarginT_px
      eintColumnYEnd_px = mintColumnYEnd_px - _
                          mPageInfo.mintHardMarginT_px
      e.Graphics.DrawLine(Pens.Black, _
                          CInt(eintColumnXStart_px / sngDpiX), _
                          CInt(eintColumnYStart_px / sngDpiY), _
                          CInt(eintColumnXStart_px / sngDpiX), _
                          CInt(eintColumnYEnd_px / sngDpiY))
    Next eintCurColumn

  End Sub

  ''' <summary>
  ''' Set by BeginPrint and cleared by EndPrint.
  ''' </summary>
  Private mblnPrinting As Boolean
  ''' <summary>
  ''' Set by CancelPrint and cleared by BeginPrint. PrintPage2 checks it between steps.
  ''' </summary>
  Private mblnCancel As Boolean
  Friend mintTotalRowCount As Integer
  ''' <summary>
  ''' Table and row at which each page starts, indexed by page number from 1. The value -1 marks an
  ''' unknown start.
  ''' </summary>
  Private mintPageStartTable() As Integer
  Private mintPageStartRow() As Integer
  ''' <summary>
  ''' Number of pages with a recorded start, and the current array upper bound.
  ''' </summary>
  Private mintNPageStart As Integer
  Private mintMPageStart As Integer

End Class
