Option Strict On
Option Explicit On

Friend Class clsPrintList

    Private mintWide_Px As Integer 'DC
    Private mintHigh_Px As Integer 'DC
    Private mintXSub_Px As Integer 'DC
    Private mintYSub_Px As Integer 'DC
    Private mintXMin_Px As Integer 'DC
    Private mintXMax_Px As Integer 'DC
    Private mintYMin_Px As Integer 'DC
    Private mintYMax_Px As Integer 'DC
    Private msngColWidth_Px As Single 'DC                               Width of one Kolumne, in Px
    Private msngColGapWidth_Px As Single 'DC                            Distance between columns, in Px
    Private mintElemGapWidth_Px As Integer 'DC
    Private mintNEntry As Integer 'DC                                   Number of selected elements (usually one or two: Vocabul with translation)
    Private mintLeft_Px() As Integer 'DC                                Starting positions of selected elements
    Private mintWidth_Px() As Integer 'DC                               Width of selected elements
    Private mshoExpNorm As Short 'DC                                    0=No apropriate size in stys; not 0=Newstys-OldStys. Only selection lists!
    Private mintRowDist_Px As Integer 'DC
    Private mintFirstNum As Integer 'DC
    Private mStys As clsStys 'DC

    Private mVP(3) As clsVP 'DC
    Private mVPLayoutArgs As New clsVPLayoutArgs(genuCT.Irrelevant) 'DC

    Private mintFirstEntry() As Integer 'Array of first entry to be printed for each page
    Private mintNFirstEntry As Integer  'Number of pages for which the first entry to be printed is known
    Private mintMFirstEntry As Integer  'Upper bound of mintFirstEntry Array
    Private mblnPrinting As Boolean     '(property)
    Private mblnCancel As Boolean       'Set to true if the printing job is to be cancelled
    Friend mintNSwallowed As Integer      'Number of tables which were cut off

    Friend Enum menuTask 'Declaration
        Print = 0
        Preview = 1
        Count = 2
    End Enum


    'Declarations
    Private mblnDummy As Boolean

    Friend Sub New()
        ' Indices 0 to 5 cover up to five elements plus the right-edge slot. CalcLayout enlarges
        ' the arrays for more.
        ReDim mintLeft_Px(5)
        ReDim mintWidth_Px(5)
        ' Index 0 is never created. 1 and 2 take the two languages; 3 takes headings and all other
        ' text.
        mVP(1) = New clsVP
        mVP(2) = New clsVP
        mVP(3) = New clsVP
    End Sub

    Friend Sub Initialize(ByVal vVF As clsVF, ByVal vOptionsOpt As clsOptionsOpt, ByVal vColors As clsColors, ByVal vUser As clsUser)
        'This procedure gives the class access to variables which are global to the application printing it.
        'It can be repeatedly called.
        'Note that the dataset is supplied only in the sub-procedures.

        mStys = vVF.Stys
        mVPLayoutArgs.SetInsetPrint()

        Dim i As Integer
        For i = 1 To 3
            mVP(i).Initialize(vVF, Nothing, vOptionsOpt, vColors, Nothing, vUser, clsPicStyle.menuType.PrintList)
        Next i
    End Sub

    Friend ReadOnly Property Printing() As Boolean
        Get
            Return mblnPrinting
        End Get
    End Property

    Friend Sub CancelPrint()
        mblnCancel = True
    End Sub

    Friend Function CalcLayout(ByVal vOpt As clsPrintListOpt _
                             , ByVal vVF As clsVF _
                             , ByVal vPrinter As clsPrinter _
                             , ByVal vsngPageWidth_cin As Single _
                             , ByVal vsngPageHeight_cin As Single _
                             , ByVal vsngDpiFacX As Single _
                             , ByVal vsngDpiFacY As Single _
                             , ByVal vsngPrintableWidth_cin As Single _
                             , ByVal vsngPrintableHeight_cin As Single _
                             , ByVal vblnShowMsg As Boolean _
                             , ByVal vblnForPreview As Boolean _
                             ) As String

        'Reads the frmPrintList dialog box (if it is loaded) and
        '   calculates from it the global mint/msng variables:

        'Every time anything changes in the form, this procedure must be called to recalculate the variables.
        'Every time one of the print.. procedures are called, this procedure must
        '   have been called at least once (it suffices to call it when the form is created).


        Dim strListOfElem As String
        Dim i As Integer
        Dim strSource As String

        Dim strErrMsg As String

        Try
            strListOfElem = ""
            mintWide_Px = CInt(vsngPageWidth_cin * vsngDpiFacX)
            mintHigh_Px = CInt(vsngPageHeight_cin * vsngDpiFacY)

            mintXSub_Px = vPrinter.XSub_px(vblnForPreview, False, CInt(vsngPageWidth_cin), vsngPrintableWidth_cin, vsngDpiFacX)
            mintYSub_Px = vPrinter.YSub_px(vblnForPreview, False, CInt(vsngPageHeight_cin), vsngPrintableHeight_cin, vsngDpiFacY)

            ' Each border is converted to pixels, then reduced by one pixel and by the printer
            ' offset from XSub_px/YSub_px.
            mintXMin_Px = CInt(CinOfCm(vOpt.msngBrdLeft_cm) * vsngDpiFacX) - Pix(1) - mintXSub_Px
            mintXMax_Px = mintWide_Px - CInt(CinOfCm(vOpt.msngBrdRight_cm) * vsngDpiFacX) - Pix(1) - mintXSub_Px
            mintYMin_Px = CInt(CinOfCm(vOpt.msngBrdTop_cm) * vsngDpiFacY) - Pix(1) - mintYSub_Px
            mintYMax_Px = mintHigh_Px - CInt(CinOfCm(vOpt.msngBrdBottom_cm) * vsngDpiFacY) - Pix(1) - mintYSub_Px

            msngColGapWidth_Px = CinOfCm(vOpt.msngColGapWidth_cm) * vsngDpiFacX
            ' Example: 4000 px between the borders, 2 columns and a 200 px gap give (4000 - 200) /
            ' 2 = 1900 px. vOpt.mintCols must be at least 1.
            msngColWidth_Px = CSng((mintXMax_Px - mintXMin_Px - (vOpt.mintCols - 1) * msngColGapWidth_Px) / vOpt.mintCols)
            mintElemGapWidth_Px = CInt(CinOfCm(vOpt.msngElemGapWidth_cm) * vsngDpiFacX)

            mintNEntry = vOpt.mintNElem
            ' The arrays only grow and never shrink.
            If mintNEntry > UBound(mintLeft_Px) Then
                ReDim Preserve mintLeft_Px(mintNEntry)
                ReDim Preserve mintWidth_Px(mintNEntry)
            End If

            If mintNEntry > 0 Then
                For i = 0 To mintNEntry - 1
                    'Set tab positions from text:
                    mintLeft_Px(i) = CInt(vOpt.mElem(i).msngTabPos * msngColWidth_Px)
                    If i > 0 Then mintLeft_Px(i) += CInt(mintElemGapWidth_Px / 2)
                Next
            End If
            ' This slot holds the right edge, one element gap beyond the column. After the gap is
            ' subtracted, the last element ends exactly at the column edge. The arrays therefore
            ' need mintNEntry + 1 slots, which the ReDim above ensures.
            mintLeft_Px(mintNEntry) = CInt(msngColWidth_Px) + mintElemGapWidth_Px 'Right margin

            ' The result has one character per element: a blank if the width is fine, "x" if it is
            ' too narrow. With no elements it is empty.
            strListOfElem = New String(CChar(" "), mintNEntry)
            'Calculate print width of elements:
            For i = 0 To mintNEntry - 1
                ' Example: column 1900, gap 100, tabs 0 and 0.5 give lefts 0, 1000 and 2000, and
                ' widths 900 and 900.
                mintWidth_Px(i) = mintLeft_Px(i + 1) - mintLeft_Px(i) - mintElemGapWidth_Px
                If mintWidth_Px(i) < CinOfCm(CSng(0.395)) * vsngDpiFacX Then 'Make sure that the width is at least 0.4 cm. 0.395 because of rounding
                    Mid(strListOfElem, i + 1, 1) = "x"
                    If vblnShowMsg Then
                        frmPrintList.tabPrintList.SelectedIndex = 1
                        strSource = """" & vOpt.mElem(i + 1).mstrContent & """"
                        strSource = SReplace(strSource, "[1]", vVF.Lang(1).Caption, False)
                        strSource = SReplace(strSource, "[2]", vVF.Lang(2).Caption, False)

                        strErrMsg = Tx(Ty("Im gegenwärtig eingestellten Aufbau der Zeile ist Element ~1 zu schmal!§05443§"), Trim(CultStr(i + 1) & " " & strSource)) & " "

                        strErrMsg &= Tx(Ty("Es muss mindestens ~1 cm breit sein.§05444§"), CultStr(0.4, 1, False)) & vbCrLf & vbCrLf
                        If vOpt.mintCols > 1 Then
                            strErrMsg &= Tx(Ty("Bitte beachten Sie, dass bei der gegenwärtigen Einstellung von ~1 Kolumnen nur ~2 cm Breite für eine komplette Zeile zur Verfügung stehen.§05445§"), CultStr(vOpt.mintCols), CultStr(CmOfCin(msngColWidth_Px / vsngDpiFacX), 1, False)) & " "
                            strErrMsg &= Tx(Ty("Für Element ~1 bleiben davon nur ~2 cm.§05446§"), CultStr(i + 1) & " " & strSource, CultStr(CmOfCin(mintWidth_Px(i) / vsngDpiFacX), 1, False)) & vbCrLf & vbCrLf
                        End If
                        strErrMsg &= Ty("Bitte ergreifen Sie eine der folgenden Maßnahmen:§05447§") & " " & vbCrLf
                        If vOpt.mintCols > 1 Then strErrMsg &= "  - " & Tx(Ty("Verringern Sie die Anzahl der Kolumnen (gegenwärtig ~1)§05448§"), CultStr(vOpt.mintCols)) & vbCrLf
                        strErrMsg &= "  - " & Tx(Ty("Verringern Sie die Abstände zwischen den Elementen (gegenwärtig ~1)§05449§"), Trim(CultStr(vOpt.msngElemGapWidth_cm, 1, False))) & vbCrLf
                        strErrMsg &= "  - " & Tx(Ty("Erhöhen Sie die Breite des Elements ~1 (gegenwärtig ~2 cm).§05450§"), CultStr(i + 1) & " " & strSource, CultStr(CmOfCin(mintWidth_Px(i) / vsngDpiFacX), 1, False))

                        MsgBoxNormal(strErrMsg, MsgBoxStyle.Exclamation, Ty("Fehler{{error}}§05451§"))
                        ' With messages on, the first too narrow element ends the calculation.
                        ' Later elements are not checked, and mshoExpNorm, mintRowDist_Px and
                        ' mintFirstNum keep their previous values.
                        CalcLayout = "???"
                        Exit Function
                    End If
                End If
            Next

            ' Difference of the font size indices. It is passed to Layout for all three size
            ' arguments.
            mshoExpNorm = CShort(gFontSizes.IndexOfSize(vOpt.msngFontSize) - gFontSizes.IndexOfSize(vVF.Stys.mSty(0).msngSize))
            mintRowDist_Px = CInt(CinOfCm(vOpt.msngRowDist_cm) * vsngDpiFacY)
            mintFirstNum = vOpt.mintFirstNum

            Return strListOfElem
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", Ty("Fehler{{error}} beim Vorbereiten des Druckens§05452§"))
            Return "???"
        End Try

    End Function

    ''' <summary>
    ''' The next PrintPage then works out page starts again from page 1.
    ''' </summary>
    Friend Sub ResetFirstEntry()
        mintNFirstEntry = 0
    End Sub

    Default Friend ReadOnly Property DocumentName(ByVal vAct As clsAct, ByVal vSelection As clsSelection) As String
        Get
            'Name of the document (is used for the print dialog and for the header)
            Dim lngCountItems As Integer

            lngCountItems = vSelection.Count
            If lngCountItems = 1 Then
                Return Tx(Ty("~1-V+liste (1 V+eintrag)§05453§"), vAct(False))
            Else
                Return Tx(Ty("~1-V+liste (~2 V+einträge)§05454§"), vAct(False), CultStr(lngCountItems))
            End If
        End Get
    End Property


    Friend Sub BeginPrint(ByVal sender As Object, ByVal e As Drawing.Printing.PrintEventArgs, ByVal vOpt As clsPrintListOpt)
        ' -1 marks the page count as unknown until the last entry has been reached.
        gNotify.PrintList_mintNPages = -1
        ' Reset so that an earlier cancel does not stop the new job.
        mblnCancel = False
        mblnPrinting = True
    End Sub

    Friend Sub QueryPageSettings(ByVal sender As Object, ByVal e As Drawing.Printing.QueryPageSettingsEventArgs, ByVal vOpt As clsPrintListOpt)
        mblnDummy = mblnDummy 'Dummy to avoid a warning when ByVal e is not used.

        If Not vOpt.mblnInitialized Then
            e.Cancel = True
            Exit Sub
        End If
        ' All coordinates are computed for portrait.
        e.PageSettings.Landscape = False 'This is important! The coordinates may change if page is in landscape format!
    End Sub

    ''' <summary>
    ''' Returns 0 on success, -1 if cancelled and -2 on an error.
    ''' </summary>
    Friend Function PrintPage(ByVal sender As Object _
                            , ByVal e As Drawing.Printing.PrintPageEventArgs _
                            , ByVal vOpt As clsPrintListOpt _
                            , ByVal vVF As clsVF _
                            , ByVal vSelection As clsSelection _
                            , ByVal vPrinter As clsPrinter _
                            , ByVal vintPage As Integer _
                            , ByVal veintTask As menuTask _
                            , ByVal lblPrinting As Label _
                            , ByVal lblPagesPrinted As Label _
                            , ByVal lblVocsPrinted As Label _
                            , ByVal lblCalcPages As Label _
                            , ByVal vColors As clsColors _
                            ) As Integer

        'Called repeatedly from System.Drawing.Printing.PrintDocument (event PrintPage)
        '
        'Prints the items selected by vSelection on a page. vintPage tells how many
        'times printing has already been done and determines which items are printed
        'next.
        '
        'If veintTask = menuTask.Count, no printing action is performed
        '   (the variables concerning printed elements, however, are set again).
        'If vintPage = 0 and veintTask <> menuTask.Count then nothing is done.

        Dim blnIsOK As Boolean 'Was the page printed completely?
        Dim lngVocsPrinted As Integer
        Dim lngNPages As Integer
        Dim lngISelItem As Integer
        Dim lngNVocsOnThisPage As Integer
        Dim sngDpiFacX As Single
        Dim sngDpiFacY As Single
        Dim sngPrintableWidth As Single
        Dim sngPrintableHeight As Single

        Dim iColl As Integer

        If Not vOpt.mblnInitialized Then
            e.Cancel = True
        Else
            Try

                If lblVocsPrinted IsNot Nothing Then
                    ' The count continues from the label text, so painted entries add up across
                    ' pages.
                    lngVocsPrinted = CultInt(lblVocsPrinted.Text, 0)
                Else
                    lngVocsPrinted = 0
                End If

                ' PageBounds are in hundredths of an inch, so DPI / 100 gives pixels per
                ' hundredth. At 600 dpi the factor is 6, and a page 827 wide becomes 4962 px.
                sngDpiFacX = e.Graphics.DpiX / 100
                sngDpiFacY = e.Graphics.DpiY / 100

                sngPrintableWidth = vPrinter.PrintableArea(e.PageSettings).Width
                sngPrintableHeight = vPrinter.PrintableArea(e.PageSettings).Height
                ' Keeps the printable width and height in the same orientation as the page bounds.
                If e.PageSettings.Landscape Then
                    SwapSng(sngPrintableWidth, sngPrintableHeight)
                End If

                ' Layout is recomputed on every page from this page's resolution and bounds.
                ' Messages are off and the result is ignored, so a too narrow element does not
                ' stop printing.
                CalcLayout(vOpt, vVF, vPrinter _
                            , e.PageBounds.Width, e.PageBounds.Height _
                            , sngDpiFacX, sngDpiFacY _
                            , sngPrintableWidth, sngPrintableHeight _
                            , False _
                            , veintTask = menuTask.Preview _
                            )

                iColl = 1

                ' With page 0 only the layout is refreshed and 0 is returned; the Count task still
                ' runs the loop.
                If vintPage = 0 And veintTask <> menuTask.Count Then
                    Exit Function 'Nothing more to do
                End If
                If veintTask = menuTask.Preview Then
                    ' The background is cleared only for pages that are actually drawn.
                    e.Graphics.Clear(gColors(clsColors.menuType.PreviewBg))
                End If

                iColl = 2

                'Initialize some variables for the looping done below
                lngNPages = 0
                lngNVocsOnThisPage = 0
                lngISelItem = 0
                ' Reset on every call, so it counts only the columns of pages processed in this
                ' call.
                mintNSwallowed = 0
                If mintMFirstEntry < 1 Then
                    mintMFirstEntry = 10 'Initial size of the array; increase later if needed.
                    ReDim Preserve mintFirstEntry(mintMFirstEntry)
                End If
                ' mintFirstEntry is 1-based and index 0 is unused; page 1 always starts at entry
                ' 1. The cache survives between calls, so a later call can start at a known page
                ' until ResetFirstEntry clears the count.
                mintFirstEntry(1) = 1
                mintNFirstEntry = MaxInt(mintNFirstEntry, 1)

                Do
                    iColl = 3

                    'Print one page in each loop.
                    'Pages before vintPage are only processed (not printed) in order to
                    'know mintFirstEntry for each page:
                    '   1. Preview: Set mintFirstEntry for later pages. The next page can only be printed
                    '           when mintFirstEntry(lngNPage + 1) is known.
                    '   2. mintFirstEntry-Calculation: In order to create a Table of content
                    '           the mintFirstEntry(1..Npages) must be computed

                    lngNPages = lngNPages + 1
                    ' Only the requested page is painted. Every other page is laid out only, to
                    ' find where the next page starts.
                    blnIsOK = (lngNPages = vintPage)
                    If lngNPages <= mintNFirstEntry Then
                        'If the first entry of this page is known then take it from the list
                        'and thus initialize the number of next printed element (lngISelItem):
                        lngISelItem = mintFirstEntry(lngNPages) - 1
                    End If

                    ' Known pages before the last known one, other than the requested page, get no
                    ' layout work at all. The cached first entry of the following page is loaded
                    ' at the top of the next pass.
                    If lngNPages < mintNFirstEntry And Not blnIsOK Then
                    Else
                        'Prepare lblPrinting
                        If blnIsOK And veintTask = menuTask.Print And lblPrinting IsNot Nothing Then lblPrinting.Text = Tx(Ty("Drucke Seite ~1... {{Statusanzeige}}§05455§"), CultStr(lngNPages))

                        'Prepare lblPagesPrinted
                        If lblPagesPrinted IsNot Nothing Then
                            lblPagesPrinted.Text = CultStr(lngNPages, True)
                            lblPagesPrinted.Refresh()
                        End If

                        'Print current page
                        Dim pintX As Integer = PrintPage2(e, vOpt, vVF, vSelection, veintTask, lblVocsPrinted, sngDpiFacX, sngDpiFacY, blnIsOK, lngISelItem, lngVocsPrinted, vColors)
                        If pintX < 0 Then
                            'Printing was cancelled or an error occured
                            Return pintX
                        End If

                        iColl = 7

                        If blnIsOK Then
                            lngNVocsOnThisPage += 1
                            If veintTask = menuTask.Count And lblCalcPages IsNot Nothing Then
                                'Write amount of done pages to form
                                If lngISelItem = 1 Then
                                    If lngNPages = 1 Then
                                        lblCalcPages.Text = Ty("(1 Eintrag auf 1 Seite)§05456§")
                                    Else
                                        lblCalcPages.Text = Tx(Ty("(1 Eintrag auf ~1 Seiten)§05457§"), CultStr(lngNPages, True))
                                    End If
                                Else
                                    If lngNPages = 1 Then
                                        lblCalcPages.Text = Tx(Ty("(~1 Einträge auf 1 Seite)§05458§"), CultStr(lngISelItem, True))
                                    Else
                                        lblCalcPages.Text = Tx(Ty("(~1 Einträge auf ~2 Seiten)§05459§"), CultStr(lngISelItem, True), CultStr(lngNPages, True))
                                    End If
                                End If
                                lblCalcPages.Refresh()
                            End If
                        End If

                        iColl = 8

                        If lngISelItem < vSelection.Count Then
                            'If there are still elements to print then create a new entry for the next mintFirstEntry-array element
                            If lngNPages + 1 > mintMFirstEntry Then
                                ' Grows in steps of 10 pages beyond the current page, keeping
                                ' existing entries.
                                mintMFirstEntry = lngNPages + 10
                                ReDim Preserve mintFirstEntry(mintMFirstEntry)
                            End If
                            ' Entries are counted from 1, so the next page starts one after the
                            ' last entry placed on this page.
                            mintFirstEntry(lngNPages + 1) = lngISelItem + 1
                            mintNFirstEntry = MaxInt(mintNFirstEntry, lngNPages + 1)
                        End If

                    End If

                    'Leave the loop when all elements are processed, when the requested page is reached,
                    'or when no element was processed beyond the first page.
                Loop Until lngISelItem > vSelection.Count Or lngNPages >= vintPage Or lngISelItem = 0 And lngNPages > 1

                'If all elements have been processed, the number of pages is known.
                If lngISelItem > vSelection.Count Then
                    ' The counter exceeds Count only after PrintPage2 has run past the last entry.
                    ' Otherwise the total stays at -1 from BeginPrint.
                    gNotify.PrintList_mintNPages = lngNPages
                End If

                iColl = 9

                PrintPage = 0

            Catch ex As Exception
                ErrorMsg(CType(1, genuErrorLevel), ex, "", Tx(Ty("Fehler{{error}} beim Drucken (Abschnitt ~1)§05460§"), CultStr(iColl)))
                PrintPage = -2
            End Try
        End If
    End Function

    ''' <summary>
    ''' rintISelItem is the last entry placed and is incremented before each entry. On return it is
    ''' the last entry that fit, or Count + 1 at the end of the list. rintVocsPrinted counts painted
    ''' entries.
    ''' </summary>
    Private Function PrintPage2(ByVal e As Drawing.Printing.PrintPageEventArgs _
                              , ByVal vOpt As clsPrintListOpt _
                              , ByVal vVF As clsVF _
                              , ByVal vSelection As clsSelection _
                              , ByVal veintTask As menuTask _
                              , ByVal lblVocsPrinted As Label _
                              , ByVal vsngDpiFacX As Single _
                              , ByVal vsngDpiFacY As Single _
                              , ByVal vblnPrintThisPage As Boolean _
                              , ByRef rintISelItem As Integer _
                              , ByRef rintVocsPrinted As Integer _
                              , ByVal vColors As clsColors _
                              ) As Integer

        'Function used by the print routine: Prints Rows and returns -1 if cancelled or -2 if an error occured (0 otherwise)

        Dim blnOneEntryPerLang As Boolean
        Dim pdrow As DataRow
        Dim lngErrorPos As Integer
        Dim iCol As Integer
        Dim lngIList As Integer
        Dim iLang As Integer
        Dim blnExpand As Boolean
        Dim blnTableCut As Boolean
        Dim lngNRows As Integer() = New Integer(2) {}
        Dim pblnIsHeading As Boolean
        Dim pOutSimpleOpt As New clsOutSimpleOpt
        Dim maxHigh As Integer
        Dim pVP As clsVP
        Dim lngXStartOfCol As Integer
        Dim lngXEndOfCol As Integer
        Dim lngYOfRow As Integer
        Dim lngXOfColLine As Integer

        'Find out if the columns with id's 1 or 2 have only one entry
        lngNRows(1) = 0
        lngNRows(2) = 0
        blnOneEntryPerLang = True
        For lngIList = 0 To mintNEntry - 1
            Select Case vOpt.mElem(lngIList + 1).mstrContent
                Case "[1]"
                    lngNRows(1) = lngNRows(1) + 1
                Case "[2]"
                    lngNRows(2) = lngNRows(2) + 1
            End Select
        Next lngIList
        ' Each language may appear in at most one element. Only then are mVP(1) and mVP(2), filled
        ' in the layout pass, reused for painting and aligned by AdjustPhrYPos. Otherwise a later
        ' element with the same language would have overwritten the first, so every element is
        ' composed again right before it is painted.
        blnOneEntryPerLang = (lngNRows(1) <= 1 And lngNRows(2) <= 1)

        Try

            For iCol = 1 To vOpt.mintCols
                lngErrorPos = 4
                lngXStartOfCol = mintXMin_Px + CInt((iCol - 1) * (msngColGapWidth_Px + msngColWidth_Px))
                lngXEndOfCol = lngXStartOfCol + CInt(msngColWidth_Px)
                blnTableCut = False
                lngYOfRow = mintYMin_Px
                Do

                    '    -Run the following once for each row:

                    lngErrorPos = 10

                    'Go to next visible item (or to the list end and leave loop)
                    rintISelItem += 1
                    ' This leaves the column loop, not just the row loop, and the counter stays at
                    ' Count + 1. PrintPage relies on this to stop and to fix the page count.
                    ' Remaining columns, their separator lines and the cancel check are skipped.
                    If rintISelItem > vSelection.Count Then Exit For
                    pdrow = vVF.mdtabVoc.Rows.Find(vSelection.mItem(rintISelItem).mintVocID)
                    ' An ID missing from the table is skipped without moving the vertical position
                    ' down.
                    If pdrow Is Nothing Then Continue Do

                    'Create an image of the row in each clsVP object
                    mVP(1).Clear()
                    mVP(2).Clear()
                    mVP(3).Clear()

                    '        +Run the following once for each column

                    maxHigh = 0

                    'Calculate print lines
                    For lngIList = 0 To mintNEntry - 1
                        'Take the selected language, the text or a heading or an empty string.
                        lngErrorPos = 11
                        pVP = PrintPageChooseText(vOpt, vVF, pdrow, iLang, rintISelItem, lngIList, lngErrorPos, blnExpand, pOutSimpleOpt)

                        lngErrorPos = 12

                        pVP.Compose(genuCT.QU, pOutSimpleOpt.CalcComposeMask(iLang, pVP.PicStyleEmbedded, mStys), clsVP.menuGapWizard.CreateFillIns, 0, clsAbf.menuCont.Translation, False)
                        ' Layout gets only the height left above the bottom border and sets
                        ' mblnTooSmall if the entry does not fit.
                        pVP.Layout(genuCT.QU, mintWidth_Px(lngIList), mintYMax_Px - lngYOfRow _
                                    , vOpt.mElem(lngIList + 1).mshoAlignment, 0 _
                                    , mshoExpNorm, mshoExpNorm, mshoExpNorm _
                                    , veintTask <> menuTask.Preview, vOpt.msngParaFact, False, blnExpand _
                                    , vColors, vsngDpiFacX, vsngDpiFacY _
                                    )

                        If pVP.mblnTooSmall Then
                            ' The entry does not fit in the height left in this column. Stepping
                            ' the counter back makes it the first entry of the next column or
                            ' page, because the next pass increments it again.
                            rintISelItem -= 1
                            Exit Do
                        End If
                        maxHigh = MaxInt(maxHigh, pVP.mintYEnd_Px)
                    Next

                    ' Alignment runs only when both languages have printed content.
                    If blnOneEntryPerLang And vOpt.mblnAdjustPhrYPos And mVP(1).mintNPrin > 0 And mVP(2).mintNPrin > 0 Then
                        clsVP.AdjustPhrYPos(mVP(1), mVP(2), Nothing)
                        If mVP(1).mblnTooSmall Or mVP(2).mblnTooSmall Then
                            rintISelItem -= 1
                            Exit Do
                        End If
                        maxHigh = MaxInt(maxHigh, mVP(1).mintYEnd_Px)
                        maxHigh = MaxInt(maxHigh, mVP(2).mintYEnd_Px)
                    End If

                    '    -Print rows
                    If vblnPrintThisPage And veintTask <> menuTask.Count Then
                        'Now print lines of each entry
                        rintVocsPrinted += 1
                        For lngIList = 0 To mintNEntry - 1
                            lngErrorPos = 13
                            pVP = Nothing

                            pblnIsHeading = True
                            If blnOneEntryPerLang Then
                                Select Case vOpt.mElem(lngIList + 1).mstrContent
                                    Case "[1]"
                                        pVP = mVP(1)
                                        pblnIsHeading = False
                                    Case "[2]"
                                        pVP = mVP(2)
                                        pblnIsHeading = False
                                End Select
                            End If
                            If pblnIsHeading Then
                                ' All headings share mVP(3), so after the layout pass it holds
                                ' only the last heading. Each heading must therefore be composed
                                ' and laid out again just before it is painted.
                                pVP = PrintPageChooseText(vOpt, vVF, pdrow, iLang, rintISelItem, lngIList, lngErrorPos, blnExpand, pOutSimpleOpt)
                                lngErrorPos = 14
                                pVP.Compose(genuCT.QU, pOutSimpleOpt.CalcComposeMask(iLang, pVP.PicStyleEmbedded, mStys), clsVP.menuGapWizard.CreateFillIns, 0, clsAbf.menuCont.Translation, False)
                                pVP.Layout(genuCT.QU, mintWidth_Px(lngIList), mintYMax_Px - lngYOfRow _
                                            , vOpt.mElem(lngIList + 1).mshoAlignment, 0,
                                            mshoExpNorm, mshoExpNorm, mshoExpNorm _
                                            , veintTask <> menuTask.Preview, vOpt.msngParaFact, False, blnExpand _
                                            , vColors, vsngDpiFacX, vsngDpiFacY _
                                            )
                            End If

                            lngErrorPos = 16
                            pVP.Paint(genuCT.QU, True, e.Graphics _
                                    , Nothing _
                                    , lngXStartOfCol + mintLeft_Px(lngIList), lngYOfRow _
                                    , mVPLayoutArgs, clsVPPaintArgs.menuOutOfCanvasAction.PrintIfClipable _
                                    , mintWidth_Px(lngIList), mintYMax_Px - lngYOfRow, True, "", "" _
                                    , pOutSimpleOpt.GapContEmpty, False, False, True _
                                    , 1 _
                                    , clsColors.PrintColorWhite _
                                    , Nothing, -1 _
                                    , Nothing _
                                    , 0, vsngDpiFacX, vsngDpiFacY _
                                    , Nothing _
                                    )

                            ' A cut-off table is counted at most once per column in
                            ' mintNSwallowed.
                            If pVP.mintPrintError = 2 Then 'Table cut off
                                blnTableCut = True
                            End If
                        Next
                        mVP(1).Clear()
                        mVP(2).Clear()
                        mVP(3).Clear()
                        'Write amount of done vocs to lblVocsPrinted
                        If veintTask = menuTask.Print And lblVocsPrinted IsNot Nothing Then
                            lblVocsPrinted.Text = CultStr(rintVocsPrinted, True)
                            lblVocsPrinted.Refresh()
                        End If
                    End If

                    ' A row height plus distance of zero or less leaves the position unchanged.
                    ' The loop still ends because every pass uses up an entry.
                    If maxHigh + mintRowDist_Px > 0 Then lngYOfRow += maxHigh + mintRowDist_Px

                    'Make sure not to print beyond the bottom margin
                Loop While lngYOfRow < mintYMax_Px

                '    -Draw a vertical line between the columns if required
                lngErrorPos = 5
                If vblnPrintThisPage And veintTask <> menuTask.Count Then
                    If vOpt.mintCols > 1 And vOpt.mblnLine And iCol > 1 Then
                        'Vertical line to the left of the current column
                        lngXOfColLine = lngXStartOfCol - CInt(msngColGapWidth_Px / 2)
                        ' Pixels are divided by the same DPI factor that produced them. The line
                        ' lies halfway across the gap to the left of the column.
                        e.Graphics.DrawLine(clsColors.PrintPenBlack _
                            , lngXOfColLine / vsngDpiFacX, mintYMin_Px / vsngDpiFacY _
                            , lngXOfColLine / vsngDpiFacX, mintYMax_Px / vsngDpiFacY _
                            )
                    End If
                End If
                'Ende der Zeilenbetrachtung

                If blnTableCut Then mintNSwallowed += 1

                lngErrorPos = 6
                ' Cancel is checked once per column, so it takes effect only after a column is
                ' finished. Preview never checks it.
                If veintTask = menuTask.Print Or veintTask = menuTask.Count Then
                    'Allow the cancel button to react
                    DoEvents(genuDoEventsReason.LongLoopGetCancel)
                End If


                If mblnCancel Then Return -1
            Next
            pdrow = Nothing
            Return 0
        Catch ex As Exception
            pdrow = Nothing
            ErrorMsg(CType(1, genuErrorLevel), ex, "", Tx(Ty("Fehler{{error}} beim Drucken (Abschnitt ~1)§05461§"), CultStr(lngErrorPos)))
            Return -2
        End Try

    End Function

    ''' <summary>
    ''' Returns mVP(1), mVP(2) or mVP(3), filled with the text for element vintIList + 1.
    ''' </summary>
    Private Function PrintPageChooseText(ByVal vOpt As clsPrintListOpt _
                                       , ByVal vVF As clsVF _
                                       , ByVal vdrow As DataRow _
                                       , ByRef rintILang As Integer _
                                       , ByVal vintISelItem As Integer _
                                       , ByVal vintIList As Integer _
                                       , ByRef rintErrorPos As Integer _
                                       , ByRef rblnExpand As Boolean _
                                       , ByRef rOutSimpleOpt As clsOutSimpleOpt _
                                       ) As clsVP

        'Find out if current textline is a vocable; if this is the case then put translation
        'into the VP. Otherwise just take the enhanced text template of Opt.melem(vintIList+1).

        Dim blnIsVocRow As Boolean

        Dim pstrCurPos As String
        Dim lngPosOpPara As Integer
        Dim lngPosClPara As Integer
        Dim pstrCur As String '[xxx] or Num
        Dim atext As String
        Dim acolOld As DataColumn
        Dim snumType As Integer
        Dim pVP As clsVP

        rintErrorPos = 17

        blnIsVocRow = False
        Dim strAtext As String = ""
        rblnExpand = False
        pstrCurPos = vOpt.mElem(vintIList + 1).mstrContent
        rintILang = 1 'Only to avoid an ugly warning that rintILang has not been initialized in the calling procedure
        pVP = mVP(3) 'Only to avoid an ugly warning that pVP has not been initialized

        Select Case pstrCurPos
            'Translation
            Case "[1]", "[2]"
                rintErrorPos = 18
                ' [1] and [2] pick the language, its own VP and the element's own output options.
                rintILang = IIfSho(pstrCurPos = "[1]", 1, 2)
                rOutSimpleOpt = vOpt.mElem(vintIList + 1).mOutSimple
                If pstrCurPos = "[1]" Then
                    pVP = mVP(1)
                Else
                    pVP = mVP(2)
                End If
                pVP.VEntry = New clsVEntry(rintILang, vVF.VEntry(rintILang, vdrow), True, True, True, True, vVF, -1, False, "")
                pVP.CreateNewFillIns()
                blnIsVocRow = True

                'underscore
            Case "[" & gstrPrintListUnderscoreCapt & "]"
                ' Only this element sets rblnExpand; for every other element it stays False from
                ' above.
                strAtext = "_"
                rblnExpand = True

            Case Else

                'Copy heading into atext and resolve any [] within current Opt.melem()-Element
                Do
                    rintErrorPos = 19
                    lngPosOpPara = InStr(pstrCurPos, "[")
                    ' Without an opening bracket, the whole rest is copied as literal text.
                    If lngPosOpPara = 0 Then lngPosOpPara = Len(pstrCurPos) + 1
                    If lngPosOpPara > 1 Then
                        'Copy pstrcurpos() up to before the open bracket into the
                        'new atext-element
                        strAtext &= Left(pstrCurPos, lngPosOpPara - 1)
                        'Make pstrcurpos start with the open bracket (and hence shorten)
                        pstrCurPos = Mid(pstrCurPos, lngPosOpPara)
                    End If
                    lngPosClPara = InStr(pstrCurPos, "]")
                    ' An opening bracket with no closing bracket is kept as literal text.
                    If lngPosClPara <= 0 Then
                        strAtext &= pstrCurPos
                        pstrCurPos = ""
                    ElseIf lngPosClPara <= 2 Then
                        'Empty [] element: skip it
                        pstrCurPos = Mid(pstrCurPos, lngPosClPara + 1)
                    Else
                        'Extract heading text and parse it
                        pstrCur = Mid(pstrCurPos, 2, lngPosClPara - 2)
                        rintErrorPos = 20
                        atext = ""
                        'The atext-element is created from the array-element pstrcur
                        'using the corresponding column, converting numbers, dates,
                        'lookup tables and texts to strings
                        If pstrCur = gstrPrintListNumberCapt Or "[" & pstrCur & "]" = "[Num]" Or pstrCur = Ty("Nummer§05462§") Or pstrCur = Ty("Num§05463§") Then
                            ' Example: selection item 3 with a first number of 10 prints 12.
                            atext = CultStr(vintISelItem + mintFirstNum - 1)
                            strAtext &= atext
                            pstrCurPos = Mid(pstrCurPos, lngPosClPara + 1)
                        Else
                            'not a [num]
                            rintErrorPos = 21
                            ' A placeholder that matches no column, or whose value is null, adds
                            ' nothing.
                            For Each acolOld In vVF.mdtabVoc.Columns
                                'Find column corresponding to pstrcur. This is the non id column itself or the id column of the lookup table
                                rintErrorPos = 27
                                ' The ID reference column is tried first. Its value is shown as
                                ' text from the lookup table, but only for field type 11.
                                If acolOld.ColumnName = clsVF.IDRefColumn(pstrCur) Then
                                    'Found column with id; pstrcur is column name without id
                                    If IsDBNull(vdrow.Item(clsVF.IDRefColumn(pstrCur))) Then
                                        'Heading cannot be established because data are not available.
                                        Exit For
                                    Else
                                        snumType = CInt(vVF.GetFieldType(acolOld))
                                        If snumType <> 11 Then Exit For 'Table expected but not found
                                        atext = vVF.GetTableCont(pstrCur, ObjInt(vdrow.Item(clsVF.IDRefColumn(pstrCur)), 0, 0), pstrCur)
                                        Exit For
                                    End If
                                ElseIf acolOld.ColumnName = pstrCur Then
                                    'Found column without id
                                    rintErrorPos = 22
                                    If IsDBNull(vdrow.Item(pstrCur)) Then
                                        'Heading cannot be established because data are not available.
                                        Exit For
                                    Else
                                        Select Case CInt(vVF.GetFieldType(acolOld))
                                            Case 0, 2, 4, 11, 12 'Short integer, long integer, single, Table, table id
                                                rintErrorPos = 23
                                                atext = CultStr(ObjInt(vdrow.Item(pstrCur), 0, 0))
                                            Case 6 'Date of creation
                                                rintErrorPos = 24
                                                ' Types 6 and 7 always read the DateCreated and
                                                ' DateChanged columns, whatever the placeholder is
                                                ' called.
                                                atext = CultStr(ObjDtm(vdrow.Item("DateCreated")), False)
                                            Case 7 'Date of change
                                                rintErrorPos = 24
                                                atext = CultStr(ObjDtm(vdrow.Item("DateChanged")), False)
                                            Case 13, 14 'Enhanced Text
                                                rintErrorPos = 25
                                                atext = ObjStr(vdrow.Item(pstrCur), "", "")
                                            Case Else
                                                rintErrorPos = 26
                                                UnexpectedCase("")
                                        End Select
                                        Exit For
                                    End If
                                End If
                            Next
                            'atext contains the content of the element
                            strAtext &= atext
                            'Make pstrcurpos start with the element after the closing bracket
                            pstrCurPos = Mid(pstrCurPos, lngPosClPara + 1)
                        End If
                    End If
                Loop While pstrCurPos <> ""

        End Select

        If Not blnIsVocRow Then
            'Then create an enhanced text from it and the associated VP. If the content was a vocable, it has already been put
            'into the VP in the [1] or [2]-case above
            strAtext = ReplaceBr(strAtext, False)
            ' The text is wrapped as a one-line entry so the VP lays it out like a vocable.
            strAtext = "" & vbCrLf _
                     & "[ent]" & vbCrLf _
                     & " [wrd]" & vbCrLf _
                     & "  [lin]" _
                     & strAtext _
                     & "[/lin]" & vbCrLf _
                     & " [/wrd]" & vbCrLf _
                     & "[/ent]"

            'Liefere enhanced entry
            pVP.VEntry = New clsVEntry(rintILang, strAtext, False, False, False, False, Nothing, -1, False, "")
            pVP.CreateNewFillIns()
            ' All text other than [1] and [2] uses the output options of mElem(0) with language 1.
            rOutSimpleOpt = vOpt.mElem(0).mOutSimple
        End If

        Return pVP
    End Function

    Friend Sub EndPrint(ByVal sender As Object, ByVal e As Drawing.Printing.PrintEventArgs, ByVal vOpt As clsPrintListOpt)
        ' Cleared before the initialization check, so the flag is also reset for a cancelled job.
        mblnPrinting = False
        If Not vOpt.mblnInitialized Then
            e.Cancel = True
            Exit Sub 'No close-up events needed
        End If
    End Sub

End Class
