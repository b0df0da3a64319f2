''' <summary>
''' Holds the rows of a body, header or footer table in a print document and shares column widths
''' across all its rows. The constructor appends a body table to the document's list, or sets it as
''' the document's header or footer. In a print run, BeginPrint resets cached heights, and
''' CalcCellWidths turns the cells' measured widths into column fractions and writes each cell's X
''' range. CalcHeight sums the row heights. PrintPage draws rows from a start row until the table
''' ends, the canvas fills, a row asks for a new column or the user cancels. Body tables also update
''' the document's row counters as rows complete.
''' </summary>
Friend Class clsPrintDocTable
    ' A regular matrix
    '###################################################################################
    '###################################################################################

    '= Features of the table =========================================================
    Friend mParentDoc As clsPrintDoc

    ''' <summary>
    ''' Decides where the constructor registers the table, whether columns must fill the width, and
    ''' whether PrintPage updates the document's row counters.
    ''' </summary>
    Friend meintType As menuType
    ' If this table is a header / footer, the number of columns refers to the header / footer, not to the actual page's body!
    Friend mintNPageColumns As Integer
    Friend mblnNewPageColumns As Boolean

    Friend mblnLineBetweenColumns As Boolean
    ''' <summary>
    ''' When False, CalcCellWidths returns at once and cells keep the X ranges from an earlier
    ''' calculation.
    ''' </summary>
    Friend mblnCalcCellWidths As Boolean
    ''' <summary>
    ''' When True, no column is held to its natural width; columns share the width in proportion to
    ''' their content, down to the minimum share.
    ''' </summary>
    Friend mblnUseFullWidth As Boolean
    ' Header and footer is already complicated => mblnUseFullWidth = True
    Friend msngPrecedingSpaceY_cm As Single
    Friend msngFollowingSpaceY_cm As Single

    '= Contained rows ================================================================
    Friend mRow() As clsPrintDocRow
    ''' <summary>
    ''' Number of used slots in mRow; AddRow grows the array ahead of need.
    ''' </summary>
    Friend mintNRow As Integer

    '= Temps =========================================================================
    Friend mintHeightSum_px As Integer

    '###################################################################################

    Friend Enum menuType
        ' Not for the Header which is separate and comes only once.
        Body
        ' In the body, the rows and cells must not have more detail than this, the other tables, they may have completely their own specific format
        Header
        Footer
    End Enum


    '
    '
    '###############################################################################
    Friend Sub New(ByVal vAddToDoc As clsPrintDoc, ByVal veintType As menuType, Optional ByVal vintNPageColumns As Integer = 1)
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------

        mParentDoc = vAddToDoc

        meintType = veintType
        mintNPageColumns = vintNPageColumns
        mblnNewPageColumns = True
        mblnLineBetweenColumns = False

        ' Widths are calculated by default; header and footer tables always use the full width.
        mblnCalcCellWidths = True
        If Not meintType = menuType.Body Then
            mblnUseFullWidth = True
        End If


        ' Body tables are appended; a header or footer replaces whatever the document held before.
        If Not vAddToDoc Is Nothing Then

            Select Case meintType
                Case menuType.Body
                    vAddToDoc.AddTable(Me)
                Case menuType.Header
                    vAddToDoc.mHeader = Me
                Case menuType.Footer
                    vAddToDoc.mFooter = Me
                Case Else
                    UnexpectedCase("")
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Clears rows from last to first and leaves the count at zero.
    ''' </summary>
    Friend Sub Clear()
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------

        Do While mintNRow > 0
            mintNRow -= 1
            mRow(mintNRow).Clear()
        Loop

    End Sub

    ''' <summary>
    ''' Disposes rows from last to first; the count ends at zero, so a second call does nothing.
    ''' </summary>
    Friend Sub Dispose()
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------

        Do While mintNRow > 0
            mintNRow -= 1
            mRow(mintNRow).Dispose()
        Loop

    End Sub

    Friend Sub AddRow(ByVal vNewRow As clsPrintDocRow)
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------

        If mRow Is Nothing OrElse mRow.Length <= mintNRow Then
            ' ReDim takes an upper bound: the first row gives CInt(1.5) = 2, i.e. three slots.
            ReDim Preserve mRow(CInt((mintNRow + 1) * 1.5))
        End If
        mRow(mintNRow) = vNewRow
        mintNRow += 1

    End Sub

    Friend Sub BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------
        Dim lngRow As Integer

        ' Resets the table's height sum and then each row's cached height for a fresh print run.
        mintHeightSum_px = 0

        For lngRow = 0 To mintNRow - 1
            mRow(lngRow).BeginPrint(sender, e)
        Next

    End Sub

    ''' <summary>
    ''' Converts measured cell widths into column widths as fractions of the canvas width (0 to 1),
    ''' then stores each cell's start and end fraction in mdblXMin_1 and mdblXMax_1.
    ''' </summary>
    Friend Sub CalcCellWidths(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal vintCanvasWidth_px As Integer, Optional ByVal vProgress As clsProgress = Nothing)
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------
        Dim intRow As Integer
        Dim intCell As Integer

        Dim intMaxCellCount As Integer
        Dim rw As clsPrintDocRow
        Dim clCur As clsPrintDocCell
        ' Multi row; Make sure the sum of all rows is less than the page width
        Dim aintCellWidthSum_px() As Long
        Dim intCount As Integer
        Dim i As Integer
        Dim lngIter As Integer
        ' Single col; make sure the width is < 20%, and the collective width <= 100%
        Dim asngCellWidth_fr() As Integer
        Dim sngTargetWidth() As Double
        Dim dblTargetWidth() As Double
        Dim dblCellWidth_fr() As Double
        Dim dblWidthSum As Double
        Dim bln1 As Boolean
        Dim sngCollSum As Long
        Dim dblUndefinedSum As Double
        Dim dblCellColXMin_fr_1() As Double
        Dim intCur As Integer

        If Not mblnCalcCellWidths Then Exit Sub
        ' Set while showing the print preview to avoid jumping.


        intMaxCellCount = 0
        ' Each row measures its cells first; the row covering the most grid columns fixes the
        ' column count.
        For intRow = 0 To mintNRow - 1
            mRow(intRow).CalcCellWidths(sender, e, vintCanvasWidth_px, vProgress)
            intMaxCellCount = MaxInt(intMaxCellCount, mRow(intRow).CellCountMultiple)
        Next intRow

        ' No cells in any row means there is nothing to lay out.
        If intMaxCellCount = 0 Then Exit Sub

        ReDim aintCellWidthSum_px(intMaxCellCount - 1)
        ReDim asngCellWidth_fr(intMaxCellCount - 1)
        For intRow = 0 To mintNRow - 1
            rw = mRow(intRow)

            i = 0
            For intCell = 0 To rw.CellCountSimple - 1
                clCur = rw.mCell(intCell)
                ' Take the average, minimising the distortion.
                intCount = (clCur.mintWidthSum_px + clCur.mintJoinCellsX - 1) \ clCur.mintJoinCellsX
                For lngIter = 1 To clCur.mintJoinCellsX
                    ' The first array sums a column's width over all rows; the second keeps the
                    ' widest single entry.
                    aintCellWidthSum_px(i) = aintCellWidthSum_px(i) + intCount
                    asngCellWidth_fr(i) = MaxInt(asngCellWidth_fr(i), intCount)
                    i += 1
                Next
            Next

        Next
        ReDim sngTargetWidth(intMaxCellCount - 1)
        ReDim dblTargetWidth(intMaxCellCount - 1)

        For intCell = 0 To intMaxCellCount - 1

            ' Natural width as a fraction of the canvas, with one pixel added: 149 px on a 1000 px
            ' canvas gives 0.15.
            sngTargetWidth(intCell) = (asngCellWidth_fr(intCell) + 1) / vintCanvasWidth_px
            ' A narrow column, at most 70% of an even share (0.175 with 4 columns), is fixed at
            ' its natural width unless full width is set; the others are marked -1 and share what
            ' remains.
            If sngTargetWidth(intCell) <= 0.7 / intMaxCellCount And Not mblnUseFullWidth Then
                dblTargetWidth(intCell) = sngTargetWidth(intCell)
            Else
                dblTargetWidth(intCell) = -1
            End If
        Next
        ReDim dblCellWidth_fr(intMaxCellCount - 1)
        ' Minimum fraction for a shared column: 20% of an even share, 0.05 with 4 columns.
        dblWidthSum = 0.2 / intMaxCellCount

        ' Repeats until a pass fixes no further column, because each newly fixed column changes
        ' the width left over for the shared ones.
        Do
            bln1 = True
            sngCollSum = 0
            dblUndefinedSum = 0
            For intCell = 0 To intMaxCellCount - 1
                If dblTargetWidth(intCell) < 0 Then
                    sngCollSum = sngCollSum + aintCellWidthSum_px(intCell)
                Else
                    dblUndefinedSum = dblUndefinedSum + dblTargetWidth(intCell)
                End If
            Next

            For intCell = 0 To intMaxCellCount - 1
                If dblTargetWidth(intCell) < 0 Then
                    ' With no shared pixels at all the fraction keeps its previous value, and the
                    ' branch below sets the column to the minimum.
                    If sngCollSum > 0 Then
                        ' Example: fixed columns take 0.3, so shared columns with sums of 600 and
                        ' 200 px get 0.7 * 600 / 800 = 0.525 and 0.175.
                        dblCellWidth_fr(intCell) = CDbl(aintCellWidthSum_px(intCell) / sngCollSum * (1 - dblUndefinedSum))
                    End If
                    ' A shared column that would get more than its natural width is fixed at that
                    ' width, and the loop runs again.
                    If dblCellWidth_fr(intCell) > sngTargetWidth(intCell) And Not mblnUseFullWidth Then
                        dblTargetWidth(intCell) = sngTargetWidth(intCell)
                        bln1 = False
                    ElseIf dblCellWidth_fr(intCell) < dblWidthSum Or sngCollSum = 0 Then
                        ' need to make sure that long texts don't stretch too much if the width is not available.
                        dblTargetWidth(intCell) = dblWidthSum
                        bln1 = False
                    End If
                Else
                    ' Fixed columns take their target fraction directly.
                    dblCellWidth_fr(intCell) = dblTargetWidth(intCell)
                End If
            Next
        Loop Until bln1

        ' One extra entry holds the right edge of the last column.
        ReDim dblCellColXMin_fr_1(intMaxCellCount)
        dblCellColXMin_fr_1(0) = 0
        ' Running sum: widths 0.2, 0.5 and 0.3 give starts 0, 0.2 and 0.7, and a final edge of
        ' 1.0.
        For intCell = 0 To intMaxCellCount - 1
            ' At what distance do the columns start, ignoring the margins on the page.
            dblCellColXMin_fr_1(intCell + 1) = dblCellColXMin_fr_1(intCell) + dblCellWidth_fr(intCell)
        Next


        For intRow = 0 To mintNRow - 1

            rw = mRow(intRow)
            intCur = 0
            For intCell = 0 To rw.CellCountSimple - 1
                clCur = rw.mCell(intCell)
                ' A cell joining N columns runs from its first column's start to the start that
                ' follows its last column.
                clCur.mdblXMin_1 = dblCellColXMin_fr_1(intCur)
                clCur.mdblXMax_1 = dblCellColXMin_fr_1(intCur + clCur.mintJoinCellsX)
                intCur = intCur + clCur.mintJoinCellsX
            Next intCell
        Next intRow

    End Sub

    ''' <summary>
    ''' Measures every row now and sums their heights plus the table's own space above and below.
    ''' </summary>
    Friend Sub CalcHeight(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal vintCanvasWidth_px As Integer, Optional ByVal vProgress As clsProgress = Nothing)
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------
        Dim lngRow As Integer

        mintHeightSum_px = 0


        For lngRow = 0 To mintNRow - 1
            mRow(lngRow).CalcHeight(sender, e, vintCanvasWidth_px, vProgress)
            mintHeightSum_px = mintHeightSum_px + mRow(lngRow).mintHeight_px
        Next

        mintHeightSum_px = mintHeightSum_px + mParentDoc.mPageInfo.PixOfCmY(msngPrecedingSpaceY_cm + msngFollowingSpaceY_cm)

    End Sub

    ''' <summary>
    ''' Prints rows from vintStartRow on. Returns Completed when the last row is done, or
    ''' CanvasTooSmall when the canvas is full or the next row starts a new column. Also returns
    ''' Cancelled or Err; the document's mintCurTableRow shows which row to print next.
    ''' </summary>
    Friend Function PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal vCanvas As clsPrintDocCanvas, ByVal vblnPrintCurPage As Boolean, Optional ByVal vintStartRow As Integer = 0, Optional ByVal vProgress As clsProgress = Nothing) As clsPrintDoc.menuPrintPageResult
        '-----------------------------------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------------------------------
        Dim lngRow As Integer
        Dim rw As clsPrintDocRow
        Dim eResult As clsPrintDoc.menuPrintPageResult

        If vCanvas Is Nothing Then Return clsPrintDoc.menuPrintPageResult.CanvasInadequate

        ' A start row at or past the end means nothing is left to print.
        If vintStartRow >= mintNRow Then Return clsPrintDoc.menuPrintPageResult.Completed


        eResult = clsPrintDoc.menuPrintPageResult.CanvasTooSmall

        lngRow = vintStartRow
        Do
            rw = mRow(lngRow)
            ' Cancellation is checked before each row, so printing stops at a row boundary.
            If mParentDoc.Cancelling Then
                eResult = clsPrintDoc.menuPrintPageResult.Cancelled
                Exit Do
            End If

            Select Case rw.PrintPage(sender, e, vCanvas, vblnPrintCurPage, vProgress)
                Case clsPrintDoc.menuPrintPageResult.Err
                    eResult = clsPrintDoc.menuPrintPageResult.Err
                    Exit Do
                Case clsPrintDoc.menuPrintPageResult.Cancelled
                    eResult = clsPrintDoc.menuPrintPageResult.Cancelled
                    Exit Do
                ' The table reports both canvas failures as CanvasTooSmall; the failing row stays
                ' unprinted.
                Case clsPrintDoc.menuPrintPageResult.CanvasInadequate, clsPrintDoc.menuPrintPageResult.CanvasTooSmall
                    eResult = clsPrintDoc.menuPrintPageResult.CanvasTooSmall
                    Exit Do
                Case clsPrintDoc.menuPrintPageResult.Completed
                    lngRow = lngRow + 1

                    ' Only body tables count printed rows and record the next row index on the
                    ' document.
                    If meintType = menuType.Body Then
                        mParentDoc.mintTotalRowCount += 1
                        mParentDoc.mintCurTableRow = lngRow
                    End If

                    If lngRow >= mintNRow Then
                        eResult = clsPrintDoc.menuPrintPageResult.Completed
                        Exit Do
                    End If
                    ' Looks at the next row before printing it: a row that starts a new column
                    ' ends this call here.
                    rw = mRow(lngRow)
                    If rw.mblnStartNewColumn Then
                        ' Still some space, but we start a new column, which cannot start here.
                        eResult = clsPrintDoc.menuPrintPageResult.CanvasTooSmall
                        Exit Do
                    End If
                Case Else
                    ' Any unknown result is reported and treated as an error.
                    UnexpectedCase("")
                    eResult = clsPrintDoc.menuPrintPageResult.Err
                    Exit Do
            End Select
        Loop

        PrintPage = eResult

    End Function

End Class
