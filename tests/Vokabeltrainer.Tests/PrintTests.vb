Imports Xunit
Imports Vokabeltrainer
Imports System.Drawing
Imports System.Drawing.Printing

''' <summary>
''' Printing as frmPreview and the print dialogs join it: the print classes
''' draw each page of a print document. Mono lays out print pages only for an installed printer
''' (a PDF printer serves), so without one these tests have nothing to draw on and return.
''' </summary>
Public Class PrintTests
    Implements IDisposable

    ' FileTests' helper makes the vocabulary files and deletes them when the test ends.
    Private mFiles As New FileTests

    Public Sub Dispose() Implements IDisposable.Dispose
        mFiles.Dispose()
    End Sub

    Private Shared ReadOnly mstrENTRIES() As String = {"dog|Hund", "cat|Katze", "horse|Pferd", "bird|Vogel", "fish|Fisch"}

    Private Shared Function HasPrinter() As Boolean
        ProgramFixture.LoginNewUser("pe")
        Return PrinterSettings.InstalledPrinters.Count > 0
    End Function

    ''' <summary>
    ''' A new file (as frmFileInfo makes it) with five entries, or the given ones ("/" begins a
    ''' phrase), as the editor stores them, all of them selected.
    ''' </summary>
    Friend Shared Function NewAct(ByVal vFiles As FileTests, ByVal vstrName As String, ByRef rSelection As clsSelection, Optional ByVal vstrEntries() As String = Nothing) As clsAct
        Dim act As clsAct = vFiles.NewFile(vstrName)
        For Each strPair As String In If(vstrEntries, mstrENTRIES)
            Dim vEntry(2) As clsVEntry
            For i As Integer = 1 To 2
                vEntry(i) = New clsVEntry(i)
                Dim strLins() As String = Split(Split(strPair, "|")(i - 1), "/")
                vEntry(i).BuildAddWrd(clsVLin.menuType.Normal, "", strLins(0))
                For j As Integer = 1 To UBound(strLins)
                    vEntry(i).BuildAddPhr(clsVLin.menuType.Normal, "", strLins(j))
                Next
            Next
            act.mVF.CalcVocIDMax()
            Dim drow As DataRow = act.mVF.mdtabVoc.NewRow
            drow.Item(clsVF.mstrCOL_INT_ID) = act.mVF.mintVocIDMax + 1
            act.mVF.mdtabVoc.Rows.Add(drow)
            act.mVF.VEntrySetBoth(drow, vEntry(1).ToStringV(False), vEntry(2).ToStringV(False))
        Next
        act.mVF.CalcNVoc()
        act.mVF.SetWriteAccess(act.meintLocation, act.PathFile, False)
        act.SaveVF(False)
        act.mVF.SetReadAccess()
        act.mVF = FileTests.Reopen(act)
        rSelection = New clsSelection
        rSelection.GetFromVF(act.mVF)
        Return act
    End Function

    ''' <summary>The pages as the preview's print document renders them.</summary>
    Private Shared Function Pages(ByVal vBegin As PrintEventHandler, ByVal vPage As PrintPageEventHandler, Optional ByVal vQuery As QueryPageSettingsEventHandler = Nothing) As Bitmap()
        Dim pdoc As New PrintDocument
        Dim ppc As New PreviewPrintController
        pdoc.PrintController = ppc
        AddHandler pdoc.BeginPrint, vBegin
        If vQuery IsNot Nothing Then AddHandler pdoc.QueryPageSettings, vQuery
        AddHandler pdoc.PrintPage, vPage
        pdoc.Print()
        Return Array.ConvertAll(ppc.GetPreviewPageInfo(), Function(p) DirectCast(p.Image, Bitmap))
    End Function

    ''' <summary>Dark pixels in the rectangle (each second pixel).</summary>
    Private Shared Function Ink(ByVal vbmp As Bitmap, ByVal vrct As Rectangle) As Integer
        For x As Integer = vrct.Left To vrct.Right - 1 Step 2
            For y As Integer = vrct.Top To vrct.Bottom - 1 Step 2
                If vbmp.GetPixel(x, y).GetBrightness < 0.5 Then Ink += 1
            Next
        Next
    End Function

    ''' <summary>The middle of card (row, column) of a 2 x 4 page.</summary>
    Private Shared Function CardMiddle(ByVal vbmp As Bitmap, ByVal vintRow As Integer, ByVal vintCol As Integer) As Rectangle
        Return New Rectangle(vbmp.Width * (2 * vintCol - 1) \ 4 - 90, vbmp.Height * (2 * vintRow - 1) \ 8 - 50, 180, 100)
    End Function

    ' The standard layout puts two cards a row; the reverse side mirrors the columns, so
    ' the fifth entry's back lands in the right column.
    <Fact>
    Public Sub FlashCardsPreviewFrontAndMirroredReverse()
        If Not HasPrinter() Then Return
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = NewAct(mFiles, "Print Tiere", sel)
        Dim opt As New clsPrintCardOpt
        opt.SetPrefs()
        Dim card As New clsPrintCard
        card.Initialize(act.mVF, gOptionsOpt, gColors, gUser)
        For Each blnFront As Boolean In New Boolean() {True, False}
            Dim page As Bitmap = Pages(Sub(s, e) card.BeginPrint(s, e, opt),
                                       Sub(s, e) card.PrintPage(s, e, opt, act.mVF, sel, gPrinter, 1, blnFront, True, gColors, gUser, act, Nothing))(0)
            Assert.True(Ink(page, CardMiddle(page, 1, 1)) > 10)
            Assert.True(Ink(page, CardMiddle(page, 2, 2)) > 10)
            Assert.Equal(blnFront, Ink(page, CardMiddle(page, 3, 1)) > 10)
            Assert.Equal(Not blnFront, Ink(page, CardMiddle(page, 3, 2)) > 10)
            Assert.Equal(0, Ink(page, CardMiddle(page, 4, 1)))
        Next
        Assert.Equal(8, opt.mintVocsPerPage)
        Assert.Contains("5", card.DocumentName(act, sel))
    End Sub

    ' A save of the flash cards' settings that fails (the name is taken by a folder) keeps
    ' the orientation the user chose.
    <Fact>
    Public Sub FlashCardSettingsKeptWhenSaveFails()
        ProgramFixture.LoginNewUser("g1pc")
        Dim opt As New clsPrintCardOpt
        opt.SetPrefs()
        opt.blnLandscape = True
        Dim strTaken As String = IO.Path.Combine(gUser.TempPath, "PrintCard.se4")
        IO.Directory.CreateDirectory(strTaken)
        Assert.Equal(-1, ProgramFixture.ClosingMessages(Function() opt.Save(strTaken)))
        Assert.True(opt.blnLandscape)
    End Sub

    ' Settings loaded with "leave the lower row blank" switched on still show that box, so
    ' it can be switched off again.
    <Fact>
    Public Sub FlashCardLeaveBlankStaysSwitchable()
        ProgramFixture.LoginNewUser("g1lb")
        Dim opt As New clsPrintCardOpt
        opt.SetPrefs()
        opt.mblnOnlyPrintable = False
        opt.mblnLeaveBlank = True
        Using frm As New Windows.Forms.Form, uct As New uctPrintCard
            frm.Controls.Add(uct)
            frm.Show()
            opt.SetToFrm(uct)
            uct.tabPrintCard.SelectedTab = uct.tpgLayout
            Assert.True(uct.chkLeaveBlank.Visible)
        End Using
    End Sub

    ' The search puzzle's settings are saved under the name typed in, as the crossword's are.
    <Fact>
    Public Sub SearchPuzzleSettingsAreSaved()
        ProgramFixture.LoginNewUser("g1ps")
        Dim cmdSave As New Windows.Forms.Button
        Dim fl As New clsFileList(New Windows.Forms.ToolTip, New Windows.Forms.ListBox, New Windows.Forms.Button, New Windows.Forms.Button, cmdSave, New Windows.Forms.TextBox With {.Text = "Puzzle"})
        fl.Initialize(clsFileList.menuType.PrintSearch, gUser, gWinOpt)
        Dim strFile As String = PathAndFile(fl.Path(clsFile.menuLocation.Personal), fl.FilePrefix & "Puzzle" & fl.FileSuffix)
        IO.File.Delete(strFile)
        UnitMenuTests.Click(cmdSave)
        Assert.True(IO.File.Exists(strFile))
    End Sub

    ''' <summary>Text rows: lines with dark pixels between x0 and x1, 5 pixels apart or more.</summary>
    Friend Shared Function Rows(ByVal vbmp As Bitmap, ByVal vintX0 As Integer, ByVal vintX1 As Integer) As Integer
        Dim intLastInk As Integer = -10
        For y As Integer = 0 To vbmp.Height - 1
            If Ink(vbmp, New Rectangle(vintX0, y, vintX1 - vintX0, 1)) > 0 Then
                If y - intLastInk > 5 Then Rows += 1
                intLastInk = y
            End If
        Next
    End Function

    ' The standard list has a number, a first and a second language column, one row an
    ' entry.
    <Fact>
    Public Sub ListPreviewHasARowForEachEntry()
        If Not HasPrinter() Then Return
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = NewAct(mFiles, "Print Tiere", sel)
        ' The list panel's options, as its standard settings and the preview leave them.
        Dim opt As clsPrintListOpt = frmPrintList.mOpt
        opt.SetPrefs(act.mVF)
        opt.mblnInitialized = True
        Dim list As New clsPrintList
        list.Initialize(act.mVF, gOptionsOpt, gColors, gUser)
        Dim page As Bitmap = Pages(Sub(s, e) list.BeginPrint(s, e, opt),
                                   Sub(s, e) list.PrintPage(s, e, opt, act.mVF, sel, gPrinter, 1, clsPrintList.menuTask.Preview, Nothing, Nothing, Nothing, Nothing, gColors))(0)
        Dim w As Integer = page.Width
        Assert.Equal(5, Rows(page, w * 10 \ 100, w * 19 \ 100))
        Assert.Equal(5, Rows(page, w * 20 \ 100, w * 45 \ 100))
        Assert.Equal(5, Rows(page, w * 55 \ 100, w * 85 \ 100))
        Assert.Equal(1, gNotify.PrintList_mintNPages)
    End Sub

    ' The list over several pages: phrases aligned across the two languages (the standard) make an
    ' entry taller than either language alone; every entry is printed on one of the pages, also
    ' the one that then no longer fits at the bottom of a page, whatever the bottom border.
    <Fact>
    Public Sub ListPagesHoldEveryEntryWithAlignedPhrases()
        If Not HasPrinter() Then Return
        Dim strLong As String = "the little dog runs over the wide green field to the old house by the river and back again"
        Dim strEntries(19) As String
        For i As Integer = 0 To 19
            strEntries(i) = "dog" & i & "/" & strLong & "/a dog|Hund" & i & "/ein Hund/" & strLong
        Next
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = NewAct(mFiles, "Print Saetze", sel, strEntries)
        Dim opt As clsPrintListOpt = frmPrintList.mOpt
        opt.SetPrefs(act.mVF)
        opt.mblnInitialized = True
        For Each sngBorder As Single In New Single() {0.6, 0.8, 1, 1.2, 1.4}
            opt.msngBrdBottom_cm = sngBorder
            Dim list As New clsPrintList
            list.Initialize(act.mVF, gOptionsOpt, gColors, gUser)
            Pages(Sub(s, e) list.BeginPrint(s, e, opt),
                  Sub(s, e) list.PrintPage(s, e, opt, act.mVF, sel, gPrinter, 99, clsPrintList.menuTask.Preview, Nothing, Nothing, Nothing, Nothing, gColors))
            Dim intNRows As Integer = 0
            For intP As Integer = 1 To gNotify.PrintList_mintNPages
                Dim intPage As Integer = intP
                Dim page As Bitmap = Pages(Sub(s, e) list.BeginPrint(s, e, opt),
                                           Sub(s, e) list.PrintPage(s, e, opt, act.mVF, sel, gPrinter, intPage, clsPrintList.menuTask.Preview, Nothing, Nothing, Nothing, Nothing, gColors))(0)
                intNRows += Rows(page, page.Width * 10 \ 100, page.Width * 19 \ 100)
            Next
            Assert.Equal(20, intNRows)
        Next
    End Sub

    ' A word search made of the five entries as frmCrosswordCreate makes it (one attempt,
    ' which mostly leaves words out of the field); the preview prints its field and a row for each
    ' word in the field.
    <Fact>
    Public Sub WordSearchPreviewPrintsFieldAndWords()
        If Not HasPrinter() Then Return
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = NewAct(mFiles, "Print Tiere", sel)
        Dim unit As clsUnitOpt = WordSearch(act, sel)
        Dim opt As New clsPrintCrossOpt
        opt.SetPrefs()
        Dim field As New clsPrintCrossField
        Dim pageField As Bitmap = Pages(Sub(s, e) field.BeginPrint(s, e, opt),
                                        Sub(s, e) field.PrintPage(s, e, opt, unit, act.mVF, frmCrossword.mField, frmCrossword.mCAbfs, unit.mAbfs, gPrinter, True, Nothing),
                                        Sub(s, e) field.QueryPageSettings(s, e, opt))(0)
        Dim quest As New clsPrintCrossQuestions
        quest.Initialize(act.mVF, gOptionsOpt, gColors, gUser)
        Dim pageQuest As Bitmap = Pages(Sub(s, e) quest.BeginPrint(s, e, opt, unit, frmCrossword.mField, frmCrossword.mCAbfs, unit.mAbfs),
                                        Sub(s, e) quest.PrintPage(s, e, opt, unit, gOptionsOpt, act.mVF, frmCrossword.mField, frmCrossword.mCAbfs, unit.mAbfs, gPrinter, True, Nothing, Nothing, gColors),
                                        Sub(s, e) quest.QueryPageSettings(s, e, opt))(0)
        Dim intNSearch As Integer = unit.mAbfs.Count - frmCrossword.mCAbfs.mintToEnter
        Assert.InRange(intNSearch, 1, 5)
        Assert.True(Ink(pageField, New Rectangle(0, 0, pageField.Width, pageField.Height \ 2)) > 100)
        Assert.Equal(intNSearch, Rows(pageQuest, 0, pageQuest.Width))
        ' Every word found, the clues of the words still to find (the first filter) are none: the
        ' message is shown and the job is cancelled.
        frmCrossword.mCAbfs.CopyPosToCPos()
        opt.mintSearchText = 1
        Dim ePrint As New PrintEventArgs
        ProgramFixture.ClosingMessages(Function()
                                           quest.BeginPrint(Nothing, ePrint, opt, unit, frmCrossword.mField, frmCrossword.mCAbfs, unit.mAbfs)
                                           Return 0
                                       End Function)
        Assert.True(ePrint.Cancel)
    End Sub

    ' A landscape page: the page bounds come turned (as Windows gives them), the printable area
    ' upright; the page info turns both alike, so the printable area lies inside the page.
    <Fact>
    Public Sub LandscapePageInfoHoldsItsPrintableArea()
        If Not HasPrinter() Then Return
        Dim ps As New PageSettings With {.Landscape = True}
        Using bmp As New Bitmap(100, 100), g As Graphics = Graphics.FromImage(bmp)
            Dim info As New clsPrintDocPageInfo(New PrintPageEventArgs(g, Rectangle.Empty, New Rectangle(0, 0, ps.PaperSize.Height, ps.PaperSize.Width), ps))
            Assert.True(info.mintPageWidth_px > info.mintPageHeight_px)
            Assert.True(info.mintPrintableWidth_px < info.mintPageWidth_px)
        End Using
    End Sub

    ''' <summary>
    ''' A word search of the selected entries as frmCrosswordCreate makes it (one attempt), the unit
    ''' as frmUnit hands it on: each entry asked from the first language to the second.
    ''' </summary>
    Private Shared Function WordSearch(ByVal vAct As clsAct, ByVal vSelection As clsSelection) As clsUnitOpt
        Dim unit As New clsUnitOpt With {.meintTrainType = genuTT.Search, .meintPuzzleFieldForm = clsCrossField.menuType.Square,
                                         .mintPuzzleFieldSizeX = 12, .mintPuzzleFieldSizeY = 12, .mblnPuzzleCapitals = True}
        For i As Integer = 1 To vSelection.Count
            Dim abf As clsAbf = unit.mAbfs.AddNew
            abf.mintVocID = vSelection.mItem(i).mintVocID
            abf.meintDirec = clsAbf.menuDirec.Lang1ToLang2
            abf.mstrQVocMx = "2" : abf.mstrAVocMx = "3"
        Next
        frmCrossword.mCAbfs.Create(vAct.mVF, unit)
        frmCrossword.mField.Calculate(Nothing, vAct, unit, frmCrossword.mCAbfs, 1, 0, 0, 1)
        Return unit
    End Function

    ' Ten entries leave some words in the field (three to six; the field is laid anew until
    ' there are three); all of them found but the last, the print (not the preview) of the
    ' clues still to find, in one column, is one page.
    <Fact>
    Public Sub WordSearchPrintOfTheWordsLeftToFindEndsWithThem()
        If Not HasPrinter() Then Return
        Dim sel As clsSelection = Nothing
        Dim act As clsAct = NewAct(mFiles, "Print Tiere", sel, {"dog|Hund", "cat|Katze", "horse|Pferd", "bird|Vogel", "fish|Fisch",
                                                                 "cow|Kuh", "mouse|Maus", "duck|Ente", "goat|Ziege", "sheep|Schaf"})
        Dim unit As clsUnitOpt = Nothing
        For i As Integer = 1 To 20
            unit = WordSearch(act, sel)
            If unit.mAbfs.Count - frmCrossword.mCAbfs.mintToEnter >= 3 Then Exit For
        Next
        Assert.InRange(unit.mAbfs.Count - frmCrossword.mCAbfs.mintToEnter, 3, 10)
        frmCrossword.mCAbfs.CopyPosToCPos()
        frmCrossword.mCAbfs.mCAbf(frmCrossword.mCAbfs.Count).ClearCPos()
        Dim opt As New clsPrintCrossOpt
        opt.SetPrefs()
        opt.mintSearchText = 1
        opt.mintCols = 1
        Dim quest As New clsPrintCrossQuestions
        quest.Initialize(act.mVF, gOptionsOpt, gColors, gUser)
        Assert.Single(Pages(Sub(s, e) quest.BeginPrint(s, e, opt, unit, frmCrossword.mField, frmCrossword.mCAbfs, unit.mAbfs),
                            Sub(s, e) quest.PrintPage(s, e, opt, unit, gOptionsOpt, act.mVF, frmCrossword.mField, frmCrossword.mCAbfs, unit.mAbfs, gPrinter, False, Nothing, Nothing, gColors),
                            Sub(s, e) quest.QueryPageSettings(s, e, opt)))
    End Sub

    ' OK in the printer settings keeps the non-printable margins for the user; where the
    ' printer gives no printable area (Mono), the paper less those margins stands for it, and a
    ' printed page starts at its corner.
    <Fact>
    Public Sub PrinterSettingsOkKeepsTheMarginsOfThePrintableArea()
        If Not HasPrinter() Then Return
        Dim frm As frmPrinter = Global.Vokabeltrainer.My.MyProject.Forms.frmPrinter
        frm.Show()
        frm.mTxtMarginL.FromSng(2)
        frm.cmdOK.PerformClick()
        Dim printer As New clsPrinter
        printer.Load(gInstallInfo, True, gUser)
        Assert.Equal(2.0!, printer.msngMarginL_cm)
        Dim ps As New PageSettings
        Dim rct As RectangleF = printer.PrintableArea(ps)
        Assert.Equal(CinOfCm(2), rct.Left, 2)
        Assert.Equal(ps.PaperSize.Width - CinOfCm(2.5), rct.Width, 2)
        Using bmp As New Bitmap(100, 100), g As Graphics = Graphics.FromImage(bmp)
            printer.OriginAtPrintableArea(New PrintPageEventArgs(g, Rectangle.Empty, Rectangle.Empty, ps))
            Assert.Equal(rct.Left, g.Transform.OffsetX, 2)
        End Using
        frm.Show()
        frm.mTxtMarginL.FromSng(clsPrinter.msngPREF_MARGIN_L_CM)
        frm.cmdOK.PerformClick()
    End Sub

    ' The text of every print: a results cell's text lies on its coloured background,
    ' and a space keeps its width in the layout (Mono's measure leaves trailing spaces out).
    <Fact>
    Public Sub PrintedTextLiesInItsCellAndKeepsItsSpaces()
        If Not HasPrinter() Then Return
        Dim opt As New clsPrintDocOpt
        opt.SetPrefs()
        Dim doc As New clsPrintDoc(opt)
        Dim row As New clsPrintDocRow(New clsPrintDocTable(doc, clsPrintDocTable.menuType.Body, 1))
        Dim cell As New clsPrintDocCell(row, "0% 0%", New clsPrintDocStyle(NewSecureFont("Arial", 12)), 1)
        cell.mcolBackColor = Color.FromArgb(192, 0, 0)
        Dim page As Bitmap = Pages(Sub(s, e) doc.BeginPrint(s, e),
                                   Sub(s, e) doc.PrintPage(s, e, 1, clsPrintDoc.menuTask.Preview, Nothing, Nothing, Nothing, Nothing))(0)
        Dim rctBack As Rectangle = Rectangle.Empty
        Dim rctText As Rectangle = Rectangle.Empty
        For y As Integer = 0 To page.Height \ 4
            For x As Integer = 0 To page.Width - 1
                Dim col As Color = page.GetPixel(x, y)
                Dim rctPixel As New Rectangle(x, y, 1, 1)
                If col.R > 150 And col.G < 60 Then rctBack = If(rctBack.IsEmpty, rctPixel, Rectangle.Union(rctBack, rctPixel))
                If col.GetBrightness < 0.25 Then rctText = If(rctText.IsEmpty, rctPixel, Rectangle.Union(rctText, rctPixel))
            Next
        Next
        Assert.False(rctText.IsEmpty)
        Assert.True(rctBack.Contains(rctText))
        Dim tr As New clsTextRenderer(1, 1)
        Assert.True(tr.Width(" ") > 0)
        Assert.InRange(tr.Width("a b") - tr.Width("a") - tr.Width(" ") - tr.Width("b"), -2, 2)
    End Sub

    ' The add button with no element chosen appends one; the last element gives it the
    ' second half of its range (tabs 0.1, 0.55, 1 become 0.1, 0.55, 0.775, 1).
    <Fact>
    Public Sub ListElementAddedWithoutChoiceGetsHalfTheLastRange()
        ProgramFixture.LoginNewUser("pe")
        Dim opt As clsPrintListOpt = frmPrintList.mOpt
        opt.SetPrefs()
        opt.mintElemSel = 0
        UnitMenuTests.Click(frmPrintList.cmdAdd)
        Assert.Equal(4, opt.mintNElem)
        Assert.Equal(0.775!, opt.mElem(3).msngTabPos, 3)
        Assert.Equal(1.0!, opt.mElem(4).msngTabPos)
    End Sub

    ' Crossword print settings saved in landscape keep their margins when loaded while the
    ' page still stands upright, as after a new start (left 3 cm stays left, top 2 cm stays top).
    <Fact>
    Public Sub CrosswordLandscapeSettingsKeepTheirMarginsWhenLoaded()
        ProgramFixture.LoginNewUser("pe")
        Dim opt As New clsPrintCrossOpt
        opt.SetPrefs()
        Dim strPathFile As String = IO.Path.GetTempFileName()
        Assert.Equal(0, opt.Save(strPathFile))
        frmPrintCross.msngPageWidth_cm = 21
        frmPrintCross.msngPageHeight_cm = 29.7!
        Dim strDescription As String = ""
        frmPrintCross.LoadSettings(genuVersion.V5, strPathFile, strDescription)
        IO.File.Delete(strPathFile)
        Assert.Equal(3.0!, frmPrintCross.mOpt.msngBrdLeft_cm)
        Assert.Equal(2.0!, frmPrintCross.mOpt.msngBrdTop_cm)
        Assert.Equal(29.7!, frmPrintCross.msngPageWidth_cm)
    End Sub

End Class
