' Lays out and draws the exam tasks in a PictureBox as a grid of small pages, each holding two
' columns of ten boxes, and maps mouse positions back to task numbers. Initialize sets the task
' count, mode and drawing resources and makes the view visible. Paint then computes the whole
' pixel layout into fields and draws every page. PaintOrInvalidateCurTask and TaskOfPos both read
' that layout, so they only work after Paint has run. Callers set CurTask and then call
' PaintOrInvalidateCurTask, which repaints the previously current box and the new one; Clear or
' Hide stop further drawing, and ExamFinished switches boxes from progress colors to result
' colors.
Option Strict On
Option Explicit On 


Friend Class clsExam

    ' Diese Klasse ist für die Darstellung des Prüfungsstapels
    ' zuständig.
    ' (17105)

    ' Für Feinabstimmung (?)
    Private Const mblnEXAM_ENABLE_LEGEND As Boolean = False

    ' Größenverhältnisse für die Darstellung:
    ' (Ureigentlich bevorzugt GDI (nicht GDI+) mit ganzen Zahlen zu arbeiten.)
    Private Const msngPageGapXFac As Single = 0.15      'Relativ zur Blattbreite
    Private Const msngPageGapYFac As Single = 0.15      'Relativ zur Blatthöhe
    ''' <summary>
    ''' Page width divided by page height. PaintCalcPageSize trims whichever side is too long so
    ''' every page keeps this shape; for example, a page 300 high gets width CInt(300 * 0.7070707) =
    ''' 212.
    ''' </summary>
    Private Const msngPageXYRatio As Single = 0.7070707 'B/H

    ''' <summary>
    ''' Left and right page margins are a share of page width, and top and bottom margins a share of
    ''' page height. Paint applies them and then widens them so the task grid sits centered on the
    ''' page.
    ''' </summary>
    Private Const msngPageBrdLFac As Single = 0.1010101
    Private Const msngPageBrdRFac As Single = 0.1010101
    Private Const msngPageBrdTFac As Single = 0.05050505
    Private Const msngPageBrdBFac As Single = 0.05050505

    ''' <summary>
    ''' Gap between tasks as a share of one box's size: a horizontal gap is 15% of a box width and a
    ''' vertical gap 50% of a box height, as used when Paint splits mintTaskAndGapWidth and
    ''' mintTaskAndGapHeight.
    ''' </summary>
    Private Const msngTaskGapXFac As Single = 0.15      'Relativ zur Gesamtbreite einer Aufgabe (bis zur nächsten)
    Private Const msngTaskGapYFac As Single = 0.5       'Relativ zur Gesamthöhe einer Aufgabe (bis zur nächsten)

    ' mintLegendH zählt EINgerückt. Aufteilung ist:
    Private Const msngLegendGapFac As Single = 2.5 / 100    'Rand oben und unten
    'Muss: Aufteilung auf Text = 100% und Abstand dazu = 25% der Textbox-Höhe.

    '*** Änderung / Erweiterung 11002 {R206 Ply61}
    ' Variiert in Modul:
    Private mintNTasks As Integer               '= mAbfs.Count
    Private meintTrainType As genuTT
    Private mblnExamRunning As Boolean          '= mblnExamRunning in clsAbfs
    ''' <summary>
    ''' Colors, pens and the highlight brush are Shared, so every instance uses the ones set by the
    ''' latest Initialize call of any instance.
    ''' </summary>
    Private Shared mcolBackColor As Color       '= gColors(clsColors.menuType.SystemControl)
    Private Shared mcolPaper As Color           '= gColors(clsColors.menuType.ExamPaper)
    Private Shared mcolPaperBorder As Color     '= gColors(clsColors.menuType.ExamPaperBorder)
    Private Shared mcolNormal As Color          '= gColors(clsColors.menuType.SystemControlText)
    Private Shared mcolHighlight As Color       '= gColors(clsColors.menuType.SystemHighlight)
    Private Shared mcolHighlightText As Color   '= gColors(clsColors.menuType.SystemHighlightText)
    '*** Änderung / Erweiterung 12006 {R227 Ply76}
    Private Shared mpenTaskBorder As System.Drawing.Pen
    ''' <summary>
    ''' These shared pens are released and rebuilt by Initialize; Clear does not touch them.
    ''' </summary>
    Private Shared mpenPaper As System.Drawing.Pen
    Private Shared mpenPaperBorder As System.Drawing.Pen
    Private Shared mpenTaskBorderCur As System.Drawing.Pen
    Private Shared mbruHighlight As System.Drawing.Brush

    ''' <summary>
    ''' Per-instance brushes and fonts are created by Initialize and released by Clear. PaintTask
    ''' picks one of the task brushes for each box.
    ''' </summary>
    Private mbruPaper As SolidBrush             '= gColors(clsColors.menuType.ExamPaper)
    Private mbruTaskNew As SolidBrush           'e^= gColors(clsColors.menuType.ExamTaskNew)
    Private mbruTaskStarted As SolidBrush       'e^= gColors(clsColors.menuType.ExamTaskStarted)
    Private mbruTaskDone As SolidBrush          'e^= gColors(clsColors.menuType.ExamTaskDone)

    Private mbruResultPerfect As SolidBrush     '= gColors(clsColors.menuType.ResultPerfect)
    Private mbruResultGood As SolidBrush        '= gColors(clsColors.menuType.ResultGood)
    Private mbruResultMedium As SolidBrush      '= gColors(clsColors.menuType.ResultMedium)
    Private mbruResultBad As SolidBrush         '= gColors(clsColors.menuType.ResultBad)

    Private mbruTaskCur As SolidBrush           '= gColors(clsColors.menuType.ExamTaskCur)

    Private fntRegular As System.Drawing.Font
    Private fntBold As System.Drawing.Font

    ' Variiert außerhalb des Moduls:
    Private mintCurTask As Integer
    ''' <summary>
    ''' The task that was drawn as current last time. PaintOrInvalidateCurTask repaints it in its
    ''' normal look before drawing the new current task, and Paint resets it after a full redraw.
    ''' </summary>
    Private mintLastTask As Integer

    ''' <summary>
    ''' Page grid size: mintPagesX pages side by side and mintPagesY rows of pages, chosen in Paint
    ''' via PaintCalcPageSize.
    ''' </summary>
    Private mintPagesX As Integer
    Private mintPagesY As Integer
    '*** Änderung / Erweiterung 11009 {R226}
    ' Die folgenden drei können aus den anderen errechnet werden.
    ' Sie werden hier zur Moduswahl genutzt:
    Private mintNPages As Integer
    ''' <summary>
    ''' Paint sets the grid to 2 columns of 10 tasks, so mintTasksPerPage is 20 and tasks fill a
    ''' page column by column. mintNPages stays 0 until Paint has run with tasks, and
    ''' PaintOrInvalidateCurTask reads that as a sign that no layout exists yet.
    ''' </summary>
    Private mintTaskCols As Integer
    Private mintTasksPerPage As Integer
    '*** Änderung / Erweiterung 11007 {E66, aus R209}
    ' Sind als Variablendeklaration gedacht:
    Private mintTasksPerCol As Integer      'ret. Anzahl untereinander
    '*** Änderung / Erweiterung 11009 {R226}
    ' (Der neue Variablenname bedeutet   mintTasksPerPage/mintTaskCols)

    Private mintDeskBrdL As Integer     '= 0
    ''' <summary>
    ''' Pixel layout written by Paint and PaintCalcPageSize and read by PaintCalcPagePos,
    ''' CalcTaskPosition and TaskOfPos. It only holds meaningful values after Paint has run with at
    ''' least one task.
    ''' </summary>
    Private mintDeskWidth As Integer    '= ScaleWidth (PictureBox)
    Private mintDeskHeight As Integer   '= ScaleHeight (PictureBox)
    Private mintDeskBrdT As Integer     '= 0
    Private mintPageGapX As Integer
    Private mintPageBrdT As Integer
    Private mintPageBrdL As Integer
    Private mintPageWidth As Integer
    Private mintPageHeight As Integer
    Private mintPageBrdR As Integer
    Private mintPageBrdB As Integer
    Private mintPageGapY As Integer
    Private mintTaskAndGapWidth As Integer
    Private mintTaskGapX As Integer
    Private mintTaskWidth As Integer
    Private mintTaskHeight As Integer
    Private mintTaskGapY As Integer
    Private mintTaskAndGapHeight As Integer
    Private mintLegendW As Integer
    Private mintLegendL As Integer
    Private mintLegendT As Integer
    '*** Änderung / Erweiterung 11007 {E135, aus R220}
    Private mintLegendH As Integer
    Private mintTask0 As Integer

    '*** Änderung / Erweiterung 11007 {R203 Ply41}
    ' Zeigt an, ob die CompactList sichtbar ist:
    Private mblnVisible As Boolean

    '*** Änderung / Erweiterung 11007 {E135, aus R220}
    Private mblnShowExamLegend As Boolean

    '*** Änderung / Erweiterung 12008 {R255}
    Private mTextRenderer As clsTextRenderer

    '*** Änderung / Erweiterung 11008 {R203 Ply41}
    Friend Sub Clear()
        ' Hides the view first so Paint and PaintOrInvalidateCurTask exit before touching the
        ' brushes and fonts released below.
        mblnVisible = False

        mintNTasks = 0
        mintCurTask = 0

        ' Each field is checked for Nothing, so Clear can also run before any Initialize. The
        ' fields keep referring to the released objects until the next Initialize replaces them.
        If Not mbruPaper Is Nothing Then mbruPaper.Dispose()
        If Not mbruTaskNew Is Nothing Then mbruTaskNew.Dispose()
        If Not mbruTaskStarted Is Nothing Then mbruTaskStarted.Dispose()
        If Not mbruTaskDone Is Nothing Then mbruTaskDone.Dispose()

        If Not mbruResultPerfect Is Nothing Then mbruResultPerfect.Dispose()
        If Not mbruResultGood Is Nothing Then mbruResultGood.Dispose()
        If Not mbruResultMedium Is Nothing Then mbruResultMedium.Dispose()
        If Not mbruResultBad Is Nothing Then mbruResultBad.Dispose()

        If Not mbruTaskCur Is Nothing Then mbruTaskCur.Dispose()

        If Not fntRegular Is Nothing Then fntRegular.Dispose()
        If Not fntBold Is Nothing Then fntBold.Dispose()

        If Not mTextRenderer Is Nothing Then mTextRenderer.Dispose()
    End Sub
    ''' <summary>
    ''' Only turns drawing off: layout, brushes and task count are kept, and only Initialize turns
    ''' the view on again.
    ''' </summary>
    Friend Sub Hide()
        '*** Änderung / Erweiterung 11006 {R203 Ply41}
        mblnVisible = False
    End Sub
    '*** Änderung / Erweiterung 11008 {R203 Ply41}
    Friend Sub Initialize(ByVal vintNTasks As Integer, ByVal veintTrainType As genuTT, ByVal vblnExamRunning As Boolean)
        ' Sets the count and mode that Paint and PaintTask read. A current task of 0 means none.
        mintNTasks = vintNTasks
        mintCurTask = 0
        meintTrainType = veintTrainType
        mblnExamRunning = vblnExamRunning

        ' Colors are copied into the Shared fields here, so a color change takes effect only on
        ' the next Initialize.
        mcolBackColor = gColors(clsColors.menuType.SystemControl)
        mcolPaper = gColors(clsColors.menuType.ExamPaper)
        mcolPaperBorder = gColors(clsColors.menuType.ExamPaperBorder)
        mcolNormal = gColors(clsColors.menuType.SystemControlText)
        mcolHighlight = gColors(clsColors.menuType.SystemHighlight)
        mcolHighlightText = gColors(clsColors.menuType.SystemHighlightText)

        mbruPaper = New SolidBrush(mcolPaper)
        mbruTaskNew = New SolidBrush(gColors(clsColors.menuType.ExamTaskNew))
        mbruTaskStarted = New SolidBrush(gColors(clsColors.menuType.ExamTaskStarted))
        mbruTaskDone = New SolidBrush(gColors(clsColors.menuType.ExamTaskDone))

        mbruResultPerfect = New SolidBrush(gColors(clsColors.menuType.ResultPerfect))
        mbruResultGood = New SolidBrush(gColors(clsColors.menuType.ResultGood))
        mbruResultMedium = New SolidBrush(gColors(clsColors.menuType.ResultMedium))
        mbruResultBad = New SolidBrush(gColors(clsColors.menuType.ResultBad))

        mbruTaskCur = New SolidBrush(gColors(clsColors.menuType.ExamTaskCur))

        ' The old shared objects are released before being replaced, since each Initialize call
        ' builds new ones.
        If Not mbruHighlight Is Nothing Then mbruHighlight.Dispose()
        If Not mpenPaper Is Nothing Then mpenPaper.Dispose()
        If Not mpenPaperBorder Is Nothing Then mpenPaperBorder.Dispose()
        If Not mpenTaskBorder Is Nothing Then mpenTaskBorder.Dispose()
        If Not mpenTaskBorderCur Is Nothing Then mpenTaskBorderCur.Dispose()

        mbruHighlight = New SolidBrush(gColors(clsColors.menuType.SystemHighlight))

        mpenPaper = New Pen(gColors(clsColors.menuType.ExamPaper))
        mpenPaperBorder = New Pen(gColors(clsColors.menuType.ExamPaperBorder))
        mpenTaskBorder = New Pen(gColors(clsColors.menuType.ExamTaskBorder))
        mpenTaskBorderCur = New Pen(gColors(clsColors.menuType.ExamTaskBorderCur))

        fntRegular = NewSecureFont("Arial", 8, FontStyle.Regular)
        fntBold = NewSecureFont("Arial", 8, FontStyle.Bold)

        mTextRenderer = New clsTextRenderer(1, 1)
        mTextRenderer.Font = fntRegular

        ' Made visible last, once every brush, pen and font that Paint needs exists.
        mblnVisible = True
    End Sub
    '*** Änderung / Erweiterung 11006 {R203 Ply41}
    Friend Property CurTask() As Integer
        Get
            Return mintCurTask
        End Get
        Set(ByVal Value As Integer)
            ' Setting the value does not repaint; call PaintOrInvalidateCurTask afterwards so the
            ' old and new current boxes are redrawn.
            mintCurTask = Value
        End Set
    End Property
    ''' <summary>
    ''' Repaints only two boxes instead of the whole view: first the one in mintLastTask, now in its
    ''' normal look, then mintCurTask as current. That order lets the old box lose its highlight
    ''' fill or frame before the new one is drawn.
    ''' </summary>
    Friend Sub PaintOrInvalidateCurTask(ByVal pic As PictureBox, ByVal vAbfs As clsAbfs _
    , ByVal ToolTip1 As ToolTip)
        ' (Invalidiert die zuvor aktuelle Aufgabe und stellt die neue als aktuelle dar.)

        '*** Änderung / Erweiterung 11006 {R203 Ply41}
        If Not mblnVisible Then Exit Sub
        ' No layout has been computed yet, so box positions are unknown. A full invalidation lets
        ' the next Paint build the layout.
        If mintNPages <= 0 Then
            ' (Nicht gezeichnet. Müsste gezeichnet werden. (K112.7) Das geschieht beim
            ' nächsten Paint automatisch: )
            pic.Invalidate()
            Exit Sub
        End If

        Dim g As Graphics = Nothing

        ' When CreateGraphicsProblem is true, g stays Nothing and the private overload only
        ' invalidates, so g is never used in that case.
        If clsMonoProblem.CreateGraphicsProblem() = False Then
            g = pic.CreateGraphics
        End If

        '*** Änderung / Erweiterung 11009 {R244}
        PaintOrInvalidateCurTask(mintLastTask, g, pic, vAbfs, ToolTip1)
        PaintOrInvalidateCurTask(mintCurTask, g, pic, vAbfs, ToolTip1)

        If Not g Is Nothing Then g.Dispose()

        ' Remembered so the next call knows which box to turn back to normal.
        mintLastTask = mintCurTask
    End Sub
    '*** Änderung / Erweiterung 11009 {R244}
    Private Sub PaintOrInvalidateCurTask(ByVal vintTask As Integer, ByVal g As Graphics _
    , ByVal pic As PictureBox, ByVal vAbfs As clsAbfs, ByVal ToolTip1 As ToolTip)
        '*** Änderung / Erweiterung 11009 {R244}

        If vintTask <= 0 Then Exit Sub

        ' Maps a 1-based task number to page and slot. With 20 tasks per page, task 25 gives page
        ' (24 \ 20) + 1 = 2, task offset intTask0 = 20 and slot 5 on that page.
        Dim intIPage As Integer = ((vintTask - 1) \ mintTasksPerPage) + 1
        Dim intIPageX, intIPageY, intTask0 As Integer
        Dim intITask, intITaskX, intITaskY As Integer
        PaintCalcPagePos(intIPage, intIPageX, intIPageY, intTask0)
        intITask = vintTask - intTask0

        ' Falls Mono-Probleme vorliegen (kein Graphics-Objekt), nur invalidieren:
        If clsMonoProblem.CreateGraphicsProblem() Then
            ' Only the box rectangle is invalidated; the next Paint draws it.
            Dim intTaskL As Integer
            Dim intTaskT As Integer
            CalcTaskPosition(intITask, intIPageX, intIPageY, intTaskL, intTaskT)
            ' During an exam no frame is drawn around boxes, so the box itself is enough.
            ' Otherwise PaintTask draws a frame one pixel outside the box, and the wider rectangle
            ' covers that frame.
            If mblnExamRunning = True Then
                pic.Invalidate(New Rectangle(intTaskL, intTaskT, mintTaskWidth, mintTaskHeight))
            Else
                ' (Einschließlich des Rahmens um die Aufgabe:)
                pic.Invalidate(New Rectangle(intTaskL - 1, intTaskT - 1, mintTaskWidth + 2, mintTaskHeight + 2))
            End If
        Else
            ' (Kein CreateGraphicsProblem: direkt zeichnen)
            PaintTask(g, pic, vAbfs, intTask0, intITask, intIPageX, intIPageY)

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the full layout from the PictureBox client size and then draws everything. The
    ''' layout is built in steps: desk area, page count, page rows and size, centering, page
    ''' margins, task sizes, and finally the centered task grid. Any exception clears the picture to
    ''' the background color instead of leaving a half-drawn view.
    ''' </summary>
    Friend Sub Paint(ByVal g As Graphics, ByVal pic As PictureBox, ByVal vAbfs As clsAbfs _
    , ByVal ToolTip1 As ToolTip)

        '*** Änderung / Erweiterung 11006 {R203 Ply41}
        If Not mblnVisible Then Exit Sub

        Dim intIPage As Integer
        Dim intIPageX, intIPageY, intTask0 As Integer
        Dim intITask, intITaskX, intITaskY As Integer
        Dim intTaskAndGap As Integer
        Dim intTaskGapFac As Integer
        Dim sglDeskTopFac As Single
        Dim sglDeskLeftFac As Single

        Try
            '*** Änderung / Erweiterung 11009 {R226}
            mintTaskCols = 2
            ' The grid per page is fixed here; mintTasksPerPage is derived from these two values
            ' further down.
            mintTasksPerCol = 10

            If pic.BorderStyle = BorderStyle.None Then
                sglDeskLeftFac = (msngLegendGapFac)
                sglDeskTopFac = (msngLegendGapFac)
            Else
                sglDeskLeftFac = (msngLegendGapFac)
                sglDeskTopFac = (msngLegendGapFac)
            End If

            ' The desk area leaves a 2.5% margin on each side: a client width of 400 gives
            ' CInt(400 * 0.95) = 380.
            mintDeskWidth = CInt(pic.ClientRectangle.Width * (1.0! - 2.0! * sglDeskLeftFac))
            mintDeskHeight = CInt(pic.ClientRectangle.Height * (1.0! - 2.0! * sglDeskTopFac))

            ' Cleared before the empty check, so a list without tasks shows as plain background.
            g.Clear(mcolBackColor)
            If mintNTasks = 0 Then
                Exit Sub
            End If

            ' Same test as in PaintTask: progress colors during a running exam or in View mode,
            ' result colors otherwise. This keeps the tooltip in step with the colors actually
            ' drawn.
            If mblnExamRunning Or meintTrainType = genuTT.View Then
                '*** Änderung / Erweiterung 11005 {R23}
                If meintTrainType = genuTT.MChoice Then
                    ToolTip1.SetToolTip(pic, Ty("Bearbeitet: grau = noch nicht; blau = vollständig.§04380§"))
                Else
                    ToolTip1.SetToolTip(pic, Ty("Bearbeitet: hellgrau = noch nicht; dunkelgrau = teilweise; blau = vollständig.§04381§"))
                End If
            Else
                If meintTrainType = genuTT.MChoice Then
                    ToolTip1.SetToolTip(pic, Ty("Bewertung: grün = richtig; rot = falsch.§04382§"))
                Else
                    ToolTip1.SetToolTip(pic, Ty("Bewertung: dunkelgrün = 100% richtig; hellgrün = 80% bis 99%; orange = 50% bis 79%; rot = unter 50%.§04383§"))
                End If
            End If

            '*** Änderung / Erweiterung 11009 {R226}
            mintTasksPerPage = mintTaskCols * mintTasksPerCol
            ' Pages needed, rounding up: 45 tasks give Int(44 / 20) + 1 = 3 pages, and 40 tasks
            ' give 2.
            mintNPages = CInt(Int((mintNTasks - 1) / mintTasksPerPage)) + 1

            Dim intPagesY As Integer
            Dim intPageSizeOld As Integer
            Dim intPageSizeNew As Integer
            intPagesY = 0
            intPageSizeNew = 0
            ' Tries 1, 2, 3 and more rows of pages and stops at the first row count whose page
            ' area is smaller than the one before. Example for 3 pages on a 400 x 300 desk: one
            ' row gives pages of 121 x 171 (area 20691) and two rows give 99 x 140 (area 13860),
            ' so the loop stops with intPagesY = 2.
            Do
                intPageSizeOld = intPageSizeNew
                intPagesY = intPagesY + 1
                intPageSizeNew = PaintCalcPageSize(intPagesY)
            Loop Until intPageSizeNew < intPageSizeOld
            ' One less than the row count that made the area drop, which is 1 in the example
            ' above.
            mintPagesY = intPagesY - 1
            ' Called again because PaintCalcPageSize stores pages per row and page size in fields,
            ' and the last call left the values for the rejected row count.
            intPageSizeNew = PaintCalcPageSize(mintPagesY)
            ' Page gaps start at 15% of the page width: a width of 121 gives CInt(18.15) = 18.
            mintPageGapX = CInt(mintPageWidth * msngPageGapXFac)
            mintPageGapY = CInt(mintPageWidth * msngPageGapYFac)
            Do
                ' Centers the page grid on the desk. If pages plus gaps overflow, each pass
                ' shrinks by one pixel either the gap, while it is still at least 15% of the page
                ' size, or the page itself. Gap and page therefore shrink together until neither
                ' border is negative. In the example, (400 - 121) / 2 = 139.5, which CInt rounds
                ' to 140.
                mintDeskBrdL = CInt(((mintDeskWidth) - (mintPagesX * mintPageWidth + (mintPagesX - 1) * mintPageGapX)) / 2)
                mintDeskBrdT = CInt(((mintDeskHeight) - (mintPagesY * mintPageHeight + (mintPagesY - 1) * mintPageGapY)) / 2)

                If mintDeskBrdL >= 0 And mintDeskBrdT >= 0 Then Exit Do

                If mintDeskBrdL < 0 Then
                    ' Sieht irgendwie komisch aus:
                    If mintPageGapX >= mintPageWidth * msngPageGapXFac Then
                        mintPageGapX -= 1
                    Else
                        mintPageWidth -= 1
                    End If
                End If
                If mintDeskBrdT < 0 Then
                    If mintPageGapY >= mintPageHeight * msngPageGapYFac Then
                        mintPageGapY -= 1
                    Else
                        mintPageHeight -= 1
                    End If
                End If
            Loop

            '*** Änderung / Erweiterung 12006 {R227 Ply76}
            mintDeskBrdL += CInt(pic.ClientRectangle.Width * sglDeskLeftFac)

            ' Both desk borders get back the 2.5% margin that was removed from the desk size, so
            ' page positions are in PictureBox client coordinates.
            mintDeskBrdT += CInt(pic.ClientRectangle.Height * sglDeskTopFac)
            ' Margins for 121 x 171 pages: left and right are CInt(12.22) = 12, top and bottom
            ' CInt(8.64) = 9.
            mintPageBrdL = CInt(mintPageWidth * msngPageBrdLFac)
            mintPageBrdR = CInt(mintPageWidth * msngPageBrdRFac)
            mintPageBrdT = CInt(mintPageHeight * msngPageBrdTFac)
            mintPageBrdB = CInt(mintPageHeight * msngPageBrdBFac)

            ' Width of one box plus its gap, taken from the space between the margins. With 97
            ' pixels and two columns, 97 / 2.15 * 1.15 = 51.9, truncated to 51. Height works the
            ' same way with ten rows and factor 0.5: 153 / 14.5 * 1.5 = 15.8, giving 15.
            mintTaskAndGapWidth = CInt(Int((mintPageWidth - (mintPageBrdL + mintPageBrdR)) / (mintTaskCols + (mintTaskCols - 1) * msngTaskGapXFac) * (1.0! + msngTaskGapXFac)))
            mintTaskAndGapHeight = CInt(Int((mintPageHeight - (mintPageBrdT + mintPageBrdB)) / (mintTasksPerCol + (mintTasksPerCol - 1) * msngTaskGapYFac) * (1.0! + msngTaskGapYFac)))

            ' Splits that value into gap and box: Int(51 / 1.15 * 0.15) = 6 for the gap and 45 for
            ' the box. Both are at least 1; when the combined value is only 1, the gap is then set
            ' to 0 so box plus gap still equals 1.
            mintTaskGapX = MaxInt(1, CInt(Int(mintTaskAndGapWidth / (1.0! + msngTaskGapXFac) * msngTaskGapXFac)))
            mintTaskWidth = MaxInt(1, mintTaskAndGapWidth - mintTaskGapX)

            ' Falls mintTaskAndGapWidth zu klein ist, kann mintTaskGapX einen zu hohen
            ' Wert haben und mintTaskWidth muss mit MaxInt korrigiert werden.
            ' Dann würden mintTaskWidth > 1 und mintTaskAndGapWidth = 1 inkonsistent.
            If mintTaskAndGapWidth = 1 Then mintTaskGapX = 0

            ' Vertical split in the example: gap Int(15 / 1.5 * 0.5) = 5 and box height 10.
            mintTaskGapY = MaxInt(1, CInt(Int(mintTaskAndGapHeight / (1.0! + msngTaskGapYFac) * msngTaskGapYFac)))
            mintTaskHeight = MaxInt(1, mintTaskAndGapHeight - mintTaskGapY)
            If mintTaskAndGapHeight = 1 Then mintTaskGapY = 0

            ' The space left after the grid, whose last column and row have no trailing gap, is
            ' split evenly to center the grid. Horizontally Int((97 - (45 + 51)) / 2) = 0, so the
            ' left margin stays 12; vertically Int((153 - (10 + 15 * 9)) / 2) = 4, so the top
            ' margin grows to 13.
            mintPageBrdL += CInt(Int((mintPageWidth - (mintPageBrdL + mintPageBrdR) - (mintTaskWidth + mintTaskAndGapWidth * (mintTaskCols - 1))) / 2))
            mintPageBrdT += CInt(Int((mintPageHeight - (mintPageBrdT + mintPageBrdB) - (mintTaskHeight + mintTaskAndGapHeight * (mintTasksPerCol - 1))) / 2))

            ' Reset because the full redraw below paints every box; the current box is drawn once
            ' more at the end.
            mintLastTask = 0

            For intIPage = 1 To mintNPages
                PaintCalcPagePos(intIPage, intIPageX, intIPageY, intTask0)
                '*** Änderung / Erweiterung 11009 {R226}
                ' {R212 !gone}
                g.FillRectangle(mbruPaper, intIPageX, intIPageY, mintPageWidth, mintPageHeight)

                '*** Änderung / Erweiterung 11006 {R203 Ply41}
                If Not mcolPaper.Equals(mcolPaperBorder) Then
                    ' A border is drawn only when its color differs from the paper fill.
                    g.DrawRectangle(mpenPaperBorder, intIPageX, intIPageY, mintPageWidth, mintPageHeight)
                End If

                ' The last page may be only partly filled: with 45 tasks the third page starts
                ' after task 40 and gets MinInt(20, 5) = 5 boxes.
                For intITask = 1 To MinInt(mintTasksPerPage, mintNTasks - intTask0)
                    PaintTask(g, pic, vAbfs, intTask0, intITask, intIPageX, intIPageY)
                Next intITask
            Next intIPage

            ' The current task is painted again last, so no box drawn after it can cover its
            ' highlight.
            If mintCurTask > 0 Then
                intIPage = CInt(Int((mintCurTask - 1) / mintTasksPerPage)) + 1
                PaintCalcPagePos(intIPage, intIPageX, intIPageY, intTask0)
                intITask = mintCurTask - intTask0

                PaintTask(g, pic, vAbfs, intTask0, intITask, intIPageX, intIPageY)
            End If

            ' From now on, PaintOrInvalidateCurTask treats this box as the one to turn back to
            ' normal.
            mintLastTask = mintCurTask
        Catch e As Exception
            ' Any failure in layout or drawing leaves a plain background instead of a partial
            ' picture.
            g.Clear(mcolBackColor)
        End Try
    End Sub
    ''' <summary>
    ''' Pages are numbered row by row. With 3 pages per row, page 5 lies in row Int(4 / 3) + 1 = 2
    ''' and column 5 - 3 = 2, and its tasks start after intTask0 = 4 * 20 = 80; the page's top-left
    ''' pixel is returned with that offset.
    ''' </summary>
    Private Sub PaintCalcPagePos(ByVal vintIPage As Integer _
    , ByRef rintIPageX As Integer, ByRef rintIPageY As Integer, ByRef rintTask0 As Integer)
        Dim vintIPageY As Integer = CInt(Int((vintIPage - 1) / mintPagesX)) + 1
        Dim vintIPageX As Integer = vintIPage - ((vintIPageY - 1) * mintPagesX)

        rintIPageX = mintDeskBrdL + ((vintIPageX - 1) * (mintPageWidth + mintPageGapX))
        rintIPageY = mintDeskBrdT + ((vintIPageY - 1) * (mintPageHeight + mintPageGapY))
        rintTask0 = (vintIPage - 1) * mintTasksPerPage
    End Sub
    ''' <summary>
    ''' Tries vintPagesY rows of pages and returns the resulting page area. It sets mintPagesX to
    ''' the pages per row needed for mintNPages, fits page width and height into the desk with 15%
    ''' gaps, and trims the longer side to keep the page ratio. mintPagesX, mintPageWidth and
    ''' mintPageHeight are written as a side effect, so the last call decides the layout.
    ''' </summary>
    Private Function PaintCalcPageSize(ByVal vintPagesY As Integer) As Integer
        mintPagesX = CInt(Int((mintNPages - 1) / vintPagesY) + 1)

        ' Wegen Rundungsfehler spare ich mir die Addition von Einträglichem, da sich
        ' Rechts- oder Unten-Ungleichheiten durch möglicherweise verschieden breite Pages ergeben.
        mintPageWidth = CInt(mintDeskWidth / ((mintPagesX - 1) * (1.0! + msngPageGapXFac) + 1.0!))
        ' Width and height are each fitted on their own. n pages with n - 1 gaps of 15% need n +
        ' 0.15(n - 1) page sizes; for example, 3 pages need 3.3.
        mintPageHeight = CInt(mintDeskHeight / ((vintPagesY - 1) * (1.0! + msngPageGapYFac) + 1.0!))

        ' Schaut mal, ob mehr Platz in der Breite oder in der Höhe noch verfügbar ist.
        If mintPageWidth > mintPageHeight * msngPageXYRatio Then
            mintPageWidth = CInt(mintPageHeight * msngPageXYRatio)
        Else
            mintPageHeight = CInt(mintPageWidth / msngPageXYRatio)
        End If

        ' Fläche
        Return mintPageWidth * mintPageHeight
    End Function
    '*** Änderung / Erweiterung 11009 {R226}
    Private Sub PaintTask(ByVal g As Graphics, ByVal pic As PictureBox, ByVal vAbfs As clsAbfs _
    , ByVal vintTask0 As Integer, ByVal vintITask As Integer, ByVal vintIPageX As Integer, ByVal vintIPageY As Integer)

        ' : Color / SolidBrush
        ' Brush weniger, weil das auch eine abstrakte Klasse ist.
        Dim taskBackColor As SolidBrush = mbruTaskNew
        ' Draws one box. It picks a fill from the task's progress or result, lets the current task
        ' override that fill during an exam, fills the box and, outside an exam, draws its frame.
        ' Slots past the task count keep the new-task brush.
        Dim intITaskX As Integer
        Dim intITaskY As Integer
        Dim intITaskL As Integer
        Dim intITaskT As Integer

        Dim intMark As Integer

        If vintTask0 + vintITask <= mintNTasks Then

            ' Progress and mark come from different sources depending on the training type: the
            ' task list for Super, Train, Dictation and Speak, frmConnect for View, Connect and
            ' MChoice, and frmColors for None.
            Select Case meintTrainType
                Case genuTT.Super, genuTT.Train, genuTT.Dictation, genuTT.Speak
                    '*** Änderung / Erweiterung 11006 {R203 Ply41}
                    intITaskY = vAbfs.mAbf(vintTask0 + vintITask).mintBox
                    intMark = vAbfs.mAbf(vintTask0 + vintITask).mintMis
                Case genuTT.View, genuTT.Connect, genuTT.MChoice
                    '*** Änderung / Erweiterung 11006 {R203 Ply41}
                    intITaskY = frmConnect.ConnScrProgress(vintTask0 + vintITask)
                    intMark = frmConnect.ConnScrMark(vintTask0 + vintITask)
                Case genuTT.None
                    intITaskY = My.Forms.frmColors.ExamProgress(vintTask0 + vintITask)
            End Select

            ' Progress 0 gives the new-task brush, 100 the done brush, and any other value, for
            ' example 40, the started brush.
            If mblnExamRunning Or meintTrainType = genuTT.View Then
                Select Case intITaskY
                    Case 0
                        taskBackColor = mbruTaskNew
                    Case 100
                        taskBackColor = mbruTaskDone
                    Case Else
                        taskBackColor = mbruTaskStarted
                End Select
            Else
                ' Result colors by mark: 100 is perfect, 80 to 99 good, 50 to 79 medium, and below
                ' 50 bad.
                Select Case intMark
                    Case 100
                        taskBackColor = mbruResultPerfect
                    Case Is >= 80
                        taskBackColor = mbruResultGood
                    Case Is >= 50
                        taskBackColor = mbruResultMedium
                    Case Is < 50
                        taskBackColor = mbruResultBad
                End Select
            End If

        End If

        ' During an exam the current task always gets its own fill, whatever its progress.
        If mblnExamRunning And vintTask0 + vintITask = mintCurTask Then
            ' Overrides anything else:
            taskBackColor = mbruTaskCur
        End If

        CalcTaskPosition(vintITask, vintIPageX, vintIPageY, intITaskL, intITaskT)

        g.FillRectangle(taskBackColor, intITaskL, intITaskT, mintTaskWidth, mintTaskHeight)

        ' Frames are drawn only outside a running exam. Every non-current box gets a frame in
        ' paper color, which also erases the highlight frame the box had while it was current.
        If mblnExamRunning = False Then
            ' Kästen

            If vintTask0 + vintITask = mintCurTask Then
                g.DrawRectangle(mpenTaskBorderCur, intITaskL - 1, intITaskT - 1, mintTaskWidth + 1, mintTaskHeight + 1)
            Else
                ' Rechteck ohne Füllung
                g.DrawRectangle(mpenPaper, intITaskL - 1, intITaskT - 1, mintTaskWidth + 1, mintTaskHeight + 1)
            End If

        End If
    End Sub
    '*** Änderung / Erweiterung 11007 {R203 Ply41}
    ' (Mit loserem Variablendeklarationskopplung)
    Friend Sub CalcTaskPosition(ByVal vintITask As Integer, ByVal vintIPageX As Integer _
    , ByVal vintIPageY As Integer, ByRef rintITaskX As Integer, ByRef rintITaskY As Integer)

        ' Slots fill a page column by column. Slot 13, with 10 tasks per column, lies in column
        ' (12 \ 10) + 1 = 2 and row 13 - 10 = 3; the box's top-left pixel inside the given page is
        ' returned.
        Dim intITaskX As Integer = (vintITask - 1) \ mintTasksPerCol + 1
        Dim intITaskY As Integer = vintITask - (intITaskX - 1) * mintTasksPerCol

        rintITaskX = vintIPageX + mintPageBrdL + (intITaskX - 1) * (mintTaskWidth + mintTaskGapX)
        rintITaskY = vintIPageY + mintPageBrdT + (intITaskY - 1) * (mintTaskHeight + mintTaskGapY)
    End Sub
    ''' <summary>
    ''' Returns -1 for a click on the legend area, which toggles the legend; 0 when the point is not
    ''' on an existing task; otherwise the 1-based task number. It reverses Paint's layout: first
    ''' page column and row by dividing by page size plus gap, then box column and row by dividing
    ''' by box size plus gap.
    ''' </summary>
    Friend Function TaskOfPos(ByVal vintX As Integer, ByVal vintY As Integer) As Integer
        Dim intTask As Integer

        Dim intIPage As Integer
        Dim intIPageX, intIPageY, intTask0 As Integer
        Dim intITask, intITaskX, intITaskY As Integer
        Dim intITaskL, intITaskT As Integer
        Dim intIPage2 As Integer
        Dim intIPageX2, intIPageY2 As Integer

        '*** Änderung / Erweiterung 11007 {E135, aus R220}
        If vintX >= mintLegendL And vintX <= mintLegendL + mintLegendW _
        And vintY >= mintLegendT And vintY <= mintLegendT + mintLegendH Then
            ' Ab hier NACHFOLGEND:
            ' Dient hier der Anzeige des Hilfstextes. Ansonsten unklar, wann suchen und so.
            mblnShowExamLegend = Not mblnShowExamLegend
            Return -1
        End If

        ' Die Seite
        intIPageX = CInt(Int((vintX - mintDeskBrdL) / (mintPageWidth + mintPageGapX))) + 1
        ' Int rounds down, so a point left of or above the desk gives index 0 and is rejected
        ' below rather than counted as page 1.
        intIPageY = CInt(Int((vintY - mintDeskBrdT) / (mintPageHeight + mintPageGapY))) + 1
        If intIPageX < 1 Or intIPageX > mintPagesX _
        Or intIPageY < 1 Or intIPageY > mintPagesY Then Return 0
        ' A point in the gap after a page still gets that page's index, so it is rejected by
        ' comparing it with the page's right and bottom edges.
        intIPageX2 = mintDeskBrdL + (intIPageX - 1) * (mintPageWidth + mintPageGapX)
        intIPageY2 = mintDeskBrdT + (intIPageY - 1) * (mintPageHeight + mintPageGapY)
        If vintX > intIPageX2 + mintPageWidth _
        Or vintY > intIPageY2 + mintPageHeight Then Return 0
        ' Pages are numbered row by row, as in PaintCalcPagePos.
        intIPage = (intIPageY - 1) * (mintPagesX) + (intIPageX)

        ' Die Aufgabe
        intITaskX = CInt(Int((vintX - intIPageX2 - mintPageBrdL) / (mintTaskWidth + mintTaskGapX))) + 1
        intITaskY = CInt(Int((vintY - intIPageY2 - mintPageBrdT) / (mintTaskHeight + mintTaskGapY))) + 1
        If intITaskX < 1 Or intITaskX > mintTaskCols _
        Or intITaskY < 1 Or intITaskY > mintTasksPerCol Then Return 0
        ' The same gap check is made for boxes, with one extra pixel so that a click on the frame
        ' drawn around a box still counts.
        intITaskL = intIPageX2 + mintPageBrdL + (intITaskX - 1) * (mintTaskWidth + mintTaskGapX)
        intITaskT = intIPageY2 + mintPageBrdT + (intITaskY - 1) * (mintTaskHeight + mintTaskGapY)

        ' Beide oberen Zeilen um eine nach unten setzen (Werden mit unterem Wert verglichen)
        If vintX > intITaskL + mintTaskWidth + 1 _
        Or vintY > intITaskT + mintTaskHeight + 1 Then Return 0

        ' Tasks run column by column inside the page: page 2, column 2, row 3 gives 20 + 10 + 3 =
        ' 33.
        TaskOfPos = (intIPage - 1) * (mintTasksPerPage) + (intITaskX - 1) * (mintTasksPerCol) + (intITaskY)

        ' Empty slots on the last page map to numbers above the task count and give 0.
        If TaskOfPos > mintNTasks Then Return 0
    End Function
    '*** Änderung / Erweiterung 11007 {R203 Ply41}
    Friend Sub ExamFinished()
        '*** Änderung / Erweiterung 11006 {R203 Ply41}
        ' Heißt hoffentlich, dass man gerade eine neue komplette Prüfung starten will.
        mblnExamRunning = False
    End Sub


End Class
