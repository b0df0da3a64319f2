''' <summary>
''' Prints the clue list of a crossword or word search through the PrintDocument events, and draws a
''' schematic preview of that page layout. BeginPrint builds the clue order: CalcQuestSort groups
''' crossword clues by direction and sorts them by start number, and CalcSearchSort picks
''' word-search clues and sorts them by question text. It then resets the position fields. Each
''' PrintPage call continues from those fields, fills the columns of one page and sets HasMorePages,
''' and EndPrint warns about entries that printed incompletely. One shared clsVP composes, lays out
''' and paints every entry and is cleared after each paint, so Initialize must run before printing.
''' PaintDraft is shared and independent, drawing placeholder blocks in place of text.
''' </summary>
Friend Class clsPrintCrossQuestions
	
    ''' <summary>
    ''' Gap between the number list and the text list of a clue row, and the padding added after
    ''' each list offset. It is converted to device pixels through CinOfCm and the DPI factor.
    ''' </summary>
    Friend Const msngELEM_GAP_WIDTH_cm As Single = 0.5
    ''' <summary>
    ''' Gap between page columns. PrintPage and PaintDraft draw the optional separator line at half
    ''' this gap to the left of each column after the first.
    ''' </summary>
    Friend Const msngCOL_GAP_WIDTH_cm As Single = 0.8
	
    ''' <summary>
    ''' Cleared in BeginPrint and at the start of each PrintPage. PrintPage checks it after every
    ''' column and cancels the job when it is set; nothing in this class sets it to True.
    ''' </summary>
    Friend mblnCancel As Boolean
	
    Private mVP As New clsVP
    Private mTextRenderer As clsTextRenderer
    Private mVPLayoutArgs As New clsVPLayoutArgs(genuCT.Irrelevant)
    ''' <summary>
    ''' Number of crossword clues per direction 0..3, filled by CalcQuestSort and used by PrintPage
    ''' to decide when a direction is exhausted.
    ''' </summary>
    Private mintNQuestSort(3) As Integer
    ''' <summary>
    ''' Per direction, positions 1..count hold the clue index u in mintQuestSort and its start
    ''' number in mintQuestSortNum, ascending by number. Position 0 is unused, and the second
    ''' dimension grows on demand.
    ''' </summary>
    Private mintQuestSort(3, 10) As Integer, mintQuestSortNum(3, 10) As Integer
    ''' <summary>
    ''' Positions 1..mintNSearchSort hold clue indices in question-text order. The array grows to
    ''' vAbfs.Count + 10 when needed and never shrinks.
    ''' </summary>
    Private mintSearchSort(10) As Integer, mintNSearchSort As Integer
    ''' <summary>
    ''' Page count, and the running count of clues printed. For a word search that count is also the
    ''' position read from mintSearchSort. These survive between PrintPage calls so that each page
    ''' continues where the last one stopped.
    ''' </summary>
    Private mintIPage As Integer, mintIVoc As Integer, mintPrintVocs As Integer
    ''' <summary>
    ''' Current direction (4 means all directions are done), position within it, and the direction
    ''' whose title bar was last printed. The value -1 forces a title for the first direction.
    ''' </summary>
    Private mintIQuestSort As Integer, mintJQuestSort As Integer, mintIQSPrinted As Integer
    ''' <summary>
    ''' Incremented once per column in which any paint reported mintPrintError 2, then reported by
    ''' EndPrint.
    ''' </summary>
    Private mintNSwallowed As Integer
	
	
	Private mblnDummy As Boolean
	
    Friend Sub New()
        MyBase.New()

        mVP = New clsVP

    End Sub
	
	
    ''' <summary>
    ''' Must run before BeginPrint and PrintPage, because both rely on mVP being bound to the file,
    ''' options, colors and user with the print-cross picture style.
    ''' </summary>
    Friend Sub Initialize(ByVal vVF As clsVF, ByVal vOptionsOpt As clsOptionsOpt, ByVal vColors As clsColors, ByVal vUser As clsUser)
		
        mVPLayoutArgs.SetInsetPrint()
        mVP.Initialize(vVF, Nothing, vOptionsOpt, vColors, Nothing, vUser, clsPicStyle.menuType.PrintCross)
		
    End Sub
	
	
    ''' <summary>
    ''' Releases the shared clsVP. The instance is not usable for printing afterwards.
    ''' </summary>
    Friend Sub Dispose()

        mVP.Dispose()

    End Sub
	
	
    ''' <summary>
    ''' Default property producing the print job title from the act, the puzzle type and the number
    ''' of clues still to be entered.
    ''' </summary>
    Default Friend ReadOnly Property DocumentName(ByVal vAct As clsAct, ByVal veintTrainType As genuTT, ByVal vCAbfs As clsCrossAbfs, ByVal vAbfs As clsAbfs) As String
        Get
            Dim intNVoc As Integer
            Dim strLearn As String

            ' Only clues after the mintToEnter already entered ones are counted. Example: 40 clues
            ' with 12 entered gives 28, which selects the plural text.
            intNVoc = vAbfs.Count - vCAbfs.mintToEnter

            If veintTrainType = genuTT.Cross Then
                strLearn = Ty("Kreuzworträtsel§05428§")
            Else 'genuTT.Search
                strLearn = Ty("Suchrätsel§05429§")
            End If

            ' Exactly one remaining clue uses the singular wording; every other count, including
            ' zero, uses the plural form.
            If intNVoc = 1 Then
                Return Tx(Ty("~1-~2-Fragen (1 V+eintrag)§05430§"), vAct(False), strLearn)
            Else
                Return Tx(Ty("~1-~2-Fragen (~3 V+einträge)§05431§"), vAct(False), strLearn, CultStr(intNVoc))
            End If

        End Get
    End Property
	
	
    ''' <summary>
    ''' Runs once per print job, before the first PrintPage. It builds the clue order for the puzzle
    ''' type, then rewinds all position counters.
    ''' </summary>
    Friend Sub BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs, ByVal vOpt As clsPrintCrossOpt, ByVal vUnitOpt As clsUnitOpt, ByVal vField As clsCrossField, ByVal vCAbfs As clsCrossAbfs, ByVal vAbfs As clsAbfs)
		
        mblnCancel = False

        If vUnitOpt.meintTrainType = genuTT.Search Then

            Call CalcSearchSort(vOpt, vCAbfs, vAbfs)

            ' With nothing left to search, a message is shown and the job is cancelled; the
            ' counters below are not reset.
            If mintNSearchSort = 0 Then
                MsgBoxWithProgramTitle(Ty("Es werden keine Begriffe mehr gesucht!§05432§"), MsgBoxStyle.OkOnly)
                e.Cancel = True
                Exit Sub
            End If
        Else
            ' The crossword order depends on the current field, so it is rebuilt on every job
            ' rather than kept from an earlier run.
            Call CalcQuestSort(vField, vCAbfs, vAbfs)   'calc sort criteria for all current vocs; ret: mintNQuestSort(), mintQuestSort()

        End If

        ' Rewinding here lets the same object print or preview repeatedly. Without it, PrintPage
        ' would continue from where the previous job ended.
        mintIPage = 0
        mintIVoc = 0        'voc. index
        mintPrintVocs = 0
        mintIQuestSort = 0
        mintJQuestSort = 0
        ' Set to -1 because it matches no direction, so the first page starts with the title bar
        ' of the first non-empty direction.
        mintIQSPrinted = -1
        mintNSwallowed = 0
		
    End Sub
	
	
    Friend Sub QueryPageSettings(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs, ByVal vOpt As clsPrintCrossOpt)

        'needed to init pagesettings of walk-in. printdoc
        'mblnDummy seems to have no effect, but else QueryPageSettings is wrong in preview
        mblnDummy = mblnDummy

        ' Options that were never initialized cancel the page query, which matches the early exits
        ' in PrintPage and EndPrint.
        If Not (vOpt.mblnInitialized) Then
            e.Cancel = True
            Exit Sub
        End If

        e.PageSettings.Landscape = vOpt.mblnLandscape

    End Sub
	
	''' <summary>
	''' Prints one page. Page metrics are converted to device pixels, list offsets inside a column
	''' are computed, and each column is filled top to bottom with title bars and clue rows until
	''' the space or the clues run out. Progress survives in the fields, so a clue that does not fit
	''' is rolled back and retried in the next column or page.
	''' </summary>
	Friend Sub PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal vOpt As clsPrintCrossOpt, ByVal vUnitOpt As clsUnitOpt, ByVal vOptionsOpt As clsOptionsOpt, ByVal vVF As clsVF, ByVal vField As clsCrossField, ByVal vCAbfs As clsCrossAbfs, ByVal vAbfs As clsAbfs, ByVal vPrinter As clsPrinter, ByVal vblnForPreview As Boolean, ByVal lblPagesVocsPrinted As System.Windows.Forms.Label, ByVal vProgress As clsProgress, ByVal vColors As clsColors)
		
		Dim blnExpand As Boolean
		Dim intCol As Integer
        Dim blnSingleLanguage As Boolean
        Dim intDx_px(2) As Integer, intWidth_px(2) As Integer, intCT(2) As Short
        Dim sngNCol As Single, intNList As Integer, intWidth As Integer, intHeight As Integer
        Dim intBorderLeft_px As Integer
        Dim intRowHeight_px As Integer, intList As Integer, intHeightMax As Integer, intPart As Integer
        Dim intTopRaw_px As Integer, intBottomRaw_px As Integer, intLeftRaw_px As Integer, intRightRaw_px As Integer, intXSub_px As Integer, intYSub_px As Integer
        Dim sngGapWidth As Single, sngColWidth As Single, intElemGapWidth As Integer, intColLeft_px As Integer, intColRight_px As Integer
        Dim intFontsizeShiftToMin As Integer
        Dim blnLastList As Boolean, strText As String
        Dim strLine As String, strDashes As String
        Dim sngDPI_X As Single, sngDPI_Y As Single, sngWidthPaper_cm As Single, sngHeightPaper_cm As Single

        Try
            Dim mVPComposeFormat As New clsVPComposeFormat

            If Not (vOpt.mblnInitialized) Then
                e.Cancel = True
                Exit Sub
            End If

            mblnCancel = False
            ' DpiX/100 is the factor that turns PageBounds values (hundredths of an inch) and
            ' CinOfCm results into device pixels.
            sngDPI_X = e.Graphics.DpiX / 100
            sngDPI_Y = e.Graphics.DpiY / 100

            ' Two separate PrintableArea calls fetch width and height. Landscape swaps them below
            ' so that they match the rotated PageBounds.
            sngWidthPaper_cm = vPrinter.PrintableArea(e.PageSettings).Width
            sngHeightPaper_cm = vPrinter.PrintableArea(e.PageSettings).Height
			
			'If printing landscape then swap coords
            If e.PageSettings.Landscape Then
                Call SwapSng(sngWidthPaper_cm, sngHeightPaper_cm)
            End If


            ' A new renderer per page keeps text measurement at the DPI of the current Graphics,
            ' which differs between preview and printer.
            mTextRenderer = New clsTextRenderer(sngDPI_X, sngDPI_Y)

            sngNCol = vOpt.mintCols

            ' Example: a PageBounds width of 827 at 600 dpi (factor 6) gives 4962 px.
            intWidth = e.PageBounds.Width * sngDPI_X
            intHeight = e.PageBounds.Height * sngDPI_Y

            ' These offsets are subtracted from all four raw borders, shifting the layout into the
            ' device's coordinate origin.
            intXSub_px = vPrinter.XSub_px(False, False, e.PageBounds.Width, sngWidthPaper_cm, sngDPI_X)
            intYSub_px = vPrinter.YSub_px(False, False, e.PageBounds.Height, sngHeightPaper_cm, sngDPI_Y)

            'all units in px but margins. In case of printing left margin gets negative
            intLeftRaw_px = CInt(CinOfCm(vOpt.msngBrdLeft_cm) * sngDPI_X) - 1 - intXSub_px
            intRightRaw_px = intWidth - CInt(CinOfCm(vOpt.msngBrdRight_cm) * sngDPI_X) - 1 - intXSub_px
            intTopRaw_px = CInt(CinOfCm(vOpt.msngBrdTop_cm) * sngDPI_Y) - 1 - intYSub_px
            intBottomRaw_px = intHeight - CInt(CinOfCm(vOpt.msngBrdBottom_cm) * sngDPI_Y) - 1 - intYSub_px


            sngGapWidth = CinOfCm(msngCOL_GAP_WIDTH_cm) * sngDPI_X
            ' Usable width minus the gaps between columns, shared equally. Example: 4000 px, 3
            ' columns and a 190 px gap give (4000 - 380) / 3 = 1206.67 px per column.
            sngColWidth = ((intRightRaw_px - intLeftRaw_px) - (sngNCol - 1) * sngGapWidth) / sngNCol

            intElemGapWidth = CinOfCm(msngELEM_GAP_WIDTH_cm) * sngDPI_X


            ' A word search has one list spanning the whole column. A crossword has two lists: the
            ' start number in list 0 and the clue text in list 1. intDx_px holds each list's x
            ' offset plus a sentinel at index intNList.
            If vUnitOpt.meintTrainType = genuTT.Search Then
                intNList = 1

                intDx_px(0) = 0
                intCT(0) = 0

                intDx_px(intNList) = CInt(sngColWidth) + intElemGapWidth
            Else
                intNList = 2

                intDx_px(0) = 0
                intCT(0) = 1

                mTextRenderer.Font = PrintPageTextFont(vVF, 0, gFontSizes.IndexOfSize(vOpt.msngFontSize), True)

                ' The number list is sized from the rendered width of SpeakerCount plus 10 %,
                ' taken as the widest number that can appear.
                intDx_px(1) = CInt(mTextRenderer.Width(CultStr(vField.SpeakerCount)) * 1.1) + intElemGapWidth
                intCT(1) = 0
                ' Keeps a lower bound on the number list: if it is narrower than
                ' CinOfCm(msngELEM_GAP_WIDTH_cm), it is widened to that value.
                If intDx_px(1) - intElemGapWidth < CinOfCm(msngELEM_GAP_WIDTH_cm) Then
                    intDx_px(1) = CInt(CinOfCm(msngELEM_GAP_WIDTH_cm)) + intElemGapWidth
                End If

                intDx_px(intNList) = CInt(sngColWidth) + intElemGapWidth
            End If

            ' Each list's width is the distance to the next offset minus one element gap. Example:
            ' offsets 0 and 300 with a 100 px gap give list 0 a width of 200 px.
            For intList = 0 To intNList - 1
                intWidth_px(intList) = intDx_px(intList + 1) - intDx_px(intList) - intElemGapWidth
            Next intList

            ' Number of size steps between the chosen print size and style 0's size. It is passed
            ' to Layout to scale clue text, and one step more is used for title bars.
            intFontsizeShiftToMin = gFontSizes.IndexOfSize(vOpt.msngFontSize) - gFontSizes.IndexOfSize(vVF.Stys.mSty(0).msngSize)


            ' Vertical gap added below every printed row or title bar.
            intRowHeight_px = CinOfCm(vOpt.msngRowDist_cm) * sngDPI_X 'pix

            'Set format of merged entry
            mVPComposeFormat.Clear()
            mVPComposeFormat.mLinMain.SetValues(False, "", "", "")
            mVPComposeFormat.mLinMain.AddType(False, False, True, clsVPComposeFormat.ExistingSep(), clsVPComposeFormat.ExistingSep(), "", 1, 1000000)
            mVPComposeFormat.SetMedStyle(False, True, clsVP.menuMedStyle.File, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")
            mVPComposeFormat.SetGapStyle(True, True, clsVP.menuGapCont.Solution, clsVP.menuGapStyle.NoMark, "", "")

            ' Only the preview gets a painted background. On paper the page is left as it is.
            If vblnForPreview Then
                e.Graphics.Clear(gColors(clsColors.menuType.PreviewBg))
            End If

            ' Each column starts at the raw left border plus (column - 1) times (gap + width).
            ' Example: column 2 with a 190 px gap and a 1206.67 px width starts 1397 px to the
            ' right.
            For intCol = 1 To vOpt.mintCols

                intColLeft_px = intLeftRaw_px + CInt((intCol - 1) * (sngGapWidth + sngColWidth))
                intColRight_px = intColLeft_px + CInt(sngColWidth)
                blnSingleLanguage = False
                ' intYSub_px is reused here as the current y position in the column, starting at
                ' the top border of every column.
                intYSub_px = intTopRaw_px
                blnLastList = False

                ' Each pass prints either one title bar or one clue row, then moves down by its
                ' height plus the row gap. The loop ends when y reaches the bottom border or
                ' nothing fits.
                Do
                	
                    ' Advances to the next direction whenever the current one has no position
                    ' left, skipping empty directions. Reaching 4 sets mintIVoc to the remaining
                    ' clue count so that HasMorePages turns false.
                    If vUnitOpt.meintTrainType = genuTT.Cross Then
                        If mintIQuestSort = 4 Then
                            mintIVoc = vAbfs.Count - vCAbfs.mintToEnter
                            Exit Do
                        End If
                        Do While mintJQuestSort + 1 > mintNQuestSort(mintIQuestSort)
                            mintIQuestSort = mintIQuestSort + 1
                            If mintIQuestSort = 4 Then
                                mintIVoc = vAbfs.Count - vCAbfs.mintToEnter
                                blnLastList = True
                                Exit Do
                            End If
                            mintJQuestSort = 0
                        Loop
                        If blnLastList Then Exit Do
                    End If

                    ' A title bar is printed once per direction, when the direction differs from
                    ' the last titled one. A title that does not fit leaves mintIQSPrinted
                    ' unchanged and is retried at the top of the next column.
                    If mintIQuestSort <> mintIQSPrinted And vUnitOpt.meintTrainType = genuTT.Cross Then
                        'Add title bar
                        strLine = ""
                        Select Case mintIQuestSort

                            Case 0
                                strLine = Ty("Waagerecht§05433§")
                            Case 1
                                strLine = Ty("Senkrecht§05434§")
                                ' On a field with mintPolygons = 6, direction 1 is labelled as the
                                ' rising diagonal instead of vertical.
                                If vField.mintPolygons = 6 Then strLine = Ty("Links unten - rechts oben§05435§")
                            Case 2
                                strLine = Ty("Links oben - rechts unten§05436§")
                            Case 3
                                strLine = Ty("Links unten - rechts oben§05437§")
                        End Select

                        mTextRenderer.Font = PrintPageTextFont(vVF, 0, gFontSizes.IndexOfSize(vOpt.msngFontSize), True)

                        intDx_px(1) = CInt(mTextRenderer.Width(CultStr(vField.SpeakerCount)) * 1.1) + intElemGapWidth
                        ' The dash rule under and over the title is as wide as the title, capped
                        ' at the column width. Example: a 600 px title with 20 px dashes gives 30
                        ' dashes. A zero dash width falls back to a space, avoiding division by
                        ' zero.
                        If mTextRenderer.Width("-") <= 0 Then
                            strDashes = " "
                        Else
                            strDashes = New String("-"c, CInt(Int(MinSng(mTextRenderer.Width(strLine), sngColWidth) / mTextRenderer.Width("-"))))
                        End If

                        ' The entry markup places three lines in one word: dashes, the direction
                        ' label and dashes again.
                        strText = "[ent][wrd]"
                        strText = strText & vbCrLf & "  [lin]" & strDashes & "[/lin]"
                        strText = strText & vbCrLf & "  [lin][sep][par][/sep]" & strLine & "[/lin]"
                        strText = strText & vbCrLf & "  [lin][sep][par][/sep]" & strDashes & "[/lin]"
                        strText = strText & vbCrLf & " [/wrd]" & vbCrLf & "[/ent]"
                        intPart = 3

                        mVP.VEntry = New clsVEntry(1, strText, False, False, False, False, Nothing, -1, False, "")
                        mVP.CreateNewFillIns()
                        mVP.Compose(genuCT.Irrelevant, mVPComposeFormat, clsVP.menuGapWizard.DontUse, 0, clsAbf.menuCont.Translation, False)
                        ' The layout is given the column width and only the height left below y,
                        ' so mblnTooSmall reports that the title would overflow the column.
                        mVP.Layout(genuCT.QU, CInt(sngColWidth), intBottomRaw_px - intYSub_px, 0, 0, intFontsizeShiftToMin + 1, intFontsizeShiftToMin + 1, intFontsizeShiftToMin + 1, Not vblnForPreview, vVF.Stys(clsStys.menuParaFactType.PrintCross), False, False, vColors, sngDPI_X, sngDPI_Y)

                        ' Leaving the loop moves on to the next column, or the next page after the
                        ' last column.
                        If mVP.mblnTooSmall Then Exit Do    'look at next column
                        mintIQSPrinted = mintIQuestSort 'save: current iQuestSort is printed

                        intHeightMax = MaxInt(intHeightMax, mVP.mintYEnd_Px) 'height used. this height is max for new line(s)

                        mVP.Paint(genuCT.QU, True, e.Graphics, Nothing, intColLeft_px + intDx_px(0), intYSub_px, mVPLayoutArgs, clsVPPaintArgs.menuOutOfCanvasAction.PrintIfClipable, CInt(sngColWidth), intBottomRaw_px - intYSub_px, True, "", "", False, False, False, False, 1, clsColors.PrintColorWhite(), Nothing, -1, Nothing, 0, sngDPI_X, sngDPI_Y, Nothing) 'same X, but one Y-step down

                        ' Error code 2 from a paint marks the column for the incomplete-entry
                        ' count that EndPrint reports.
                        If mVP.mintPrintError = 2 Then blnSingleLanguage = True

                        ' Cleared so that the next entry composes into an empty clsVP.
                        mVP.Clear()
                    Else
                        ' The counters move forward before the row is measured and are rolled back
                        ' if any part of the row does not fit.
                        mintJQuestSort = mintJQuestSort + 1
                        mintIVoc = mintIVoc + 1
                        mintPrintVocs = mintPrintVocs + 1

                        ' A word search lists only the mintNSearchSort words that lie in the field.
                        If mintIVoc > IIfInt(vUnitOpt.meintTrainType = genuTT.Search, mintNSearchSort, vAbfs.Count) Then Exit Do
						
                        intHeightMax = 0	'init maxheight of all halves of a line

                        ' First pass: all lists of the row are only laid out to find the tallest
                        ' part. Painting waits until the whole row is known to fit, so a row is
                        ' never printed half in one column.
                        For intList = 0 To intNList - 1

                            intPart = 3

                            'Initialize the full entry.
                            Call PrintPageChooseText(vVF, vUnitOpt, vOptionsOpt, vCAbfs, vAbfs, mintIVoc, intPart, intList, mintIQuestSort, mintJQuestSort, blnExpand)

                            'mintYEnd_Px is the height of the printed entry all lists
                            mVP.Layout(genuCT.QU, CInt(intWidth_px(intList)), intBottomRaw_px - intYSub_px, intCT(intList), 0, intFontsizeShiftToMin, intFontsizeShiftToMin, intFontsizeShiftToMin, Not vblnForPreview, vVF.Stys(clsStys.menuParaFactType.PrintCross), False, blnExpand, vColors, sngDPI_X, sngDPI_Y)

                            ' Undoes the advance at the top of this branch so that the same clue
                            ' is retried in the next column or on the next page.
                            If mVP.mblnTooSmall Then
                                mintIVoc = mintIVoc - 1
                                mintPrintVocs = mintPrintVocs - 1
                                mintJQuestSort = mintJQuestSort - 1
                                blnLastList = True
                                Exit For
                            End If

                            intHeightMax = MaxInt(intHeightMax, mVP.mintYEnd_Px) 'height used. this height is max for new line(s)

                        Next intList

                        If blnLastList Then Exit Do

                        ' Second pass: the text is composed and laid out again for each list, then
                        ' painted at that list's x offset. The first pass's composition was not
                        ' kept.
                        For intList = 0 To intNList - 1

                            intPart = 3
                            Call PrintPageChooseText(vVF, vUnitOpt, vOptionsOpt, vCAbfs, vAbfs, mintIVoc, intPart, intList, mintIQuestSort, mintJQuestSort, blnExpand)


                            mVP.Layout(genuCT.QU, CInt(intWidth_px(intList)), intBottomRaw_px - intYSub_px, intCT(intList), 0, intFontsizeShiftToMin, intFontsizeShiftToMin, intFontsizeShiftToMin, Not vblnForPreview, vVF.Stys(clsStys.menuParaFactType.PrintCross), False, blnExpand, vColors, sngDPI_X, sngDPI_Y)

                            mVP.Paint(genuCT.QU, True, e.Graphics, Nothing, intColLeft_px + intDx_px(intList), intYSub_px, mVPLayoutArgs, clsVPPaintArgs.menuOutOfCanvasAction.PrintIfClipable, CInt(intWidth_px(intList)), intBottomRaw_px - intYSub_px, False, "", "", False, False, False, False, 1, clsColors.PrintColorWhite(), Nothing, -1, Nothing, 0, sngDPI_X, sngDPI_Y, Nothing)   'same X, but one Y-step down

                            If mVP.mintPrintError = 2 Then blnSingleLanguage = True

                            mVP.Clear()
                        Next intList
                        If vProgress IsNot Nothing Then
                            ' Percentage of remaining clues printed so far. Example: 7 of 28 gives
                            ' 25.
                            vProgress.Value = mintIVoc / (vAbfs.Count - vCAbfs.mintToEnter) * 100
                        End If

                        If lblPagesVocsPrinted IsNot Nothing Then
                            lblPagesVocsPrinted.Text = Tx(Ty("Seite ~1 / Frage ~2§05438§"), CultStr(mintIPage + 1), CultStr(mintIVoc))
                            lblPagesVocsPrinted.Refresh()
                        End If
                    End If
                		
                    '"line simulation"
                    If intHeightMax + intRowHeight_px > 0 Then
                        intYSub_px = intYSub_px + (intHeightMax + intRowHeight_px)
                    End If
                		
                Loop While intYSub_px < intBottomRaw_px

                ' The separator line is drawn only with several columns, the line option on, and
                ' never left of the first column.
                If sngNCol > 1 And vOpt.mblnLine And intCol > 1 Then
                    intBorderLeft_px = intColLeft_px - CInt(sngGapWidth / 2)
                    e.Graphics.DrawLine(clsColors.PrintPenBlack(), intBorderLeft_px, intTopRaw_px, intBorderLeft_px, intBottomRaw_px)
                End If         

                If blnSingleLanguage Then mintNSwallowed = mintNSwallowed + 1

                ' Cancellation is checked only between columns, so a column in progress is always
                ' finished first.
                If mblnCancel Then
                    MousePointerHourglass()
                    e.Cancel = True
                    Exit Sub
                End If

            Next intCol

            If lblPagesVocsPrinted IsNot Nothing Then
                lblPagesVocsPrinted.Text = Tx(Ty("Seite ~1 / Frage ~2§05439§"), CultStr(mintIPage + 1), CultStr(mintIVoc))
                lblPagesVocsPrinted.Refresh()
            End If

            ' The page counter feeds the label's page number on later pages.
            mintIPage = mintIPage + 1
            ' More pages follow while fewer clues are printed than are listed: the mintNSearchSort
            ' clues of a word search, or a crossword's clues not already entered. Example: 12
            ' entered, 20 printed, 40 total gives 20 < 28, so another page. Preview always stops
            ' after one page.
            e.HasMorePages = mintIVoc < IIfInt(vUnitOpt.meintTrainType = genuTT.Search, mintNSearchSort, vAbfs.Count - vCAbfs.mintToEnter) And Not vblnForPreview
        Catch ex As Exception
            ' After an error HasMorePages is never set in this call, so it keeps the framework
            ' default of False and the job ends after this page.
            MousePointerDefault()
            ErrorMsg(genuErrorLevel.Medium, ex, "", Ty("Fehler{{error}} beim Drucken§05440§"))
        End Try
		
    End Sub
	
	
    ''' <summary>
    ''' Runs after the last page, restores the mouse pointer and warns once about incomplete
    ''' entries.
    ''' </summary>
    Friend Sub EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs, ByVal vOpt As clsPrintCrossOpt)
		
        If Not (vOpt.mblnInitialized) Then
            e.Cancel = True
            Exit Sub
        End If

        'Turn off hourglass
        MousePointerDefault()

        ' The wording switches to singular for one counted case. Any larger count is inserted as a
        ' number.
        If mintNSwallowed > 0 Then
            Dim strInfoMsg As String

            If mintNSwallowed = 1 Then
                strInfoMsg = Tx(Ty("Achtung: 1 V+eintrag konnte nicht oder nur unvollständig gedruckt werden!§05441§"))
            Else
                strInfoMsg = Tx(Ty("Achtung: ~1 V+einträge konnten nicht oder nur unvollständig gedruckt werden!§05442§"), CultStr(mintNSwallowed))
            End If
            Call MsgBoxNormal(strInfoMsg, MsgBoxStyle.Exclamation, "")
        End If
		
    End Sub
	
    ''' <summary>
    ''' Insertion-sorts each direction's clues by start number. Clues whose start cell has no number
    ''' (SpeakerIndex below 0) are left out and never printed.
    ''' </summary>
    Private Sub CalcQuestSort(ByVal vField As clsCrossField, ByVal vCAbfs As clsCrossAbfs, ByVal vAbfs As clsAbfs)
		
        'Calc sort criteria for all current vocs. None of the values of existing questions can be used, as they may change
        'due to preceding hidden quests. Instead compose values based on the positions occupied by an abf.
        'Returns number of questions for every quest_sort_type.

        Dim u As Integer, intPos As Integer
        Dim intQuestSort As Integer
        Dim j As Integer, iLast As Integer
        Dim CAbf As clsCrossAbf
        Dim intSpeaker As Integer

        'Init quest sort arrays

        For j = 0 To 3
            mintNQuestSort(j) = 0

        Next j

        'Arrange all remaining questions
        For u = vCAbfs.mintToEnter + 1 To vAbfs.Count
            CAbf = vCAbfs.mCAbf(u)
            ' The number is looked up at the cell one step of (mintDx, mintDy) back from
            ' mintPosX/mintPosY.
            intSpeaker = vField.SpeakerIndex(CAbf.mintPosX - CAbf.mintDx, CAbf.mintPosY - CAbf.mintDy)
            If intSpeaker >= 0 Then
                ' meintDirec is used directly as the first subscript, so it must be in 0..3.
                intQuestSort = CAbf.meintDirec
                ' Grows the second dimension before the next position would exceed it, with 10
                ' spare slots. Only the last dimension may change under ReDim Preserve, which fits
                ' this layout.
                If mintNQuestSort(intQuestSort) + 1 > UBound(mintQuestSort, 2) Then
                    ReDim Preserve mintQuestSort(3, mintNQuestSort(intQuestSort) + 10)
                    ReDim Preserve mintQuestSortNum(3, mintNQuestSort(intQuestSort) + 10)

                End If
                If mintNQuestSort(intQuestSort) = 0 Then
                    'First question to be sorted in ?
                    intPos = 1
                Else
                    ' Finds the first stored number larger than the new one, so equal numbers keep
                    ' their arrival order. Example: stored 2, 5, 9 and new 5 stops at position 3,
                    ' and 9 moves to 4.
                    For intPos = 1 To mintNQuestSort(intQuestSort)
                        If intSpeaker < mintQuestSortNum(intQuestSort, intPos) Then
                            Exit For
                        End If
                    Next intPos
                    If intPos <= mintNQuestSort(intQuestSort) Then
                        ' Shifts both parallel arrays up by one from the end down to the insertion
                        ' point, so no entry is overwritten before it is copied.
                        For iLast = mintNQuestSort(intQuestSort) To intPos Step -1
                            mintQuestSort(intQuestSort, iLast + 1) = mintQuestSort(intQuestSort, iLast)
                            mintQuestSortNum(intQuestSort, iLast + 1) = mintQuestSortNum(intQuestSort, iLast)
                        Next iLast
                    Else
                        ' No larger number was found, so the clue is appended after the last one.
                        intPos = mintNQuestSort(intQuestSort) + 1
                    End If
                End If

                mintQuestSort(intQuestSort, intPos) = u
                mintQuestSortNum(intQuestSort, intPos) = intSpeaker
                mintNQuestSort(intQuestSort) = mintNQuestSort(intQuestSort) + 1
            End If
        Next u
		
    End Sub
	
	
    ''' <summary>
    ''' Selects the remaining clues according to mintSearchText and insertion-sorts their indices by
    ''' lower-cased question text, giving the alphabetical word list.
    ''' </summary>
    Private Sub CalcSearchSort(ByVal vOpt As clsPrintCrossOpt, ByVal vCAbfs As clsCrossAbfs, ByVal vAbfs As clsAbfs)

        'Returns mintNSearchSort and mintSearchSort()
		
        Dim blnSelect As Boolean
        Dim i As Integer, iPrev As Integer, iLast As Integer
        Dim CAbf As clsCrossAbf

        mintNSearchSort = 0
        ' The sort needs at most vAbfs.Count entries, so growing to Count + 10 covers every
        ' selected clue.
        If vAbfs.Count > UBound(mintSearchSort) Then      'Don't reduce size of array
            ReDim Preserve mintSearchSort(vAbfs.Count + 10)
        End If

        'Arrange all remaining questions
        For i = vCAbfs.mintToEnter + 1 To vAbfs.Count
            CAbf = vCAbfs.mCAbf(i)
            blnSelect = False
            ' Any mintSearchText value other than 0, 1 or 2 selects nothing, and BeginPrint then
            ' cancels the job.
            Select Case vOpt.mintSearchText
                Case 0      'Select all questions
                    blnSelect = True
                Case 1      'Select all questions not in a cross but a chained structure or at petit2 position
                    If CAbf.mintCPosX = 0 Or CAbf.mintCPosY = 0 Then blnSelect = True
                Case 2      'Select all questions not at their leading position
                    If Not CAbf.PosEqualsCPos() Then blnSelect = True

            End Select
            If blnSelect Then
                If mintNSearchSort = 0 Then
                    iPrev = 1
                Else
                    For iPrev = 1 To mintNSearchSort
                        ' Stops at the first stored question that sorts after the new one.
                        ' Example: stored "apple" and "pear" with new "Banana" inserts it before
                        ' "pear". Equal texts stay in arrival order.
                        If LCase(vCAbfs.mCAbf(mintSearchSort(iPrev)).mstrQuestion) > LCase(vCAbfs.mCAbf(i).mstrQuestion) Then Exit For
                    Next iPrev
                End If
                If iPrev <= mintNSearchSort Then
                    For iLast = mintNSearchSort To iPrev Step -1
                        mintSearchSort(iLast + 1) = mintSearchSort(iLast)
                    Next iLast
                Else
                    iPrev = mintNSearchSort + 1
                End If

                mintSearchSort(iPrev) = i
                mintNSearchSort = mintNSearchSort + 1
            End If
        Next i

    End Sub
	
	
    ''' <summary>
    ''' Composes the crossword clue half into mVP from its vocabulary and sentence matrices and
    ''' writes the resulting TransMatrix back into the half. A translation half gets empty block
    ''' gaps and translation fill-ins; any other half gets gaps showing the current content, with
    ''' fill-ins created.
    ''' </summary>
    Private Sub CallPPP(ByVal vVF As clsVF, ByVal vHalf As clsHalf, ByVal vOptionsOpt As clsOptionsOpt)

        Dim mVPComposeFormat As New clsVPComposeFormat

        mVPComposeFormat.Clear()
        mVPComposeFormat.mLinMain.SetValues(False, "", "", "")
        mVPComposeFormat.mLinMain.AddType(False, False, True, clsVPComposeFormat.ExistingSep(), clsVPComposeFormat.ExistingSep(), "", vHalf.mstrVocMx, mVP.VEntry)
        mVPComposeFormat.mLinMain.AddType(True, False, True, clsVPComposeFormat.ExistingSep(), clsVPComposeFormat.ExistingSep(), "", vHalf.mstrSentMx, mVP.VEntry)
        ' With embedded pictures on, word and phrase media are shown as pictures and small
        ' symbols. Otherwise media are listed as files.
        If mVP.PicStyleEmbedded Then
            mVPComposeFormat.mLinMediaOfWrd.SetValues(False, " ", "", " ")
            mVPComposeFormat.mLinMediaOfWrd.AddType(genuMTView.Pic, False, True, "", "", "", False, 1, 1000000)
            mVPComposeFormat.mLinMediaOfPhr.CopyFrom(mVPComposeFormat.mLinMediaOfWrd)
            mVPComposeFormat.SetMedStyle(mVP.PicStyleEmbedded, True, clsVP.menuMedStyle.SmallSymbol, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")
        Else
            mVPComposeFormat.SetMedStyle(False, True, clsVP.menuMedStyle.File, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")
        End If

        If vHalf.meintCont = clsAbf.menuCont.Translation Then   'trans
            mVPComposeFormat.SetGapStyle(False, True, clsVP.menuGapCont.Empty, clsVP.menuGapStyle.Block, "", "")
            mVP.Compose(genuCT.Irrelevant, mVPComposeFormat, clsVP.menuGapWizard.DontUse, 0, vHalf.meintCont, False)
            vHalf.mstrTransMx = mVP.VEntry.TransMatrix(vHalf.mstrVocMx, vHalf.mstrSentMx)
            mVP.FillInForTranslation(vHalf.mshoLang, vHalf.meintBlock, vHalf.mstrTransMx, vVF, vOptionsOpt, 0, 0, Nothing, "", Nothing, "")
        Else  'not trans
            mVPComposeFormat.SetGapStyle(True, True, clsVP.menuGapCont.Current, clsVP.menuGapStyle.Block, "", "")
            mVP.Compose(genuCT.QU, mVPComposeFormat, clsVP.menuGapWizard.CreateFillIns, 0, vHalf.meintCont, False)
            vHalf.mstrTransMx = mVP.VEntry.TransMatrix(vHalf.mstrVocMx, vHalf.mstrSentMx)
        End If

    End Sub
	
    ''' <summary>
    ''' Loads mVP with the entry for one list of one clue and composes it, ready for the caller's
    ''' Layout and Paint. vintIVoc is used only for a word search, and the crossword position comes
    ''' from vintIQuestSort and vintJQuestSort.
    ''' </summary>
    Private Sub PrintPageChooseText(ByVal vVF As clsVF, ByVal vUnitOpt As clsUnitOpt, ByVal vOptionsOpt As clsOptionsOpt, ByVal vCAbfs As clsCrossAbfs, ByVal vAbfs As clsAbfs, ByVal vintIVoc As Integer, ByVal vintIPart As Integer, ByVal vintIList As Integer, ByVal vintIQuestSort As Integer, ByVal vintJQuestSort As Integer, ByRef rblnExpand As Boolean)
        Dim dtrVoc As DataRow
        Dim intLang As Integer
        Dim intPart As Integer
        Dim mVPComposeFormat As New clsVPComposeFormat

        intPart = vintIPart

        Dim strText As String

        strText = ""
        rblnExpand = False

        If vUnitOpt.meintTrainType = genuTT.Search Then

            ' Two lookups: the sorted position gives the crossword clue, and its mintIAbf gives
            ' the clue record holding direction, matrices and the vocabulary ID.
            Dim intAbf As Integer = vCAbfs.mCAbf(mintSearchSort(vintIVoc)).mintIAbf
			
            ' Lang1ToLang2 prints the language-1 side of the entry; any other direction prints
            ' language 2.
            intLang = IIfInt(vAbfs.mAbf(intAbf).meintDirec = clsAbf.menuDirec.Lang1ToLang2, 1, 2)

			'CAbf.mintIAbf is the index of the corresponding mAbf
			dtrVoc = vVF.mdtabVoc.Rows.Find(vAbfs.mAbf(intAbf).mintVocID)
            ' A vocabulary row missing from the table prints NoMatchText instead of failing.
            If dtrVoc IsNot Nothing Then
				strText = vVF.VEntry(intLang, dtrVoc)
			Else
				strText = NoMatchText()
			End If

            mVP.VEntry = New clsVEntry(intLang, strText, False, False, False, False, Nothing, -1, False, "")
            mVP.CreateNewFillIns()

            mVPComposeFormat.Clear()
            mVPComposeFormat.mLinMain.SetValues(False, "", "", "")
            mVPComposeFormat.mLinMain.AddType(False, False, True, clsVPComposeFormat.ExistingSep(), clsVPComposeFormat.ExistingSep(), "", vAbfs.mAbf(intAbf).mstrQVocMx, mVP.VEntry)
            mVPComposeFormat.mLinMain.AddType(True, False, True, clsVPComposeFormat.ExistingSep(), clsVPComposeFormat.ExistingSep(), "", vAbfs.mAbf(intAbf).mstrQSentMx, mVP.VEntry)
            mVPComposeFormat.SetMedStyle(True, False, clsVP.menuMedStyle.SmallSymbol, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")

            ' Translation clues show empty block gaps. Other clues get gaps filled with the
            ' current content and fill-ins created.
            If vAbfs.mAbf(intAbf).meintCont = clsAbf.menuCont.Translation Then   'trans
                mVPComposeFormat.SetGapStyle(False, True, clsVP.menuGapCont.Empty, clsVP.menuGapStyle.Block, "", "")
                mVP.Compose(genuCT.Irrelevant, mVPComposeFormat, clsVP.menuGapWizard.DontUse, 0, vAbfs.mAbf(intAbf).meintCont, False)
            Else  'not trans
                mVPComposeFormat.SetGapStyle(True, True, clsVP.menuGapCont.Current, clsVP.menuGapStyle.Block, "", "")

                mVP.Compose(genuCT.QU, mVPComposeFormat, clsVP.menuGapWizard.CreateFillIns, 0, vAbfs.mAbf(intAbf).meintCont, False)
            End If
        Else
            ' List 0 prints the clue's start number as a one-line entry, and list 1 prints the
            ' clue text built from the question.
            Select Case vintIList
                Case 0		'Speaker
                    mVPComposeFormat.Clear()
                    mVPComposeFormat.mLinMain.SetValues(False, "", "", "")
                    mVPComposeFormat.mLinMain.AddType(False, False, True, clsVPComposeFormat.ExistingSep(), clsVPComposeFormat.ExistingSep(), "", 1, 1000000)

                    strText = "[ent][wrd][lin]" & CultStr(mintQuestSortNum(vintIQuestSort, vintJQuestSort)) & "[/lin][/wrd][/ent]"
                    mVP.VEntry = New clsVEntry(1, strText, False, False, False, False, Nothing, -1, False, "")
                    mVP.CreateNewFillIns()
                    mVP.Compose(genuCT.Irrelevant, mVPComposeFormat, clsVP.menuGapWizard.DontUse, 0, clsAbf.menuCont.Translation, False)

                Case 1		'Text
                    Dim HalfT As New clsHalf(genuCT.Irrelevant, False)

                    ' The half is built from the clue index stored for this position, then
                    ' composed by CallPPP and disposed once mVP holds the result.
                    frmCrossword.MakeHalf(HalfT, mintQuestSort(vintIQuestSort, vintJQuestSort), False)	'Makes half from question
                    mVP.VEntry = New clsVEntry(HalfT.mshoLang, HalfT.mstrText, True, True, True, True, vVF, vOptionsOpt.mshoDispInfoAbf, False, "")
                    mVP.CreateNewFillIns()
                    CallPPP(vVF, HalfT, vOptionsOpt)
                    HalfT.Dispose()

            End Select
        End If

    End Sub
	
    ''' <summary>
    ''' Returns the font of a style, adjusted by ValidStyInd, at the size for index vintBasicSize
    ''' when style-sensitive and the index is 0 or more. Otherwise it returns a bold Arial at that
    ''' size.
    ''' </summary>
    Private Shared Function PrintPageTextFont(ByVal vVF As clsVF, ByVal vintISty As Integer, ByVal vintBasicSize As Integer, ByVal vblnStyleSens As Boolean) As System.Drawing.Font
        Dim j As Integer

        If vblnStyleSens And vintISty >= 0 Then
            j = vVF.Stys.ValidStyInd(vintISty)
            'Ignore strikethrough and underline for selection
            Return vVF.Stys.StyToFontForPaint(j, gFontSizes.Size(vintBasicSize))
        Else
            'Sample font for frame, boxes, mechanic, text
            Return NewSecureFont("Arial", gFontSizes.Size(vintBasicSize), FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        End If
		
    End Function
	
    ''' <summary>
    ''' Draws a scaled sketch of the page in a control: margins and column gaps are mapped from cm
    ''' to client pixels by their ratio to the page size, and each row shows two blocks per column.
    ''' The row gap is the scaled row distance plus 30 % of the scaled font height, and the blocks
    ''' take the other 70 %.
    ''' </summary>
    Friend Shared Sub PaintDraft(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal vOpt As clsPrintCrossOpt, ByVal vVF As clsVF, ByVal vintClientWidth As Integer, ByVal vintClientHeight As Integer, ByVal vsngPageWidth_cm As Single, ByVal vsngPageHeight_cm As Single)

        ' Re-entrancy guard: a paint request that arrives while a draft is being drawn returns at
        ' once.
        Static sblnPaintNow As Boolean

        If sblnPaintNow Then Exit Sub
        sblnPaintNow = True

        Try

            Dim gBrushBlack As SolidBrush
            Dim gBrushFrame As SolidBrush
            Dim gBrushPaper As SolidBrush
            Dim gBrushColors As SolidBrush
            Dim gFont As Font
            Dim intColCt As Integer, intElemCt As Integer
            Dim intCols As Integer, intColElems As Integer
            Dim intElemDx() As Integer, intElemWidth_px() As Integer
            Dim intClientHeight As Integer, intClientWidth As Integer
            Dim intTopBorder As Integer, intBottomBorder As Integer, intLeftBorder As Integer
            Dim intRightBorder As Integer
            Dim intColLeft_px As Integer, intColRight_px As Integer
            Dim intIColRowTopLeft_px As Integer
            Dim intColBorderLeft_px As Integer
            Dim sngNCols As Single, sngColGapWidth As Single, sngColWidth As Single, sngWidthDiff As Single
            Dim intRowGapHeight_px As Integer, intRowHeight_px As Integer
            Dim gPen As Pen

            gBrushFrame = New SolidBrush(gColors(clsColors.menuType.PrintListDraftBorder))
            gBrushPaper = New SolidBrush(gColors(clsColors.menuType.PrintListDraftPaper))
            gBrushColors = New SolidBrush(gColors(clsColors.menuType.PrintListDraftText))
            gPen = New Pen(gColors(clsColors.menuType.PrintListDraftLines))


            intClientWidth = vintClientWidth
            intClientHeight = vintClientHeight

            e.Graphics.FillRectangle(gBrushFrame, Pix(0), Pix(0), intClientWidth - Pix(1), intClientHeight - Pix(1))


            ' Each margin is scaled by its share of the page. Example: a 400 px client, a 21 cm
            ' page and a 2 cm margin give 38 px, then minus Pix(1).
            intLeftBorder = CInt(intClientWidth * (vOpt.msngBrdLeft_cm / vsngPageWidth_cm)) - Pix(1)
            intRightBorder = intClientWidth - CInt(intClientWidth * (vOpt.msngBrdRight_cm / vsngPageWidth_cm)) - Pix(1)
            intTopBorder = CInt(intClientHeight * (vOpt.msngBrdTop_cm / vsngPageHeight_cm)) - Pix(1)
            intBottomBorder = intClientHeight - CInt(intClientHeight * (vOpt.msngBrdBottom_cm / vsngPageHeight_cm)) - Pix(1)


            sngNCols = vOpt.mintCols

            ' The gap is kept at 2 px or more so that columns stay apart in small previews.
            sngColGapWidth = MaxSng(intClientWidth * (msngCOL_GAP_WIDTH_cm / vsngPageWidth_cm), 2) 'Min distance 2

            sngColWidth = ((intRightBorder - intLeftBorder) - (sngNCols - 1) * sngColGapWidth) / sngNCols

            ReDim intElemDx(2)
            ReDim intElemWidth_px(2)

            ' The element gap is the scaled 0.5 cm minus 1, with a floor of 2 px.
            intColElems = MaxInt(intClientWidth * (0.5F / vsngPageWidth_cm) - 1, 2)

            intCols = 2

            intElemDx(0) = 0
            ' The number block takes the first 15 % of the column, and the text block takes the
            ' rest up to the sentinel offset.
            intElemDx(1) = 0.15 * sngColWidth

            intElemDx(2) = CInt(sngColWidth) + intColElems

            For intElemCt = 0 To intCols - 1
                ' Clamped at 0 so that a very narrow column never gives FillRectangle a negative
                ' width.
                intElemWidth_px(intElemCt) = MaxInt(intElemDx(intElemCt + 1) - intElemDx(intElemCt) - intColElems, 0)
            Next intElemCt

            gFont = vVF.Stys.mSty(0).ToFont(vOpt.msngFontSize)

            ' The font height is mapped into client pixels by the ratio of client height to
            ' CinOfCm of the page height.
            sngWidthDiff = (gFont.Height / CinOfCm(vsngPageHeight_cm) * intClientHeight)

            intRowGapHeight_px = MaxInt(vOpt.msngRowDist_cm / vsngPageHeight_cm * intClientHeight + sngWidthDiff * 0.3, 1)
            intRowHeight_px = MaxInt(sngWidthDiff * 0.7, 1) '30% of row separation for disp_voc_separators

            For intColCt = 1 To vOpt.mintCols
                intColLeft_px = intLeftBorder + CInt((intColCt - 1) * (sngColGapWidth + sngColWidth))
                intColRight_px = intColLeft_px + CInt(sngColWidth)
                e.Graphics.FillRectangle(gBrushPaper, intColLeft_px, intTopBorder, intColRight_px - intColLeft_px + 1, intBottomBorder - intTopBorder + 1)
                If sngNCols > 1 And vOpt.mblnLine And intColCt > 1 Then
                    intColBorderLeft_px = intColLeft_px - CInt(sngColGapWidth / 2)
                    e.Graphics.DrawLine(gPen, intColBorderLeft_px, intTopBorder, intColBorderLeft_px, intBottomBorder)
                End If


                intIColRowTopLeft_px = intTopBorder
                ' Rows are drawn until the next top edge passes the bottom border. The last row
                ' may extend past it.
                Do
                    For intElemCt = 0 To intCols - 1
                        gBrushBlack = gBrushColors

                        e.Graphics.FillRectangle(gBrushBlack, intColLeft_px + intElemDx(intElemCt), intIColRowTopLeft_px, intElemWidth_px(intElemCt), intRowHeight_px)

                    Next intElemCt
                    intIColRowTopLeft_px = intIColRowTopLeft_px + (intRowHeight_px + intRowGapHeight_px)
                Loop While intIColRowTopLeft_px <= intBottomBorder


            Next intColCt
            gBrushFrame.Dispose()
            gBrushPaper.Dispose()
            gBrushColors.Dispose()
            gPen.Dispose()


        Catch ex As Exception
            'do nothing
        Finally
            ' Resetting in Finally keeps a failed draw from blocking all later paints.
            sblnPaintNow = False
        End Try

    End Sub
End Class
