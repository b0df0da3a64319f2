''' <summary>
''' Lays vocabulary entries out as a crossword or word-search grid and then serves the finished grid
''' cell by cell. Calculate runs repeated randomized attempts. Each word written into plane 0 is
''' mirrored into a transposed plane and two diagonal planes, so FindBestPlace can scan every
''' direction as plain rows. WriteWord commits the chosen placement, and the attempt with the best
''' crossings and field count is kept and replayed. CalcBorders and its shape helpers turn the
''' square, hexagon or octagon outline into per-row spans. After Calculate the same four planes are
''' reused as solution, display text, style and bridge/status layers, which the Field properties,
''' Save and Load read and write.
''' </summary>
Friend Class clsCrossField

    ''' <summary>
    ''' Field outline chosen in the options. Calculate maps Square, Hexagon and Octagon to 4, 6 and
    ''' 8 in mintPolygons and enables planes 0–1, 0–2 or all four for placement.
    ''' </summary>
    Friend Enum menuType
        Square = 1
        Hexagon = 2
        Octagon = 3
    End Enum

    ''' <summary>
    ''' Cell states kept in bits 8 and 9 of a plane-3 cell; FieldStatus converts between these
    ''' values and the bit pattern.
    ''' </summary>
    Friend Enum menuStatus
        Normal = 0
        Highlight = 1
        Cursor = 2
    End Enum

    ''' <summary>
    ''' Collects the border points and word lines produced during Calculate and paints them as a
    ''' live preview. Both lists are 1-based, because each Add increments the count before storing,
    ''' so slot 0 is never written.
    ''' </summary>
    Private Class clsCrossFieldPreview
        ''' <summary>
        ''' Count (N) and capacity (M) of the point and line arrays; a capacity of -1 means no array
        ''' has been allocated yet.
        ''' </summary>
        Private mintNPoint, mintMPoint As Integer
        Private mintNLine, mintMLine As Integer
        Private mintPointX() As Integer
        Private mintPointY() As Integer
        Private mintLineX1() As Integer
        Private mintLineY1() As Integer
        Private mintLineX2() As Integer
        Private mintLineY2() As Integer
        Private mcolBackColor As System.Drawing.Color
        Private mcolForeColor As System.Drawing.Color
        ''' <summary>
        ''' Both constructors start the capacities at -1, so the first AddPoint or AddLine always
        ''' allocates.
        ''' </summary>
        Private Sub New() 'um das zu verhindern, was von manchen angemahnt wird
            mintMPoint = -1
            mintMLine = -1
        End Sub
        ''' <summary>
        ''' The colors stay fixed for the life of the preview: Paint clears with the back color and
        ''' draws everything with the fore color.
        ''' </summary>
        Friend Sub New(ByVal vcolBackColor As System.Drawing.Color, ByVal vcolForeColor As System.Drawing.Color)
            mintMPoint = -1
            mintMLine = -1
            mcolBackColor = vcolBackColor
            mcolForeColor = vcolForeColor
        End Sub
        ''' <summary>
        ''' Only the counts are reset; the arrays keep their size, and later adds overwrite the old
        ''' contents.
        ''' </summary>
        Friend Sub Clear()
            mintNPoint = 0
            mintNLine = 0
        End Sub
        ''' <summary>
        ''' Stores a point in the next 1-based slot, growing the arrays first when the new count
        ''' passes the capacity.
        ''' </summary>
        Friend Sub AddPoint(ByVal vintPointX As Integer, ByVal vintPointY As Integer)
            If vintPointX >= Integer.MinValue And vintPointX <= Integer.MaxValue _
                    And vintPointY >= Integer.MinValue And vintPointY <= Integer.MaxValue Then
                mintNPoint = mintNPoint + 1
                ' Growth adds 100 spare slots. The first point gives count 1 against capacity -1,
                ' so the arrays become 0..101 and the next 100 adds need no ReDim.
                If mintNPoint > mintMPoint Then ReDimPoint(mintNPoint + 100)
                mintPointX(mintNPoint) = vintPointX
                mintPointY(mintNPoint) = vintPointY
            End If
        End Sub
        ''' <summary>
        ''' A line is kept only when all four coordinates fit in the Short range; otherwise it is
        ''' dropped silently and the count does not change.
        ''' </summary>
        Friend Sub AddLine(ByVal vintLineX1 As Integer, ByVal vintLineY1 As Integer, ByVal vintLineX2 As Integer, ByVal vintLineY2 As Integer)
            If (vintLineX1 >= Short.MinValue And vintLineX1 <= Short.MaxValue _
                    And vintLineY1 >= Short.MinValue And vintLineY1 <= Short.MaxValue) _
                    AndAlso (vintLineX2 >= Short.MinValue And vintLineX2 <= Short.MaxValue _
                    And vintLineY2 >= Short.MinValue And vintLineY2 <= Short.MaxValue) Then
                mintNLine = mintNLine + 1
                If mintNLine > mintMLine Then ReDimLine(mintNLine + 100)
                mintLineX1(mintNLine) = vintLineX1
                mintLineY1(mintNLine) = vintLineY1
                mintLineX2(mintNLine) = vintLineX2
                mintLineY2(mintNLine) = vintLineY2
            End If
        End Sub
        ''' <summary>
        ''' Redraws the whole preview: the surface is cleared, lines are drawn first, and points go
        ''' on top as single-pixel rectangles. The pen and brush are created for each call and
        ''' disposed at its end.
        ''' </summary>
        Friend Sub Paint(ByVal g As System.Drawing.Graphics)
            Dim i As Integer
            Dim objBrushFore As System.Drawing.SolidBrush
            Dim objPenFore As System.Drawing.Pen
            objPenFore = New System.Drawing.Pen(mcolForeColor, 1)
            objBrushFore = New System.Drawing.SolidBrush(mcolForeColor)
            g.Clear(mcolBackColor)
            If mintNLine > 0 Then
                For i = 1 To mintNLine
                    g.DrawLine(objPenFore, mintLineX1(i), mintLineY1(i), mintLineX2(i), mintLineY2(i))
                Next i
            End If
            If mintNPoint > 0 Then
                For i = 1 To mintNPoint
                    g.FillRectangle(objBrushFore, mintPointX(i), mintPointY(i), 1, 1)
                Next i
            End If
            objBrushFore.Dispose()
            objPenFore.Dispose()
        End Sub
        ''' <summary>
        ''' Grows both point arrays together and keeps their contents; a size that is not larger is
        ''' ignored, so the arrays never shrink.
        ''' </summary>
        Private Sub ReDimPoint(ByVal vintNewDim As Integer)
            If vintNewDim > mintMPoint Then
                ReDim Preserve mintPointX(vintNewDim)
                ReDim Preserve mintPointY(vintNewDim)
                mintMPoint = vintNewDim
            End If
        End Sub
        ''' <summary>
        ''' Follows the same grow-only rule for the four line arrays, which always share one
        ''' capacity.
        ''' </summary>
        Private Sub ReDimLine(ByVal vintNewDim As Integer)
            If vintNewDim > mintMLine Then
                ReDim Preserve mintLineX1(vintNewDim)
                ReDim Preserve mintLineY1(vintNewDim)
                ReDim Preserve mintLineX2(vintNewDim)
                ReDim Preserve mintLineY2(vintNewDim)
                mintMLine = vintNewDim
            End If
        End Sub
    End Class

    ''' <summary>
    ''' True when the options ask for a fixed field size (the inverse of "use all"). The border is
    ''' then the fixed shape from CalcBorders(3), and no placement may stick out of it.
    ''' </summary>
    Private mblnFillField As Boolean
    Private mintFieldSizeX As Integer
    Private mintFieldSizeY As Integer
    Friend mblnCapitals As Boolean
    Private mblnReverse As Boolean
    Friend mblnStyleSens As Boolean
    Private mblnAllowTwins As Boolean
    Private mblnCutComma As Boolean
    Private msngRatio As Single
    ''' <summary>
    ''' Number of outline sides (4, 6 or 8). It selects the CalcBorders helpers and the hexagon
    ''' slant in the preview.
    ''' </summary>
    Friend mintPolygons As Integer
    ''' <summary>
    ''' Marks the planes FindBestPlace may place words in: 0 horizontal, 1 vertical, 2 and 3 the two
    ''' diagonals.
    ''' </summary>
    Friend mblnDirec(3) As Boolean

    ''' <summary>
    ''' Marker characters held in mchrCw. EMPTY is a free cell that matches any letter during
    ''' placement, BLOCK is a cell no letter may take, and SPACE is a cell the solver still has to
    ''' fill. NULL is skipped along with the other markers by ContainsEastAsianChars. A word
    ''' character equal to any of them would be read as that marker.
    ''' </summary>
    Private Const mchrFIELD_EMPTY As Char = ChrW(10)
    Private Const mchrFIELD_BLOCK As Char = ChrW(13)
    Private Const mchrFIELD_SPACE As Char = " "c ' Leerzeichen
    Private Const mchrFIELD_NULL As Char = ChrW(0)

    ''' <summary>
    ''' Markers in the style planes. STYLE_EMPTY matches any style during placement and STYLE_BLOCK
    ''' goes with a block cell; FieldStyle reports both as 0.
    ''' </summary>
    Private Const mchrSTYLE_EMPTY As Char = ChrW(254) 'kein Stil
    Private Const mchrSTYLE_BLOCK As Char = ChrW(255) 'Block

    ''' <summary>
    ''' Columns (X) and rows (Y) of plane 0; the constructor sizes the other planes from these two
    ''' values.
    ''' </summary>
    Private Const mintCW_X_SIZE As Integer = 250
    Private Const mintCW_Y_SIZE As Integer = 200

    ''' <summary>
    ''' Score weights for FindBestPlace: MATCH per occupied cell the word crosses, LEN per pattern
    ''' character, DIREC times the direction score. The FILL weights apply in fixed-size mode and
    ''' the SCALE weights otherwise.
    ''' </summary>
    Private Const mintFAC_FILL_MATCH As Integer = 80
    Private Const mintFAC_FILL_LEN As Integer = 5
    Private Const mintFAC_FILL_DIREC As Integer = 1
    Private Const mintFAC_SCALE_MATCH As Integer = 80
    Private Const mintFAC_SCALE_DIREC As Integer = 1

    ''' <summary>
    ''' Layout of a plane-3 cell after Calculate: bits 0–7 are the bridge links set by WriteBridge,
    ''' and bits 8–9 hold the status (1 normal, 2 highlight, 3 cursor).
    ''' </summary>
    Private Const mintFIELD_BRIDGES As Integer = &HFF '255 = 0000.0000.1111.1111
    Private Const mintFIELD_STATUS_NORMAL As Integer = &H100 '256 = 0000.0001.0000.0000
    Private Const mintFIELD_STATUS_HIGHLIGHT As Integer = &H200 '512 = 0000.0010.0000.0000
    Private Const mintFIELD_STATUS_CURSOR As Integer = &H300 '768 = 0000.0011.0000.0000
    Private Const mintFIELD_STATUS As Integer = mintFIELD_STATUS_NORMAL Or mintFIELD_STATUS_HIGHLIGHT
    ''' <summary>
    ''' Masks that clear either the bridge bits or the status bits while keeping the rest of the
    ''' cell value.
    ''' </summary>
    Private Const mintFIELD_NO_BRIDGES As Integer = &HFFFFFF00 'Nullbits für die Brücken-Bits
    Private Const mintFIELD_NO_STATUS As Integer = &HFFFFFCFF 'Nullbits für die Status-Bits
    '----------------------------------------
    Private mchrCw(,,) As Char
    ''' <summary>
    ''' The four planes of characters (mchrCw) and styles (mchrCwSty), indexed (plane, row, column)
    ''' from 1. During Calculate, planes 1–3 hold the transposed and diagonal copies of plane 0.
    ''' Afterwards they hold display text, style and bridge/status bits, all in plane-0 coordinates.
    ''' </summary>
    Private mchrCwSty(,,) As Char
    '----------------------------------------
    Friend mintBrdT, mintBrdL, mintBrdW, mintBrdH As Integer
    '----------------------------------------
    Private mintBrdFrom(,) As Integer
    ''' <summary>
    ''' For each plane and row, the first and last column inside the outline. An empty row has From
    ''' = Len + 1 and To = -1, so a loop from From to To does nothing.
    ''' </summary>
    Private mintBrdTo(,) As Integer
    ''' <summary>
    ''' For each plane and row, the first and last column holding a written character. FindBestPlace
    ''' only tries windows that can reach this span, and ClearFields only wipes inside it.
    ''' </summary>
    Private mintCwFrom(,) As Integer
    Private mintCwTo(,) As Integer
    ''' <summary>
    ''' Rows (Dim) and columns (Len) of each plane, set in the constructor or read by Load.
    ''' </summary>
    Private mintCwDim(3) As Integer
    Private mintCwLen(3) As Integer
    ''' <summary>
    ''' First and last row written in each plane. FindBestPlace scans only these rows, and Save and
    ''' Load use them to choose which row spans to store.
    ''' </summary>
    Private mintCwDimMin(3) As Integer
    Private mintCwDimMax(3) As Integer
    ''' <summary>
    ''' First and last column written in each plane; CalcBorders in modes 0 and 1 turns plane 0's
    ''' values into the border box.
    ''' </summary>
    Private mintCwLenMin(3) As Integer
    Private mintCwLenMax(3) As Integer
    ''' <summary>
    ''' Largest plane dimension. It sizes the plane arrays and bounds the columns WriteWord may
    ''' block for twins.
    ''' </summary>
    Private mintCwDum As Integer
    '----------------------------------------
    Private mintCrossings As Integer
    ''' <summary>
    ''' Number of cells inside the outline, recomputed at the end of every CalcBorders; Calculate
    ''' compares it between attempts.
    ''' </summary>
    Private mintNFields As Integer
    '----------------------------------------
    Private mintDirecStat(3) As Integer
    ''' <summary>
    ''' DirecStat counts the words written in each direction. DirecScore turns the counts into 0–10
    ''' points, more for rarer directions, and FindBestPlace adds these points to each placement's
    ''' score.
    ''' </summary>
    Private mintDirecScore(3) As Integer
    '----------------------------------------
    Private mintCopyDirecStat(3) As Integer
    ''' <summary>
    ''' Snapshot taken by a preliminary WriteWord and restored by UndoPrelim. The bounding rows and
    ''' columns are not in the undo logs, so this copy is the only way back for them.
    ''' </summary>
    Private mintCopyDirecScore(3) As Integer
    Private mintCopyCWLenMin(3) As Integer
    Private mintCopyCWLenMax(3) As Integer
    Private mintCopyCWDimMin(3) As Integer
    Private mintCopyCWDimMax(3) As Integer
    '----------------------------------------
    Private mintPrelimScore As Integer
    '----------------------------------------
    Private mintDepth As Integer
    '----------------------------------------
    Private mintBestI() As Integer
    ''' <summary>
    ''' Equal-best placements of the word FindBestPlace is scanning: plane, reversed flag (0 or 1),
    ''' row and window start column. Used from index 1 up to the current count and grown in steps of
    ''' 10.
    ''' </summary>
    Private mintBestReverse() As Integer
    Private mintBestJ() As Integer
    Private mintBestK() As Integer
    '----------------------------------------
    Private mblnNoBlocks As Boolean
    ''' <summary>
    ''' For each plane, whether words may also be tried backwards; Calculate sets all four from the
    ''' reverse option.
    ''' </summary>
    Private mblnRevers(3) As Boolean
    ''' <summary>
    ''' For each plane, whether WriteWord blocks the free cells beside a new word so no later word
    ''' there can lie alongside it; Calculate sets it from the inverse of the allow-twins option.
    ''' </summary>
    Private mblnAvoidTwins(3) As Boolean
    ''' <summary>
    ''' Cap on how many equally scored placements one word adds to mCwBest; any extra ones are
    ''' dropped at random.
    ''' </summary>
    Private mintBestPosPerWordMax As Integer
    '----------------------------------------
    Private mintFacLenFac As Integer
    ''' <summary>
    ''' Per-character weight of the scaling (non-fixed-size) score, redrawn at the start of each
    ''' attempt; mintFacLenFac (0 or 1) switches the length term on or off for each step.
    ''' </summary>
    Private mintFacScaleLen As Integer
    ''' <summary>
    ''' Penalty per cell a scaling-mode placement sticks out past the current border box.
    ''' </summary>
    Private mintFacScaleStandOver As Integer
    '----------------------------------------
    Private mintCWLongerSize As Integer
    '----------------------------------------
    Private mintNSpeaker As Integer
    ''' <summary>
    ''' Clue cells, one per distinct cell just before a placed word's first letter, kept sorted by
    ''' row and then by column.
    ''' </summary>
    Private mSpeaker() As clsCrossFieldSpeaker
    '----------------------------------------
    Private mPrelimCw() As clsCrossFieldPrelimCw
    ''' <summary>
    ''' Undo log of the cell writes made in preliminary mode: 1-based, with count N and capacity M.
    ''' UndoPrelim replays it backwards.
    ''' </summary>
    Private mintNPrelimCw, mintMPrelimCw As Integer
    '----------------------------------------
    Private mPrelimCwFT() As clsCrossFieldPrelimCwFT
    ''' <summary>
    ''' Undo log of the row-span (From/To) changes made in preliminary mode.
    ''' </summary>
    Private mintNPrelimCwFT, mintMPrelimCwFT As Integer
    '----------------------------------------
    Private mCwBest() As clsCrossFieldCwBest
    ''' <summary>
    ''' Candidate placements gathered by FindBestPlace for one step, which Calculate then ranks in
    ''' place; N is the count and M the capacity.
    ''' </summary>
    Private mintNCwBest, mintMCwBest As Integer
    '----------------------------------------
    Private mblnCancel As Boolean
    ''' <summary>
    ''' Set from outside through Cancel and Start while Calculate runs. Both end the current attempt
    ''' after the next placement. Cancel then leaves Calculate without building the final grid,
    ''' while Start skips further attempts and finishes with the best one.
    ''' </summary>
    Private mblnStart As Boolean
    '----------------------------------------
    Private mStatus As clsCrosswordCreateStatus
    ''' <summary>
    ''' Preview of the border points and word lines built during Calculate.
    ''' </summary>
    Private mPreview As clsCrossFieldPreview
    '=======================================================================

    Friend Sub New()

        ' mCwBest starts with room for one candidate and grows through RedimCwBest.
        mintMCwBest = 1
        ReDim mCwBest(mintMCwBest)
        '----------------------------------------
        ReDim mintBestI(10)
        ' The candidate arrays start with room for 10 entries; FindBestPlace enlarges them in
        ' steps of 10.
        ReDim mintBestJ(10)
        ReDim mintBestK(10)
        ReDim mintBestReverse(10)
        '... Arraydimension wird erhöht, wenn nötig!
        '====================================================
        mintCWLongerSize = mintCW_X_SIZE
        ' The longer side, 250 here, becomes the row length of both diagonal planes.
        If mintCW_Y_SIZE > mintCWLongerSize Then
            mintCWLongerSize = mintCW_Y_SIZE
        End If
        '====================================================
        mintCwDim(0) = mintCW_Y_SIZE
        ' Plane 0 has 200 rows of 250 columns, and plane 1 is its transpose with 250 rows of 200,
        ' so a column of plane 0 is a row of plane 1.
        mintCwLen(0) = mintCW_X_SIZE
        mintCwDim(1) = mintCW_X_SIZE
        mintCwLen(1) = mintCW_Y_SIZE
        ' Every cell of the 250 × 200 grid lands on one of rows 1 to 449 (250 + 199): plane 2 uses
        ' row y + 250 − x and plane 3 uses row y + x − 1, and both range from 1 to 449 for x in
        ' 1..250 and y in 1..200.
        mintCwDim(2) = mintCW_X_SIZE + 199
        mintCwLen(2) = mintCWLongerSize
        mintCwDim(3) = mintCW_X_SIZE + 199
        mintCwLen(3) = mintCWLongerSize
        '====================================================
        mintCwDum = mintCwDim(3)
        ' All four planes share one array sized by the largest plane (449 in each of the last two
        ' indexes), so the mappings above stay inside the array for any plane-0 cell.
        ReDim mchrCw(3, mintCwDum, mintCwDum)
        ReDim mchrCwSty(3, mintCwDum, mintCwDum)
        '--------------------------------
        ReDim mintCwFrom(3, mintCwDum)
        ReDim mintCwTo(3, mintCwDum)
        ReDim mintBrdFrom(3, mintCwDum)
        ReDim mintBrdTo(3, mintCwDum)
        '--------------------------------
        mPreview = New clsCrossFieldPreview(gColors(clsColors.menuType.SystemHighlight), gColors(clsColors.menuType.SystemHighlightText))

    End Sub

    ''' <summary>
    ''' Only the status object created by Calculate needs disposing; before the first Calculate
    ''' there is nothing to release.
    ''' </summary>
    Friend Sub Dispose()
        If mStatus IsNot Nothing Then
            mStatus.Dispose()
        End If
    End Sub

    Friend Sub ClearPreview()
        mPreview.Clear()
    End Sub
    Friend Sub PaintPreview(ByVal g As System.Drawing.Graphics)
        mPreview.Paint(g)
    End Sub

    ''' <summary>
    ''' Builds the grid in up to vintNAttemptMax randomized attempts. Each attempt clears the planes
    ''' and centers the first chosen word in plane 0. It then repeatedly gathers candidate
    ''' placements for the words still to enter, ranks them, and writes one picked at random among
    ''' the best, until no word fits. The best attempt's positions are copied aside, and if the last
    ''' attempt was not the best, the grid is rebuilt from that copy. Finally empty cells become
    ''' blocks and planes 1–3 become the text, style and bridge layers.
    ''' </summary>
    Friend Sub Calculate(ByVal vbgwCrosswordCreate As System.ComponentModel.BackgroundWorker, ByVal vAct As clsAct, ByVal vUnitOpt As clsUnitOpt, ByVal vCAbfs As clsCrossAbfs, ByVal vsngRatio As Single, Optional ByVal vintPreviewWidth As Integer = 0, Optional ByVal vintPreviewHeight As Integer = 0, Optional ByVal vintNAttemptMax As Integer = Integer.MaxValue)

        ' Both flags are reset so that a Cancel or Start from an earlier run cannot end this one.
        mblnCancel = False
        mblnStart = False
        mStatus = New clsCrosswordCreateStatus(vbgwCrosswordCreate)
        '----------------------------------------
        Dim blnShowCalcInfo As Boolean
        Dim blnBest As Boolean
        Dim i, j As Integer
        Dim x, y, z As Integer
        Dim srch As Integer
        Dim N As Integer 'aktuelle Zahl der Möglichkeiten
        Dim intNMax As Integer
        Dim intBestWordIndex As Integer
        Dim intBestWordScore As Integer
        Dim intCAbf As Integer
        Dim intCAbfBest As Integer
        Dim intIAbf As Integer
        Dim intRequiredSpace As Integer
        Dim intStyleFirst As Integer
        '----------------------------------------
        Dim intAttempt As Integer
        Dim intBestCrossings As Integer
        Dim intNFieldsBest As Integer
        Dim intToEnterAtBest As Integer
        '----------------------------------------
        Dim clsCAbf As clsCrossAbf
        Dim clsCwBest As clsCrossFieldCwBest
        '----------------------------------------
        Dim strVocabBlock As String = ""
        Dim strStyleBlock As String = ""
        Dim sbText As System.Text.StringBuilder
        Dim sbStyle As System.Text.StringBuilder
        '----------------------------------------
        MousePointerHourglass()
        blnShowCalcInfo = False
        ' Settings are copied from the options once; Save writes these fields and Load reads them
        ' back.
        mblnFillField = Not vUnitOpt.mblnPuzzleUseAll
        mintFieldSizeX = vUnitOpt.mintPuzzleFieldSizeX
        mintFieldSizeY = vUnitOpt.mintPuzzleFieldSizeY
        mblnCapitals = vUnitOpt.mblnPuzzleCapitals
        mblnReverse = vUnitOpt.mblnPuzzleReverse
        mblnStyleSens = vUnitOpt.mblnPuzzleStyleSens
        mblnAllowTwins = vUnitOpt.mblnPuzzleAllowTwins
        mblnCutComma = vUnitOpt.mblnPuzzleCutComma
        msngRatio = vsngRatio
        mblnDirec(0) = True
        mblnDirec(1) = True
        ' A form matching none of the three cases leaves mintPolygons and the diagonal flags as
        ' they were.
        Select Case vUnitOpt.meintPuzzleFieldForm
            Case menuType.Square
                mintPolygons = 4
                mblnDirec(2) = False
                mblnDirec(3) = False
            Case menuType.Hexagon
                mintPolygons = 6
                mblnDirec(2) = True
                mblnDirec(3) = False
            Case menuType.Octagon
                mintPolygons = 8
                mblnDirec(2) = True
                mblnDirec(3) = True
        End Select
        ' The reverse and twin options apply to every plane alike.
        For i = 0 To 3
            mblnRevers(i) = mblnReverse
            mblnAvoidTwins(i) = Not mblnAllowTwins
        Next i
        mintDepth = 0
        mintBestPosPerWordMax = 3
        intAttempt = 0
        ' Starting at -1 lets the first attempt beat any crossing count; the stored value is
        ' raised to at least 1 below.
        intBestCrossings = -1
        intNFieldsBest = 0
        ' Starting at the full entry count means any attempt that places a word counts as leaving
        ' fewer entries than the best so far.
        intToEnterAtBest = vCAbfs.Count
        If vUnitOpt.meintTrainType = genuTT.Search Then
            mblnNoBlocks = False
        Else
            mblnNoBlocks = False
        End If
        '-----
        For intCAbf = 1 To vCAbfs.Count
            ' Position of the entry's options record, used to check whether the entry asks for a
            ' phrase.
            intIAbf = vCAbfs.mCAbf(intCAbf).mintIAbf
            ' With "cut comma" on, entries that do not ask for a phrase are cut before the first
            ' ChrW(1). When there is none, they are cut before the first comma or semicolon,
            ' whichever comes first.
            If mblnCutComma And Not vUnitOpt.mAbfs.mAbf(intIAbf).AsksForPhr Then
                y = InStr(vCAbfs.mCAbf(intCAbf).mstrText, ChrW(1))
                If y = 0 Then
                    y = InStr(vCAbfs.mCAbf(intCAbf).mstrText, ",")
                    z = InStr(vCAbfs.mCAbf(intCAbf).mstrText, ";")
                    ' And binds tighter than Or here: the semicolon is taken when there is no
                    ' comma, or when it comes before the comma. For "ab;cd,e", y = 6 and z = 3, so
                    ' y becomes 3.
                    If y = 0 Or z <> 0 And z < y Then
                        y = z
                    End If
                End If
                If y > 0 Then
                    clsCAbf = vCAbfs.mCAbf(intCAbf)
                    With clsCAbf
                        ' With y = 3 the text keeps its first 2 characters and mintLen becomes 2.
                        ' The R forms keep their last y − 1 characters: for a length of 5, Mid
                        ' starts at 5 − 3 + 2 = 4 and returns characters 4 and 5.
                        .mstrText = Left(clsCAbf.mstrText, y - 1)
                        .mstrStyle = Left(clsCAbf.mstrStyle, y - 1)
                        .mstrTextR = Mid(clsCAbf.mstrTextR, Len(clsCAbf.mstrTextR) - y + 2)
                        .mstrStyleR = Mid(clsCAbf.mstrStyleR, Len(clsCAbf.mstrStyleR) - y + 2)
                        .mintLen = y - 1
                    End With
                End If
            Else
                ' Without cutting, the ChrW(1) separators are shown as "/" in both text forms.
                vCAbfs.mCAbf(intCAbf).mstrText = SReplace(vCAbfs.mCAbf(intCAbf).mstrText, ChrW(1), "/", False)
                vCAbfs.mCAbf(intCAbf).mstrTextR = SReplace(vCAbfs.mCAbf(intCAbf).mstrTextR, ChrW(1), "/", False)
            End If
        Next intCAbf
        '-----
        If mblnCapitals Then
            ' Upper-casing happens before any placement, so every comparison sees capitals;
            ' FindNextChar upper-cases its search character for the same reason.
            For intCAbf = 1 To vCAbfs.Count
                vCAbfs.mCAbf(intCAbf).TextToUpper()
            Next
        End If
        '-----
        For i = 0 To 3
            ' Setting every From to 0 makes the first ClearFields of this run wipe all rows in
            ' full, whatever spans an earlier grid left behind.
            For j = 0 To mintCwDum
                mintCwFrom(i, j) = 0
            Next j
        Next i
        '====================================================
        Do
            If mintDepth > 0 Then
                MousePointerDefault()
            End If
            ' The scaling weights are redrawn for each attempt as 80 divided by RndSng(3, 15); a
            ' draw of 4, for example, gives 20 for both the length weight and the overhang
            ' penalty.
            mintFacScaleLen = CInt(mintFAC_SCALE_MATCH / RndSng(3, 15))
            mintFacScaleStandOver = mintFacScaleLen
            ' Entries are sorted by length only before the first attempt; later attempts start
            ' from the order WriteWord left behind.
            If mintDepth = 0 Then vCAbfs.SortByLen()
            ' Every entry is unplaced again. WriteWord keeps the placed entries after index
            ' mintToEnter and the unplaced ones in 1..mintToEnter.
            vCAbfs.mintToEnter = vCAbfs.Count
            '-----
            ClearFields(True)
            '-----
            If mblnFillField Then
                ' In fixed-size mode the outline is centered in plane 0 and drawn into the
                ' preview, and the first word must fit in FieldSizeX − 2 cells, leaving room for
                ' the two frame blocks each word carries. Otherwise the limit is a fixed 246.
                CalcBorders(3, True, vintPreviewWidth, vintPreviewHeight)
                intRequiredSpace = mintFieldSizeX - 2
            Else
                intRequiredSpace = 246
            End If
            '-----
            For i = 0 To 3
                ' The direction statistics restart with each attempt.
                mintDirecStat(i) = 0
                mintDirecScore(i) = 0
            Next i
            vCAbfs.ClearPos()
            mintCrossings = 0
            mStatus.mintCrossingsCur = 0
            ' ChooseFirstWord returns 0 when no entry qualifies. The run then ends through Cancel,
            ' so WasCancelled reports True and the message stays in the status.
            intBestWordIndex = vCAbfs.ChooseFirstWord(mblnFillField, intRequiredSpace) 'Must be in field
            If intBestWordIndex = 0 Then
                mStatus.mstrResultMsg = Ty("Die ausgewählten V+einträge sind zum Eintragen in das Rätselfeld ungeeignet, da sie zu lang sind, nur aus Bildern oder nur aus einem einzelnen Zeichen bestehen!§06843§")
                Cancel()
                Exit Sub
            End If
            With vCAbfs.mCAbf(intBestWordIndex)
                .mintSystem = 0
                ' Centers the first word in plane 0. A 6-letter word gets column (250 − 6) \ 2 + 1
                ' = 123 and row 199 \ 2 = 99, so it covers columns 123–128 of row 99.
                .mintSysX = (mintCwLen(vCAbfs.mCAbf(intBestWordIndex).mintSystem) - vCAbfs.mCAbf(intBestWordIndex).mintLen) \ 2 + 1
                .mintSysY = (mintCwDim(vCAbfs.mCAbf(intBestWordIndex).mintSystem) - 1) \ 2
                .mblnRev = False
            End With
            ' CartPos turns the plane coordinates into a plane-0 start and step. WriteWord then
            ' writes the word and moves it past mintToEnter.
            CartPos(vCAbfs.mCAbf(intBestWordIndex))
            WriteWord(vCAbfs, vCAbfs.mCAbf(intBestWordIndex), intBestWordIndex, False, False, vintPreviewWidth, vintPreviewHeight)
            '------------------------------------------------------------------------------
            Do While vCAbfs.mintToEnter > 0
                ' RndBool, given the share of entries still to enter, decides whether the length
                ' term counts in this step (1) or not (0).
                mintFacLenFac = IIfInt(RndBool(CSng(vCAbfs.mintToEnter / vCAbfs.Count)), 1, 0)
                mStatus.mintEnteredCur = vCAbfs.Entered
                mStatus.Refresh(False)
                '-----
                mintNCwBest = 0
                ' At depth 0 the scan stops at the first entry in list order that finds any
                ' placement, so words go in greedily by their list position. At higher depths
                ' every unplaced entry is scanned.
                For intCAbf = 1 To vCAbfs.mintToEnter
                    FindBestPlace(vCAbfs.mCAbf(intCAbf), intCAbf, False)
                    If mintDepth = 0 And mintNCwBest > 0 Then Exit For
                Next
                ' No entry fits anywhere, so this attempt ends with the remaining entries
                ' unplaced.
                If mintNCwBest = 0 Then
                    Exit Do
                End If
                ' Ranking moves the candidates into a descending list at the front of mCwBest,
                ' reusing the same array. Reading slot i and clearing it before inserting works
                ' because the list length N never exceeds i, so a shift never overwrites an unread
                ' candidate.
                N = 0
                intBestWordScore = 0
                ' intNMax is the number of candidates kept: 1 at depths 0 and 1, and the depth
                ' itself beyond that.
                intNMax = MaxInt(mintDepth, 1)
                '-----------------------------
                For i = 1 To mintNCwBest
                    clsCwBest = mCwBest(i)
                    mCwBest(i) = Nothing
                    ' Only positive scores enter the list. Once the list is full, a candidate must
                    ' at least tie the score at place intNMax.
                    If clsCwBest.mintScore > 0 And (N < intNMax Or clsCwBest.mintScore >= intBestWordScore) Then
                        x = 0
                        y = 1
                        ' x becomes the first slot with an equal score and y the first slot with a
                        ' lower score (or N + 1), so tied candidates stay grouped.
                        If N > 0 Then
                            x = 0
                            y = N + 1
                            For srch = 1 To N
                                z = mCwBest(srch).mintScore
                                If z < clsCwBest.mintScore Then
                                    y = srch
                                    Exit For
                                ElseIf z = clsCwBest.mintScore Then
                                    If x = 0 Then
                                        x = srch
                                    End If
                                End If
                            Next
                        End If
                        ' Among ties, RndInt picks the insertion slot between x and y, which
                        ' shuffles equally scored candidates. Otherwise the candidate goes just
                        ' before the first lower score.
                        If x > 0 And x < y Then
                            srch = RndInt(x, y)
                        Else
                            srch = y
                        End If
                        N = N + 1
                        'Verschieben
                        If srch < N Then
                            For j = N To srch + 1 Step -1
                                mCwBest(j) = mCwBest(j - 1)
                            Next
                        End If
                        mCwBest(srch) = clsCwBest
                        ' Once intNMax places are filled, the threshold becomes the score at place
                        ' intNMax and lower entries at the tail are cut off. Ties beyond intNMax
                        ' survive until the cap below.
                        If N >= intNMax Then
                            intBestWordScore = mCwBest(intNMax).mintScore
                            While mCwBest(N).mintScore < intBestWordScore
                                N = N - 1
                            End While
                        End If
                    End If
                Next
                ' The cap removes the surplus ties, and because ties were inserted at random
                ' slots, the survivors are a random choice among them.
                If N > intNMax Then N = intNMax
                If N <= 0 Then
                    Exit Do
                End If
                '--------------------------------------------------------------------------------
                If mintDepth > 1 And mblnFillField Then
                    ' Look-ahead runs only in fixed-size mode at a depth above 1. Each kept
                    ' candidate is written provisionally, every other unplaced entry is scored
                    ' against the result, and the grid is then restored.
                    For i = 1 To N
                        clsCwBest = mCwBest(i)
                        intCAbfBest = clsCwBest.mintCAbf
                        With vCAbfs.mCAbf(intCAbfBest)
                            .mintScore = clsCwBest.mintScore
                            .mintSystem = clsCwBest.mintSystem
                            .mintSysY = clsCwBest.mintSysY
                            .mintSysX = clsCwBest.mintSysX
                            .mblnRev = clsCwBest.mblnRev
                        End With
                        CartPos(vCAbfs.mCAbf(intCAbfBest))
                        ' The preliminary write logs every overwritten cell and span and leaves
                        ' the entry order and mintToEnter unchanged.
                        WriteWord(vCAbfs, vCAbfs.mCAbf(intCAbfBest), intCAbfBest, False, True, vintPreviewWidth, vintPreviewHeight)
                        x = 0
                        z = 0
                        For j = 1 To vCAbfs.mintToEnter
                            'den gerade eingetragenen hier nicht bewerten
                            If j <> intCAbfBest Then
                                ' In preliminary mode FindBestPlace only sets mintPrelimScore, the
                                ' entry's best score (-1 when nothing fits), and leaves mCwBest
                                ' alone.
                                FindBestPlace(vCAbfs.mCAbf(j), j, True)
                                If mintPrelimScore > x Then x = mintPrelimScore
                                z = z + mintPrelimScore
                            End If
                        Next
                        ' Restores cells, spans, direction statistics and bounds exactly as they
                        ' were before the provisional write.
                        UndoPrelim()
                        If vCAbfs.mintToEnter > 1 Then
                            ' The new score is 1.2 × own + best follow-up + 0.8 × average
                            ' follow-up. Own 100, best 90 and a sum of 240 over 3 other entries
                            ' give 120 + 90 + 64 = 274.
                            clsCwBest.mintScore = CInt(1.2 * clsCwBest.mintScore + 1 * x + 0.8 * (z / (vCAbfs.mintToEnter - 1)))
                        Else
                            clsCwBest.mintScore = CInt(1.2 * clsCwBest.mintScore + 1 * x)
                        End If
                        If mblnCancel Or mblnStart Then
                            Exit For
                        End If
                    Next
                    '-----
                    y = 0
                    ' Keeps only the candidates with the top combined score, packed from slot 1,
                    ' and N becomes their count. When a higher score turns up, the count restarts
                    ' at 1, so earlier lower entries stop counting.
                    x = 0
                    For i = 1 To N
                        clsCwBest = mCwBest(i)
                        mCwBest(i) = Nothing
                        Select Case clsCwBest.mintScore
                            Case Is > x
                                y = 1
                                x = clsCwBest.mintScore
                                mCwBest(1) = clsCwBest
                            Case x
                                y = y + 1
                                mCwBest(y) = clsCwBest
                        End Select
                    Next
                    N = y
                End If
                '--------------------------------------------------------------------------------
                If N <= 0 Then
                    Exit Do
                End If
                ' The placement is drawn at random from the N kept candidates and written for
                ' real.
                i = RndInt(1, N)
                clsCwBest = mCwBest(i)
                intCAbfBest = clsCwBest.mintCAbf
                With vCAbfs.mCAbf(intCAbfBest)
                    .mintScore = clsCwBest.mintScore
                    .mintSystem = clsCwBest.mintSystem
                    .mintSysY = clsCwBest.mintSysY
                    .mintSysX = clsCwBest.mintSysX
                    .mblnRev = clsCwBest.mblnRev
                End With
                CartPos(vCAbfs.mCAbf(intCAbfBest))
                WriteWord(vCAbfs, vCAbfs.mCAbf(intCAbfBest), intCAbfBest, False, False, vintPreviewWidth, vintPreviewHeight)
                '-----
                mStatus.mintCrossingsCur = mintCrossings
                mStatus.mintFieldCountCur = mintNFields
                '-----
                If mintDepth = 0 And intCAbf > 1 And vCAbfs.mintToEnter > 1 Then
                    ' At depth 0, intCAbf still holds the index where the scan above stopped,
                    ' which is the entry just placed.
                    vCAbfs.MoveFirstEntry(vCAbfs.mintToEnter)
                End If
                If mblnCancel Or mblnStart Then
                    Exit Do
                End If
            Loop
            '-----
            intAttempt = intAttempt + 1
            ' Every attempt after the first runs at depth 1, so from then on each step scans all
            ' unplaced entries instead of only the first that fits.
            Select Case intAttempt
                Case 1
                    mintDepth = 1
            End Select
            ' Entries that found no place have their positions cleared.
            If vCAbfs.mintToEnter > 0 Then
                For intCAbf = 1 To vCAbfs.mintToEnter
                    vCAbfs.mCAbf(intCAbf).ClearPos()
                Next
            End If
            If Not blnShowCalcInfo Then
                mStatus.mblnShowCalcInfo = True
                blnShowCalcInfo = True
            End If
            mStatus.Refresh(False)
            ' Without a fixed size, the border becomes the bounding box of what was placed, which
            ' also updates mintNFields for the comparison below.
            If Not mblnFillField Then
                CalcBorders(0, False, vintPreviewWidth, vintPreviewHeight)
            End If
            mStatus.mintAttemptCur += 1
            mStatus.mintEnteredCur = 0
            '----------------------------------------------------------------------
            If intNFieldsBest = 0 Then
                intNFieldsBest = mintNFields
            End If
            ' An attempt is kept as best when crossings rise and the field grows less than allowed
            ' or fewer entries are left, or when crossings tie and the field is smaller or fewer
            ' entries are left. The allowed growth scales with the gain: going from 10 to 12
            ' crossings gives a limit of 1.1 + 1.5 × 0.2 = 1.4 times the best field count. In the
            ' first attempt the stored best is -1, so the factor is negative and only the
            ' fewer-entries clause can pick it.
            If mintCrossings > intBestCrossings And (mintNFields < intNFieldsBest * (1.1 + 1.5 * (mintCrossings / intBestCrossings - 1)) Or vCAbfs.mintToEnter < intToEnterAtBest) Or mintCrossings = intBestCrossings And (mintNFields < intNFieldsBest Or vCAbfs.mintToEnter < intToEnterAtBest) Then
                blnBest = True
                ' The positions of this attempt are copied aside so they can be replayed after the
                ' loop.
                vCAbfs.CopyPosToCPos()
                intBestCrossings = mintCrossings
                ' Storing at least 1 keeps the ratio in the test above from dividing by zero.
                If intBestCrossings < 1 Then intBestCrossings = 1
                intToEnterAtBest = vCAbfs.mintToEnter
                intNFieldsBest = mintNFields
                With mStatus
                    .mintAttemptBest = .mintAttemptCur - 1
                    .mintCrossingsBest = mintCrossings
                    .mintFieldCountBest = mintNFields
                    .mintEnteredBest = vCAbfs.Entered
                End With
                mStatus.Refresh(False)
            Else
                blnBest = False
            End If
            If mblnCancel Then
                Exit Sub
            End If
        Loop While intAttempt < vintNAttemptMax AndAlso Not mblnStart
        '-----
        MousePointerHourglass()
        ' If the final attempt is not the stored best, the grid is rebuilt: planes cleared, saved
        ' positions restored, used entries moved behind mintToEnter, and those entries written
        ' into plane 0 only, which skips the mirror planes and the twin blocks.
        If Not blnBest Then
            ClearFields(True)
            If mblnFillField Then
                CalcBorders(3, False, vintPreviewWidth, vintPreviewHeight)
            End If
            vCAbfs.CopyCPosToPos()
            vCAbfs.CalcDirecAndRev()
            vCAbfs.mintToEnter = vCAbfs.MoveUsedEntries()
            ' When MoveUsedEntries reports no unplaced entry but entry 1 is not in the field,
            ' entry 1 is counted as unplaced so the loop below leaves it out.
            If vCAbfs.mintToEnter = 0 And Not vCAbfs.mCAbf(1).IsUsedInField Then vCAbfs.mintToEnter = 1

            For intCAbf = vCAbfs.mintToEnter + 1 To vCAbfs.Count
                intStyleFirst = AscW(vCAbfs.mCAbf(intCAbf).mstrStyle.Chars(0))
                ' The replay adds to mintCrossings, so the stored best count replaces that total
                ' afterwards.
                WriteWord(vCAbfs, vCAbfs.mCAbf(intCAbf), intCAbf, True, False, vintPreviewWidth, vintPreviewHeight)
            Next
            '-----
            mintCrossings = intBestCrossings
        End If

        ' Number of entries placed in the final grid.
        vUnitOpt.mintNAbfStart = vCAbfs.Entered
        If vUnitOpt.meintTrainType = genuTT.Search Then
            vCAbfs.ClearCPos()
        End If
        '====================================================
        CalcBorders(0, False, vintPreviewWidth, vintPreviewHeight)
        ' For word search, the letters of the placed entries (up to 2000) form a pool for filling
        ' the non-word cells. Style characters are taken with the same length limit before the
        ' text grows, so text and style stay aligned position for position.
        If vUnitOpt.meintTrainType = genuTT.Search Then
            sbText = New System.Text.StringBuilder
            sbStyle = New System.Text.StringBuilder
            For intCAbf = vCAbfs.mintToEnter + 1 To vCAbfs.Count
                sbStyle.Append(Left(vCAbfs.mCAbf(intCAbf).mstrStyle, 2000 - sbText.Length))
                sbText.Append(Left(vCAbfs.mCAbf(intCAbf).mstrText, 2000 - sbText.Length))
                If sbText.Length >= 2000 Then Exit For
            Next
            strVocabBlock = sbText.ToString
            strStyleBlock = sbStyle.ToString
            If strVocabBlock = "" Then
                'Damit man bei unmöglichen Bedingungen nicht in der Endlosschleife hängt
                strVocabBlock = Ty("abcdefghijklmnopqrstuvwxyz§04329§")
                ' The fallback style has the same length as the fallback letters and consists
                ' entirely of ChrW(0).
                strStyleBlock = New String(ChrW(0), strVocabBlock.Length)
            End If
        End If
        '-----
        For y = mintBrdT To mintBrdT + mintBrdH
            ' Every free cell inside the border becomes a block in the solution plane.
            For x = mintBrdFrom(0, y) To mintBrdTo(0, y)
                If mchrCw(0, y, x) = mchrFIELD_EMPTY Then
                    mchrCw(0, y, x) = mchrFIELD_BLOCK
                End If
            Next x
            ' Plane 1 becomes the display text. For types other than Search, every letter cell is
            ' blanked to SPACE for the solver. For Search, letters stay and block cells get a
            ' random pool letter, plus its style when style-sensitive.
            For x = mintBrdFrom(0, y) To mintBrdTo(0, y)
                mchrCw(1, y, x) = mchrCw(0, y, x)
                If mchrCw(0, y, x) <> mchrFIELD_BLOCK Then
                    If vUnitOpt.meintTrainType <> genuTT.Search Then
                        mchrCw(1, y, x) = mchrFIELD_SPACE 'also nicht für Search!
                    End If
                ElseIf vUnitOpt.meintTrainType = genuTT.Search Then
                    z = RndInt(1, strVocabBlock.Length)
                    mchrCw(1, y, x) = strVocabBlock.Chars(z - 1)
                    If mblnStyleSens Then
                        mchrCwSty(0, y, x) = strStyleBlock.Chars(z - 1)
                    End If
                End If
                ' Plane 2 receives the plane-0 style, and plane 3 starts with its bridge and
                ' status bits all zero, which FieldStatus reads as Normal.
                mchrCw(2, y, x) = mchrCwSty(0, y, x)
                mchrCw(3, y, x) = ChrW(mintFIELD_NO_BRIDGES And mintFIELD_NO_STATUS)
            Next x
        Next y
        '-----
        If vUnitOpt.meintTrainType = genuTT.Cross Then
            ' Bridges link the consecutive letters of each placed word; only the Cross type gets
            ' them.
            For intCAbf = vCAbfs.mintToEnter + 1 To vCAbfs.Count
                WriteBridge(vCAbfs.mCAbf(intCAbf), False)
            Next
        End If
        '-----
        CalcSpeakers(vCAbfs, vUnitOpt.meintTrainType)
    End Sub

    ''' <summary>
    ''' Only sets a flag, which Calculate checks after each placement, inside the look-ahead and
    ''' after each attempt.
    ''' </summary>
    Friend Sub Cancel()
        mblnCancel = True
    End Sub

    ''' <summary>
    ''' Ends placement after the current word and stops further attempts; Calculate then finishes
    ''' with the best attempt.
    ''' </summary>
    Friend Sub Start()
        mblnStart = True
    End Sub

    Friend ReadOnly Property WasCancelled() As Boolean
        Get
            Return mblnCancel
        End Get
    End Property

    ''' <summary>
    ''' Builds the sorted list of clue cells, one per distinct cell just before a placed word, each
    ''' remembering whether WordIsCorrect reported True for the word that created it.
    ''' </summary>
    Private Sub CalcSpeakers(ByVal vCAbfs As clsCrossAbfs, ByVal veintTrainType As genuTT)

        Dim intCAbf As Integer
        Dim intPosX As Integer
        Dim intPosY As Integer
        Dim blnWordIsCorrect As Boolean
        Dim clsCAbf As clsCrossAbf
        Dim blnFound As Boolean
        Dim rintI As Integer
        Dim rintFirst As Integer
        Dim clsSpeaker As clsCrossFieldSpeaker
        '-----
        mintNSpeaker = 0
        ReDim mSpeaker(1)
        For intCAbf = vCAbfs.mintToEnter + 1 To vCAbfs.Count
            clsCAbf = vCAbfs.mCAbf(intCAbf)
            ' The clue cell is one step before the first letter, which is the cell holding the
            ' word's leading frame block.
            intPosX = clsCAbf.mintPosX - clsCAbf.mintDx
            intPosY = clsCAbf.mintPosY - clsCAbf.mintDy
            blnWordIsCorrect = clsCAbf.WordIsCorrect(Me, veintTrainType)
            If mintNSpeaker <= 0 Then
                mSpeaker(1) = New clsCrossFieldSpeaker(intPosX, intPosY, blnWordIsCorrect)
                mintNSpeaker = 1
            Else
                blnFound = False
                rintFirst = 0
                For rintI = 1 To mintNSpeaker
                    clsSpeaker = mSpeaker(rintI)
                    ' rintFirst becomes the first speaker that comes after the new cell in
                    ' row-major order. And binds tighter than Or here, so the test means a later
                    ' row, or the same row and a later column.
                    If rintFirst = 0 AndAlso (clsSpeaker.mintPosY > intPosY Or clsSpeaker.mintPosY = intPosY And clsSpeaker.mintPosX > intPosX) Then
                        'den ersten günstigsten Platz suchen, wenn noch nicht im vorigen Schleifendurchlauf gefunden!
                        rintFirst = rintI
                    End If
                    If clsSpeaker.mintPosX = intPosX And clsSpeaker.mintPosY = intPosY Then
                        blnFound = True
                        Exit For
                    End If
                Next
                ' A second word starting from the same clue cell adds no speaker, and the first
                ' word's correctness flag stays.
                If blnFound Then
                    Continue For
                End If
                ' The array grows by 10 when the next slot would pass its upper bound, and the
                ' entries from rintFirst on shift up by one. With speakers at (x 5, y 2) and (x 1,
                ' y 3) and a new one at (x 7, y 2), rintFirst is 2, so (1, 3) moves to slot 3 and
                ' the new speaker takes slot 2.
                If mintNSpeaker + 1 > UBound(mSpeaker) Then ReDim Preserve mSpeaker(mintNSpeaker + 10)
                If rintFirst <> 0 Then
                    For rintI = mintNSpeaker To rintFirst Step -1
                        mSpeaker(rintI + 1) = mSpeaker(rintI)
                    Next
                Else
                    rintFirst = mintNSpeaker + 1
                End If
                mSpeaker(rintFirst) = New clsCrossFieldSpeaker(intPosX, intPosY, blnWordIsCorrect)
                mintNSpeaker = mintNSpeaker + 1
            End If
        Next intCAbf

    End Sub

    ''' <summary>
    ''' Scores every window in which the entry, framed by two blocks, fits onto existing cells: each
    ''' enabled plane, forwards and (when allowed) backwards, each row holding letters, each start
    ''' near those letters. Empty cells match anything, while letters and blocks must match exactly,
    ''' so the frame keeps words from running into other letters end to end. Equal-best windows are
    ''' collected into mCwBest, and in preliminary mode only the best score is reported.
    ''' </summary>
    Private Sub FindBestPlace(ByVal vCAbf As clsCrossAbf, ByVal vintCAbfIndex As Integer, ByVal vblnPrelim As Boolean)
        Dim blnMatch As Boolean
        Dim blnMatch1 As Boolean
        Dim blnStyleOk As Boolean
        Dim intBestPosScore As Integer
        Dim intBestPosIndex As Integer
        Dim intWx1 As Integer
        Dim rintIndex As Integer
        Dim intWayDirec As Integer
        Dim intBestPosPcw As Integer
        Dim intCwMatch1 As Integer
        Dim intWx2 As Integer
        Dim intWxFrom As Integer
        Dim intCwMatch2 As Integer
        Dim x As Integer
        Dim intBestPosCount As Integer
        Dim intWx As Integer
        Dim intCwScore As Integer
        Dim intBridgeSum As Integer
        Dim intBridgeRight As Integer
        Dim intLength As Integer
        Dim y As Integer
        Dim z As Integer
        Dim chrFieldText As Char
        Dim chrFieldStyle As Char
        Dim strVocabCwKey As String = ""
        Dim strVocabCwR1 As String = ""
        '----------------------------------------
        Static chrSty() As Char
        Static intLongerSize As Integer
        Static strText() As Char
        '----------------------------------------
        If intLongerSize = 0 Then
            ' The pattern buffers are allocated once per instance on the first call, with 254
            ' slots each.
            intLongerSize = MaxInt(mintCW_X_SIZE, mintCW_Y_SIZE) + 4
            ReDim strText(intLongerSize)
            ReDim chrSty(intLongerSize)
        End If
        '=================================================================
        intBestPosCount = 0
        intBestPosScore = -1
        ' A text under 2 characters gets score -1 and adds no candidate.
        If Len(vCAbf.mstrText) < 2 Then
            vCAbf.mintScore = -1
            Exit Sub
        End If
        '-----
        Dim strS1, strR1 As String
        ' With blocks, the pattern is the text framed by BLOCK at both ends, and the style pattern
        ' is framed by STYLE_BLOCK.
        If Not mblnNoBlocks Then
            strS1 = mchrFIELD_BLOCK & vCAbf.mstrText & mchrFIELD_BLOCK
            strR1 = mchrFIELD_BLOCK & vCAbf.mstrTextR & mchrFIELD_BLOCK
            If mblnStyleSens Then
                strVocabCwKey = mchrSTYLE_BLOCK & vCAbf.mstrStyle & mchrSTYLE_BLOCK
                strVocabCwR1 = mchrSTYLE_BLOCK & vCAbf.mstrStyleR & mchrSTYLE_BLOCK
            End If
        Else
            strS1 = vCAbf.mstrText
            strR1 = vCAbf.mstrTextR
            If mblnStyleSens Then
                strVocabCwKey = vCAbf.mstrStyle
                strVocabCwR1 = vCAbf.mstrStyleR
            End If
        End If
        '-----
        intLength = Len(strS1)
        ' y is the last pattern index and z the bare word length: with frame blocks, a 6-letter
        ' word gives intLength 8, y 7 and z 6.
        y = intLength - 1
        z = Len(vCAbf.mstrText)
        For intWayDirec = 0 To 3
            If Not mblnDirec(intWayDirec) Then Continue For
            '-----
            For intWx = 0 To 1
                ' The backward pass exists only when reversing is allowed for this plane.
                If intWx = 1 And Not mblnRevers(intWayDirec) Then Continue For
                '=========================================================================
                Select Case intWx
                    Case 0
                        For intWx1 = 0 To y
                            strText(intWx1) = strS1.Chars(intWx1)
                        Next
                        If mblnStyleSens Then
                            For intWx1 = 0 To y
                                chrSty(intWx1) = strVocabCwKey.Chars(intWx1)
                            Next
                        End If
                    Case 1
                        For intWx1 = 0 To Len(strR1) - 1
                            strText(intWx1) = strR1.Chars(intWx1)
                        Next
                        If mblnStyleSens Then
                            For intWx1 = 0 To Len(strVocabCwR1) - 1
                                chrSty(intWx1) = strVocabCwR1.Chars(intWx1)
                            Next
                        End If
                End Select
                ' Only rows that already hold written characters in this plane are tried, because
                ' a placement must cross at least one of them.
                For intCwMatch1 = mintCwDimMin(intWayDirec) To mintCwDimMax(intWayDirec)
                    ' Start columns run from the row's first letter minus y, so the pattern's last
                    ' cell can reach it, to the row's last letter, kept within 1..Len − y. With
                    ' letters in columns 100–110 and y = 7, starts 93 to 110 are tried.
                    intWxFrom = mintCwFrom(intWayDirec, intCwMatch1) - y
                    If intWxFrom < 1 Then intWxFrom = 1
                    If intWxFrom > mintCwLen(intWayDirec) Then intWxFrom = mintCwLen(intWayDirec)
                    intCwMatch2 = mintCwTo(intWayDirec, intCwMatch1)
                    If intCwMatch2 < 1 Then intCwMatch2 = 1
                    If intCwMatch2 > mintCwLen(intWayDirec) - y Then intCwMatch2 = mintCwLen(intWayDirec) - y
                    ' In fixed-size mode the whole window must also lie within the row's outline
                    ' span.
                    If mblnFillField Then
                        If mintBrdFrom(intWayDirec, intCwMatch1) > intWxFrom Then intWxFrom = mintBrdFrom(intWayDirec, intCwMatch1)
                        If mintBrdTo(intWayDirec, intCwMatch1) - y < intCwMatch2 Then intCwMatch2 = mintBrdTo(intWayDirec, intCwMatch1) - y
                    End If
                    blnMatch1 = False
                    ' blnMatch1 remembers that the previous window was entirely empty; in that
                    ' case only the cell newly entering at the right end needs checking, not the
                    ' whole window.
                    For intWx2 = intWxFrom To intCwMatch2
                        ' After an empty window, the shifted window differs only in its last cell.
                        ' If that cell is empty too, the start is skipped. If it equals the last
                        ' pattern character, that single touch is a valid match without blocks.
                        ' With blocks the last pattern character is a frame block, so the window
                        ' crosses no letter and is skipped, and the next start is scanned in full.
                        If blnMatch1 Then
                            chrFieldText = mchrCw(intWayDirec, intCwMatch1, intWx2 + y)
                            If chrFieldText = mchrFIELD_EMPTY Then
                                Continue For
                            End If
                            If chrFieldText = strText(y) Then
                                blnMatch1 = False
                                blnMatch = mblnNoBlocks
                            Else
                                blnMatch = False
                                blnMatch1 = False
                            End If
                        Else
                            ' In a full scan, blnMatch1 stays True only if every cell is empty,
                            ' and such a window crosses nothing and is skipped.
                            blnMatch1 = True
                            blnMatch = True
                            For intWx1 = 0 To y
                                chrFieldText = mchrCw(intWayDirec, intCwMatch1, intWx2 + intWx1)
                                If chrFieldText = mchrFIELD_EMPTY Then
                                    Continue For
                                End If
                                If chrFieldText = strText(intWx1) Then
                                    blnMatch1 = False
                                Else
                                    ' A block met inside the pattern makes the scan jump straight
                                    ' to the block's column (the For step adds the last 1),
                                    ' skipping starts that would put the block inside the word;
                                    ' the block may then serve as the leading frame.
                                    If chrFieldText = mchrFIELD_BLOCK Then
                                        blnMatch = False
                                        blnMatch1 = False
                                        intWx2 = intWx2 + (intWx1 - 1)
                                        Exit For
                                    End If
                                    blnMatch = False
                                    blnMatch1 = False
                                    Exit For
                                End If
                            Next intWx1
                        End If
                        ' Only windows that matched and touched at least one occupied cell go on
                        ' to scoring.
                        If Not blnMatch Or blnMatch1 Then
                            Continue For
                        End If
                        ' Style sensitivity adds the same check for styles, where STYLE_EMPTY
                        ' matches anything.
                        If mblnStyleSens Then
                            blnStyleOk = True
                            For intWx1 = 0 To y
                                chrFieldStyle = mchrCwSty(intWayDirec, intCwMatch1, intWx2 + intWx1)
                                If chrFieldStyle = mchrSTYLE_EMPTY Then
                                    Continue For
                                End If
                                If chrFieldStyle = chrSty(intWx1) Then
                                    Continue For
                                End If
                                blnStyleOk = False
                                Exit For
                            Next intWx1
                            If Not blnStyleOk Then
                                Continue For
                            End If
                        End If
                        '---
                        x = 0
                        ' x counts the occupied cells the word would cross, leaving out the frame
                        ' cells when blocks are used. x = 0 means no crossing and x ≥ z means
                        ' every letter is already on the grid; both are rejected.
                        If mblnNoBlocks Then
                            For intWx1 = 0 To y
                                If mchrCw(intWayDirec, intCwMatch1, intWx2 + intWx1) <> mchrFIELD_EMPTY Then
                                    x = x + 1
                                End If
                            Next intWx1
                        Else
                            For intWx1 = 1 To y - 1
                                If mchrCw(intWayDirec, intCwMatch1, intWx2 + intWx1) <> mchrFIELD_EMPTY Then
                                    x = x + 1
                                End If
                            Next intWx1
                        End If
                        If x <= 0 Or x >= z Then
                            Continue For
                        End If
                        ' intBridgeSum is how far the window sticks out past the row's outline
                        ' span, the larger of the left and right overhang.
                        intBridgeSum = 0
                        If intWx2 < mintBrdFrom(intWayDirec, intCwMatch1) Then
                            intBridgeSum = mintBrdFrom(intWayDirec, intCwMatch1) - intWx2
                        End If
                        intBridgeRight = intWx2 + y - mintBrdTo(intWayDirec, intCwMatch1)
                        If intBridgeRight > intBridgeSum Then intBridgeSum = intBridgeRight
                        If mblnFillField Then
                            ' Fixed-size example: 2 crossings, intLength 8, length term on and
                            ' direction score 10 give 80·2 + 5·8 + 10 = 210; any overhang gives -1
                            ' instead.
                            intCwScore = mintFAC_FILL_MATCH * x + mintFacLenFac * mintFAC_FILL_LEN * intLength + mintFAC_FILL_DIREC * mintDirecScore(intWayDirec)
                            If intBridgeSum > 0 Then intCwScore = -1
                        Else
                            ' Scaling score: crossings count as before, the length weight is the
                            ' one drawn for this attempt, and each cell of overhang costs
                            ' mintFacScaleStandOver points, so the grid may grow but pays for it.
                            intCwScore = mintFAC_SCALE_MATCH * x + mintFacLenFac * mintFacScaleLen * intLength - mintFacScaleStandOver * intBridgeSum + mintFAC_SCALE_DIREC * mintDirecScore(intWayDirec)
                        End If
                        If x = intLength - 2 And Not mblnNoBlocks Then
                            intCwScore = 0
                        End If
                        '------------------------
                        If intCwScore = intBestPosScore Then
                            ' A tie appends the window. A score of -1 equals the starting best, so
                            ' such windows are collected as ties until a higher score appears, and
                            ' Calculate later drops all scores that are not positive.
                            intBestPosCount = intBestPosCount + 1
                            intBestPosIndex = intBestPosCount
                            If intBestPosIndex > UBound(mintBestI) Then
                                ReDim Preserve mintBestI(intBestPosIndex + 10)
                                ReDim Preserve mintBestReverse(intBestPosIndex + 10)
                                ReDim Preserve mintBestJ(intBestPosIndex + 10)
                                ReDim Preserve mintBestK(intBestPosIndex + 10)
                            End If
                            mintBestI(intBestPosCount) = intWayDirec
                            mintBestReverse(intBestPosCount) = intWx
                            mintBestJ(intBestPosCount) = intCwMatch1
                            mintBestK(intBestPosCount) = intWx2 'Die effektive Zeile wird im Speichern eingetragen
                        ElseIf intCwScore > intBestPosScore Then
                            intBestPosScore = intCwScore
                            intBestPosCount = 1
                            mintBestI(1) = intWayDirec
                            mintBestReverse(1) = intWx
                            mintBestJ(1) = intCwMatch1
                            mintBestK(1) = intWx2
                        End If
                    Next intWx2
                Next intCwMatch1
            Next intWx
        Next intWayDirec
        '-----
        If vblnPrelim Then
            ' The best score of this entry, or -1 when nothing fitted.
            mintPrelimScore = intBestPosScore
        Else
            ' Surplus ties are removed at random: the drawn slot takes the last entry and the
            ' count drops by one, until the cap is met.
            If mintBestPosPerWordMax > 0 Then
                Do While intBestPosCount > mintBestPosPerWordMax
                    rintIndex = RndInt(1, intBestPosCount)
                    If rintIndex < intBestPosCount Then
                        mintBestI(rintIndex) = mintBestI(intBestPosCount)
                        mintBestJ(rintIndex) = mintBestJ(intBestPosCount)
                        mintBestK(rintIndex) = mintBestK(intBestPosCount)
                        mintBestReverse(rintIndex) = mintBestReverse(intBestPosCount)
                    End If
                    intBestPosCount = intBestPosCount - 1
                Loop
            End If
            '-----
            If mintNCwBest + intBestPosCount > mintMCwBest Then
                ' mCwBest grows with 10 spare slots before this word's candidates are appended
                ' after those of earlier words.
                RedimCwBest(mintNCwBest + intBestPosCount + 10)
            End If
            For intBestPosPcw = 1 To intBestPosCount
                ' With frame blocks the stored column is the start plus 1, which is the first
                ' letter rather than the leading block.
                mCwBest(mintNCwBest + intBestPosPcw) = New clsCrossFieldCwBest(vintCAbfIndex, intBestPosScore, mintBestI(intBestPosPcw), mintBestJ(intBestPosPcw), mintBestK(intBestPosPcw) + IIfInt(mblnNoBlocks, 0, 1), mintBestReverse(intBestPosPcw) <> 0)
            Next intBestPosPcw
            mintNCwBest = mintNCwBest + intBestPosCount
        End If

    End Sub

    ''' <summary>
    ''' Writes an entry whose plane position and step CartPos has set: plane 0 character by
    ''' character, the transposed and diagonal copies into planes 1–3 (unless vblnAtTheEnd), twin
    ''' blocks beside the word, and the border box in scaling mode. A real write also moves the
    ''' entry past mintToEnter and decrements it. In preliminary mode every overwritten cell and
    ''' span is logged first so UndoPrelim can restore them, and the direction statistics and bounds
    ''' are snapshotted instead.
    ''' </summary>
    Private Sub WriteWord(ByVal vCAbfs As clsCrossAbfs, ByVal vCAbf As clsCrossAbf, ByVal vintCAbfIndex As Integer, ByVal vblnAtTheEnd As Boolean, ByVal vblnPrelim As Boolean, Optional ByVal vintPreviewWidth As Integer = 0, Optional ByVal vintPreviewHeight As Integer = 0)

        vCAbf.CalcDirection()
        Dim chrStyle As Char
        Dim chrText As Char
        Dim intWDiff, intWxR As Integer
        Dim intDirecSum As Integer
        Dim intText As Integer
        Dim intIIrac As Integer
        '-----
        If vblnPrelim Then
            ' Each provisional write starts fresh logs, so UndoPrelim undoes only the most recent
            ' one.
            mintNPrelimCw = 0
            mintNPrelimCwFT = 0
            For intIIrac = 0 To 3
                mintCopyDirecStat(intIIrac) = mintDirecStat(intIIrac)
                mintCopyDirecScore(intIIrac) = mintDirecScore(intIIrac)
                mintCopyCWLenMin(intIIrac) = mintCwLenMin(intIIrac)
                mintCopyCWLenMax(intIIrac) = mintCwLenMax(intIIrac)
                mintCopyCWDimMin(intIIrac) = mintCwDimMin(intIIrac)
                mintCopyCWDimMax(intIIrac) = mintCwDimMax(intIIrac)
            Next intIIrac
        End If
        '======================================================
        Dim intSystemSysX, intSystemSysY As Integer
        Dim intWx, intWy As Integer
        Dim rintDirec As Integer
        Dim intSysX, intSysY As Integer
        Dim Abf As clsCrossAbf
        Dim strR1, strS1 As String
        Dim intDirec As Integer = vCAbf.meintDirec
        ' The direction counted is the one CalcDirection reports for the entry.
        mintDirecStat(intDirec) = mintDirecStat(intDirec) + 1
        For intIIrac = 0 To 3
            intDirecSum = intDirecSum + mintDirecStat(intIIrac)
        Next intIIrac
        ' With 3, 1, 0 and 0 words per direction (sum 4), plane 0 gets 10 − Int(7.5) = 3, plane 1
        ' gets 10 − Int(2.5) = 8, and planes 2 and 3 get 10.
        For intIIrac = 0 To 3
            mintDirecScore(intIIrac) = MinMaxInt(CInt(10 - Int(mintDirecStat(intIIrac) / intDirecSum * 10)), 0, 10)
        Next intIIrac
        '======================================================
        If Not mblnNoBlocks Then
            ' Writing starts one step before the first letter, so the leading frame block is
            ' written first and the trailing block after the last letter.
            intWx = vCAbf.mintPosX - vCAbf.mintDx
            intWy = vCAbf.mintPosY - vCAbf.mintDy
            '-----
            strS1 = mchrFIELD_BLOCK & vCAbf.mstrText & mchrFIELD_BLOCK
            ' Here strR1 holds the style string framed by style blocks.
            strR1 = mchrSTYLE_BLOCK & vCAbf.mstrStyle & mchrSTYLE_BLOCK
        Else
            intWx = vCAbf.mintPosX
            intWy = vCAbf.mintPosY
            strS1 = vCAbf.mstrText
            strR1 = vCAbf.mstrStyle
        End If
        intWDiff = 0
        intWxR = 0
        For intText = 1 To Len(strS1)
            chrText = strS1.Chars(intText - 1)
            ' chrStyle keeps its last value when style sensitivity is off or the style string is
            ' shorter.
            If mblnStyleSens And intText <= Len(strR1) Then
                chrStyle = strR1.Chars(intText - 1)
            End If
            WriteWordChar(0, intWx, intWy, chrText, chrStyle, vblnPrelim)
            '----------------------------------------
            If Not vblnPrelim And vintPreviewWidth > 0 Then
                If chrText <> mchrFIELD_BLOCK Then
                    ' Preview coordinates use 2 pixels per cell with the grid centered in the
                    ' preview. For hexagons, each row is shifted by one pixel per row of distance
                    ' from the middle, left below it and right above it, so the rows slant.
                    intSystemSysX = 2 * intWx + (vintPreviewWidth - 2 * mintCwLen(0)) \ 2
                    intSystemSysY = 2 * intWy + (vintPreviewHeight - 2 * mintCwDim(0)) \ 2
                    Select Case mintPolygons
                        Case 6
                            intSystemSysX = intSystemSysX - CInt(Int(intWy - mintCwDim(0) / 2))
                        Case Else
                    End Select
                    ' The first letter's preview point becomes the line start. At the last
                    ' character the line ends at the last letter's point, because block cells do
                    ' not update the coordinates.
                    If intWDiff = 0 And intWxR = 0 Then
                        intWDiff = intSystemSysX
                        intWxR = intSystemSysY
                    End If
                End If
                If intText = Len(strS1) Then
                    mPreview.AddLine(intWDiff, intWxR, intSystemSysX, intSystemSysY)
                End If
            End If
            If Not vblnAtTheEnd Then
                ' The mirror copies match CalcBordersSet: plane 1 swaps row and column, plane 2
                ' puts (x, y) in row y + 250 − x, and plane 3 in row y + x − 1, both keeping
                ' column x. A word in any direction of plane 0 thus becomes a run along a row of
                ' one plane.
                WriteWordChar(1, intWy, intWx, chrText, chrStyle, vblnPrelim)
                WriteWordChar(2, intWx, intWy + mintCW_X_SIZE - intWx, chrText, chrStyle, vblnPrelim)
                WriteWordChar(3, intWx, intWy + intWx - 1, chrText, chrStyle, vblnPrelim)
            End If
            intWx = intWx + vCAbf.mintDx
            intWy = intWy + vCAbf.mintDy
        Next intText
        If Not vblnPrelim And vintPreviewWidth > 0 Then
            mStatus.Refresh(False)
        End If
        If vblnAtTheEnd Then Exit Sub
        'Das Hauptwort ist nun fertig eingetragen
        '-----
        rintDirec = vCAbf.mintSystem
        ' Twin avoidance works in the plane the word was placed in (mintSystem): free cells in the
        ' rows directly above and below it become blocks, so no later word there can lie alongside
        ' it.
        If mblnAvoidTwins(rintDirec) Then
            '************* Zwillinge vermeiden *********************
            intSysX = vCAbf.mintSysX
            intSysY = vCAbf.mintSysY
            If intSysY > 1 Then
                ' The row above gets columns SysX to SysX + Len − 1, starting one earlier in plane
                ' 3 and ending one later in plane 2. SysX 123 with Len 6 gives 123–128 in plane 0
                ' and 123–129 in plane 2.
                For intWx = intSysX - IIfInt(rintDirec = 3, 1, 0) To intSysX + vCAbf.mintLen - IIfInt(rintDirec = 2, 0, 1)
                    If intWx > 0 And intWx <= mintCwDum Then
                        '-----
                        If mchrCw(rintDirec, intSysY - 1, intWx) = mchrFIELD_EMPTY Then
                            If mblnStyleSens Then
                                If vblnPrelim Then
                                    AddToPrelimCw(rintDirec, intSysY - 1, intWx, mchrCw(rintDirec, intSysY - 1, intWx), mchrCwSty(rintDirec, intSysY - 1, intWx))
                                End If
                                mchrCw(rintDirec, intSysY - 1, intWx) = mchrFIELD_BLOCK
                                mchrCwSty(rintDirec, intSysY - 1, intWx) = mchrSTYLE_BLOCK
                            Else
                                If vblnPrelim Then
                                    AddToPrelimCw(rintDirec, intSysY - 1, intWx, mchrCw(rintDirec, intSysY - 1, intWx))
                                End If
                                mchrCw(rintDirec, intSysY - 1, intWx) = mchrFIELD_BLOCK
                            End If
                            '-----
                        End If
                    End If
                Next
            End If
            '-----
            If intSysY < mintCwDim(rintDirec) Then
                ' The row below mirrors this, starting one earlier in plane 2 and ending one later
                ' in plane 3.
                For intWx = intSysX - IIfInt(rintDirec = 2, 1, 0) To intSysX + vCAbf.mintLen - IIfInt(rintDirec = 3, 0, 1)
                    If intWx > 0 And intWx <= mintCwDum Then
                        '-----
                        If mchrCw(rintDirec, intSysY + 1, intWx) = mchrFIELD_EMPTY Then
                            If mblnStyleSens Then
                                If vblnPrelim Then
                                    AddToPrelimCw(rintDirec, intSysY + 1, intWx, mchrCw(rintDirec, intSysY + 1, intWx), mchrCwSty(rintDirec, intSysY + 1, intWx))
                                End If
                                mchrCw(rintDirec, intSysY + 1, intWx) = mchrFIELD_BLOCK
                                mchrCwSty(rintDirec, intSysY + 1, intWx) = mchrSTYLE_BLOCK
                            Else
                                If vblnPrelim Then
                                    AddToPrelimCw(rintDirec, intSysY + 1, intWx, mchrCw(rintDirec, intSysY + 1, intWx))
                                End If
                                mchrCw(rintDirec, intSysY + 1, intWx) = mchrFIELD_BLOCK
                            End If
                            '-----
                        End If
                    End If
                Next
            End If
        End If

        ' In scaling mode the border box follows the grid after every write, provisional ones
        ' included, adapted to the ratio; FindBestPlace uses it for the overhang penalty.
        If Not mblnFillField Then
            CalcBorders(1, False, vintPreviewWidth, vintPreviewHeight)
        End If
        If Not vblnPrelim Then
            If mintDepth > 0 Then
                '-----
                If vintCAbfIndex <> vCAbfs.mintToEnter Then
                    ' Above depth 0 the placed entry moves to slot mintToEnter and the entries
                    ' after it shift down, keeping the remaining order. At depth 0 it is simply
                    ' swapped with that slot.
                    Abf = vCAbfs.mCAbf(vintCAbfIndex)
                    For intIIrac = vintCAbfIndex To vCAbfs.mintToEnter - 1
                        vCAbfs.mCAbf(intIIrac) = vCAbfs.mCAbf(intIIrac + 1)
                    Next intIIrac
                    vCAbfs.mCAbf(vCAbfs.mintToEnter) = Abf
                End If
            Else
                Abf = vCAbfs.mCAbf(vintCAbfIndex)
                vCAbfs.mCAbf(vintCAbfIndex) = vCAbfs.mCAbf(vCAbfs.mintToEnter)
                vCAbfs.mCAbf(vCAbfs.mintToEnter) = Abf
            End If
            '-----
            vCAbfs.mintToEnter -= 1
        End If

    End Sub

    ''' <summary>
    ''' Writes one character and style into a plane cell, then widens that row's span and the
    ''' plane's bounds. In preliminary mode the old cell and the span changes are logged, while the
    ''' bounds are covered by WriteWord's snapshot.
    ''' </summary>
    Private Sub WriteWordChar(ByVal vintXydu As Integer, ByVal vintWx As Integer, ByVal vintWy As Integer, ByVal vchrText As Char, ByVal vchrStyle As Char, ByVal vblnPrelim As Boolean)

        ' A crossing is counted only in plane 0, and only for a real write of a letter onto the
        ' same letter already there.
        If vintXydu = 0 And vchrText <> mchrFIELD_BLOCK And mchrCw(vintXydu, vintWy, vintWx) = vchrText And Not vblnPrelim Then
            mintCrossings = mintCrossings + 1
        End If
        '-----
        If mblnStyleSens Then
            If vblnPrelim Then
                AddToPrelimCw(vintXydu, vintWy, vintWx, mchrCw(vintXydu, vintWy, vintWx), mchrCwSty(vintXydu, vintWy, vintWx))
            End If
            mchrCw(vintXydu, vintWy, vintWx) = vchrText
            mchrCwSty(vintXydu, vintWy, vintWx) = vchrStyle
        Else
            If vblnPrelim Then
                AddToPrelimCw(vintXydu, vintWy, vintWx, mchrCw(vintXydu, vintWy, vintWx))
            End If
            mchrCw(vintXydu, vintWy, vintWx) = vchrText
        End If
        'Über CwFrom, CwTo kann ich die Anzeige begrenzen.
        If vintWx < mintCwFrom(vintXydu, vintWy) Then
            If vblnPrelim Then
                AddToPrelimCwFT(True, vintXydu, vintWy, mintCwFrom(vintXydu, vintWy))
            End If
            mintCwFrom(vintXydu, vintWy) = vintWx
        End If
        If vintWx > mintCwTo(vintXydu, vintWy) Then
            If vblnPrelim Then
                AddToPrelimCwFT(False, vintXydu, vintWy, mintCwTo(vintXydu, vintWy))
            End If
            mintCwTo(vintXydu, vintWy) = vintWx
        End If
        ' The per-plane bounds only ever widen here; ClearFields resets them and UndoPrelim
        ' restores them.
        If vintWx < mintCwLenMin(vintXydu) Then
            mintCwLenMin(vintXydu) = vintWx
        End If
        If vintWx > mintCwLenMax(vintXydu) Then
            mintCwLenMax(vintXydu) = vintWx
        End If
        If vintWy < mintCwDimMin(vintXydu) Then
            mintCwDimMin(vintXydu) = vintWy
        End If
        If vintWy > mintCwDimMax(vintXydu) Then
            mintCwDimMax(vintXydu) = vintWy
        End If

    End Sub

    ''' <summary>
    ''' Turns an entry's plane coordinates (mintSystem, SysX, SysY, mblnRev) into a plane-0 start
    ''' (PosX, PosY) and step (Dx, Dy); plane 2 runs down-right and plane 3 up-right.
    ''' </summary>
    Private Shared Sub CartPos(ByVal vCAbf As clsCrossAbf)
        '------
        Dim intSystem As Integer 'Richtung der Eintragsrichtung
        Dim intSysX, intSysY As Integer
        Dim intPosX, intPosY As Integer
        Dim blnRev As Boolean

        '-----
        intSystem = vCAbf.mintSystem
        intSysX = vCAbf.mintSysX
        intSysY = vCAbf.mintSysY
        blnRev = vCAbf.mblnRev
        ' A reversed word starts at the far end of its run and steps backwards, so the field shows
        ' its characters in reverse order when read forwards.
        If blnRev Then
            intSysX = intSysX + (vCAbf.mintLen - 1)
        End If
        '-----
        Select Case intSystem
            Case 0
                vCAbf.mintDx = +1
                vCAbf.mintDy = 0
            Case 1
                vCAbf.mintDx = 0
                vCAbf.mintDy = +1
            Case 2
                vCAbf.mintDx = +1
                vCAbf.mintDy = +1
            Case 3
                vCAbf.mintDx = +1
                vCAbf.mintDy = -1
        End Select
        '-----
        If blnRev Then
            vCAbf.mintDx = -vCAbf.mintDx
            vCAbf.mintDy = -vCAbf.mintDy
        End If
        '-----
        Select Case intSystem
            Case 0
                intPosX = intSysX
                intPosY = intSysY
            Case 1
                intPosX = intSysY
                intPosY = intSysX
            Case 2
                intPosX = intSysX
                ' Inverse of row = y + 250 − x: plane-2 row 245 at column 10 is plane-0 row 245 +
                ' 10 − 250 = 5.
                intPosY = intSysY + intSysX - mintCW_X_SIZE
            Case 3
                intPosX = intSysX
                ' Inverse of row = y + x − 1: plane-3 row 20 at column 10 is plane-0 row 11.
                intPosY = intSysY - intSysX + 1
        End Select
        vCAbf.mintPosX = intPosX
        vCAbf.mintPosY = intPosY
        '---------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Sets the outline box (mintBrdL/T/W/H) and the per-row spans according to vintAdaptToRatio: 0
    ''' is the bounding box of plane 0, 1 the same adapted to msngRatio, 2 the whole plane 0 written
    ''' as blocks, and 3 the fixed field size centered. The shape helpers widen the box so the
    ''' outline encloses every letter and then trace it, after which mintNFields is counted from
    ''' plane 0's spans.
    ''' </summary>
    Private Sub CalcBorders(ByVal vintAdaptToRatio As Integer, ByVal vblnShowInPreview As Boolean, Optional ByVal vintPreviewWidth As Integer = 0, Optional ByVal vintPreviewHeight As Integer = 0)
        Dim intRimL, intRimLD As Integer
        '-----
        Select Case vintAdaptToRatio
            Case 0, 1
                mintBrdT = mintCwDimMin(0)
                mintBrdH = mintCwDimMax(0) - mintCwDimMin(0)
                mintBrdL = mintCwLenMin(0)
                mintBrdW = mintCwLenMax(0) - mintCwLenMin(0)
            Case 2
                mintBrdT = 1
                mintBrdH = mintCwDim(0) - 1
                mintBrdL = 1
                mintBrdW = mintCwLen(0) - 1
            Case 3
                ' FieldSizeX 15 gives width 14 and left column CInt(236 / 2) = 118, so the field
                ' covers columns 118–132.
                mintBrdW = mintFieldSizeX - 1
                mintBrdH = mintFieldSizeY - 1
                mintBrdL = CInt((mintCwLen(0) - mintBrdW) / 2)
                mintBrdT = CInt((mintCwDim(0) - mintBrdH) / 2)
            Case Else
                UnexpectedCase("")
        End Select
        '-----
        Dim i As Integer
        Dim x As Integer
        Dim y As Integer
        Select Case vintAdaptToRatio
            ' Spans are reset to empty before the outline is traced; mode 2 leaves them alone
            ' because it writes blocks instead.
            Case 0, 1, 3
                For x = 0 To 3
                    For i = 1 To mintCwDim(x)
                        mintBrdFrom(x, i) = mintCwLen(x) + 1
                        mintBrdTo(x, i) = -1
                    Next i
                Next x
            Case Else
        End Select
        '-----
        Select Case vintAdaptToRatio
            Case 0, 1
                Select Case mintPolygons
                    Case 4
                        CalcBordersGetSquare(vintAdaptToRatio)
                    Case 6
                        CalcBordersGetHexagon(vintAdaptToRatio)
                    Case 8
                        CalcBordersGetOctagon(vintAdaptToRatio, intRimL, intRimLD)
                    Case Else
                End Select
            Case 2, 3
                Select Case mintPolygons
                    Case 4
                    Case 6
                        ' Hexagon widths are kept even.
                        If mintBrdW Mod 2 = 1 Then
                            mintBrdW = mintBrdW - 1
                        End If
                    Case 8
                        intRimL = 1
                        '-----
