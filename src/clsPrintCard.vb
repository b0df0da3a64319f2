' Prints vocabulary cards in a grid of mintXDiv by mintYDiv cells per sheet, on a front and a
' reverse side, with optional header and footer lines on each card. BeginPrint builds one header
' document per side, each with a one-row header table, a one-row footer table of up to three
' cells, and a dummy body row. For each card, PrintPage has PrintPageCalcHeaders fill those cells,
' prints the document over the card cell, and shrinks the card area by the header and footer
' heights. It then composes, lays out and paints the vocabulary entry through the shared clsVP,
' and finally draws cut lines or corner ticks. Initialize must run before printing and BeginPrint
' before PrintPage; cards that clsVP reports as not fitting are counted and their pages recorded
' for the caller.
Option Explicit On

Imports System.Drawing.Printing
Friend Class clsPrintCard

    ''' <summary>
    ''' Count of cards painted with mVP.mintPrintError = 2 since the last BeginPrint; PrintPage
    ''' increments it and intNSwallowed exposes it.
    ''' </summary>
    Private mintNSwallowed As Int32
    ''' <summary>
    ''' BeginPrint resets it to "*"; PrintPage appends each affected page only once, e.g. swallowing
    ''' two cards on page 3 front still yields "*3a*".
    ''' </summary>
    Private mstrSwallowPage As String   '"*" or "*1a*2b*..."
    ''' <summary>
    ''' Largest card index passed to PrintPageCalcHeaders as vintNumAdd; BeginPrint does not reset
    ''' it, so it holds the maximum over every page printed by this instance.
    ''' </summary>
    Private mintHeaderNumAddMax As Int32
    ''' <summary>
    ''' Style set of the vocabulary file, taken in Initialize and handed to CalcComposeMask for
    ''' every card.
    ''' </summary>
    Private mStys As clsStys
    ''' <summary>
    ''' One layout and paint engine reused for every card: PrintPage sets VEntry, composes, lays out
    ''' and paints, then calls Clear before the next card.
    ''' </summary>
    Private mVP As New clsVP
    ''' <summary>
    ''' Set by CancelPrint and cleared by BeginPrint; PrintPage tests it only after a card has been
    ''' painted, so cancelling takes effect between cards.
    ''' </summary>
    Private mblnCancel As Boolean
    Private mblnDummy As Boolean
    ''' <summary>
    ''' Passed unchanged to every mVP.Paint call; Initialize switches it to print insets once.
    ''' </summary>
    Private mVPLayoutArgs As New clsVPLayoutArgs(genuCT.Irrelevant)

    'parts of document
    Private mUser As clsUser
    ''' <summary>
    ''' Rebuilt by every BeginPrint; PrintPage uses it when vblnFront is True, and HeaderDoc is the
    ''' only place that selects between the two documents.
    ''' </summary>
    Private mDocFront As clsPrintDoc       'front header
    ''' <summary>
    ''' Shares the same clsPrintDocOpt instance as mDocFront, so both sides use the same
    ''' orientation.
    ''' </summary>
    Private mDocReverse As clsPrintDoc     'reverse header


    ''' <summary>
    ''' Stores the file's style set and prepares the shared clsVP for the print-card menu type; no
    ''' page or header state is created here, so BeginPrint is still needed before PrintPage.
    ''' </summary>
    Friend Sub Initialize(ByVal vVF As clsVF, ByVal vOptionsOpt As clsOptionsOpt, _
                                           ByVal vColors As clsColors, _
                                           ByVal vUser As clsUser)
        'to be called when lerndatei is opened (from frmVokabeltrainier)

        mStys = vVF.Stys
        ' Must be set before the first Paint, because every Paint call reuses this same arguments
        ' object.
        mVPLayoutArgs.SetInsetPrint()

        mVP.Initialize(vVF, Nothing, vOptionsOpt, vColors, Nothing, vUser, clsPicStyle.menuType.PrintCard)
    End Sub

    ''' <summary>
    ''' Disposes the shared clsVP; after this, a further PrintPage would compose and paint with a
    ''' disposed engine.
    ''' </summary>
    Friend Sub Dispose()
        mVP.Dispose()
    End Sub
    ''' <summary>
    ''' Only raises the flag; PrintPage notices it after the card it is painting, returns -1 and
    ''' stops that page.
    ''' </summary>
    Friend Sub CancelPrint()
        'set error event argument to cancel printing
        mblnCancel = True
    End Sub

    Friend ReadOnly Property intNSwallowed() As Int32
        Get
            ' Value accumulated since the last BeginPrint, so it is meaningful once printing has
            ' finished.
            intNSwallowed = mintNSwallowed
        End Get
    End Property

    Friend ReadOnly Property strSwallowPage() As String
        Get
            ' Read together with intNSwallowed to tell the user which pages and sides lost cards.
            strSwallowPage = mstrSwallowPage
        End Get
    End Property


    ''' <summary>
    ''' Default property indexed by action and selection: exactly one selected entry picks the
    ''' singular template, any other count, including zero, picks the plural one, e.g. 5 entries
    ''' fill the second placeholder with "5".
    ''' </summary>
    Default Friend ReadOnly Property DocumentName(ByVal vAct As clsAct, ByVal vSelection As clsSelection) As String
        Get
            'to be called from frmPrintMyTask.Begin()

            Dim lintNselected As Int32

            lintNselected = vSelection.Count
            If lintNselected = 1 Then
                DocumentName = Tx(Ty("~1-V+kärtchen (1 V+eintrag)§05420§"), vAct.name(False))
            Else
                DocumentName = Tx(Ty("~1-V+kärtchen (~2 V+einträge)§05421§"), vAct.name(False), CultStr(lintNselected))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Resets the per-run counters and builds mDocFront and mDocReverse, whose cells
    ''' PrintPageCalcHeaders later fills per card and PrintPage positions over each card.
    ''' </summary>
    Friend Sub BeginPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs, ByVal vOpt As clsPrintCardOpt)
        'to be called once from frmPrintMyTask.PrintCancel_BeginPrint()
        'before PrintPage() for each Page
        Dim lintSide As Int32
        Dim lOpt As clsPrintDocOpt
        Dim leintSide As clsPrintCardHeader.menuSide
        Dim lintRow As Int32
        Dim lHeader As clsPrintCardHeader
        Dim lHeaderTable As clsPrintDocTable = Nothing
        Dim lFooterTable As clsPrintDocTable = Nothing
        Dim lHeaderRow As clsPrintDocRow = Nothing
        Dim lFooterRow As clsPrintDocRow = Nothing
        Dim lCell As clsPrintDocCell
        Dim lDoc As clsPrintDoc
        Dim lTable As clsPrintDocTable
        Dim lRow As clsPrintDocRow
        Dim lStyle As clsPrintDocStyle

        'init member variables
        mblnCancel = False
        ' Counters restart for each print run, so intNSwallowed and strSwallowPage describe only
        ' the current run.
        mintNSwallowed = 0
        mstrSwallowPage = "*"

        'create and populate header Docs
        lOpt = New clsPrintDocOpt  'dummy, print-color determines output; width, height of print-area is not used
        ' Preferences are loaded first and then landscape is overwritten, so the header documents
        ' follow the card options' orientation rather than the stored preference.
        lOpt.SetPrefs()
        lOpt.mblnLandscape = vOpt.blnLandscape
        mDocFront = New clsPrintDoc(lOpt)
        mDocReverse = New clsPrintDoc(lOpt)


        'set headers
        For lintSide = 0 To 1
            'random headers not supported by vocabs table (see default values in clsPrintCardOpt)
            leintSide = CType(lintSide, clsPrintCardHeader.menuSide)
            ' A side without any header element gets no tables at all; PrintPage applies the same
            ' IsEmpty test and then skips header printing for that side.
            If vOpt.mHeaders.IsEmpty(leintSide) Then Continue For
            lDoc = Me.HeaderDoc(leintSide)
            ' lHeaderRow and lFooterRow keep their value from the previous side. The HasHeader and
            ' HasFooter checks in the inner loop are what stop cells from being added to the other
            ' side's row.
            If vOpt.mHeaders.HasHeader(leintSide) Then
                ' Created only when this side has header positions in use; otherwise the
                ' document's mHeader stays Nothing, which PrintPageCalcHeaders and PrintPage test
                ' for.
                lHeaderTable = New clsPrintDocTable(lDoc, clsPrintDocTable.menuType.Header, 1)
                lHeaderRow = New clsPrintDocRow(lHeaderTable)
            End If
            If vOpt.mHeaders.HasFooter(leintSide) Then
                lFooterTable = New clsPrintDocTable(lDoc, clsPrintDocTable.menuType.Footer, 1)
                lFooterRow = New clsPrintDocRow(lFooterTable)
            End If
            ' Positions 0 to 5 are visited in order, so each row receives its cells in position
            ' order; PrintPageCalcHeaders later addresses them as cell 0, 1, 2 by the same
            ' position index, so both loops must keep this order.
            For lintRow = 0 To 5
                'enable header line completely before putting in segments
                lHeader = vOpt.mHeaders.Header(leintSide, CType(lintRow, clsPrintCardHeader.menuPosition))
                Select Case CType(lintRow, clsPrintCardHeader.menuPosition)
                    Case clsPrintCardHeader.menuPosition.TopLeft, _
                                    clsPrintCardHeader.menuPosition.TopCentre, _
                                    clsPrintCardHeader.menuPosition.TopRight
                        If Not vOpt.mHeaders.HasHeader(leintSide) Then Continue For
                        lStyle = New clsPrintDocStyle(lHeader.mfntFont)
                        ' Created with empty text; the real text is written per card by
                        ' PrintPageCalcHeaders just before the document is printed.
                        lCell = New clsPrintDocCell(lHeaderRow, "", lStyle, 1)
                    Case clsPrintCardHeader.menuPosition.BottomLeft, _
                                    clsPrintCardHeader.menuPosition.BottomCentre, _
                                    clsPrintCardHeader.menuPosition.BottomRight
                        If Not vOpt.mHeaders.HasFooter(leintSide) Then Continue For
                        lStyle = New clsPrintDocStyle(lHeader.mfntFont)
                        lCell = New clsPrintDocCell(lFooterRow, "", lStyle, 1)
                    Case Else
                        ' An unknown position is reported and skipped, so the settings below are
                        ' never applied to a cell left over from a previous position.
                        UnexpectedCase("")
                        Continue For
                End Select
                lCell.mcolForeColor = lHeader.mcolColor
                ' A header with mintMultiline = 0 is limited to its first line; any other value
                ' lets the cell wrap.
                lCell.mblnOnlyFirstLine = (lHeader.mintMultiline = 0)
                Select Case CType(lintRow, clsPrintCardHeader.menuPosition)
                    Case clsPrintCardHeader.menuPosition.TopLeft, _
                                    clsPrintCardHeader.menuPosition.BottomLeft
                        lCell.meintAlignX = clsTextRendererMultiLine.menuAlignX.Left
                    Case clsPrintCardHeader.menuPosition.TopCentre, _
                                    clsPrintCardHeader.menuPosition.BottomCentre
                        lCell.meintAlignX = clsTextRendererMultiLine.menuAlignX.Centre
                    Case clsPrintCardHeader.menuPosition.TopRight, _
                                    clsPrintCardHeader.menuPosition.BottomRight
                        lCell.meintAlignX = clsTextRendererMultiLine.menuAlignX.Right
                    Case Else
                        UnexpectedCase("")
                End Select
            Next

            'dummy table&row to provide a measure for the non-fixed row-height
            lStyle = New clsPrintDocStyle(NewSecureFont("Arial", 6))
            lTable = New clsPrintDocTable(lDoc, clsPrintDocTable.menuType.Body, 1)
            lRow = New clsPrintDocRow(lTable)
            lCell = New clsPrintDocCell(lRow, " ", lStyle, 1)
        Next

    End Sub

    ''' <summary>
    ''' Cancels when the card options are not initialized; otherwise sets the orientation and lets
    ''' each existing header document adjust the same page settings.
    ''' </summary>
    Friend Sub QueryPageSettings(ByVal sender As Object, ByVal e As Printing.QueryPageSettingsEventArgs, ByVal vOpt As clsPrintCardOpt)
        'to be optionally called once from frmPrintMyTask.BackgroundPrintThread_QueryPageSettings()
        'before PrintPage() first page

        Me.mblnDummy = Me.mblnDummy

        If Not vOpt.mblnInitialized Then
            e.Cancel = True
            Exit Sub
        End If

        e.PageSettings.Landscape = vOpt.blnLandscape


        ' The documents exist only after BeginPrint, so these guards let QueryPageSettings run
        ' before or without it.
        If Not mDocFront Is Nothing Then Me.mDocFront.QueryPageSettings(sender, e)
        If Not mDocReverse Is Nothing Then Me.mDocReverse.QueryPageSettings(sender, e)

    End Sub

    ''' <summary>
    ''' Returns 0 on success or for page 0, -1 when cancelled between cards, and -2 after an
    ''' exception; when the options are not initialized it only sets e.Cancel and returns 0.
    ''' </summary>
    Friend Function PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs, _
                                            ByVal vOpt As clsPrintCardOpt, ByVal vVF As clsVF, _
                                            ByVal vSelection As clsSelection, ByVal vPrinter As clsPrinter, _
                                            ByVal vintIPage As Int32, ByVal vblnFront As Boolean, _
                                            ByVal vblnForPreview As Boolean, ByVal vColors As clsColors, _
                                            ByVal vUser As clsUser, ByVal vAct As clsAct, _
                                            Optional ByVal vProgress As clsProgress = Nothing) As Int32
        'to be called from background-thread

        'objPrintDocument must not be accessed or changed in this function!
        'this function can re-enter if an exception is thrown within this function!

        Dim ge As Graphics
        Dim lDefSize As Int32
        Dim lMinSize As Int32
        Dim lMaxSize As Int32
        Dim lMedSize As Int32
        Dim lEmpty As Int32
        Dim lintIRowPage As Int32
        Dim lintIColPage As Int32
        Dim lintCurrentVocID As Int32
        Dim lRow As DataRow
        Dim lblnFirstPage As Boolean
        Dim lintVColumn As Int32
        Dim lPen As Pen
        Dim lintEffW As Int32
        Dim lintEffH As Int32
        Dim lPageInfo As clsPrintDocPageInfo
        Dim lrctArea As Rectangle
        Dim lsngXDist As Single
        Dim lsngYDist As Single
        Dim lsngXBorder As Single
        Dim lsngYBorder As Single
        Dim lstrPage As String
        Dim leintSide As clsPrintCardHeader.menuSide
        Dim lintVVHCoordInclHeader As Int32
        Dim lintHeaderCount As Int32
        Dim lintFooterCount As Int32
        Dim lintVVHCoordExclHeader As Int32
        Dim lintLineY As Int32
        Dim lDoc As clsPrintDoc
        Dim lPen3 As Pen
        Dim lintColumn As Int32
        Dim lintXCoord As Int32
        Dim lintYCoord As Int32
        Dim lintIVoc As Int32
        Dim lintRowI As Int32
        Dim lintColStart As Int32
        Dim lintColEnd As Int32
        Dim lintRowStart As Int32
        Dim lintRowEnd As Int32
        Dim lintIColumn As Int32
        Dim lintIRow As Int32
        Dim lintHXL As Int32
        Dim lintHYL As Int32
        Dim lintHXLL As Int32
        Dim lintHXLR As Int32
        Dim lintHYLU As Int32
        Dim lintHYLO As Int32
        Dim lintTickX As Int32
        Dim lintTickY As Int32
        Dim lex As Exception
        Dim lintSection As Int16

        If Not vOpt.mblnInitialized Then
            e.Cancel = True
        Else
            ' lPen3 is created before the Try because the Finally block disposes it on every path.
            ge = e.Graphics
            lPen3 = New Pen(Color.DarkGray)
            lPageInfo = New clsPrintDocPageInfo(e)
            ' The card area depends on target and option: a preview shows the whole sheet, so the
            ' printable part is offset by the hard margins; a printer draws from the hard margin,
            ' so the whole sheet needs negative hard-margin offsets.
            If vblnForPreview Then
                If vOpt.mblnOnlyPrintable Then
                    lrctArea = New Rectangle(lPageInfo.mintHardMarginL_px, lPageInfo.mintHardMarginT_px, lPageInfo.mintPrintableWidth_px, lPageInfo.mintPrintableHeight_px)
                    lEmpty = 0
                Else
                    lrctArea = New Rectangle(0, 0, lPageInfo.mintPageWidth_px, lPageInfo.mintPageHeight_px)
                    ' With mblnLeaveBlank on the full page, lEmpty = -1 removes one row from the
                    ' loop below, leaving one strip of the sheet without cards.
                    lEmpty = IIfInt(vOpt.mblnLeaveBlank, -1, 0)
                End If
            ElseIf vOpt.mblnOnlyPrintable Then
                lrctArea = New Rectangle(0, 0, lPageInfo.mintPrintableWidth_px, lPageInfo.mintPrintableHeight_px)
                lEmpty = 0
            Else
                lrctArea = New Rectangle(0 - lPageInfo.mintHardMarginL_px, 0 - lPageInfo.mintHardMarginT_px, lPageInfo.mintPageWidth_px, lPageInfo.mintPageHeight_px)
                lEmpty = IIfInt(vOpt.mblnLeaveBlank, -1, 0)
            End If
            lblnFirstPage = False
            ' Cell size and inner border derive from the area, e.g. width 800 px, mintXDiv 2 and
            ' msngXBorder 5 give 400 px cells, a 20 px border and lintEffW 360.
            lsngXDist = CSng(lrctArea.Width / vOpt.mintXDiv)
            lsngYDist = CSng(lrctArea.Height / vOpt.mintYDiv)
            lsngXBorder = lsngXDist * vOpt.msngXBorder / 100
            lsngYBorder = lsngYDist * vOpt.msngYBorder / 100
            lintEffW = CInt(lsngXDist - 2 * lsngXBorder)
            lintEffH = CInt(lsngYDist - 2 * lsngYBorder)

            Try

                'use this until successful end
                lintSection = 0

                'empty-page?
                If vintIPage = 0 Then
                    ' Page 0 draws nothing, not even grid lines, and returns 0 through the
                    ' unassigned function value.
                    Exit Try
                End If

                'init
                If vblnForPreview Then
                    e.Graphics.Clear(gColors(clsColors.menuType.PreviewBg))
                End If
                lintSection = 1

                'indices q,t
                If vblnFront Then
                    lintIRowPage = vOpt.mintLineIndexFront
                    lintIColPage = vOpt.mintVocIndexFront
                Else
                    lintIRowPage = vOpt.mintLineIndexBack
                    lintIColPage = vOpt.mintVocIndexBack
                End If

                'font-sizes
                lDefSize = gFontSizes.IndexOfSize(vVF.Stys.mSty(0).msngSize)
                lMinSize = gFontSizes.IndexOfSize(vOpt.msngExpMin) - lDefSize
                lMaxSize = gFontSizes.IndexOfSize(vOpt.msngExpMax) - lDefSize
                lMedSize = CInt((lMinSize + lMaxSize) / 2)

                If vblnFront Then
                    leintSide = clsPrintCardHeader.menuSide.Front
                Else
                    leintSide = clsPrintCardHeader.menuSide.Reverse
                End If
                lDoc = Me.HeaderDoc(leintSide)


                '---------------------------------------
                'Draw Vocs
                '---------------------------------------
                lintSection = 2
                ' lintIColPage = 2 skips every card, so only grid lines are drawn on this side.
                If lintIColPage <> 2 Then

                    ' Rows run from 1 to mintYDiv, or to mintYDiv - 1 when lEmpty is -1.
                    For lintRowI = 1 To vOpt.mintYDiv + lEmpty

                        lintVVHCoordInclHeader = lrctArea.Top
                        If Not vOpt.mblnUpsideDown Or vblnFront Then
                            ' Normal order fills rows top-down: page 2 with mintVocsPerPage 8 and
                            ' mintXDiv 2, row 3, gives a base of 8 + 4 = 12, so its columns hold
                            ' cards 13 and 14.
                            lintCurrentVocID = (vintIPage - 1) * vOpt.mintVocsPerPage + (lintRowI - 1) * vOpt.mintXDiv
                            'for each line on a page
                            lintVVHCoordInclHeader += CInt((lintRowI - 1) * lsngYDist + lsngYBorder)
                        Else
                            ' On an upside-down reverse, rows are counted from the bottom:
                            ' mintYDiv 4, lEmpty 0, row 1 gives a base of 6, so the top row holds
                            ' cards 7 and 8; with lEmpty = -1 the y offset uses lintRowI, pushing
                            ' rows down one slot.
                            lintCurrentVocID = (vintIPage - 1) * vOpt.mintVocsPerPage + (vOpt.mintYDiv + lEmpty - lintRowI) * vOpt.mintXDiv
                            'for each line on a page
                            lintVVHCoordInclHeader += CInt((lintRowI - 1 - lEmpty) * lsngYDist + lsngYBorder)
                        End If

                        For lintColumn = 1 To vOpt.mintXDiv
                            'for each column on a page, incl. empties
                            lintSection = 3

                            lintXCoord = lrctArea.Left + CInt((lintColumn - 1) * lsngXDist + lsngXBorder)
                            If vOpt.mblnUpsideDown Or vblnFront Then
                                ' Front sides and upside-down reverses keep left-to-right order;
                                ' other reverses mirror it, e.g. mintXDiv 3 puts base + 3 in
                                ' column 1 and base + 1 in column 3.
                                lintIVoc = lintCurrentVocID + lintColumn
                            Else
                                lintIVoc = lintCurrentVocID + (vOpt.mintXDiv + 1 - lintColumn)
                            End If

                            ' Indices past the selection leave the cell blank, and selection items
                            ' with VocID 0 are skipped without reporting progress.
                            If lintIVoc <= vSelection.Count Then
                                If vSelection.mItem(lintIVoc).mintVocID = 0 Then
                                    'print no empties
                                Else

                                    If Not vProgress Is Nothing Then
                                        ' Progress is the card's slot within the page, e.g. slot 3
                                        ' of 8 reports 37.5.
                                        vProgress.Value = CDbl((lintRowI - 1) * vOpt.mintXDiv + lintColumn) / vOpt.mintVocsPerPage * 100#
                                    End If

                                    lintSection = 4

                                    ' Looked up by the table's primary key; a VocID with no row
                                    ' leaves its cell blank instead of failing.
                                    lRow = vVF.mdtabVoc.Rows.Find(vSelection.mItem(lintIVoc).mintVocID)

                                    If lRow Is Nothing Then Continue For

                                    ' Starts with the full effective card height and top edge; the
                                    ' header block below moves the top down and shrinks the
                                    ' height.
                                    lintVVHCoordExclHeader = lintEffH
                                    lintYCoord = lintVVHCoordInclHeader

                                    'calc and print headers
                                    If gAccess.PrintCard_Headers Then
                                        If Not vOpt.mHeaders.IsEmpty(leintSide) Then
                                            'calculate headers
                                            PrintPageCalcHeaders(lRow, vOpt, vVF, vAct, vUser, lintIVoc, leintSide)

                                            'store max. numAdd in object variable
                                            mintHeaderNumAddMax = MaxInt(mintHeaderNumAddMax, lintIVoc)

                                            'print header doc
                                            lDoc.msngBorderL_cm = lPageInfo.CmOfPixX(lPageInfo.mintHardMarginL_px + lintXCoord)
                                            lDoc.msngBorderT_cm = lPageInfo.CmOfPixY(lPageInfo.mintHardMarginT_px + lintVVHCoordInclHeader)
                                            lDoc.msngBorderR_cm = lPageInfo.CmOfPixX(lPageInfo.mintPageWidth_px - (lPageInfo.mintHardMarginL_px + lintXCoord + lintEffW))
                                            lDoc.msngBorderB_cm = lPageInfo.CmOfPixY(lPageInfo.mintPageHeight_px - (lPageInfo.mintHardMarginT_px + lintVVHCoordInclHeader + lintEffH))
                                            ' BeginPrint and a one-page PrintPage run for every
                                            ' card, with the text just calculated, and the header
                                            ' and footer heights read below come from that run.
                                            lDoc.BeginPrint(Nothing, Nothing)
                                            lDoc.PrintPage(sender, e, 1, clsPrintDoc.menuTask.Print, Nothing, Nothing, Nothing, Nothing, Nothing, lPageInfo)

                                            'reduce card height to make room for header/footer
                                            lintHeaderCount = 0
                                            lintFooterCount = 0
                                            If lDoc.mHeader Is Nothing Then
                                            Else
                                                If lDoc.mHeader.mintHeightSum_px > 0 Then
                                                    ' The header block adds the configured gap below the
                                                    ' header, e.g. a 40 px header with a 20 px gap
                                                    ' reserves 60 px, and the optional line sits 10 px
                                                    ' into the gap.
                                                    lintHeaderCount = lDoc.mHeader.mintHeightSum_px + lPageInfo.PixOfCmY(vOpt.mHeaders.msngDist_cm)
                                                    lintLineY = lintVVHCoordInclHeader + lDoc.mHeader.mintHeightSum_px + lPageInfo.PixOfCmY(vOpt.mHeaders.msngDist_cm) \ 2
                                                    If vOpt.mHeaders.mblnLine Then
                                                        lPageInfo.DrawLine(e.Graphics, lPen3, lintXCoord, lintLineY, lintXCoord + lintEffW, lintLineY)
                                                    End If
                                                End If
                                            End If
                                            If lDoc.mFooter Is Nothing Then
                                            Else
                                                If lDoc.mFooter.mintHeightSum_px > 0 Then
                                                    lintFooterCount = lDoc.mFooter.mintHeightSum_px + lPageInfo.PixOfCmY(vOpt.mHeaders.msngDist_cm)
                                                    ' Mirrors the header case: the footer line sits half
                                                    ' a gap above the footer text, measured up from the
                                                    ' card's bottom edge.
                                                    lintLineY = lintVVHCoordInclHeader + lintEffH - (lDoc.mFooter.mintHeightSum_px + lPageInfo.PixOfCmY(vOpt.mHeaders.msngDist_cm) \ 2)
                                                    If vOpt.mHeaders.mblnLine Then
                                                        lPageInfo.DrawLine(e.Graphics, lPen3, lintXCoord, lintLineY, lintXCoord + lintEffW, lintLineY)
                                                    End If
                                                End If
                                            End If
                                            ' The card's text starts below the header block and
                                            ' loses both header and footer heights, so Layout
                                            ' below gets only the remaining space.
                                            lintYCoord = lintYCoord + lintHeaderCount
                                            lintVVHCoordExclHeader = lintVVHCoordExclHeader - (lintHeaderCount + lintFooterCount)
                                        End If
                                    End If

                                    'set VEntry for Container
                                    lintVColumn = IIfInt(lintIColPage = 0, 1, 2)
                                    ' A fresh entry per card replaces the previous one, which
                                    ' Clear removed after the last Paint.
                                    mVP.VEntry = New clsVEntry(lintVColumn, vVF.VEntry(lintVColumn, lRow), True, True, True, True, vVF, -1, False, "")

                                    'create fill-ins
                                    mVP.CreateNewFillIns()

                                    'bring to standard-modus
                                    mVP.Compose(genuCT.QU, vOpt.mOutSimple(lintVColumn - 1).CalcComposeMask(CShort(lintVColumn), mVP.PicStyleEmbedded, mStys), clsVP.menuGapWizard.CreateFillIns, 0, clsAbf.menuCont.Translation, False)

                                    'create everything
                                    mVP.Layout(genuCT.QU, _
                                            lintEffW, _
                                            lintVVHCoordExclHeader, _
                                            CShort(vOpt.mintXAlign), CShort(vOpt.mintYAlign), _
                                            lMedSize, lMinSize, lMaxSize, Not lblnFirstPage, _
                                            vVF.Stys(clsStys.menuParaFactType.PrintCard), _
                                            False, False, vColors, lPageInfo.DpiFacX, lPageInfo.DpiFacY)


                                    'print txt
                                    mVP.Paint(genuCT.QU, True, ge, Nothing, lintXCoord, lintYCoord, mVPLayoutArgs, clsVPPaintArgs.menuOutOfCanvasAction.PrintIfClipable, lintEffW, lintVVHCoordExclHeader, True, "", "", vOpt.mOutSimple(lintVColumn - 1).GapContEmpty, False, False, True, 1, clsColors.PrintColorWhite, Nothing, -1, Nothing, 0, lPageInfo.DpiFacX, lPageInfo.DpiFacY, Nothing)


                                    ' Error 2 from Paint counts the card as swallowed; the page
                                    ' key is the page number followed by "a" for front or "b" for
                                    ' reverse.
                                    If mVP.mintPrintError = 2 Then
                                        mintNSwallowed += 1
                                        lstrPage = DataStr(vintIPage)
                                        lstrPage &= IIfStr(vblnFront, "a", "b")
                                        ' Searching with both delimiters avoids false matches,
                                        ' e.g. "*11a*" contains "1a*" but not "*1a*", so page 1a
                                        ' is still added.
                                        If InStr(mstrSwallowPage, "*" & lstrPage & "*") = 0 Then
                                            'add page to the list of swallowed pages
                                            mstrSwallowPage &= lstrPage & "*"
                                        End If
                                    End If
                                    ' Clears the shared engine so the next card starts empty, even
                                    ' after an error 2.
                                    mVP.Clear()

                                    ' Checked only here, after a card is painted and cleared, so
                                    ' cancellation never leaves a card half-built in mVP.
                                    If mblnCancel Then
                                        lRow = Nothing
                                        PrintPage = -1
                                        Exit Try
                                    End If
                                End If
                            End If
                        Next lintColumn
                    Next lintRowI

                    lPen3.Dispose()
                End If


                '---------------------------------------
                'Draw grid-lines
                '---------------------------------------
                lPen = New Pen(clsColors.PrintColorBlack)
                ' The pen width shrinks as resolution grows, e.g. a 100 dpi surface gives width 1.
                lPen.Width = 100 / e.Graphics.DpiX
                lintSection = 6
                ' Values 0 to 2 draw full cell lines in the matching dash style; value 4 draws
                ' corner ticks instead; any other value draws no grid.
                If lintIRowPage < 3 Then
                    Select Case lintIRowPage
                        Case 0 : lPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                        Case 1 : lPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                        Case 2 : lPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                    End Select

                    ' The outer frame is drawn only when the area is the printable region, one
                    ' pixel smaller so its right and bottom edges stay inside.
                    If vOpt.mblnOnlyPrintable Then
                        lPageInfo.DrawRectangle(ge, lPen, lrctArea.Left, lrctArea.Top, lrctArea.Width - Pix(1), lrctArea.Height - Pix(1))
                    End If
                    If vOpt.mintXDiv > 1 Then
                        'vertical lines
                        For lintIColumn = 1 To vOpt.mintXDiv - 1
                            ' Inner lines lie at each multiple of the cell width, e.g. mintXDiv 3
                            ' over 900 px draws them at x 300 and 600.
                            lintHXL = lrctArea.Left + CInt(lintIColumn * lsngXDist)
                            lPageInfo.DrawLine(ge, lPen, lintHXL, lrctArea.Top, lintHXL, lrctArea.Bottom)
                        Next
                    End If
                    If vOpt.mintYDiv > 1 Then
                        'horizontal lines
                        For lintIRow = 1 To vOpt.mintYDiv - 1
                            lintHYL = lrctArea.Top + CInt(lintIRow * lsngYDist)
                            lPageInfo.DrawLine(ge, lPen, lrctArea.Left, lintHYL, lrctArea.Right, lintHYL)
                        Next
                    End If
                ElseIf lintIRowPage = 4 Then
                    lPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

                    ' Outer edges get ticks only in printable-area mode; on the full page the
                    ' loops cover inner intersections only, from index 1 to mintXDiv - 1.
                    lintColStart = IIfInt(vOpt.mblnOnlyPrintable, 0, 1)
                    lintRowStart = IIfInt(vOpt.mblnOnlyPrintable, 0, 1)

                    lintColEnd = IIfInt(vOpt.mblnOnlyPrintable, vOpt.mintXDiv, vOpt.mintXDiv - 1)
                    lintRowEnd = IIfInt(vOpt.mblnOnlyPrintable, vOpt.mintYDiv, vOpt.mintYDiv - 1)

                    ' Each tick arm is 0.25 cm long, converted separately for x and y resolution.
                    lintTickX = lPageInfo.PixOfCmX(0.25)
                    lintTickY = lPageInfo.PixOfCmY(0.25)

                    For lintIColumn = lintColStart To lintColEnd
                        ' Edge ticks point only inward, e.g. column 0 draws from the left edge to
                        ' the right by lintTickX, while inner columns extend lintTickX to both
                        ' sides.
                        If lintIColumn = 0 Then
                            lintHXL = lrctArea.Left
                            lintHXLL = lintHXL
                            lintHXLR = lintHXL + lintTickX
                        ElseIf lintIColumn = vOpt.mintXDiv Then
                            lintHXL = lrctArea.Right - Pix(1)
                            lintHXLL = lintHXL - lintTickX
                            lintHXLR = lintHXL
                        Else
                            lintHXL = lrctArea.Left + CInt(lintIColumn * lsngXDist)
                            lintHXLL = lintHXL - lintTickX
                            lintHXLR = lintHXL + lintTickX
                        End If

                        For lintIRow = lintRowStart To lintRowEnd
                            If lintIRow = 0 Then
                                lintHYL = lrctArea.Top
                                lintHYLU = lintHYL
                                lintHYLO = lintHYL + lintTickY
                            ElseIf lintIRow = vOpt.mintYDiv Then
                                lintHYL = lrctArea.Bottom - Pix(1)
                                lintHYLU = lintHYL - lintTickY
                                lintHYLO = lintHYL
                            Else
                                lintHYL = lrctArea.Top + CInt(lintIRow * lsngYDist)
                                lintHYLU = lintHYL - lintTickY
                                lintHYLO = lintHYL + lintTickY
                            End If

                            ' One horizontal and one vertical stroke form the tick cross at each
                            ' intersection.
                            lPageInfo.DrawLine(ge, lPen, lintHXLL, lintHYL, lintHXLR, lintHYL)
                            lPageInfo.DrawLine(ge, lPen, lintHXL, lintHYLU, lintHXL, lintHYLO)
                        Next
                    Next

                End If
                lPen.Dispose()

                lintSection = 7
                ' Reports completion even when no card was found on the page.
                If Not vProgress Is Nothing Then
                    vProgress.Value = 100
                End If

                lRow = Nothing

                'terminated without failure
                PrintPage = 0

            Catch lex
                ' The section number in the message shows which stage failed: setup, cards,
                ' single-card work or grid lines.
                ErrorMsg(1, lex, "", Tx(Ty("Fehler{{error}} beim Drucken (Abschnitt ~1)§05422§"), CultStr(lintSection)))
                lRow = Nothing
                ' -2 lets the caller tell an exception apart from a cancel (-1).
                PrintPage = -2
            Finally
                ' Runs on every exit from the Try, including page 0 and cancellation, so lPen3 is
                ' disposed on each path.
                lPen3.Dispose()
            End Try
        End If

    End Function

    ''' <summary>
    ''' Fills the text of every header and footer cell of one side's document for one card;
    ''' vintNumAdd is the card's index in the selection and is passed to each element.
    ''' </summary>
    Private Sub PrintPageCalcHeaders(ByVal vdrow As DataRow, _
                                                ByVal vOpt As clsPrintCardOpt, _
                                                ByVal vVF As clsVF, _
                                                ByVal vAct As clsAct, _
                                                ByVal vUser As clsUser, _
                                                ByVal vintNumAdd As Int32, _
                                                ByVal veintSide As clsPrintCardHeader.menuSide)
        'to be called for every print-page
        '-parts of VocCard as Header/Footer. Caller must reserve space for the headers
        '-for every page, all vocabs share the same header-lines in the grid

        Dim lblnNeedTraining As Boolean
        Dim lblnNeedTuting As Boolean
        Dim litemTRes As clsTrainResult = Nothing   'Voc-result
        Dim litemTutRes As clsTutResult = Nothing   'Tut-result
        Dim lintRow As Int32
        Dim leintPosition As clsPrintCardHeader.menuPosition
        Dim lhdrHeader As clsPrintCardHeader
        Dim lintRow2 As Int32
        Dim lDoc As clsPrintDoc
        Dim leintPosition2 As clsPrintCardHeader.menuPosition
        Dim lCell As clsPrintDocCell
        Dim lRow As clsPrintDocRow
        Dim lstrHText As System.Text.StringBuilder

        ' The first pass only checks whether any element needs training or tutoring results, so
        ' these lookups happen only when used.
        For lintRow = 0 To 5
            leintPosition = CType(lintRow, clsPrintCardHeader.menuPosition)
            lhdrHeader = vOpt.mHeaders.Header(veintSide, leintPosition)
            For lintRow2 = 0 To lhdrHeader.mintNElement - 1
                If lhdrHeader.mElement(lintRow2).UsesTrainResults Then lblnNeedTraining = True
                If lhdrHeader.mElement(lintRow2).UsesTutResults Then lblnNeedTuting = True
            Next
        Next

        ' The training result is found by the row's hash and stays Nothing when it is not needed,
        ' the user has no results, or there is no match.
        If lblnNeedTraining And Not vUser.mTrainResults Is Nothing Then litemTRes = vUser.mTrainResults.ItemOfHash(clsVF.Hash(vdrow), False)

        ' The tutoring result is found by VocID from the action, and under the same conditions it
        ' stays Nothing.
        If lblnNeedTuting And Not vAct.mTutResults Is Nothing Then litemTutRes = vAct.mTutResults.ItemOfVocID(clsVF.VocID(vdrow), False)


        'calculate header elements and  put into doc
        For lintRow = 0 To 5
            leintPosition2 = CType(lintRow, clsPrintCardHeader.menuPosition)
            lhdrHeader = vOpt.mHeaders.Header(veintSide, leintPosition2)
            lDoc = Me.HeaderDoc(veintSide)

            Select Case lintRow
                Case 0, 1, 2
                    ' The header table exists only if BeginPrint found header positions for this
                    ' side, so these positions are skipped otherwise; footers work the same way.
                    If lDoc.mHeader Is Nothing Then Continue For
                    lRow = lDoc.mHeader.mRow(0)
                Case 3, 4, 5
                    If lDoc.mFooter Is Nothing Then Continue For
                    lRow = lDoc.mFooter.mRow(0)
                Case Else
                    UnexpectedCase("")
                    Continue For
            End Select

            Select Case lintRow
                Case 0, 3
                    ' Positions 0 to 2 and 3 to 5 map to cells 0, 1 and 2, matching the creation
                    ' order in BeginPrint.
                    lCell = lRow.mCell(0)
                Case 1, 4
                    lCell = lRow.mCell(1)
                Case 2, 5
                    lCell = lRow.mCell(2)
                Case Else
                    UnexpectedCase("")
                    Continue For
            End Select

            ' Empty positions are blanked explicitly, because the cell would otherwise keep the
            ' previous card's text.
            If lhdrHeader.IsEmpty Then lCell.mstrText = "" : Continue For

            lstrHText = New System.Text.StringBuilder
            For lintRow2 = 0 To lhdrHeader.mintNElement - 1
                ' The cell text is the concatenation of all element values for this card, in
                ' element order.
                lstrHText.Append(lhdrHeader.mElement(lintRow2).Value(vdrow, vAct, vVF, litemTRes, litemTutRes, vintNumAdd))
            Next
            lCell.mstrText = lstrHText.ToString()
        Next

    End Sub

    ''' <summary>
    ''' Only checks that the options were initialized; the counters and header documents stay
    ''' available to the caller after printing.
    ''' </summary>
    Friend Sub EndPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs, ByVal vOpt As clsPrintCardOpt)
        'to be called once from frmPrintMyTask.PrintCancel_EndPrint()
        'after PrintPage() for the last Page

        Me.mblnDummy = Me.mblnDummy

        If Not vOpt.mblnInitialized Then
            e.Cancel = True
            Exit Sub
        End If

    End Sub


    'definitions/initializations before each print
    '------------------------------------------------------------------
    Friend ReadOnly Property HeaderNumAdd() As Int32
        'to be called after BeginPrint
        Get
            ' Holds the highest card index seen by PrintPage since this instance was created, not
            ' just in the current run.
            HeaderNumAdd = mintHeaderNumAddMax
        End Get
    End Property

    ''' <summary>
    ''' Maps a side to its header document; both are Nothing until BeginPrint has run, and an
    ''' unknown side is reported and yields Nothing.
    ''' </summary>
    Private Function HeaderDoc(ByVal veintSide As clsPrintCardHeader.menuSide) As clsPrintDoc
        Select Case veintSide
            Case clsPrintCardHeader.menuSide.Front
                Return mDocFront
            Case clsPrintCardHeader.menuSide.Reverse
                Return mDocReverse
            Case Else
                UnexpectedCase("")
                Return Nothing
        End Select
    End Function

End Class
