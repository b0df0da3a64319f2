' Draws a crossword or word-search grid of square, hexagonal or octagonal cells, either on a
' printed page or as a small on-screen draft. Each render first turns the page and border options
' into pixel sizes. CalcCell then derives the cell spacing and builds per-cell line sets (outline,
' direction chevrons, hatching) in the shared mintLine arrays, and the drawing helpers place those
' sets at each cell's offset. PrintPage walks every grid position to draw walls, letters and block
' hatching, then overlays clue numbers and entry-direction marks. PaintDraft reuses the same field
' drawing but shows outlines only. The geometry fields are class state that PrintPage or
' PaintDraft fill and the private helpers read, so CalcCell must run before anything is drawn.
Option Strict On
Option Explicit On

Imports System.Math
Imports System.Drawing.Printing

Friend Class clsPrintCrossField

    ' Print class

    Friend mblnCancel As Boolean

    ''' <summary>
    ''' Usable grid width and height in device pixels, clamped to the space between the borders.
    ''' </summary>
    Private mintWide_px As Integer
    Private mintHigh_px As Integer

    ''' <summary>
    ''' Left and top hold border widths, but right and bottom hold edge positions measured from the
    ''' page origin (page size minus the border), so BrdR - BrdL is the drawable width.
    ''' </summary>
    Private mintBrdL_px As Integer
    Private mintBrdR_px As Integer
    Private mintBrdT_px As Integer
    Private mintBrdB_px As Integer

    ''' <summary>
    ''' Printer hard-margin correction subtracted from every position; it comes from vPrinter for
    ''' real output and from Pix(0) for preview and draft.
    ''' </summary>
    Private mintXSub_px As Integer, mintYSub_px As Integer
    ''' <summary>
    ''' Top-left origin of the grid in pixels, including horizontal centring and, for hexagons, half
    ''' the row skew.
    ''' </summary>
    Private mintOffsetX_px As Integer, mintOffsetY_px As Integer

    ''' <summary>
    ''' Pen widths for full walls, softened walls and hatching. PrintPagePrintLines multiplies them
    ''' by 10 to get the pen width, and a value of 0 suppresses the stroke.
    ''' </summary>
    Private msngDrawWidthSoft_cin As Single
    Private msngDrawWidthSolid_cin As Single
    Private msngDrawWidthHatch_cin As Single

    ''' <summary>
    ''' Pixel step to the next cell along a row (Hor) and down a column (Vert). A cell at (x, y)
    ''' sits at offset + (x-BrdL)*Hor + (y-BrdT)*Vert, so a nonzero VertX gives the hexagon row
    ''' shear.
    ''' </summary>
    Private mintCellDistHorX_px As Integer, mintCellDistHorY_px As Integer
    Private mintCellDistVertX_px As Integer, mintCellDistVertY_px As Integer

    ''' <summary>
    ''' Unrounded versions of the steps, filled only for the draft so that small cells do not pile
    ''' up rounding error across a row.
    ''' </summary>
    Private msngCellDistHorX_px As Single, msngCellDistHorY_px As Single
    Private msngCellDistVertX_px As Single, msngCellDistVertY_px As Single

    ''' <summary>
    ''' Bounding box of one cell and its centre, used to centre letters and numbers.
    ''' </summary>
    Private mintCellWidth_px As Integer, mintCellHeight_px As Integer
    Private mintCellMidX_px As Integer, mintCellMidY_px As Integer

    ''' <summary>
    ''' Box a glyph should fit in; the font search allows a polygon-dependent factor above it.
    ''' </summary>
    Private mintCellTextWidth_px As Integer, mintCellTextHeight_px As Integer

    ''' <summary>
    ''' Pairs of outline segment indices (row = check, columns 1 and 2) that bound a hatch;
    ''' CalcCellHatch reads the first vintNCheck rows.
    ''' </summary>
    Private mintCheck(3, 2) As Integer
    ''' <summary>
    ''' Number of segments in each line set; 0 means the set is undefined for the current polygon
    ''' and draws nothing.
    ''' </summary>
    Private mintNLine(21) As Integer
    ''' <summary>
    ''' Line sets in cell-relative pixels. The first index is the set (1 outline, 2-9 direction
    ''' chevrons, 10-13 hatching, 14-15 octagon gap strokes) and the second is the segment.
    ''' </summary>
    Private mintLineX1_px(15, 32) As Integer, mintLineY1_px(15, 32) As Integer
    Private mintLineX2_px(15, 32) As Integer, mintLineY2_px(15, 32) As Integer

    ''' <summary>
    ''' Recreated per page with the page DPI factors and shared by the font-size search,
    ''' PrintPagePrintField and the number overlay, so its Font must be set before each measurement.
    ''' </summary>
    Private mTextRenderer As clsTextRenderer

    Private mblnDummy As Boolean

    ''' <summary>
    ''' Counts the same entries the drawing loops cover (Count minus mintToEnter) and picks the
    ''' singular format only for exactly one; e.g. 12 entries with 3 to enter gives 9 and the plural
    ''' form.
    ''' </summary>
    Default Friend ReadOnly Property DocumentName(ByVal vAct As clsAct, ByVal veintTrainType As genuTT, ByVal vCAbfs As clsCrossAbfs, ByVal vAbfs As clsAbfs) As String
        Get
            Dim lngNFld As Integer, strTyp As String

            lngNFld = vAbfs.Count - vCAbfs.mintToEnter

            If veintTrainType = genuTT.Cross Then strTyp = Ty("Kreuzworträtsel§05424§") Else strTyp = Ty("Suchrätsel§05425§")

            If lngNFld = 1 Then
                Return Tx(Ty("~1-~2-Feld (1 V+eintrag)§05426§"), New String() {vAct.FileWithoutSuffix, strTyp})
            Else
                Return Tx(Ty("~1-~2-Feld (~3 V+einträge)§05427§"), New String() {vAct.FileWithoutSuffix, strTyp, CultStr(lngNFld)})
            End If
        End Get
    End Property

    ''' <summary>
    ''' Resets the cancel flag so that a cancel from an earlier job does not stop this one.
    ''' </summary>
    Friend Sub BeginPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs, ByVal vOpt As clsPrintCrossOpt)
        mblnCancel = False
    End Sub
    ''' <summary>
    ''' Skips the page when the options are not initialized; otherwise the page orientation is taken
    ''' from the options before layout.
    ''' </summary>
    Friend Sub QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs, ByVal vOpt As clsPrintCrossOpt)
        mblnDummy = mblnDummy ' get rid of warning when tracing is OFF

        If Not vOpt.mblnInitialized Then
            e.Cancel = True
            Exit Sub
        End If

        e.PageSettings.Landscape = vOpt.mblnLandscape
    End Sub
    ''' <summary>
    ''' Lays out one page in three passes over the grid: cells (walls, letters, hatching, octagon
    ''' gap strokes), then clue numbers, then entry-direction chevrons. Progress is reported at 10,
    ''' then 10 to 90 during the cell walk, 95 and 100, and each pass can stop early when mblnCancel
    ''' is set.
    ''' </summary>
    Friend Sub PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs, ByVal vOpt As clsPrintCrossOpt, ByVal vUnitOpt As clsUnitOpt, ByVal vVF As clsVF, ByVal vField As clsCrossField, ByVal vCAbfs As clsCrossAbfs, ByVal vAbfs As clsAbfs, ByVal vPrinter As clsPrinter, ByVal vblnForPreview As Boolean, ByVal vProgress As clsProgress)

        Dim fhdc_pi As Single, fhdc_pj As Single
        Dim flng_wcin As Single, flng_hcin As Single
        Dim intISty As Integer

        Dim intX As Integer, intY As Integer
        Dim chrTxt As Char
        Dim blnIsNumField As Boolean
        Dim blnPrintFld As Boolean, blnPrintBrs As Boolean

        Dim lngI As Integer, lngK As Integer, lngN As Integer
        Dim ax As Integer, ay As Integer, dx As Integer, dy As Integer, lngD As Integer

        Dim clsCAbf As clsCrossAbf

        Dim strTxt As String, strN As String, cfy As clsCrossFieldSpeaker


        If Not vOpt.mblnInitialized Then
            e.Cancel = True
            Exit Sub
        End If

        mblnCancel = False

        ' scale (1.0 = 1" = 2.54 cm = 96 Pixel)

        fhdc_pi = e.Graphics.DpiX / 100
        ' Device pixels per hundredth of an inch on each axis. Page sizes below are multiplied by
        ' these to get device pixels, and PrintPagePrintLines divides by them to get back to
        ' graphics units; at 600 dpi a factor is 6.
        fhdc_pj = e.Graphics.DpiY / 100

        ' The printable area is swapped for landscape so that width and height follow the rotated
        ' page.
        flng_wcin = vPrinter.PrintableArea(e.PageSettings).Width
        flng_hcin = vPrinter.PrintableArea(e.PageSettings).Height
        If e.PageSettings.Landscape Then SwapSng(flng_wcin, flng_hcin)

        ' get overall borders

        mintWide_px = CInt(CinOfCm(vOpt.msngWidth_cm) * fhdc_pi)
        mintHigh_px = CInt(CinOfCm(vOpt.msngHeight_cm) * fhdc_pj)

        ' Right and bottom become edge coordinates; CinOfCm results are subtracted from
        ' PageBounds, so they share its units.
        mintBrdL_px = CInt(CinOfCm(vOpt.msngBrdLeft_cm) * fhdc_pi)
        mintBrdR_px = CInt((e.PageBounds.Width - CinOfCm(vOpt.msngBrdRight_cm)) * fhdc_pi)
        mintBrdT_px = CInt(CinOfCm(vOpt.msngBrdTop_cm) * fhdc_pj)
        mintBrdB_px = CInt((e.PageBounds.Height - CinOfCm(vOpt.msngBrdBottom_cm)) * fhdc_pj)

        ' Clamped to at least 1 pixel and at most the gap between the borders, so a grid option
        ' larger than the page shrinks to fit.
        mintWide_px = MinMaxInt(mintWide_px, 1, mintBrdR_px - mintBrdL_px)
        mintHigh_px = MinMaxInt(mintHigh_px, 1, mintBrdB_px - mintBrdT_px)

        ' offset computed from printer printable area
        ' for preview mode this is the real page margin on the page

        If vblnForPreview Then
            ' Preview draws straight onto the page image, so the printer correction from vPrinter
            ' applies only to real output.
            mintXSub_px = CInt(Pix(0) * fhdc_pi)
            mintYSub_px = CInt(Pix(0) * fhdc_pi)
        Else
            mintXSub_px = vPrinter.XSub_px(False, vOpt.mblnLandscape, e.PageBounds.Width, flng_wcin, fhdc_pi)
            mintYSub_px = vPrinter.YSub_px(False, vOpt.mblnLandscape, e.PageBounds.Height, flng_hcin, fhdc_pj)
        End If

        ' Must run after the sizes above and before any drawing, since it fills the cell steps and
        ' line sets from mintWide_px and mintHigh_px.
        CalcCell(vField, False)

        If vProgress IsNot Nothing Then vProgress.Value = 10

        If mblnCancel Then
            MousePointerHourglass()
            e.Cancel = True
            Exit Sub
        End If

        mintOffsetX_px = 0 : mintOffsetY_px = 0
        ' Hexagon rows step left by half a cell each (VertX = -HorX/2), so the grid is moved right
        ' by half the total skew of BrdH rows; e.g. BrdH 8 and HorX 40 give 8/2*40/2 = 80.
        If vField.mintPolygons = 6 Then mintOffsetX_px = CInt(vField.mintBrdH / 2 * mintCellDistHorX_px / 2)
        ' Centres the grid horizontally. It spans BrdW steps plus one cell width, so with Wide
        ' 600, cell 50 and BrdW 9 it sits (600 - 500)/2 = 50 px right of the left border.
        ' Vertically it stays at the top border.
        mintOffsetX_px = mintOffsetX_px + (CInt((mintWide_px - (mintCellWidth_px + vField.mintBrdW * mintCellDistHorX_px)) / 2) + mintBrdL_px - mintXSub_px)
        mintOffsetY_px = mintOffsetY_px + (mintBrdT_px - mintYSub_px)

        ' Options are clamped to 0..1000 and divided by 10, and PrintPagePrintLines multiplies by
        ' 10 again, so an option of 3 becomes a pen width of 3 graphics units.
        msngDrawWidthSolid_cin = MinMaxSng(vOpt.msngBorderSolid, 0, 1000) / 10
        msngDrawWidthSoft_cin = MinMaxSng(vOpt.msngBorderSoft, 0, 1000) / 10
        msngDrawWidthHatch_cin = MinMaxSng(vOpt.msngHatch, 0, 1000) / 10

        ' select text

        mTextRenderer = New clsTextRenderer(fhdc_pi, fhdc_pj)

        Dim sngFldXF As Single = 0, sngFldYF As Single = 0

        ' Polygon-specific slack that lets a capital M exceed the nominal text box. Other polygon
        ' counts leave 0, so no size fits and index 1 is used.
        Select Case vField.mintPolygons
            Case 4
                sngFldXF = 1.2 : sngFldYF = 1.2
            Case 6
                sngFldXF = 1.4 : sngFldYF = 1.4
            Case 8
                sngFldXF = 1.2 : sngFldYF = 1.2
        End Select

        ' search basic size
        intISty = 1
        ' Keeps the last size index before the first one whose M no longer fits; if even index 1
        ' fails, index 1 is still used. Passing style -1 measures with the fixed bold Arial font.
        For lngK = 1 To gFontSizes.Count
            mTextRenderer.Font = PrintPageTextFont(vVF, -1, lngK, vField.mblnStyleSens)
            If mTextRenderer.Width("M") < mintCellTextWidth_px * sngFldXF AndAlso mTextRenderer.Height("M") < mintCellTextHeight_px * sngFldYF Then intISty = lngK Else Exit For
        Next lngK

        ' For octagon crosswords with clue numbers, this temporarily marks the diagonal wall of
        ' each entry's start cell on the side the entry comes from. For example, direction (1,1)
        ' sets 32, the sixth outline segment, which runs from the left edge to the top edge.
        ' PrintPagePrintField draws marked walls with the soft width, and the bits are removed
        ' again after the cell loop.
        If vField.mintPolygons = 8 And vOpt.mintNumFields < 4 And vUnitOpt.meintTrainType = genuTT.Cross Then
            For lngI = vCAbfs.mintToEnter + 1 To vAbfs.Count
                clsCAbf = vCAbfs.mCAbf(lngI)
                lngN = vField.FieldBridges(clsCAbf.mintPosX, clsCAbf.mintPosY)
                If clsCAbf.mintDX = 1 And clsCAbf.mintDY = 1 Then lngN = lngN Or 32
                If clsCAbf.mintDX = -1 And clsCAbf.mintDY = 1 Then lngN = lngN Or 128
                If clsCAbf.mintDX = -1 And clsCAbf.mintDY = -1 Then lngN = lngN Or 2
                If clsCAbf.mintDX = 1 And clsCAbf.mintDY = -1 Then lngN = lngN Or 8
                vField.FieldBridges(clsCAbf.mintPosX, clsCAbf.mintPosY) = lngN
            Next lngI
        End If

        ' Only the preview clears to a background colour; printed pages keep the paper.
        If vblnForPreview Then e.Graphics.Clear(gColors.Item(clsColors.menuType.PreviewBg))

        lngK = 0
        lngD = 0
        ' PositionTopLeft starts the walk and the loop ends when PositionAdvance returns True, so
        ' the body runs at least once.
        vField.PositionTopLeft(intX, intY)
        Do

            ' Search grids take the displayed text for letter modes 0 and 1 and the solution for
            ' modes 2 to 4.
            If vUnitOpt.meintTrainType = genuTT.Search Then

                Select Case vOpt.mintSearchLetters
                    Case 0, 1 : chrTxt = vField.FieldText(intX, intY)
                    Case 2, 3, 4 : chrTxt = vField.FieldSolution(intX, intY)
                End Select

            Else

                ' Crossword content modes: 0 leaves only blocks (an empty puzzle), 1 shows typed
                ' letters only where they match the solution, 2 shows the typed text as it is, and
                ' 3 shows the full solution.
                Select Case vOpt.mintContent
                    Case 0 ' solution
                        chrTxt = vField.FieldSolution(intX, intY)
                        If chrTxt <> clsCrossField.FieldCharBlock Then chrTxt = clsCrossField.FieldCharSpace
                    Case 1 ' only words
                        chrTxt = vField.FieldText(intX, intY)
                        If chrTxt <> vField.FieldSolution(intX, intY) Then chrTxt = clsCrossField.FieldCharSpace
                    Case 2 ' only wordends
                        chrTxt = vField.FieldText(intX, intY)
                    Case 3 ' Wortbausteinen
                        chrTxt = vField.FieldSolution(intX, intY)
                End Select

            End If

            ' A block counts as a numbered field when its speaker index is at least 0. Numbered
            ' blocks stay visible while mintNumFields is below 4, even when blacks mode 2 hides
            ' plain blocks.
            blnIsNumField = False
            If vUnitOpt.meintTrainType = genuTT.Search Then
                blnPrintFld = (chrTxt <> clsCrossField.FieldCharBlock) Or (vOpt.mintSearchLetters <> 4)
            Else
                If chrTxt = clsCrossField.FieldCharBlock Then
                    lngD = lngD + 1
                    If vField.SpeakerIndex(intX, intY) >= 0 Then blnIsNumField = True
                End If
                blnPrintFld = (chrTxt <> clsCrossField.FieldCharBlock) Or (vOpt.mintBlacks < 2) Or (blnIsNumField And (vOpt.mintNumFields < 4))
            End If

            If blnPrintFld Then PrintPagePrintField(e.Graphics, vVF, vField, intX, intY, fhdc_pi, fhdc_pj, chrTxt, vField.FieldStyle(intX, intY), intISty, blnIsNumField, vOpt, vUnitOpt, False, vPrinter)

            ' Gap strokes between octagons are only considered in crossword blacks mode 2 or in
            ' search letter modes 0 and 4.
            blnPrintBrs = (vUnitOpt.meintTrainType = genuTT.Cross And vOpt.mintBlacks = 2) Or (vUnitOpt.meintTrainType = genuTT.Search And (vOpt.mintSearchLetters = 0 Or vOpt.mintSearchLetters = 4))

            ' "bridges" for 8-fields

            If vField.mintPolygons = 8 And blnPrintBrs And vField.PositionIsValid(intX + 1, intY) Then
                ax = vField.FieldBridges(intX, intY)
                ay = vField.FieldBridges(intX + 1, intY)
                If (ax > 0) Or (ay > 0) Then ax = ax
                If ((ax And 2) > 0) And ((ay And 8) = 0) Then
                    dx = mintOffsetX_px + (intX - vField.mintBrdL) * mintCellDistHorX_px + (intY - vField.mintBrdT) * mintCellDistVertX_px
                    dy = mintOffsetY_px + (intX - vField.mintBrdL) * mintCellDistHorY_px + (intY - vField.mintBrdT) * mintCellDistVertY_px
                    PrintPagePrintLines(e.Graphics, 14, dx, dy, fhdc_pi, fhdc_pj, gColors.Item(clsColors.menuType.CrossWallPrint), "", vOpt, vPrinter)
                End If
                If ((ax And 2) = 0) And ((ay And 8) > 0) Then
                    dx = mintOffsetX_px + (intX + 1 - vField.mintBrdL) * mintCellDistHorX_px + (intY - vField.mintBrdT) * mintCellDistVertX_px
                    dy = mintOffsetY_px + (intX + 1 - vField.mintBrdL) * mintCellDistHorY_px + (intY - vField.mintBrdT) * mintCellDistVertY_px
                    PrintPagePrintLines(e.Graphics, 15, dx, dy, fhdc_pi, fhdc_pj, gColors.Item(clsColors.menuType.CrossWallPrint), "", vOpt, vPrinter)
                End If
            End If

            lngK = lngK + 1
            ' Progress runs from 10 at the top row toward 90 at row BrdH.
            If vProgress IsNot Nothing Then vProgress.Value = 10 + 80 * (intY - vField.mintBrdT) / vField.mintBrdH

            ' Exit Do rather than Exit Sub, so the temporary bridge bits are still cleared below.
            If mblnCancel Then
                MousePointerHourglass()
                e.Cancel = True
                Exit Do
            End If

        Loop Until vField.PositionAdvance(intX, intY)

        ' Clears the bits set before the loop by masking with 255 minus the bit; e.g. 255 - 32 =
        ' 223 keeps every other low bit.
        If vField.mintPolygons = 8 And vOpt.mintNumFields < 4 And vUnitOpt.meintTrainType = genuTT.Cross Then
            For lngI = vCAbfs.mintToEnter + 1 To vAbfs.Count
                clsCAbf = vCAbfs.mCAbf(lngI)
                lngN = vField.FieldBridges(clsCAbf.mintPosX, clsCAbf.mintPosY)
                If clsCAbf.mintDX = 1 And clsCAbf.mintDY = 1 Then lngN = lngN And (255 - 32)
                If clsCAbf.mintDX = -1 And clsCAbf.mintDY = 1 Then lngN = lngN And (255 - 128)
                If clsCAbf.mintDX = -1 And clsCAbf.mintDY = -1 Then lngN = lngN And (255 - 2)
                If clsCAbf.mintDX = 1 And clsCAbf.mintDY = -1 Then lngN = lngN And (255 - 8)
                vField.FieldBridges(clsCAbf.mintPosX, clsCAbf.mintPosY) = lngN
            Next lngI
        End If

        ' A cancelled page stops here, after the field state has been restored.
        If e.Cancel Then Exit Sub

        ' display numbers for numeric fields

        If vUnitOpt.meintTrainType = genuTT.Cross And (vOpt.mintNumFields = 0 Or vOpt.mintNumFields = 2 Or vOpt.mintNumFields = 4) Then

            strTxt = CultStr(vField.SpeakerCount)

            Select Case vField.mintPolygons
                Case 4
                    sngFldXF = 1.1 : sngFldYF = 1.1
                Case 6
                    sngFldXF = 1.2 : sngFldYF = 1.2
                Case 8
                    sngFldXF = 1.0 : sngFldYF = 1.0
            End Select

            ' search basic size
            intISty = 1
            For lngK = 1 To gFontSizes.Count
                mTextRenderer.Font = PrintPageTextFont(vVF, -1, lngK, False)
                If mTextRenderer.Width(strTxt) < mintCellTextWidth_px * sngFldXF AndAlso mTextRenderer.Height(strTxt) < mintCellTextHeight_px * sngFldYF Then intISty = lngK Else Exit For
            Next lngK

            mTextRenderer.Font = PrintPageTextFont(vVF, -1, intISty, False)

            ' Speakers are numbered 1 to SpeakerCount in order, and a missing speaker leaves its
            ' number unused. Each label is centred like a letter, e.g. mid 30 and width 12 put it
            ' 24 px into the cell.
            For lngI = 1 To vField.SpeakerCount

                ' for all numbers

                cfy = vField.Speaker(lngI)
                If Not cfy Is Nothing Then

                    intX = cfy.mintPosX
                    intY = cfy.mintPosY

                    dx = mintOffsetX_px + (intX - vField.mintBrdL) * mintCellDistHorX_px + (intY - vField.mintBrdT) * mintCellDistVertX_px
                    dy = mintOffsetY_px + (intX - vField.mintBrdL) * mintCellDistHorY_px + (intY - vField.mintBrdT) * mintCellDistVertY_px

                    strN = CultStr(lngI)

                    mTextRenderer.Text = strN
                    dx = dx + (mintCellMidX_px - mTextRenderer.Width() \ 2)
                    dy = dy + (mintCellMidY_px - mTextRenderer.Height() \ 2)
                    mTextRenderer.DrawText(e.Graphics, dx, dy, clsColors.PrintColorBlack)

                End If

            Next lngI

        End If

        If vProgress IsNot Nothing Then vProgress.Value = 95

        If mblnCancel Then
            MousePointerHourglass()
            e.Cancel = True
            Exit Sub
        End If

        ' lines

        If (vUnitOpt.meintTrainType = genuTT.Cross And vOpt.mintNumFields < 5) Or (vUnitOpt.meintTrainType = genuTT.Search And vOpt.mintSearchMarks = 3) Then

            For lngI = vCAbfs.mintToEnter + 1 To vAbfs.Count

                clsCAbf = vCAbfs.mCAbf(lngI)

                intX = clsCAbf.mintPosX - clsCAbf.mintDX
                intY = clsCAbf.mintPosY - clsCAbf.mintDY
                lngK = PrintPageCalcDirection(clsCAbf.mintDX, clsCAbf.mintDY)

                dx = mintOffsetX_px + (intX - vField.mintBrdL) * mintCellDistHorX_px + (intY - vField.mintBrdT) * mintCellDistVertX_px
                dy = mintOffsetY_px + (intX - vField.mintBrdL) * mintCellDistHorY_px + (intY - vField.mintBrdT) * mintCellDistVertY_px

                PrintPagePrintLines(e.Graphics, lngK, dx, dy, fhdc_pi, fhdc_pj, clsColors.PrintColorBlack, "", vOpt, vPrinter)

            Next lngI

        End If

        If vProgress IsNot Nothing Then vProgress.Value = 100

        MousePointerHourglass()

    End Sub

    ''' <summary>
    ''' Paints a scaled preview of the grid into a control. Page options are mapped to client
    ''' pixels, walls are drawn with 1-unit pens and no hatching, and only blocks are drawn for
    ''' crosswords while every cell is drawn for search grids.
    ''' </summary>
    Friend Sub PaintDraft(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal vOpt As clsPrintCrossOpt, ByVal vUnitOpt As clsUnitOpt, ByVal vVF As clsVF, ByVal vField As clsCrossField, ByVal vCAbfs As clsCrossAbfs, ByVal vPrinter As clsPrinter, ByVal vintClientWidth As Integer, ByVal vintClientHeight As Integer, ByVal vsngPageWidth_cm As Single, ByVal vsngPageHeight_cm As Single)

        Dim lngPx As Integer, lngPy As Integer
        ' The static flag drops paint requests that arrive while a draft paint is running; Finally
        ' clears it even when drawing throws.
        Static sblnStarted As Boolean
        Dim sngFac_x As Single, sngFac_y As Single
        Dim lngWide_px As Integer, lngHigh_px As Integer
        Dim lngM As Integer

        If Not vOpt.mblnInitialized Then Exit Sub

        If sblnStarted Then Exit Sub
        sblnStarted = True
        Try

            mblnCancel = False

            sngFac_x = 1.0!
            sngFac_y = 1.0!

            lngWide_px = vintClientWidth
            lngHigh_px = vintClientHeight

            ' Centimetre options are scaled by client size over page size; e.g. a 400 px client, a
            ' 20 cm page and a 15 cm width give 300 px.
            mintWide_px = CInt(vintClientWidth * vOpt.msngWidth_cm / modForms.frmPrintCross.msngPageWidth_cm)
            mintHigh_px = CInt(vintClientHeight * vOpt.msngHeight_cm / modForms.frmPrintCross.msngPageHeight_cm)

            mintBrdL_px = CInt(vintClientWidth * vOpt.msngBrdLeft_cm / modForms.frmPrintCross.msngPageWidth_cm)
            mintBrdR_px = CInt(vintClientWidth * (1 - vOpt.msngBrdRight_cm / modForms.frmPrintCross.msngPageWidth_cm))
            mintBrdT_px = CInt(vintClientHeight * vOpt.msngBrdTop_cm / modForms.frmPrintCross.msngPageHeight_cm)
            mintBrdB_px = CInt(vintClientHeight * (1 - vOpt.msngBrdBottom_cm / modForms.frmPrintCross.msngPageHeight_cm))

            mintWide_px = MinMaxInt(mintWide_px, 1, mintBrdR_px - mintBrdL_px)
            mintHigh_px = MinMaxInt(mintHigh_px, 1, mintBrdB_px - mintBrdT_px)

            ' no printer offset for the draft

            mintXSub_px = CInt(Pix(0) * sngFac_x)
            mintYSub_px = CInt(Pix(0) * sngFac_x)

            ' Draft mode also fills the Single steps and skips chevrons and hatching, which
            ' PrintPagePrintLines then treats as empty sets.
            CalcCell(vField, True)

            mintOffsetX_px = 0 : mintOffsetY_px = 0
            ' Same centring as PrintPage, but with the unrounded steps.
            If vField.mintPolygons = 6 Then mintOffsetX_px = CInt(vField.mintBrdH / 2 * msngCellDistHorX_px / 2)
            mintOffsetX_px = mintOffsetX_px + (CInt((mintWide_px - (mintCellWidth_px + vField.mintBrdW * msngCellDistHorX_px)) / 2) + mintBrdL_px - mintXSub_px)
            mintOffsetY_px = mintOffsetY_px + (mintBrdT_px - mintYSub_px)

            ' 0.1 becomes a pen width of 1 in PrintPagePrintLines.
            msngDrawWidthSolid_cin = 0.1
            msngDrawWidthSoft_cin = 0.1
            msngDrawWidthHatch_cin = 0.1

            ' The whole client gets the border colour, then the area inside the borders is filled
            ' as paper, at least 1 pixel each way.
            e.Graphics.Clear(gColors.Item(clsColors.menuType.PrintListDraftBorder))

            Dim myBrush As New Drawing.SolidBrush(gColors.Item(clsColors.menuType.PrintListDraftPaper))
            e.Graphics.FillRectangle(myBrush, mintBrdL_px, mintBrdT_px, MaxInt(mintBrdR_px - mintBrdL_px, 1), MaxInt(mintBrdB_px - mintBrdT_px, 1))
            myBrush.Dispose()

            vField.PositionTopLeft(lngPx, lngPy)
            Do
                ' Every drawn cell is passed as a block with DPI factors of 1; blocks draw no
                ' text, so the size index is not used.
                If vUnitOpt.meintTrainType = genuTT.Search OrElse vField.FieldSolution(lngPx, lngPy) = clsCrossField.FieldCharBlock Then
                    PrintPagePrintField(e.Graphics, vVF, vField, lngPx, lngPy, sngFac_x, sngFac_y, clsCrossField.FieldCharBlock, vField.FieldStyle(lngPx, lngPy), lngM, False, vOpt, vUnitOpt, True, vPrinter)
                End If
            Loop Until vField.PositionAdvance(lngPx, lngPy)

        Catch ex As Exception

        Finally

            sblnStarted = False

        End Try
    End Sub

    ''' <summary>
    ''' Cancels when the options were never initialized; otherwise there is nothing to finish.
    ''' </summary>
    Friend Sub EndPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs, ByVal vOpt As clsPrintCrossOpt)
        mblnDummy = mblnDummy ' get rid of warning when tracing is OFF

        If Not vOpt.mblnInitialized Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Derives the cell spacing from the available area and fills the line sets for the current
    ''' polygon. Squares and octagons use square cells, while hexagons keep a ratio of 2/√3 between
    ''' the horizontal step and the row step. Line sets are scaled by the cell size, so the size
    ''' must be set before they are read, and the outline (set 1) must be built before any hatch,
    ''' which is clipped against it.
    ''' </summary>
    Private Sub CalcCell(ByVal vField As clsCrossField, ByVal vblnForDraft As Boolean)

        Dim intD As Integer, intDX As Integer, intDY As Integer
        Dim sngDX As Single, sngDY As Single
        Dim sngF As Single

        ' Divides by BrdW+1 because the grid spans BrdW steps plus one cell; e.g. 600 px with BrdW
        ' 9 gives 60 px.
        sngDX = CSng(mintWide_px / (vField.mintBrdW + 1))
        sngDY = CSng(mintHigh_px / (vField.mintBrdH + 1))
        intDX = CInt(mintWide_px \ (vField.mintBrdW + 1))
        intDY = CInt(mintHigh_px \ (vField.mintBrdH + 1))

        ' Clears the set counts so that sets the polygon does not define are skipped when drawn.
        For intD = 1 To 20
            mintNLine(intD) = 0
        Next intD

        ' set to 0 when hatching done several time

        If vField.mintPolygons = 4 Then

            ' reduce square-grid to minimum

            If intDX > intDY Then
                intDX = intDY
                sngDX = sngDY
            Else
                intDY = intDX
                sngDY = sngDX
            End If

            ' The smaller of the two steps is used for both, so the square grid fits both ways.
            mintCellDistHorX_px = intDX
            mintCellDistHorY_px = 0

            mintCellDistVertX_px = 0
            mintCellDistVertY_px = intDY

            If vblnForDraft Then
                msngCellDistHorX_px = sngDX
                msngCellDistHorY_px = 0

                msngCellDistVertX_px = 0
                msngCellDistVertY_px = sngDY
            End If

            mintCellWidth_px = mintCellDistHorX_px
            mintCellHeight_px = mintCellDistVertY_px

            mintCellMidX_px = CInt(mintCellWidth_px / 2)
            mintCellMidY_px = CInt(mintCellHeight_px / 2)

            ' 96 Pixel per inch
            ' 10 pt = 1/7 inch = 13,71 Pixel
            ' 16 pt = 1/4,5 inch = 21,33 Pixel

            mintCellTextWidth_px = CInt(0.8 * mintCellWidth_px)
            ' Glyphs get 80% of the cell each way.
            mintCellTextHeight_px = CInt(0.8 * mintCellHeight_px)

            ' cross wall

            CalcCellReadLine(1, "(1,0)-(1,1); (1,1)-(0,1); (0,1)-(0,0); (0,0)-(1,0)")

            ' hatching

            ' hatching NOT for draft !

            If Not vblnForDraft Then

                ' Chevrons for directions (1,0), (0,1), (-1,0) and (0,-1), each a two-stroke point
                ' sticking out past the matching edge; e.g. set 2 with a 60 px cell runs
                ' (60,20)-(77,30)-(60,40).
                CalcCellReadLine(2, "(1, 1/3)-(9/7, 1/2); (9/7, 1/2)-(1, 2/3)") ' 16
                CalcCellReadLine(4, "(2/3, 1)-(1/2, 9/7); (1/2, 9/7)-(1/3, 1)") ' 8
                CalcCellReadLine(6, "(0, 2/3)-(-2/7, 1/2); (-2/7, 1/2)-(0, 1/3)") ' 4
                CalcCellReadLine(8, "(1/3, 0)-(1/2, -2/7); (1/2, -2/7)-(2/3, 0)") ' 2

                ' Hatch lines are clipped between segments 1 and 3 (right and left edges) and
                ' between 2 and 4 (bottom and top). The diagonal sets 10 and 11 start from points
                ' on a base line outside the cell and run along (2,-2) and (2,2).
                mintCheck(1, 1) = 1 : mintCheck(1, 2) = 3
                mintCheck(2, 1) = 2 : mintCheck(2, 2) = 4

                ' hatching = 10 ' R+L (part 1)
                CalcCellHatch(10, -1, 1, 0, 2, 2, -2, 2)

                ' hatching = 11 ' R+L (part 2)
                CalcCellHatch(11, -1, 0, 0, -1, 2, 2, 2)

            End If

        End If

        If vField.mintPolygons = 6 Then

            ' 2/√3 ≈ 1.1547 is the ratio of the horizontal step to the row step; e.g. a 52 px row
            ' step allows a 60 px step across.
            sngF = CSng(2 * Sqrt(3) / 3)

            ' Whichever step is too large is shrunk to keep that ratio.
            If intDX > sngF * intDY Then
                intDX = CInt(sngF * intDY)
                sngDX = sngF * sngDY
            Else
                intDY = CInt(intDX / sngF)
                sngDY = sngDX / sngF
            End If

            mintCellDistHorX_px = intDX
            mintCellDistHorY_px = 0

            ' Each row shifts half a cell left, giving the offset rows of a hexagon grid.
            mintCellDistVertX_px = CInt(-mintCellDistHorX_px / 2)
            mintCellDistVertY_px = intDY

            If vblnForDraft Then
                msngCellDistHorX_px = sngDX
                msngCellDistHorY_px = 0

                msngCellDistVertX_px = -msngCellDistHorX_px / 2
                msngCellDistVertY_px = sngDY
            End If

            mintCellWidth_px = mintCellDistHorX_px
            ' Rows overlap by a quarter of a cell, so the cell is 4/3 of the row step tall; e.g.
            ' 52 gives 69.
            mintCellHeight_px = CInt(4 / 3 * mintCellDistVertY_px)

            mintCellMidX_px = CInt(mintCellWidth_px / 2)
            mintCellMidY_px = CInt(mintCellHeight_px / 2)

            mintCellTextWidth_px = CInt(0.8 * mintCellWidth_px)
            ' Text box is 80% of the width but only half of the height.
            mintCellTextHeight_px = CInt(1 / 2 * mintCellHeight_px)

            ' cross wall

            CalcCellReadLine(1, "(1, 1/4)-(1, 3/4); (1, 3/4)-(1/2, 1); (1/2, 1)-(0, 3/4); (0, 3/4)-(0, 1/4); (0, 1/4)-(1/2, 0); (1/2, 0)-(1, 1/4)")

            ' hatching

            If Not vblnForDraft Then

                ' Chevrons only for the six hexagon neighbours; sets 5 and 9, for (-1,1) and
                ' (1,-1), stay empty.
                CalcCellReadLine(2, "(1, 5/12)-(7/6, 1/2); (7/6, 1/2)-(1, 7/12)")
                CalcCellReadLine(3, "(5/6, 5/6)-(5/6, 1); (5/6, 1)-(2/3, 11/12)")
                CalcCellReadLine(4, "(1/3, 11/12)-(1/6, 1); (1/6, 1)-(1/6, 5/6)")
                CalcCellReadLine(6, "(0, 7/12)-(-1/6, 1/2); (-1/6, 1/2)-(0, 5/12)")
                CalcCellReadLine(7, "(1/6, 1/6)-(1/6, 0); (1/6, 0)-(1/3, 1/12)")
                CalcCellReadLine(8, "(2/3, 1/12)-(5/6, 0); (5/6, 0)-(5/6, 1/6)")

                ' Each hatch direction is clipped by two pairs of opposite outline segments, and
                ' the pair table is rewritten before each call.
                mintCheck(1, 1) = 1 : mintCheck(1, 2) = 4
                mintCheck(2, 1) = 3 : mintCheck(2, 2) = 6

                ' vert
                CalcCellHatch(10, +0, 1 / 4, +1, 3 / 4, 1 / 2, -1 / 4, 2)

                mintCheck(1, 1) = 1 : mintCheck(1, 2) = 4
                mintCheck(2, 1) = 2 : mintCheck(2, 2) = 5

                ' up left
                CalcCellHatch(11, +1 / 2, +0, +0, 3 / 4, 1 / 2, +1 / 4, 2)

                mintCheck(1, 1) = 2 : mintCheck(1, 2) = 5
                mintCheck(2, 1) = 3 : mintCheck(2, 2) = 6

                ' up right
                CalcCellHatch(12, +0, 1 / 4, +1, 1 / 4, +0, 1 / 2, 2)

            End If

        End If

        If vField.mintPolygons = 8 Then

            sngF = CSng(2 * Sqrt(3) / 3)

            If intDX > intDY Then
                intDX = intDY
                sngDX = sngDY
            Else
                intDY = intDX
                sngDY = sngDX
            End If

            mintCellDistHorX_px = intDX
            mintCellDistHorY_px = 0

            mintCellDistVertX_px = 0
            mintCellDistVertY_px = intDY

            If vblnForDraft Then
                msngCellDistHorX_px = sngDX
                msngCellDistHorY_px = 0

                msngCellDistVertX_px = 0
                msngCellDistVertY_px = sngDY
            End If

            mintCellWidth_px = mintCellDistHorX_px * 1
            mintCellHeight_px = mintCellDistVertY_px * 1

            mintCellMidX_px = CInt(mintCellWidth_px / 2)
            mintCellMidY_px = CInt(mintCellHeight_px / 2)

            ' Text box from the cell size; e.g. 60 px gives 60/2.414*1.707 ≈ 42 px.
            mintCellTextWidth_px = CInt(mintCellWidth_px / (1 + Sqrt(2)) * (1 + Sqrt(1 / 2)))
            mintCellTextHeight_px = CInt(mintCellHeight_px / (1 + Sqrt(2)) * (1 + Sqrt(1 / 2)))

            ' cross wall

            CalcCellReadLine(1, "(1, 2378/8119)-(1, 2378/3363); (1, 2378/3363)-(2378/3363, 1); (2378/3363, 1)-(2378/8119, 1); (2378/8119, 1)-(0, 2378/3363); (0, 2378/3363)-(0, 2378/8119); (0, 2378/8119)-(2378/8119, 0); (2378/8119, 0)-(2378/3363, 0); (2378/3363, 0)-(1, 2378/8119)")

            ' hatching

            If Not vblnForDraft Then

                ' Eight chevrons, one for each neighbour direction in sets 2 to 9, plus sets 14
                ' and 15, the gap strokes PrintPage draws between horizontal neighbours.
                CalcCellReadLine(2, "(1, 3499/8119)-(4616/4123, 1/2); (4616/4123, 1/2)-(1, 1121/1970)")
                CalcCellReadLine(3, "(1257/1393, 5741/7134)-(485/517, 485/517); (485/517, 485/517)-(5741/7134, 1257/1393)")
                CalcCellReadLine(4, "(1121/1970, 1)-(1/2, 4616/4123); (1/2, 4616/4123)-(3499/8119, 1)")
                CalcCellReadLine(5, "(1393/7134, 1257/1393)-(32/517, 485/517); (32/517, 485/517)-(136/1393, 5741/7134)")
                CalcCellReadLine(6, "(0, 1121/1970)-(-493/4123, 1/2); (-493/4123, 1/2)-(0, 3499/8119)")
                CalcCellReadLine(7, "(136/1393, 1393/7134)-(32/517, 32/517); (32/517, 32/517)-(1393/7134, 136/1393)")
                CalcCellReadLine(8, "(3499/8119, 0)-(1/2, -493/4123); (1/2, -493/4123)-(1121/1970, 0)")
                CalcCellReadLine(9, "(5741/7134, 136/1393)-(485/517, 32/517); (485/517, 32/517)-(1257/1393, 1393/7134)")

                CalcCellReadLine(14, "(1, 2378/3363)-(10497/8119, 1); (2378/3363, 1)-(1, 10497/8119)")
                CalcCellReadLine(15, "(0, 2378/3363)-(-2378/8119, 1); (2378/8119, 1)-(0, 10497/8119)")

                ' Octagon hatching is clipped by three pairs of opposite outline segments, one
                ' more than the other shapes, hence a count of 3.
                mintCheck(1, 1) = 1 : mintCheck(1, 2) = 5
                mintCheck(2, 1) = 3 : mintCheck(2, 2) = 7
                mintCheck(3, 1) = 4 : mintCheck(3, 2) = 8

                ' vert
                CalcCellHatch(10, +0, 0.2928932, 0.70710677, +1, 1, -1, 3)

                mintCheck(1, 1) = 1 : mintCheck(1, 2) = 5
                mintCheck(2, 1) = 2 : mintCheck(2, 2) = 6
                mintCheck(3, 1) = 3 : mintCheck(3, 2) = 7

                ' up left
                CalcCellHatch(11, 0.70710677, +0, +0, 0.70710677, 1, 1, 3)

                mintCheck(1, 1) = 2 : mintCheck(1, 2) = 6
                mintCheck(2, 1) = 3 : mintCheck(2, 2) = 7
                mintCheck(3, 1) = 4 : mintCheck(3, 2) = 8

                ' up right
                CalcCellHatch(12, +0, 0.2928932, +1, 0.2928932, +0, 1, 3)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Parses "(x1,y1)-(x2,y2)" segments separated by ";" into set vintILine, scaling each
    ''' coordinate by the cell width or height and rounding; e.g. "(1, 1/3)" with a 60 px cell
    ''' becomes (60, 20). The segment count goes into mintNLine.
    ''' </summary>
    Private Sub CalcCellReadLine(ByVal vintILine As Integer, ByVal vstrLineStr As String)

        Dim strILineStr As String
        Dim intIPos As Integer, intJPos As Integer

        Dim intINLine As Integer

        intINLine = 0

        Do

            ' Appending ";" lets the last segment, which has no separator, be cut off the same way
            ' as the others.
            strILineStr = Left(vstrLineStr & ";", InStr(vstrLineStr & ";", ";"))

            intINLine = intINLine + 1

            ' format "(1/4,1/3)-(1/9,1/7)"

            intIPos = InStr(strILineStr, "(") : intJPos = InStr(intIPos + 1, strILineStr, ",")
            mintLineX1_px(vintILine, intINLine) = CInt(CalcCellReadLineVal(strILineStr, intIPos, intJPos) * mintCellWidth_px)
            intIPos = intJPos : intJPos = InStr(intIPos + 1, strILineStr, ")")
            mintLineY1_px(vintILine, intINLine) = CInt(CalcCellReadLineVal(strILineStr, intIPos, intJPos) * mintCellHeight_px)

            intIPos = InStr(intJPos + 1, strILineStr, "(") : intJPos = InStr(intIPos + 1, strILineStr, ",")
            mintLineX2_px(vintILine, intINLine) = CInt(CalcCellReadLineVal(strILineStr, intIPos, intJPos) * mintCellWidth_px)
            intIPos = intJPos : intJPos = InStr(intIPos + 1, strILineStr, ")")
            mintLineY2_px(vintILine, intINLine) = CInt(CalcCellReadLineVal(strILineStr, intIPos, intJPos) * mintCellHeight_px)

            ' Drops the consumed segment; the loop ends when no "(" remains.
            vstrLineStr = Mid(vstrLineStr, Len(strILineStr) + 1)

        Loop While InStr(vstrLineStr, "(") <> 0

        mintNLine(vintILine) = intINLine

    End Sub

    ''' <summary>
    ''' Returns the number between the two given positions, dividing when it contains "/"; e.g.
    ''' "9/7" gives 9 divided by 7.
    ''' </summary>
    Private Shared Function CalcCellReadLineVal(ByVal vstrILineStr As String, ByVal vintIPos As Integer, ByVal vintJPos As Integer) As Single

        Dim strIStr As String, intJPos As Integer

        strIStr = Mid(vstrILineStr, vintIPos + 1, vintJPos - vintIPos - 1)

        ' read value (a/b)

        intJPos = InStr(strIStr, "/")

        If intJPos = 0 Then
            CalcCellReadLineVal = DataSng(strIStr, 0)
        Else
            ' fraction
            CalcCellReadLineVal = DataSng(Left(strIStr, intJPos - 1), 0) / DataSng(Mid(strIStr, intJPos + 1), 0)
        End If

    End Function

    ''' <summary>
    ''' Builds 32 parallel hatch lines in set vintILine. Start points lie on the base segment A-B
    ''' (given in cell units), and each line runs along V and is cut where it enters and leaves the
    ''' outline. For every check pair the two crossing parameters are sorted, and the line keeps the
    ''' overlap of all pairs. Start points are taken in the order 1/2, 1/4, 3/4, 1/8, 3/8 and so on,
    ''' so the first 3, 7, 15 or 31 lines are evenly spaced.
    ''' </summary>
    Private Sub CalcCellHatch(ByVal vintILine As Integer, ByVal vsngPolAx As Single, ByVal vsngPolAy As Single, ByVal vsngPolBx As Single, ByVal vsngPolBy As Single, ByVal vsngPolVx As Single, ByVal vsngPolVy As Single, ByVal vintNCheck As Integer)

        Dim intI As Integer ' var for check
        Dim intJ As Integer ' var for line of check

        Dim sngS() As Single ' cutting points with both lines of check
        Dim sngSMax(2) As Single ' bounding between points
        Dim sngDX As Single, sngDY As Single ' dist

        Dim sngS1x As Single, sngS1y As Single ' pos vector start p of line
        Dim sngLx As Single, sngLy As Single ' start p of check line
        Dim sngLdx As Single, sngLdy As Single ' dist of check line

        Dim sngTx As Single, sngTy As Single

        Dim sngStart As Single, sngStep As Single, sngPos As Single

        Dim lngN As Integer

        ReDim sngS(2)

        vsngPolAx = vsngPolAx * mintCellWidth_px : vsngPolAy = vsngPolAy * mintCellHeight_px
        vsngPolBx = vsngPolBx * mintCellWidth_px : vsngPolBy = vsngPolBy * mintCellHeight_px

        sngDX = vsngPolBx - vsngPolAx : sngDY = vsngPolBy - vsngPolAy
        sngTx = vsngPolVx * mintCellWidth_px : sngTy = vsngPolVy * mintCellHeight_px

        sngStart = 1 / 2
        sngStep = 1
        sngPos = 1 / 2

        lngN = 0

        Do

            sngS1x = vsngPolAx + sngPos * sngDX : sngS1y = vsngPolAy + sngPos * sngDY

            For intI = 1 To vintNCheck

                ' check both lines p1-p2 of check

                For intJ = 1 To 2
                    sngLx = mintLineX1_px(1, mintCheck(intI, intJ))
                    sngLy = mintLineY1_px(1, mintCheck(intI, intJ))
                    sngLdx = mintLineX2_px(1, mintCheck(intI, intJ)) - sngLx
                    sngLdy = mintLineY2_px(1, mintCheck(intI, intJ)) - sngLy
                    ' Solves for s where S1 + s*T meets the line through L with direction Ld,
                    ' using 2D cross products; s is measured in multiples of T.
                    sngS(intJ) = ((sngS1x - sngLx) * sngLdy - (sngS1y - sngLy) * sngLdx) / (sngTy * sngLdx - sngTx * sngLdy)
                Next intJ

                ' sort

                If sngS(1) > sngS(2) Then SwapSng(sngS(1), sngS(2))

                ' hatch line should be inside all checks

                If intI = 1 Then
                    sngSMax(1) = sngS(1)
                    sngSMax(2) = sngS(2)
                Else
                    ' The latest entry and the earliest exit across all pairs keep the line inside
                    ' every pair of walls.
                    If sngS(1) > sngSMax(1) Then sngSMax(1) = sngS(1)
                    If sngS(2) < sngSMax(2) Then sngSMax(2) = sngS(2)
                End If

            Next intI

            lngN = lngN + 1
            mintLineX1_px(vintILine, lngN) = CInt(sngS1x + sngSMax(1) * sngTx)
            mintLineY1_px(vintILine, lngN) = CInt(sngS1y + sngSMax(1) * sngTy)

            mintLineX2_px(vintILine, lngN) = CInt(sngS1x + sngSMax(2) * sngTx)
            mintLineY2_px(vintILine, lngN) = CInt(sngS1y + sngSMax(2) * sngTy)

            ' After 1/2 the position passes 1, so start and step halve, giving 1/4 and 3/4, then
            ' 1/8 to 7/8, and so on until 32 lines exist.
            sngPos = sngPos + sngStep
            If sngPos > 1 Then
                sngStart = sngStart / 2
                sngStep = sngStep / 2
                sngPos = sngStart
            End If

        Loop Until lngN = 32

        mintNLine(vintILine) = lngN

    End Sub

    ''' <summary>
    ''' Draws one cell at its grid offset: first the outline walls, then either block hatching or
    ''' the centred letter.
    ''' </summary>
    Private Sub PrintPagePrintField(ByVal g As Graphics, ByVal vVF As clsVF, ByVal vField As clsCrossField, ByVal vintPx As Integer, ByVal vintPy As Integer, ByVal vsngDpiFacX As Single, ByVal vsngDpiFacY As Single, ByVal vchrText As Char, ByVal vintCWStyle As Integer, ByVal vintBasicSize As Integer, ByVal vblnIsNumField As Boolean, ByVal vOpt As clsPrintCrossOpt, ByVal vUnitOpt As clsUnitOpt, ByVal vblnForDraft As Boolean, ByVal vPrinter As clsPrinter)

        Dim blnPrint As Boolean
        Dim colColor As Color = clsColors.PrintColorBlack
        Dim lngD As Integer, lngB As Integer, intDx As Integer, intDy As Integer
        Dim lngI As Integer
        Dim strBrs As String

        If vblnForDraft Then
            intDx = mintOffsetX_px + CInt((vintPx - vField.mintBrdL) * msngCellDistHorX_px) + CInt((vintPy - vField.mintBrdT) * msngCellDistVertX_px)
            intDy = mintOffsetY_px + CInt((vintPx - vField.mintBrdL) * msngCellDistHorY_px) + CInt((vintPy - vField.mintBrdT) * msngCellDistVertY_px)
        Else
            intDx = mintOffsetX_px + (vintPx - vField.mintBrdL) * mintCellDistHorX_px + (vintPy - vField.mintBrdT) * mintCellDistVertX_px
            intDy = mintOffsetY_px + (vintPx - vField.mintBrdL) * mintCellDistHorY_px + (vintPy - vField.mintBrdT) * mintCellDistVertY_px
        End If

        ' Builds one character per outline segment from FieldBridges: when bit 2^i is set,
        ' character i+1 is "0" (soft width), otherwise "1" (solid); e.g. bridges 5 gives
        ' "01011111".
        lngB = vField.FieldBridges(vintPx, vintPy)

        lngD = 1
        strBrs = "11111111"
        For lngI = 0 To 7
            If (lngB And lngD) > 0 Then Mid(strBrs, lngI + 1, 1) = "0"
            lngD = lngD * 2
        Next lngI

        ' Squares keep bits 1, 4, 16 and 64 and hexagons drop 8 and 128, leaving 4 or 6 characters
        ' to match their 4 or 6 outline segments.
        If vField.mintPolygons = 4 Then strBrs = Mid(strBrs, 1, 1) & Mid(strBrs, 3, 1) & Mid(strBrs, 5, 1) & Mid(strBrs, 7, 1)
        If vField.mintPolygons = 6 Then strBrs = Mid(strBrs, 1, 3) & Mid(strBrs, 5, 3)

        ' Search mode 0 draws the outline only for cells with at least one soft wall; mode 4 skips
        ' blocks.
        If vUnitOpt.meintTrainType = genuTT.Search And Not vblnForDraft Then
            blnPrint = False
            Select Case vOpt.mintSearchLetters
                Case 0 : If InStr(strBrs, "0") > 0 Then blnPrint = True
                Case 1, 2, 3 : blnPrint = True
                Case 4 : If vField.FieldSolution(vintPx, vintPy) <> clsCrossField.FieldCharBlock Then blnPrint = True
            End Select
        Else
            blnPrint = True
        End If

        If blnPrint Then
            PrintPagePrintLines(g, 1, intDx, intDy, vsngDpiFacX, vsngDpiFacY, gColors.Item(clsColors.menuType.CrossWallPrint), strBrs, vOpt, vPrinter)
        End If

        If vchrText = clsCrossField.FieldCharBlock Then

            ' Block hatching uses sets 10 to 13. Plain blocks are hatched only in blacks mode 0,
            ' and numbered blocks only while mintNumFields is 0 or 1.
            If vUnitOpt.meintTrainType = genuTT.Cross Or (vUnitOpt.meintTrainType = genuTT.Search And vOpt.mintSearchLetters = 2) Then

                ' "-" line for crossfield and Searchfield WITHOUT letters
                If (Not vblnIsNumField And vOpt.mintBlacks = 0) Or (vblnIsNumField And (vOpt.mintNumFields < 2)) Then
                    For lngI = 10 To 13
                        PrintPagePrintLines(g, lngI, intDx, intDy, vsngDpiFacX, vsngDpiFacY, colColor, "", vOpt, vPrinter)
                    Next lngI
                End If

            End If

        Else

            If (vchrText <> "") And (vchrText <> " ") Then

                mTextRenderer.Font = PrintPageTextFont(vVF, vintCWStyle, vintBasicSize, vField.mblnStyleSens)
                mTextRenderer.Text = vchrText
                ' Centres the glyph on the cell midpoint using integer halves of its measured
                ' size.
                intDx = intDx + (mintCellMidX_px - mTextRenderer.Width() \ 2)
                intDy = intDy + (mintCellMidY_px - mTextRenderer.Height() \ 2)
                mTextRenderer.DrawText(g, intDx, intDy, PrintPageTextColor(vVF, vintCWStyle, vField.mblnStyleSens, vPrinter))

            End If

        End If

    End Sub

    ''' <summary>
    ''' Draws each segment of one line set, moved to (vintX, vintY) and converted from device pixels
    ''' back to graphics units by dividing by the DPI factors.
    ''' </summary>
    Private Sub PrintPagePrintLines(ByVal g As Graphics, ByVal vintIHatch As Integer, ByVal vintX As Integer, ByVal vintY As Integer, ByVal vsngDpiFacX As Single, ByVal vsngDpiFacY As Single, ByVal vcolCol As Color, ByVal vstrBrStr As String, ByVal vOpt As clsPrintCrossOpt, ByVal vPrinter As clsPrinter)

        Dim intIL As Integer
        Dim sngUseWidth_cin As Single
        Dim objPen As System.Drawing.Pen
        Dim intN As Integer

        intN = mintNLine(vintIHatch)

        ' Hatch sets draw only the first 3, 7, 15 or 31 of their 32 lines, the evenly spaced
        ' prefixes CalcCellHatch produces; empty hatch sets keep 0 and draw nothing.
        If vintIHatch >= 10 And vintIHatch <= 13 And mintNLine(vintIHatch) > 0 Then
            ' B/W 0-3
            Select Case vOpt.mintHatchLines
                Case 3 : intN = 31 ' 2^5-1
                Case 2 : intN = 15 ' 2^4-1
                Case 1 : intN = 7 ' 2^3-1
                Case Else : intN = 3 ' 2^2-1
            End Select
        End If

        ' linespacement

        sngUseWidth_cin = IIfSng(vintIHatch > 1 And vintIHatch < 10 Or vintIHatch >= 14, msngDrawWidthSolid_cin, msngDrawWidthHatch_cin)

        If vPrinter.mblnPrintInColor = True Then
            ' print in saved color
            objPen = New System.Drawing.Pen(vcolCol)
        Else
            ' print B/W
            objPen = New System.Drawing.Pen(clsColors.PrintColorBlack)
        End If

        If intN > 0 Then

            For intIL = 1 To intN

                ' cell wall - read out vstrBrStr
                If vintIHatch = 1 Then sngUseWidth_cin = IIfSng(Mid(vstrBrStr, intIL, 1) = "1", msngDrawWidthSolid_cin, msngDrawWidthSoft_cin)

                ' Outline segments use the solid width for "1" and the soft width for "0" in
                ' vstrBrStr. A zero width skips the stroke, so a soft width of 0 leaves a gap.
                If sngUseWidth_cin > 0 Then
                    objPen.Width = 10 * sngUseWidth_cin
                    g.DrawLine(objPen, (vintX + mintLineX1_px(vintIHatch, intIL)) / vsngDpiFacX, (vintY + mintLineY1_px(vintIHatch, intIL)) / vsngDpiFacY, (vintX + mintLineX2_px(vintIHatch, intIL)) / vsngDpiFacX, (vintY + mintLineY2_px(vintIHatch, intIL)) / vsngDpiFacY)
                End If

            Next intIL

        End If

        objPen.Dispose()

    End Sub

    ''' <summary>
    ''' Maps an entry direction to its chevron set: (1,0)→2, (1,1)→3, (0,1)→4, (-1,1)→5, (-1,0)→6,
    ''' (-1,-1)→7, (0,-1)→8, (1,-1)→9. (0,0) and any other value return 0, whose set is empty.
    ''' </summary>
    Private Shared Function PrintPageCalcDirection(ByVal vintDx As Integer, ByVal vintDy As Integer) As Integer

        Select Case vintDx
            Case 0
                Select Case vintDy
                    Case +1 : PrintPageCalcDirection = 4
                    Case -1 : PrintPageCalcDirection = 8
                    Case 0 : ' nothing from 1..8
                End Select
            Case +1
                Select Case vintDy
                    Case +1 : PrintPageCalcDirection = 3
                    Case 0 : PrintPageCalcDirection = 2
                    Case -1 : PrintPageCalcDirection = 9
                End Select
            Case -1
                Select Case vintDy
                    Case +1 : PrintPageCalcDirection = 5
                    Case 0 : PrintPageCalcDirection = 6
                    Case -1 : PrintPageCalcDirection = 7
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Style -1 and fields that are not style sensitive get bold Arial at the indexed size;
    ''' otherwise the cell style, checked through ValidStyInd, sets the font.
    ''' </summary>
    Private Shared Function PrintPageTextFont(ByVal vVF As clsVF, ByVal vintISty As Integer, ByVal vintBasicSize As Integer, ByVal vblnStyleSens As Boolean) As Font

        If vblnStyleSens And (vintISty >= 0) Then
            Dim newStyleIndex As Integer = vVF.Stys.ValidStyInd(vintISty)
            Return vVF.Stys.StyToFontForPaint(newStyleIndex, gFontSizes.Size(vintBasicSize))
        Else
            Return NewSecureFont("Arial", gFontSizes.Size(vintBasicSize), FontStyle.Bold, GraphicsUnit.Point, 0)
        End If

    End Function

    ''' <summary>
    ''' The style colour is used only when printing in colour and the field is style sensitive;
    ''' otherwise the text is black.
    ''' </summary>
    Private Shared Function PrintPageTextColor(ByVal vVF As clsVF, ByVal vintICWSty As Integer, ByVal vblnStyleSens As Boolean, ByVal vPrinter As clsPrinter) As Color

        If vPrinter.mblnPrintInColor And vblnStyleSens Then
            Return vVF.Stys.mSty(vVF.Stys.ValidStyInd(vintICWSty)).TextColor(gColors)
        Else
            Return clsColors.PrintColorBlack
        End If

    End Function
End Class
