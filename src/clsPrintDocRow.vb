''' <summary>
''' Holds one table row: its owning document and table, vertical spacing in cm, a growable list of
''' cells and a cached height in pixels. The constructor registers the row with its table. Each
''' print run then calls BeginPrint to reset the cached height, CalcCellWidths and CalcHeight to
''' size the cells, and PrintPage to draw them. CalcHeight takes the tallest cell plus the space
''' above and below. PrintPage measures lazily when the cached height is still zero, then moves the
''' canvas cursor in two steps that add up to that height.
''' </summary>
Friend Class clsPrintDocRow
    ' A row in a table
    '###################################################################################
    '###################################################################################

    '= Definition of row =============================================================
    Friend mParentDoc As clsPrintDoc
    ''' <summary>
    ''' Owning table; its meintType is passed to the canvas each time PrintPage moves the cursor.
    ''' </summary>
    Friend mParentTable As clsPrintDocTable
    ''' <summary>
    ''' Extra space above the row in cm; CalcHeight counts it in mintHeight_px and PrintPage skips
    ''' it before drawing the cells.
    ''' </summary>
    Friend msngPrecedingSpaceY_cm As Single
    Friend msngFollowingSpaceY_cm As Single
    ''' <summary>
    ''' When set on a row that follows one just completed, the table's PrintPage stops before this
    ''' row with CanvasTooSmall, so the row begins in a fresh column.
    ''' </summary>
    Friend mblnStartNewColumn As Boolean


    '= Contained cells ===============================================================
    Friend mCell() As clsPrintDocCell
    ''' <summary>
    ''' Number of used slots in mCell; the array can be longer because AddCell grows it ahead of
    ''' need.
    ''' </summary>
    Private mintNCell As Integer

    '= Temps =========================================================================
    Friend mintHeight_px As Integer


    '###################################################################################

    '
    '
    '###############################################################################
    Friend Sub New(ByVal vAddToTable As clsPrintDocTable)
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------

        mParentTable = vAddToTable
        ' Takes the document from the table, so page conversion and the cancel flag come from the
        ' same document the table uses.
        mParentDoc = vAddToTable.mParentDoc
        msngPrecedingSpaceY_cm = 0
        msngFollowingSpaceY_cm = 0
        mblnStartNewColumn = False

        ' The row is appended only after its fields are set, so the table receives a fully
        ' initialised row.
        If Not vAddToTable Is Nothing Then
            vAddToTable.AddRow(Me)
        End If

    End Sub

    ''' <summary>
    ''' Clears cells from last to first and leaves the count at zero, so the row then reports no
    ''' cells.
    ''' </summary>
    Friend Sub Clear()
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------

        Do While mintNCell > 0
            mintNCell -= 1
            mCell(mintNCell).Clear()
        Loop

    End Sub

    ''' <summary>
    ''' Same walk as Clear but disposes each cell; the count ends at zero, so a second call does
    ''' nothing.
    ''' </summary>
    Friend Sub Dispose()
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------

        Do While mintNCell > 0
            mintNCell -= 1
            mCell(mintNCell).Dispose()
        Loop

    End Sub

    Friend Sub AddCell(ByVal vNewCell As clsPrintDocCell)
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------

        If mCell Is Nothing OrElse mCell.Length <= mintNCell Then
            ' ReDim takes an upper bound: the first cell gives CInt(1.5) = 2 (three slots), and
            ' with 2 cells held CInt(4.5) = 4 under banker's rounding gives five slots.
            ReDim Preserve mCell(CInt((mintNCell + 1) * 1.5))
        End If
        mCell(mintNCell) = vNewCell
        mintNCell += 1

    End Sub

    ''' <summary>
    ''' Zeroing the cached height makes the next PrintPage measure again for this run.
    ''' </summary>
    Friend Sub BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------
        Dim lngCell As Integer

        mintHeight_px = 0

        For lngCell = 0 To mintNCell - 1
            mCell(lngCell).BeginPrint(sender, e)
        Next

    End Sub


    ''' <summary>
    ''' Count of cell objects, ignoring horizontal joins; this is the bound for walking mCell.
    ''' </summary>
    Friend ReadOnly Property CellCountSimple() As Integer
        Get
            '-------------------------------------------------------------------------------------------
            '
            '-------------------------------------------------------------------------------------------

            CellCountSimple = mintNCell

        End Get
    End Property

    ''' <summary>
    ''' Number of grid columns the row covers, as each cell adds its mintJoinCellsX: cells joining
    ''' 1, 2 and 1 columns give 4. The table sizes its column arrays from the largest such count.
    ''' </summary>
    Friend ReadOnly Property CellCountMultiple() As Integer
        Get
            '-------------------------------------------------------------------------------------------
            '
            '-------------------------------------------------------------------------------------------
            Dim lngCell As Integer

            CellCountMultiple = 0
            For lngCell = 0 To mintNCell - 1
                CellCountMultiple = CellCountMultiple + mCell(lngCell).mintJoinCellsX
            Next

        End Get
    End Property

    ''' <summary>
    ''' Each cell measures itself for this canvas width; the table then reads the cells'
    ''' mintWidthSum_px to build shared columns.
    ''' </summary>
    Friend Sub CalcCellWidths(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal vintCanvasWidth_px As Integer, Optional ByVal vProgress As clsProgress = Nothing)
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------
        Dim lngCell As Integer

        For lngCell = 0 To mintNCell - 1
            mCell(lngCell).CalcCellWidth(sender, e, vintCanvasWidth_px, vProgress)
        Next

    End Sub

    Friend Sub CalcHeight(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal vintCanvasWidth_px As Integer, Optional ByVal vProgress As clsProgress = Nothing)
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------
        Dim lngCell As Integer

        mintHeight_px = 0

        For lngCell = 0 To mintNCell - 1
            mCell(lngCell).CalcHeight(sender, e, vintCanvasWidth_px, vProgress)
            ' Cells sit side by side, so the row is as tall as its tallest cell.
            mintHeight_px = MaxInt(mintHeight_px, mCell(lngCell).mintHeight_px)
        Next

        ' Example: cells of 40 and 55 px with 0.1 cm above and below give 55 px plus the pixel
        ' value of 0.2 cm.
        mintHeight_px = mintHeight_px + mParentDoc.mPageInfo.PixOfCmY(msngPrecedingSpaceY_cm + msngFollowingSpaceY_cm)

    End Sub

    ''' <summary>
    ''' Prints all cells on the canvas and returns Completed, CanvasTooSmall, Cancelled or Err for
    ''' the table to act on.
    ''' </summary>
    Friend Function PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal vCanvas As clsPrintDocCanvas, ByVal vblnPrintCurPage As Boolean, Optional ByVal vProgress As clsProgress = Nothing) As clsPrintDoc.menuPrintPageResult
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------
        Dim lngCell As Integer
        Dim cll As clsPrintDocCell

        If vCanvas Is Nothing Then Return clsPrintDoc.menuPrintPageResult.CanvasInadequate
        ' An empty row draws nothing and leaves the cursor where it is.
        If mintNCell = 0 Then Return clsPrintDoc.menuPrintPageResult.Completed

        ' Zero means BeginPrint reset the cache or no measurement has run yet, so the row is
        ' measured against this canvas width.
        If mintHeight_px = 0 Then
            CalcHeight(sender, e, vCanvas.mintWidth_px, vProgress)
        End If

        ' The whole row must fit between the cursor and the canvas bottom (top border plus
        ' height); otherwise nothing is drawn or moved, and the caller can try a new column or
        ' page.
        If vCanvas.CurY_px + mintHeight_px > vCanvas.mintBorderT_px + vCanvas.mintHeight_px Then
            Return clsPrintDoc.menuPrintPageResult.CanvasTooSmall
        End If
        ' Skips the preceding space so the cells start below it.
        vCanvas.AddToCurY(mParentDoc.mPageInfo.PixOfCmY(msngPrecedingSpaceY_cm), mParentDoc, mParentTable.meintType)

        PrintPage = clsPrintDoc.menuPrintPageResult.Completed
        For lngCell = 0 To mintNCell - 1
            ' Checked before each cell, so a cancel stops at a cell boundary.
            If mParentDoc.Cancelling Then
                PrintPage = clsPrintDoc.menuPrintPageResult.Cancelled
                Exit For
            End If
            cll = mCell(lngCell)

            Select Case cll.PrintPage(sender, e, vCanvas, vblnPrintCurPage, vProgress)
                Case clsPrintDoc.menuPrintPageResult.Completed
                    ' Next cell
                Case clsPrintDoc.menuPrintPageResult.CanvasInadequate, clsPrintDoc.menuPrintPageResult.CanvasTooSmall
                    ' Both canvas failures reach the caller as CanvasTooSmall.
                    PrintPage = clsPrintDoc.menuPrintPageResult.CanvasTooSmall
                    Exit For
                Case clsPrintDoc.menuPrintPageResult.Cancelled
                    PrintPage = clsPrintDoc.menuPrintPageResult.Cancelled
                    Exit For
                Case Else
                    ' Any other cell result is reported as Err.
                    PrintPage = clsPrintDoc.menuPrintPageResult.Err
                    Exit For
            End Select
        Next

        ' Advances by the rest of the row height; together with the first step the cursor moves
        ' mintHeight_px, even when a cell ended the loop early.
        vCanvas.AddToCurY(mintHeight_px - mParentDoc.mPageInfo.PixOfCmY(msngPrecedingSpaceY_cm), mParentDoc, mParentTable.meintType)

    End Function

End Class