ACB1002:
                        ' Finds the smallest straight side RimL with RimL + 2·Int(0.707·RimL)
                        ' above H − 3, then derives the octagon height from it.
                        intRimL = intRimL + 1
                        If intRimL + 2 * CInt(Int(0.707 * intRimL)) <= mintBrdH - 3 Then GoTo ACB1002
                        intRimLD = Int(0.707 * intRimL) '8 / Sqr(2)
                        mintBrdH = intRimL + 2 * intRimLD - 1
                    Case Else
                End Select
            Case Else
        End Select
        '-----
        Select Case mintPolygons
            Case 4
                CalcBordersSetSquare(vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            Case 6
                CalcBordersSetHexagon(vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            Case 8
                CalcBordersSetOctagon(vintAdaptToRatio, vblnShowInPreview, intRimL, intRimLD, vintPreviewWidth, vintPreviewHeight)
            Case Else
                UnexpectedCase("")
        End Select
        '------------------------------
        mintNFields = 0
        ' Rows whose span is empty or a single cell add nothing to the count.
        For y = mintBrdT To mintBrdT + mintBrdH
            If mintBrdTo(0, y) > mintBrdFrom(0, y) Then mintNFields = mintNFields + (mintBrdTo(0, y) - mintBrdFrom(0, y) + 1)
        Next y
        '------------------------------
    End Sub

    ''' <summary>
    ''' Adapts a rectangular box to msngRatio in mode 1 by growing its short side, centered on the
    ''' old box.
    ''' </summary>
    Private Sub CalcBordersGetSquare(ByVal vintAdaptToRatio As Integer)
        Dim y As Integer
        '-----
        Dim sngAspectRatio As Single
        '-----
        sngAspectRatio = msngRatio
        If vintAdaptToRatio <> 0 Then
            ' W 40, H 20 and ratio 0.75 give a target height of 30, which adds 10 rows, 5 of them
            ' above.
            If mintBrdH < Int(mintBrdW * sngAspectRatio) Then
                y = CInt(Int(mintBrdW * sngAspectRatio)) - mintBrdH
                mintBrdT = mintBrdT - CInt(y / 2)
                mintBrdH = mintBrdH + y
            ElseIf mintBrdW < Int(mintBrdH / sngAspectRatio) Then
                y = CInt(Int(mintBrdH / sngAspectRatio)) - mintBrdW
                mintBrdL = mintBrdL - CInt(y / 2)
                mintBrdW = mintBrdW + y
            End If
        End If
        '-----
    End Sub

    ''' <summary>
    ''' Fits a slanted hexagon around plane 0's letters. The upper half's rows start at BrdL and the
    ''' lower half's rows end at BrdL + W, while the other edges step by one column per row.
    ''' </summary>
    Private Sub CalcBordersGetHexagon(ByVal vintAdaptToRatio As Integer)
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        Dim a As Integer
        Dim i As Integer
        Dim intRim2 As Integer
        '-----
        Dim sngAspectRatio As Single
        '-----
        sngAspectRatio = CSng(msngRatio * 1.2360939431396785)
        ' The height is made even so the upper and lower halves share the middle row, each with z
        ' = H/2 + 1 rows.
        If mintBrdH Mod 2 = 1 Then mintBrdH = mintBrdH + 1
        z = CInt(mintBrdH / 2) + 1
        mintBrdL = mintCwLen(0) + 1
        '-----
        For i = 0 To z - 1
            ' Left edge: every row of the upper half starts at BrdL.
            If mintCwFrom(0, i + mintBrdT) < mintBrdL Then
                mintBrdL = mintCwFrom(0, i + mintBrdT)
            End If
        Next i
        '-----
        y = 0
        For i = 0 To z - 1
            ' Row i of the lower half starts at BrdL + i; if any letter lies left of that, BrdL
            ' moves left by the largest overshoot.
            x = mintBrdL + i - mintCwFrom(0, mintBrdT + z - 1 + i)
            If x > y Then
                y = x
            End If
        Next i
        mintBrdL = mintBrdL - y
        '-----
        a = -1
        ' The width reaches the rightmost letter of the lower half and is then made even.
        For i = 0 To z - 1
            If mintCwTo(0, mintBrdT + z - 1 + i) > a Then
                a = mintCwTo(0, mintBrdT + z - 1 + i)
            End If
        Next i
        mintBrdW = a - mintBrdL
        If mintBrdW Mod 2 = 1 Then mintBrdW = mintBrdW + 1
        '****
        intRim2 = mintBrdW - z + 2
        y = 0
        For i = 0 To z - 1
            ' Row i of the upper half ends at BrdL + intRim2 − 1 + i, where intRim2 is the top
            ' edge length; letters beyond that widen the box.
            x = mintCwTo(0, mintBrdT + i) - (mintBrdL + intRim2 - 1 + i)
            If x > y Then
                y = x
            End If
        Next i
        mintBrdW = mintBrdW + y
        If mintBrdW Mod 2 = 1 Then mintBrdW = mintBrdW + 1
        '-----
        If vintAdaptToRatio <> 0 Then
            ' Ratio adaptation works as for squares, with the scaled ratio, MinMaxInt limits taken
            ' from plane 0's size, and an even height.
            If mintBrdH < Int(mintBrdW * sngAspectRatio) Then
                y = CInt(Int(mintBrdW * sngAspectRatio)) - mintBrdH
                y = 2 * Int(y / 2)
                mintBrdT = MinMaxInt(CInt(mintBrdT - y / 2), 1, mintCwDim(0))
                mintBrdH = MinMaxInt(mintBrdH + y, 0, mintCwDim(0) - mintBrdT)
                If mintBrdH Mod 2 = 1 Then
                    mintBrdH = mintBrdH - 1
                End If
            ElseIf mintBrdW < Int(mintBrdH / sngAspectRatio) Then
                y = CInt(Int(mintBrdH / sngAspectRatio)) - mintBrdW
                mintBrdL = MinMaxInt(CInt(mintBrdL - y / 2), 1, mintCwLen(0))
                mintBrdW = MinMaxInt(mintBrdW + y, 0, mintCwLen(0) - mintBrdL)
            End If
        End If
        '-----
    End Sub

    ''' <summary>
    ''' Fits an octagon around plane 0's letters, with RimL straight-side rows and RimLD diagonal
    ''' rows above and below them. The height comes from RimL and the width from the letters in the
    ''' straight rows, widened where a letter in a corner row crosses the slanted edge. A
    ''' ratio-adapted result that leaves plane 0 falls back to the unadapted values.
    ''' </summary>
    Private Sub CalcBordersGetOctagon(ByVal vintAdaptToRatio As Integer, ByRef rintRimL As Integer, ByRef rintRimLD As Integer)
        Dim x As Integer
        Dim z As Integer
        Dim vA1 As Integer
        Dim i As Integer
        Dim a1 As Integer
        '-----
        Dim sngAspectRatio As Single
        sngAspectRatio = msngRatio
        '-----
        rintRimL = 1
DoKreisrand:
        rintRimL = rintRimL + 1
        ' For H 20 the test needs RimL + 2·Int(0.707·RimL) ≥ 21: RimL 8 gives 18 and RimL 9 gives
        ' 21, so RimL is 9, RimLD is 6 and H = 9 + 12 − 1 = 20.
        If rintRimL + 2 * Int(0.707 * rintRimL) < mintBrdH + 1 Then GoTo DoKreisrand
        '-----
        rintRimLD = Int(0.707 * rintRimL) 'Die Diagonale
        '-----
        mintBrdH = rintRimL + 2 * rintRimLD - 1
        ' The straight-side rows decide the left edge and the right edge x.
        mintBrdL = mintCwLen(0) + 1
        x = -1
        For i = 0 To rintRimL - 1
            If mintCwFrom(0, mintBrdT + rintRimLD + i) < mintBrdL Then mintBrdL = mintCwFrom(0, mintBrdT + rintRimLD + i)
            If mintCwTo(0, mintBrdT + rintRimLD + i) > x Then x = mintCwTo(0, mintBrdT + rintRimLD + i)
        Next i
        '-----
        vA1 = 0
        a1 = 0
        For i = 0 To rintRimLD - 1 'zusätzliche Bereiche finden
            ' In top corner row i the outline starts at BrdL + RimLD − i, and in bottom corner row
            ' i at BrdL + i + 1, with the right edges mirrored. vA1 and a1 collect the largest
            ' left and right overshoot.
            z = mintBrdL + rintRimLD - i - mintCwFrom(0, mintBrdT + i)
            If z > vA1 Then vA1 = z
            z = mintBrdL + i + 1 - mintCwFrom(0, mintBrdT + rintRimLD + rintRimL + i)
            If z > vA1 Then vA1 = z
            z = mintCwTo(0, mintBrdT + i) - (x - (rintRimLD - i))
            If z > a1 Then a1 = z
            z = mintCwTo(0, mintBrdT + rintRimLD + rintRimL + i) - (x - i - 1)
            If z > a1 Then a1 = z
        Next i
        '-----
        mintBrdL = mintBrdL - vA1
        x = x + a1
        mintBrdW = x - mintBrdL
        Dim VorBe As Integer
        Dim VorBh As Integer
        Dim Vortt As Integer
        Dim Vorhh As Integer
        Dim VorBi1 As Integer
        Dim VorBi2 As Integer
        Dim VorBi3 As Integer
        '-----
        VorBe = mintBrdL
        ' Snapshot of the fitted box, restored below if the ratio step pushes it out of plane 0.
        VorBh = x
        Vortt = mintBrdW
        Vorhh = mintBrdT
        VorBi1 = mintBrdH
        VorBi2 = rintRimL
        VorBi3 = rintRimLD
        '-----
        If vintAdaptToRatio <> 0 Then
            If mintBrdH < Int(mintBrdW * sngAspectRatio) Then
                vA1 = CInt(Int(mintBrdW * sngAspectRatio)) - mintBrdH
                ' Height growth is split into units of three rows, each adding 1 to RimL and 1 to
                ' RimLD; a remainder of 1 goes to RimL and a remainder of 2 to RimLD. Growth 7
                ' gives remainder 1 and two units: RimL + 3, RimLD + 2, height + 7, top moved up
                ' 3.
                a1 = vA1 - 3 * CInt(Int(vA1 / 3))
                vA1 = Int(vA1 / 3)
                Select Case a1
                    Case 1
                        rintRimL = rintRimL + 1
                    Case 2
                        rintRimLD = rintRimLD + 1
                        mintBrdT = mintBrdT - 1
                End Select
                rintRimL = rintRimL + vA1
                rintRimLD = rintRimLD + vA1
                mintBrdT = mintBrdT - CInt(1.5 * vA1)
                mintBrdH = rintRimL + 2 * rintRimLD - 1
            ElseIf mintBrdW < Int(mintBrdH / sngAspectRatio) Then
                vA1 = CInt(Int(mintBrdH / sngAspectRatio)) - mintBrdW
                mintBrdL = mintBrdL - CInt(vA1 / 2)
                mintBrdW = mintBrdW + vA1
            End If
        End If
        '-----
        If mintBrdL < 1 Or mintBrdL + mintBrdW > mintCwLen(0) Or mintBrdT < 1 Or mintBrdT + mintBrdH > mintCwDim(0) Then
            ' The box would leave plane 0, so the fitted values come back.
            mintBrdL = VorBe
            x = VorBh
            mintBrdW = Vortt
            mintBrdT = Vorhh
            mintBrdH = VorBi1
            rintRimL = VorBi2
            rintRimLD = VorBi3
        End If
        '-----
    End Sub

    ''' <summary>
    ''' Visits the rectangle outline; the visited cells set the row spans, or become blocks in mode
    ''' 2.
    ''' </summary>
    Private Sub CalcBordersSetSquare(ByVal vintAdaptToRatio As Integer, ByVal vblnShowInPreview As Boolean, Optional ByVal vintPreviewWidth As Integer = 0, Optional ByVal vintPreviewHeight As Integer = 0)

        Dim intX As Integer
        Dim intY As Integer

        For intX = mintBrdL To mintBrdL + mintBrdW
            CalcBordersSet(intX, mintBrdT, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            CalcBordersSet(intX, mintBrdT + mintBrdH, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
        Next
        For intY = mintBrdT To mintBrdT + mintBrdH
            CalcBordersSet(mintBrdL, intY, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            CalcBordersSet(mintBrdL + mintBrdW, intY, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
        Next

    End Sub

    ''' <summary>
    ''' Traces the slanted hexagon: a top edge of intRim2 cells, a bottom edge shifted right by RimL
    ''' − 1, and sides stepping one column per row. Mode 2 adds a second cell inside each side.
    ''' </summary>
    Private Sub CalcBordersSetHexagon(ByVal vintAdaptToRatio As Integer, ByVal vblnShowInPreview As Boolean, Optional ByVal vintPreviewWidth As Integer = 0, Optional ByVal vintPreviewHeight As Integer = 0)
        Dim rintRimL As Integer
        Dim i As Integer
        '-----
        Dim intRim2 As Integer
        '-----
        rintRimL = CInt(mintBrdH / 2) + 1
        intRim2 = mintBrdW - rintRimL + 2
        ' Top and bottom edges.
        For i = 0 To intRim2 - 1
            CalcBordersSet(mintBrdL + i, mintBrdT, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            CalcBordersSet(mintBrdL + rintRimL - 1 + i, mintBrdT + mintBrdH, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
        Next i
        For i = 0 To rintRimL - 1
            CalcBordersSet(mintBrdL, mintBrdT + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            CalcBordersSet(mintBrdL + intRim2 - 1 + i, mintBrdT + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            CalcBordersSet(mintBrdL + i, mintBrdT + rintRimL - 1 + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            CalcBordersSet(mintBrdL + mintBrdW, mintBrdT + rintRimL - 1 + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            ' Mode 2 makes the slanted sides two cells thick.
            If vintAdaptToRatio = 2 Then
                CalcBordersSet(mintBrdL + 1, mintBrdT + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
                CalcBordersSet(mintBrdL + intRim2 - 1 + i - 1, mintBrdT + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
                CalcBordersSet(mintBrdL + i + 1, mintBrdT + rintRimL - 1 + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
                CalcBordersSet(mintBrdL + mintBrdW - 1, mintBrdT + rintRimL - 1 + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            End If
        Next i
        '-----
    End Sub

    ''' <summary>
    ''' Traces the octagon: top and bottom edges from RimLD to W − RimLD, straight sides over RimL
    ''' rows, and diagonals stepping one column per row in the corners. Mode 2 doubles the sides
    ''' inward.
    ''' </summary>
    Private Sub CalcBordersSetOctagon(ByVal vintAdaptToRatio As Integer, ByVal vblnShowInPreview As Boolean, ByVal vintRimL As Integer, ByVal vintRimLD As Integer, Optional ByVal vintPreviewWidth As Integer = 0, Optional ByVal vintPreviewHeight As Integer = 0)
        Dim i As Integer
        '-----
        For i = vintRimLD To mintBrdW - vintRimLD
            CalcBordersSet(mintBrdL + i, mintBrdT, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            CalcBordersSet(mintBrdL + i, mintBrdT + mintBrdH, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
        Next i
        '-----
        For i = 0 To vintRimL - 1
            CalcBordersSet(mintBrdL, mintBrdT + vintRimLD + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            CalcBordersSet(mintBrdL + mintBrdW, mintBrdT + vintRimLD + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            If vintAdaptToRatio = 2 Then
                CalcBordersSet(mintBrdL + 1, mintBrdT + vintRimLD + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
                CalcBordersSet(mintBrdL + mintBrdW - 1, mintBrdT + vintRimLD + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            End If
        Next i
        '-----
        For i = 0 To vintRimLD - 1
            ' The four corner diagonals, each moving one column inward per row toward the top or
            ' bottom edge.
            CalcBordersSet(mintBrdL + vintRimLD - i, mintBrdT + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            CalcBordersSet(mintBrdL + mintBrdW - vintRimLD + i, mintBrdT + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            CalcBordersSet(mintBrdL + vintRimLD - i, mintBrdT + mintBrdH - i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            CalcBordersSet(mintBrdL + mintBrdW - vintRimLD + i, mintBrdT + mintBrdH - i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            If vintAdaptToRatio = 2 Then
                CalcBordersSet(mintBrdL + vintRimLD - i + 1, mintBrdT + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
                CalcBordersSet(mintBrdL + mintBrdW - vintRimLD + i - 1, mintBrdT + i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
                CalcBordersSet(mintBrdL + vintRimLD - i + 1, mintBrdT + mintBrdH - i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
                CalcBordersSet(mintBrdL + mintBrdW - vintRimLD + i - 1, mintBrdT + mintBrdH - i, vintAdaptToRatio, vblnShowInPreview, vintPreviewWidth, vintPreviewHeight)
            End If
        Next i
        '-----
    End Sub

    ''' <summary>
    ''' Applies one outline cell of plane 0 to all four planes, using the same mappings as
    ''' WriteWord, and adds it to the preview on request.
    ''' </summary>
    Private Sub CalcBordersSet(ByVal vintPosX As Integer, ByVal vintPosY As Integer, ByVal vintAdaptToRatio As Integer, ByVal vblnShowInPreview As Boolean, Optional ByVal vintPreviewWidth As Integer = 0, Optional ByVal vintPreviewHeight As Integer = 0)
        Dim intSystemSysX As Integer
        Dim intSystemSysY As Integer
        '-----
        CalcBordersSet2(0, vintPosX, vintPosY, vintAdaptToRatio)
        CalcBordersSet2(1, vintPosY, vintPosX, vintAdaptToRatio)
        CalcBordersSet2(2, vintPosX, vintPosY + mintCW_X_SIZE - vintPosX, vintAdaptToRatio)
        CalcBordersSet2(3, vintPosX, vintPosY + vintPosX - 1, vintAdaptToRatio)
        '-----
        If vblnShowInPreview And vintPreviewWidth > 0 Then

            ' Same preview mapping as WriteWord: 2 pixels per cell, centered, with the hexagon
            ' slant.
            intSystemSysX = 2 * vintPosX + (vintPreviewWidth - 2 * mintCwLen(0)) \ 2
            intSystemSysY = 2 * vintPosY + (vintPreviewHeight - 2 * mintCwDim(0)) \ 2
            Select Case mintPolygons
                Case 6
                    intSystemSysX = intSystemSysX - CInt(Int(vintPosY - mintCwDim(0) / 2))
                Case Else
            End Select
            mPreview.AddPoint(intSystemSysX, intSystemSysY)

        End If
    End Sub
    ''' <summary>
    ''' Mode 2 blocks the cell; the other modes widen the row's span to include it, so after the
    ''' trace each row spans from its leftmost to its rightmost outline cell.
    ''' </summary>
    Private Sub CalcBordersSet2(ByVal vintXydu As Integer, ByVal vintWx As Integer, ByVal vintWy As Integer, ByVal vintAdaptToRatio As Integer)
        If vintAdaptToRatio = 2 Then
            mchrCw(vintXydu, vintWy, vintWx) = mchrFIELD_BLOCK
        Else
            If vintWx < mintBrdFrom(vintXydu, vintWy) Then
                mintBrdFrom(vintXydu, vintWy) = vintWx
            End If
            If vintWx > mintBrdTo(vintXydu, vintWy) Then
                mintBrdTo(vintXydu, vintWy) = vintWx
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the planes for a new layout: characters become EMPTY within the written spans, styles
    ''' are cleared when style-sensitive, and spans and bounds return to their empty values. With
    ''' vblnCalcBorders, the outer frame of plane 0 and its mirrors is then written as blocks.
    ''' </summary>
    Private Sub ClearFields(ByVal vblnCalcBorders As Boolean)
        Dim x, y, z As Integer
        '-----
        For z = 0 To 3
            For y = 1 To mintCwDim(z)
                ' A From of 0 or below marks a row with no known span, so the whole row is
                ' cleared. An untouched row has From above To and clears nothing. When twins are
                ' avoided in this plane, twin blocks may lie outside the spans, so every row is
                ' cleared in full.
                If mintCwFrom(z, y) > 0 And Not mblnAvoidTwins(z) Then
                    If mintCwFrom(z, y) <= mintCwTo(z, y) Then
                        For x = mintCwFrom(z, y) To mintCwTo(z, y)
                            mchrCw(z, y, x) = mchrFIELD_EMPTY
                        Next
                    End If
                Else
                    For x = 1 To mintCwLen(z)
                        mchrCw(z, y, x) = mchrFIELD_EMPTY
                    Next
                End If
                ' The empty span markers put From past the last column and To at -1, so the next
                ' clear of an untouched row does nothing.
                mintCwFrom(z, y) = mintCwLen(z) + 1
                mintCwTo(z, y) = -1
                '----------------------------------------
                mintBrdFrom(z, y) = mintCwLen(z) + 1
                mintBrdTo(z, y) = -1
            Next y
            '----------------------------------------
            mintCwLenMin(z) = mintCwLen(z) + 1
            ' Empty bounds likewise start past the largest index and at -1, so the first written
            ' cell sets both ends.
            mintCwLenMax(z) = -1
            mintCwDimMin(z) = mintCwDim(z) + 1
            mintCwDimMax(z) = -1
        Next z
        '-----
        If mblnStyleSens Then
            ' Styles are cleared over the whole plane, not only the spans.
            For z = 0 To 3
                For y = 1 To mintCwDim(z)
                    For x = 1 To mintCwLen(z)
                        mchrCwSty(z, y, x) = mchrSTYLE_EMPTY
                    Next
                Next
            Next
        End If
        '-----
        If vblnCalcBorders Then
            ' Mode 2 turns the frame of plane 0 and its copies in planes 1–3 into blocks that no
            ' placement can cross.
            CalcBorders(2, False)
        End If
        mPreview.Clear()
    End Sub

    ''' <summary>
    ''' Grows the candidate array, keeping its contents; smaller sizes are ignored.
    ''' </summary>
    Private Sub RedimCwBest(ByVal rintNewDim As Integer)
        If rintNewDim > mintMCwBest Then
            mintMCwBest = rintNewDim
            ReDim Preserve mCwBest(mintMCwBest)
        End If
    End Sub

    ''' <summary>
    ''' Restores the grid after a provisional WriteWord. The snapshot values go back first, then the
    ''' logs are replayed newest first, so a cell changed twice ends with its oldest value.
    ''' </summary>
    Private Sub UndoPrelim()
        Dim clsCWPrelimCw As clsCrossFieldPrelimCw
        Dim clsCWPrelimCwFT As clsCrossFieldPrelimCwFT
        '----------------
        Dim rintN As Integer
        '-----
        For rintN = 0 To 3
            mintDirecStat(rintN) = mintCopyDirecStat(rintN)
            mintDirecScore(rintN) = mintCopyDirecScore(rintN)
            mintCwLenMin(rintN) = mintCopyCWLenMin(rintN)
            mintCwLenMax(rintN) = mintCopyCWLenMax(rintN)
            mintCwDimMin(rintN) = mintCopyCWDimMin(rintN)
            mintCwDimMax(rintN) = mintCopyCWDimMax(rintN)
        Next rintN
        '-----
        If mintNPrelimCw > 0 Then
            For rintN = mintNPrelimCw To 1 Step -1
                clsCWPrelimCw = mPrelimCw(rintN)
                mchrCw(clsCWPrelimCw.mintDim1, clsCWPrelimCw.mintDim2, clsCWPrelimCw.mintDim3) = clsCWPrelimCw.mchrText
                If mblnStyleSens Then
                    mchrCwSty(clsCWPrelimCw.mintDim1, clsCWPrelimCw.mintDim2, clsCWPrelimCw.mintDim3) = clsCWPrelimCw.mchrStyle
                End If
            Next rintN
        End If
        '-----
        If mintNPrelimCwFT > 0 Then
            For rintN = mintNPrelimCwFT To 1 Step -1
                clsCWPrelimCwFT = mPrelimCwFT(rintN)
                If clsCWPrelimCwFT.mblnFrom Then
                    mintCwFrom(clsCWPrelimCwFT.mintDim1, clsCWPrelimCwFT.mintDim2) = clsCWPrelimCwFT.mintValue
                Else
                    mintCwTo(clsCWPrelimCwFT.mintDim1, clsCWPrelimCwFT.mintDim2) = clsCWPrelimCwFT.mintValue
                End If
            Next rintN
        End If

    End Sub

    ''' <summary>
    ''' Logs a cell's text before a provisional overwrite. The log grows in steps of 10 and is reset
    ''' by the next provisional WriteWord.
    ''' </summary>
    Private Sub AddToPrelimCw(ByVal vintDim1 As Integer, ByVal vintDim2 As Integer, ByVal vintDim3 As Integer, ByVal vchrText As Char)
        mintNPrelimCw = mintNPrelimCw + 1
        If mintNPrelimCw > mintMPrelimCw Then
            mintMPrelimCw = mintNPrelimCw + 10
            ReDim Preserve mPrelimCw(mintMPrelimCw)
        End If
        mPrelimCw(mintNPrelimCw) = New clsCrossFieldPrelimCw(vintDim1, vintDim2, vintDim3, vchrText)
    End Sub

    ''' <summary>
    ''' Does the same with the cell's style as well, for style-sensitive grids.
    ''' </summary>
    Private Sub AddToPrelimCw(ByVal vintDim1 As Integer, ByVal vintDim2 As Integer, ByVal vintDim3 As Integer, ByVal vchrText As Char, ByVal vchrStyle As Char)
        mintNPrelimCw = mintNPrelimCw + 1
        If mintNPrelimCw > mintMPrelimCw Then
            mintMPrelimCw = mintNPrelimCw + 10
            ReDim Preserve mPrelimCw(mintMPrelimCw)
        End If
        mPrelimCw(mintNPrelimCw) = New clsCrossFieldPrelimCw(vintDim1, vintDim2, vintDim3, vchrText, vchrStyle)
    End Sub

    ''' <summary>
    ''' Logs a row-span end (From when vblnFrom, To otherwise) before a provisional change.
    ''' </summary>
    Private Sub AddToPrelimCwFT(ByVal vblnFrom As Boolean, ByVal vintDim1 As Integer, ByVal vintDim2 As Integer, ByVal vintVal As Integer)
        mintNPrelimCwFT = mintNPrelimCwFT + 1
        If mintNPrelimCwFT > mintMPrelimCwFT Then
            mintMPrelimCwFT = mintNPrelimCwFT + 10
            ReDim Preserve mPrelimCwFT(mintMPrelimCwFT)
        End If
        mPrelimCwFT(mintNPrelimCwFT) = New clsCrossFieldPrelimCwFT(vblnFrom, vintDim1, vintDim2, vintVal)
    End Sub

    ''' <summary>
    ''' Reads a grid in an older line format through INPUT: geometry, per-plane bounds and row
    ''' spans, then five passes of one text line per border row for solution, text, status, bridges
    ''' and style, then a position table, the polygon count, direction flags, the style flag and a
    ''' closing number.
    ''' </summary>
    Friend Sub LoadVT2(ByVal vintNFile As Integer)
        Dim z As Integer
        Dim x As Integer
        Dim y As Integer
        Dim intPos As Integer
        '----------------------------------------
        Dim shoPosSpa() As Short
        Dim shoPosPos() As Short
        Dim strLine As String = ""
        Dim strText As String
        '----------------------------------------
        Dim intPosNumber As Short
        Dim intPosIndex As Short
        Dim intPosIndex2 As Short
        Dim byteVT2 As Short
        '----------------------------------------
        ClearFields(False)
        '-----
        INPUT(vintNFile, mintCwDum)
        INPUT(vintNFile, mintBrdL)
        INPUT(vintNFile, mintBrdT)
        INPUT(vintNFile, mintBrdW)
        INPUT(vintNFile, mintBrdH)
        '-----
        For z = 0 To 3
            INPUT(vintNFile, mintCwDim(z))
            INPUT(vintNFile, mintCwLen(z))
            INPUT(vintNFile, mintCwDimMin(z))
            INPUT(vintNFile, mintCwDimMax(z))
            INPUT(vintNFile, mintCwLenMin(z))
            INPUT(vintNFile, mintCwLenMax(z))
            '-----
            For y = MinInt(mintCwDimMin(z), mintBrdT) To MaxInt(mintCwDimMax(z), mintBrdT + mintBrdH)
                ' Row spans are read for rows from the smaller of DimMin and BrdT to the larger of
                ' DimMax and the border's bottom, the same range Save uses.
                INPUT(vintNFile, mintBrdFrom(z, y))
                INPUT(vintNFile, mintBrdTo(z, y))
                INPUT(vintNFile, mintCwFrom(z, y))
                INPUT(vintNFile, mintCwTo(z, y))
            Next y
        Next z
        '-----
        For z = 0 To 4
            For y = mintBrdT To mintBrdT + mintBrdH
                INPUT(vintNFile, strLine)
                strText = IOTextVT2Restore(strLine)
                ' A line longer than the span is cut to it; a shorter one fills only the left part
                ' of the row.
                If Len(strText) <> mintBrdTo(0, y) - mintBrdFrom(0, y) + 1 Then
                    strText = Left(strText, MaxInt(mintBrdTo(0, y) - mintBrdFrom(0, y) + 1, 0))
                End If
                For x = 1 To Len(strText)
                    intPos = mintBrdFrom(0, y) + x - 1
                    Select Case z
                        Case 0
                            Me(intPos, y) = strText.Chars(x - 1)
                        Case 1
                            FieldText(intPos, y) = strText.Chars(x - 1)
                        Case 2
                            Try
                                ' A status value that cannot be converted falls back to Normal.
                                FieldStatus(intPos, y) = AscO(strText.Chars(x - 1))
                            Catch ex As Exception
                                FieldStatus(intPos, y) = menuStatus.Normal
                            End Try
                        Case 3
                            ' Plane 3 starts as EMPTY from ClearFields. The status pass keeps its
                            ' low bits, and this setter clears bits 0–7 before storing the
                            ' bridges.
                            FieldBridges(intPos, y) = AscO(strText.Chars(x - 1))
                        Case 4
                            FieldStyle(intPos, y) = AscO(strText.Chars(x - 1))
                        Case Else
                    End Select
                Next x
            Next y
        Next z
        '-----
        INPUT(vintNFile, intPosNumber)
        ' The table holds pairs of Short values read into local arrays.
        If intPosNumber > 0 Then
            ReDim shoPosPos(intPosNumber)
            ReDim shoPosSpa(intPosNumber)
            For intPosIndex2 = 1 To intPosNumber
                INPUT(vintNFile, shoPosPos(intPosIndex2))
                INPUT(vintNFile, shoPosSpa(intPosIndex2))
            Next intPosIndex2
        End If
        '-----
        INPUT(vintNFile, mintPolygons)
        '-----
        For intPosIndex = 0 To 3
            INPUT(vintNFile, byteVT2)
            mblnDirec(intPosIndex) = BlnOfShoVT2(byteVT2)
        Next intPosIndex
        '-----
        INPUT(vintNFile, byteVT2)
        mblnStyleSens = BlnOfShoVT2(byteVT2)
        '-----
        INPUT(vintNFile, x)
    End Sub

    ''' <summary>
    ''' Reads a grid written by Save, line for line in the same order, and rejects versions V1 and
    ''' V2 through UnexpectedCase. Once the planes are filled, the speakers are recomputed from the
    ''' entries' current positions.
    ''' </summary>
    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader, ByVal vCAbfs As clsCrossAbfs, ByVal veintTrainType As genuTT)
        Dim i As Integer
        Dim j As Integer
        Dim intPos As Integer
        Dim strText As String

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                ' A default of 4 is set before ClearFields; the stored value replaces it a few
                ' lines later.
                mintPolygons = 4
                ClearFields(False)
                mblnFillField = DataBln(srd.ReadLine)
                mintFieldSizeX = DataInt(srd.ReadLine, 0)
                mintFieldSizeY = DataInt(srd.ReadLine, 0)
                mblnCapitals = DataBln(srd.ReadLine)
                mblnReverse = DataBln(srd.ReadLine)
                mblnStyleSens = DataBln(srd.ReadLine)
                mblnAllowTwins = DataBln(srd.ReadLine)
                mblnCutComma = DataBln(srd.ReadLine)
                msngRatio = DataSng(srd.ReadLine, 0)
                mintPolygons = DataInt(srd.ReadLine, 0)
                For i = 0 To 3
                    mblnDirec(i) = DataBln(srd.ReadLine)
                Next i
                ' The style flag appears twice in the stream, and this second read is the one that
                ' stays.
                mblnStyleSens = DataBln(srd.ReadLine)
                mintCwDum = DataInt(srd.ReadLine, 0)
                mintBrdL = DataInt(srd.ReadLine, 0)
                mintBrdT = DataInt(srd.ReadLine, 0)
                mintBrdW = DataInt(srd.ReadLine, 0)
                mintBrdH = DataInt(srd.ReadLine, 0)
                For i = 0 To 3
                    mintCwDim(i) = DataInt(srd.ReadLine, 0)
                    mintCwLen(i) = DataInt(srd.ReadLine, 0)
                    mintCwDimMin(i) = DataInt(srd.ReadLine, 0)
                    mintCwDimMax(i) = DataInt(srd.ReadLine, 0)
                    mintCwLenMin(i) = DataInt(srd.ReadLine, 0)
                    mintCwLenMax(i) = DataInt(srd.ReadLine, 0)
                    ' The row range depends on the bounds just read, which Save wrote before the
                    ' rows, so both sides agree on the count of lines.
                    For j = MinInt(mintCwDimMin(i), mintBrdT) To MaxInt(mintCwDimMax(i), mintBrdT + mintBrdH)
                        mintBrdFrom(i, j) = DataInt(srd.ReadLine, 0)
                        mintBrdTo(i, j) = DataInt(srd.ReadLine, 0)
                        mintCwFrom(i, j) = DataInt(srd.ReadLine, 0)
                        mintCwTo(i, j) = DataInt(srd.ReadLine, 0)
                    Next j
                Next i
                For i = 0 To 3
                    For j = mintBrdT To mintBrdT + mintBrdH
                        strText = IOTextRestore(srd.ReadLine)
                        ' A null, empty or wrong-length line is cut to the span width (Left of
                        ' Nothing gives an empty string), and the row is filled only as far as the
                        ' text reaches.
                        If String.IsNullOrEmpty(strText) OrElse strText.Length <> mintBrdTo(0, j) - mintBrdFrom(0, j) + 1 Then
                            strText = Left(strText, MaxInt(mintBrdTo(0, j) - mintBrdFrom(0, j) + 1, 0))
                        End If
                        For intPos = 0 To strText.Length - 1
                            mchrCw(i, j, mintBrdFrom(0, j) + intPos) = strText.Chars(intPos)
                        Next intPos
                    Next j
                Next i
                '-----
                CalcSpeakers(vCAbfs, veintTrainType)
                '-----
        End Select

    End Sub

    ''' <summary>
    ''' Writes the settings, geometry and all four planes one value per line; Load reads them back
    ''' in exactly this order, so both must change together.
    ''' </summary>
    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        Dim i As Integer
        Dim x As Integer
        Dim intPos As Integer
        Dim strText As System.Text.StringBuilder

        swr.WriteLine(DataStr(mblnFillField))
        swr.WriteLine(DataStr(mintFieldSizeX))
        swr.WriteLine(DataStr(mintFieldSizeY))
        swr.WriteLine(DataStr(mblnCapitals))
        swr.WriteLine(DataStr(mblnReverse))
        swr.WriteLine(DataStr(mblnStyleSens))
        swr.WriteLine(DataStr(mblnAllowTwins))
        swr.WriteLine(DataStr(mblnCutComma))
        swr.WriteLine(DataStr(msngRatio))
        swr.WriteLine(DataStr(mintPolygons))
        For i = 0 To 3
            swr.WriteLine(DataStr(mblnDirec(i)))
        Next i
        swr.WriteLine(DataStr(mblnStyleSens))
        swr.WriteLine(DataStr(mintCwDum))
        swr.WriteLine(DataStr(mintBrdL))
        swr.WriteLine(DataStr(mintBrdT))
        swr.WriteLine(DataStr(mintBrdW))
        swr.WriteLine(DataStr(mintBrdH))
        For i = 0 To 3
            swr.WriteLine(DataStr(mintCwDim(i)))
            swr.WriteLine(DataStr(mintCwLen(i)))
            swr.WriteLine(DataStr(mintCwDimMin(i)))
            swr.WriteLine(DataStr(mintCwDimMax(i)))
            swr.WriteLine(DataStr(mintCwLenMin(i)))
            swr.WriteLine(DataStr(mintCwLenMax(i)))
            ' Row spans are written for the same row range Load computes from the bounds above.
            For x = MinInt(mintCwDimMin(i), mintBrdT) To MaxInt(mintCwDimMax(i), mintBrdT + mintBrdH)
                swr.WriteLine(DataStr(mintBrdFrom(i, x)))
                swr.WriteLine(DataStr(mintBrdTo(i, x)))
                swr.WriteLine(DataStr(mintCwFrom(i, x)))
                swr.WriteLine(DataStr(mintCwTo(i, x)))
            Next x
        Next i
        For i = 0 To 3
            For x = mintBrdT To mintBrdT + mintBrdH
                ' Each plane row is stored only within plane 0's border span, because by now
                ' planes 1–3 hold per-cell layers in plane-0 coordinates.
                strText = New System.Text.StringBuilder(mintBrdTo(0, x) - mintBrdFrom(0, x) + 1)
                For intPos = mintBrdFrom(0, x) To mintBrdTo(0, x)
                    strText.Append(mchrCw(i, x, intPos))
                Next
                swr.WriteLine(IOText(strText.ToString))
            Next x
        Next i

    End Sub

    ''' <summary>
    ''' Draws the bridges along an entry, either at its current position or at its copied position.
    ''' </summary>
    Friend Sub WriteBridge(ByVal vCAbf As clsCrossAbf, ByVal vblnUseCPos As Boolean)
        'Nur Brücken konstruieren, die auch vorhanden sind!
        '-----
        If vblnUseCPos Then
            WriteBridge(vCAbf.mintCPosX, vCAbf.mintCPosY, vCAbf.mintCdx, vCAbf.mintCdy, vCAbf.mintCLen)
        Else
            WriteBridge(vCAbf.mintPosX, vCAbf.mintPosY, vCAbf.mintDx, vCAbf.mintDy, vCAbf.mintLen)
        End If

    End Sub

    ''' <summary>
    ''' Sets link bits between the consecutive cells of a run of vintBLen letters starting at the
    ''' given cell: each cell left behind gets the bit pointing toward the step, and the next cell
    ''' gets the bit pointing back.
    ''' </summary>
    Friend Sub WriteBridge(ByVal vintBpx As Integer, ByVal vintBpy As Integer, ByVal vintBdx As Integer, ByVal vintBdy As Integer, ByVal vintBLen As Integer)

        Dim intBr1, intBr2 As Integer
        Dim intI As Integer

        ' One bit per neighbor: 1 next column, 16 previous column, 4 next row, 64 previous row, 2
        ' next row and column, 32 previous row and column, 8 next row and previous column, 128
        ' previous row and next column. Each step sets one bit and its opposite.
        Select Case vintBdx
            Case -1
                Select Case vintBdy
                    Case -1
                        intBr1 = &H20 '32 = 0000.0000.0010.0000
                        intBr2 = &H2 '2 = 0000.0000.0000.0010
                    Case 0
                        'Left
                        intBr1 = &H10 '16 = 0000.0000.0001.0000
                        intBr2 = &H1 '1 = 0000.0000.0000.0001
                    Case 1
                        intBr1 = &H8 '8 = 0000.0000.0000.1000
                        intBr2 = &H80 '128 = 0000.0000.1000.0000
                End Select
            Case 0
                Select Case vintBdy
                    Case -1
                        intBr1 = &H40 '64 = 0000.0000.0100.0000
                        intBr2 = &H4 '4 = 0000.0000.0000.0100
                    Case 0
                        intBr1 = 0
                        intBr2 = 0
                    Case 1
                        intBr1 = &H4 '4 = 0000.0000.0000.0100
                        intBr2 = &H40 '64 = 0000.0000.0100.0000
                End Select
            Case 1
                Select Case vintBdy
                    Case -1
                        intBr1 = &H80 '128 = 0000.0000.1000.0000
                        intBr2 = &H8 '8 = 0000.0000.0000.1000
                    Case 0
                        'Right
                        intBr1 = &H1 '1 = 0000.0000.0000.0001
                        intBr2 = &H10 '16 = 0000.0000.0001.0000
                    Case 1
                        intBr1 = &H2 '2 = 0000.0000.0000.0010
                        intBr2 = &H20 '32 = 0000.0000.0010.0000
                End Select
        End Select
        '-----
        For intI = 1 To vintBLen - 1
            ' OR keeps the bridges of crossing words, and vintBLen − 1 links join vintBLen
            ' letters.
            mchrCw(3, vintBpy, vintBpx) = ChrW(AscW(mchrCw(3, vintBpy, vintBpx)) Or intBr1)
            vintBpx = vintBpx + vintBdx
            vintBpy = vintBpy + vintBdy
            mchrCw(3, vintBpy, vintBpx) = ChrW(AscW(mchrCw(3, vintBpy, vintBpx)) Or intBr2)
        Next intI

    End Sub

    ''' <summary>
    ''' Accepts a cell only inside plane 0's rows and within that row's border span.
    ''' </summary>
    Friend Function PositionIsValid(ByVal vintPosX As Integer, ByVal vintPosY As Integer) As Boolean
        If vintPosY < 1 OrElse vintPosY > mintCwDim(0) Then Return False
        If vintPosX < mintBrdFrom(0, vintPosY) OrElse vintPosX > mintBrdTo(0, vintPosY) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Returns 198: the shorter side of plane 0 minus the two frame blocks.
    ''' </summary>
    Friend Shared Function MaxWordLen() As Integer
        Return MinInt(mintCW_X_SIZE, mintCW_Y_SIZE) - 2
    End Function

    Friend ReadOnly Property ContainsEastAsianChars() As Boolean
        Get
            Dim rblnEastAsian As Boolean
            Dim rintPosX As Integer
            Dim rintPosY As Integer
            Dim rchrChar As Char
            '-----
            rblnEastAsian = False
            ' Rows outside the border have empty spans, so the inner loop passes over them.
            For rintPosY = 1 To mintCwDim(0)
                For rintPosX = mintBrdFrom(0, rintPosY) To mintBrdTo(0, rintPosY)
                    rchrChar = mchrCw(0, rintPosY, rintPosX)
                    Select Case rchrChar
                        Case mchrFIELD_EMPTY, mchrFIELD_BLOCK, mchrFIELD_SPACE, mchrFIELD_NULL
                        Case Else 'sonst irgendein Buchstabe
                            If CharIsEastAsian(rchrChar) Then
                                rblnEastAsian = True
                                Exit For
                            End If
                    End Select
                Next rintPosX
                If rblnEastAsian Then Exit For
            Next rintPosY
            Return rblnEastAsian
        End Get
    End Property

    ''' <summary>
    ''' Plane 0 holds the solution: letters, blocks and markers. This default property is what Me(x,
    ''' y) reaches in LoadVT2.
    ''' </summary>
    Default Friend Property FieldSolution(ByVal vintPosX As Integer, ByVal vintPosY As Integer) As Char
        Get
            'Dieser Buchstabe gehört zum System 0 der Kreuzworterstellung
            Return mchrCw(0, vintPosY, vintPosX)
        End Get
        Set(ByVal Value As Char)
            'Dieser Buchstabe gehört zum System 0 der Kreuzworterstellung
            mchrCw(0, vintPosY, vintPosX) = Value
        End Set
    End Property

    ''' <summary>
    ''' Plane 1 holds what the solver sees: SPACE for cells still to fill, or all letters for word
    ''' search.
    ''' </summary>
    Friend Property FieldText(ByVal vintPosX As Integer, ByVal vintPosY As Integer) As Char
        Get
            'Dieser Buchstabe gehört zum System 1 der Kreuzworterstellung
            'In diesem System werden auch die Blöcke übertragen
            Return mchrCw(1, vintPosY, vintPosX)
        End Get
        Set(ByVal Value As Char)
            mchrCw(1, vintPosY, vintPosX) = Value
        End Set
    End Property

    ''' <summary>
    ''' Plane 2 stores the style code as a character, and the style markers read as 0.
    ''' </summary>
    Friend Property FieldStyle(ByVal vintPosX As Integer, ByVal vintPosY As Integer) As Integer
        Get
            'Eigenschaften der Textanzeige
            Select Case mchrCw(2, vintPosY, vintPosX)
                Case mchrSTYLE_EMPTY, mchrSTYLE_BLOCK
                    Return 0 'kein Stil
                Case Else
                    'an dieser Stelle sind alle Stilzahlen möglich
            End Select
            Return AscW(mchrCw(2, vintPosY, vintPosX))
        End Get
        Set(ByVal Value As Integer)
            mchrCw(2, vintPosY, vintPosX) = ChrW(Value)
        End Set
    End Property

    ''' <summary>
    ''' The getter returns only bits 0–7, and the setter keeps every higher bit, including the
    ''' status.
    ''' </summary>
    Friend Property FieldBridges(ByVal vintPosX As Integer, ByVal vintPosY As Integer) As Integer
        Get
            Return (AscW(mchrCw(3, vintPosY, vintPosX)) And mintFIELD_BRIDGES)
        End Get
        Set(ByVal Value As Integer)
            mchrCw(3, vintPosY, vintPosX) = ChrW((AscW(mchrCw(3, vintPosY, vintPosX)) And mintFIELD_NO_BRIDGES) Or Value)
        End Set
    End Property

    Friend Property FieldStatus(ByVal vintPosX As Integer, ByVal vintPosY As Integer) As menuStatus
        Get
            'Eigenschaften der Box
            Select Case AscW(mchrCw(3, vintPosY, vintPosX)) And mintFIELD_STATUS
                ' A status of 0, as set at the end of Calculate, matches no case and returns the
                ' default value, Normal.
                Case mintFIELD_STATUS_NORMAL
                    Return menuStatus.Normal
                Case mintFIELD_STATUS_HIGHLIGHT
                    Return menuStatus.Highlight
                Case mintFIELD_STATUS_CURSOR
                    Return menuStatus.Cursor
            End Select
        End Get
        Set(ByVal Value As menuStatus)
            'Eigenschaften der Box
            Select Case Value
                Case menuStatus.Normal
                    ' Each case clears the status bits first, so switching states never mixes bit
                    ' patterns, and the bridge bits stay.
                    mchrCw(3, vintPosY, vintPosX) = ChrW((AscW(mchrCw(3, vintPosY, vintPosX)) And mintFIELD_NO_STATUS) Or mintFIELD_STATUS_NORMAL)
                Case menuStatus.Highlight
                    mchrCw(3, vintPosY, vintPosX) = ChrW((AscW(mchrCw(3, vintPosY, vintPosX)) And mintFIELD_NO_STATUS) Or mintFIELD_STATUS_HIGHLIGHT)
                Case menuStatus.Cursor
                    mchrCw(3, vintPosY, vintPosX) = ChrW((AscW(mchrCw(3, vintPosY, vintPosX)) And mintFIELD_NO_STATUS) Or mintFIELD_STATUS_CURSOR)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Lets other code compare cell values against the markers.
    ''' </summary>
    Friend Shared ReadOnly Property FieldCharBlock() As Char
        Get
            Return mchrFIELD_BLOCK
        End Get
    End Property

    Friend Shared ReadOnly Property FieldCharEmpty() As Char
        Get
            Return mchrFIELD_EMPTY
        End Get
    End Property

    Friend Shared ReadOnly Property FieldCharSpace() As Char
        Get
            Return mchrFIELD_SPACE
        End Get
    End Property

    ''' <summary>
    ''' Clears bits 0–7 of every cell inside the border and keeps the status.
    ''' </summary>
    Friend Sub ClearBridges()
        Dim intPosX, intPosY As Integer
        '-----
        For intPosY = mintBrdT To mintBrdT + mintBrdH
            For intPosX = mintBrdFrom(0, intPosY) To mintBrdTo(0, intPosY)
                FieldBridges(intPosX, intPosY) = 0
            Next intPosX
        Next intPosY

    End Sub

    ''' <summary>
    ''' Counts the letters inside the border, excluding block, empty and space cells, separately for
    ''' the solution and the display text.
    ''' </summary>
    Friend Sub CountChars(ByRef rintNCharSolution As Integer, ByRef rintNCharText As Integer)
        Dim intPosX As Integer
        Dim intPosY As Integer
        Dim chrFieldText As Char
        '-----
        rintNCharSolution = 0
        rintNCharText = 0
        '-----
        For intPosY = mintBrdT To mintBrdT + mintBrdH
            For intPosX = mintBrdFrom(0, intPosY) To mintBrdTo(0, intPosY)
                chrFieldText = FieldSolution(intPosX, intPosY)
                Select Case chrFieldText
                    Case mchrFIELD_BLOCK
                    Case mchrFIELD_EMPTY
                    Case mchrFIELD_SPACE
                    Case Else
                        rintNCharSolution = rintNCharSolution + 1
                End Select
                chrFieldText = FieldText(intPosX, intPosY)
                Select Case chrFieldText
                    Case mchrFIELD_BLOCK
                    Case mchrFIELD_EMPTY
                    Case mchrFIELD_SPACE
                    Case Else
                        rintNCharText = rintNCharText + 1
                End Select
            Next intPosX
        Next intPosY

    End Sub

    ''' <summary>
    ''' Counts the SPACE cells inside the border, separately for the solution and the display text.
    ''' </summary>
    Friend Sub CountSpaces(ByRef rintNSpaceSolution As Integer, ByRef rintNSpaceText As Integer)
        Dim intPosX As Integer
        Dim intPosY As Integer
        '-----
        rintNSpaceSolution = 0
        rintNSpaceText = 0
        '-----
        For intPosY = mintBrdT To mintBrdT + mintBrdH
            For intPosX = mintBrdFrom(0, intPosY) To mintBrdTo(0, intPosY)
                If FieldSolution(intPosX, intPosY) = mchrFIELD_SPACE Then
                    rintNSpaceSolution = rintNSpaceSolution + 1
                End If
                If FieldText(intPosX, intPosY) = mchrFIELD_SPACE Then
                    rintNSpaceText = rintNSpaceText + 1
                End If
            Next intPosX
        Next intPosY

    End Sub

    ''' <summary>
    ''' Searches the display text row by row for the character, starting after the given cell and
    ''' wrapping from the bottom row to the top. The result is set only when the character is found.
    ''' The search ends on returning to the start cell, which is checked last, or after two wraps.
    ''' </summary>
    Friend Sub FindNextChar(ByVal vchrChar As Char, ByVal vintStartPosX As Integer, ByVal vintStartPosY As Integer, ByRef rintNextPosX As Integer, ByRef rintNextPosY As Integer)
        Dim intPosXTemp As Integer
        Dim intPosYTemp As Integer
        Dim intWraps As Integer
        '-----
        If mblnCapitals Then vchrChar = UCase(vchrChar)
        ' The start is moved inside the border through MinMaxInt before scanning.
        intPosYTemp = MinMaxInt(vintStartPosY, mintBrdT, mintBrdT + mintBrdH)
        intPosXTemp = MinMaxInt(vintStartPosX, mintBrdFrom(0, intPosYTemp), mintBrdTo(0, intPosYTemp))
        intWraps = 0
        Do
            intPosXTemp = intPosXTemp + 1
            If intPosXTemp > mintBrdTo(0, intPosYTemp) Then
                '-----
                intPosYTemp = intPosYTemp + 1
                '-----
                If intPosYTemp > mintBrdT + mintBrdH Then
                    intPosYTemp = mintBrdT
                    intWraps = intWraps + 1
                End If
                intPosXTemp = mintBrdFrom(0, intPosYTemp)
                '-----
            End If
            ' The match is exact, so a lower-case search only hits lower-case text unless
            ' mblnCapitals upper-cased it above.
            If FieldText(intPosXTemp, intPosYTemp) = vchrChar Then
                rintNextPosX = intPosXTemp
                rintNextPosY = intPosYTemp
                Exit Do
            End If
        Loop Until intWraps = 2 Or intPosXTemp = vintStartPosX And intPosYTemp = vintStartPosY

    End Sub

    ''' <summary>
    ''' Top-left cell of the field: the first border row at its first span column.
    ''' </summary>
    Friend Sub PositionTopLeft(ByRef rintPosX As Integer, ByRef rintPosY As Integer)
        rintPosY = mintBrdT
        rintPosX = mintBrdFrom(0, rintPosY)

    End Sub

    ''' <summary>
    ''' Moves one cell in reading order inside the border. It returns True without moving at the end
    ''' of the last row or for an invalid position, and False after a move.
    ''' </summary>
    Friend Function PositionAdvance(ByRef rintPosX As Integer, ByRef rintPosY As Integer) As Boolean
        '-----
        If PositionIsValid(rintPosX, rintPosY) Then
            '-----
            If rintPosX < mintBrdTo(0, rintPosY) Then
                rintPosX = rintPosX + 1
                Return False
                '-----
            ElseIf rintPosY < mintBrdT + mintBrdH Then
                rintPosY = rintPosY + 1
                rintPosX = mintBrdFrom(0, rintPosY)
                Return False
                '-----
            End If
        End If
        Return True
    End Function

    Friend ReadOnly Property SpeakerCount() As Integer
        Get
            Return mintNSpeaker
        End Get
    End Property

    ''' <summary>
    ''' Index is 1-based; an out-of-range index gives Nothing.
    ''' </summary>
    Friend Function Speaker(ByVal vintISpeaker As Integer) As clsCrossFieldSpeaker
        '-----
        If vintISpeaker < 1 Or vintISpeaker > mintNSpeaker Then
            'besser als eine Exception
            Return Nothing
        End If
        '-----
        Return mSpeaker(vintISpeaker)
    End Function

    ''' <summary>
    ''' SpeakerIndex returns -1 when no speaker sits at the cell, so this returns Nothing.
    ''' </summary>
    Friend Function Speaker(ByVal vintPosX As Integer, ByVal vintPosY As Integer) As clsCrossFieldSpeaker
        Return Speaker(SpeakerIndex(vintPosX, vintPosY))
    End Function

    ''' <summary>
    ''' Linear search over the sorted speakers for an exact cell match, returning -1 when none is
    ''' found.
    ''' </summary>
    Friend Function SpeakerIndex(ByVal vintPosX As Integer, ByVal vintPosY As Integer) As Integer
        Dim rintI As Integer
        Dim rintIndex As Integer
        '-----
        rintIndex = -1
        For rintI = 1 To mintNSpeaker
            If mSpeaker(rintI).mintPosX = vintPosX And mSpeaker(rintI).mintPosY = vintPosY Then
                rintIndex = rintI
                Exit For
            End If
        Next rintI
        Return rintIndex
        '-----
    End Function

End Class
