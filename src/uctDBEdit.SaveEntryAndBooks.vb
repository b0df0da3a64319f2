' Handles saving and navigation for the vocabulary editor, which has an entry tab (two part views
' plus entry panels) and a table tab (dgvVoc with up to three dgvEdit grids above it). SaveEntry
' writes the edited text of one part back into its row in mVF.mdtabVoc, may award edit points, and
' then calls SaveShared, which stamps dates, registers a filter-sort record and adds the ID to
' mSelection and the grid. The bookmark handlers read and write the Bookmark flag of the per-ID
' filter-sort records in mAct.mFilterSorts and repaint the matching User_Book cell. The tab and
' layout handlers decide which controls are visible and where they sit, and must keep CurVocID
' stable while the grid columns are rebuilt.
Partial Friend Class uctDBEdit
    Inherits System.Windows.Forms.UserControl

    Friend Sub SaveEntry(ByVal vintIPart As Int32)
        Dim blnChanged As Boolean, blnEntryChanged As Boolean
        Dim rowVoc As System.Data.DataRow = Nothing, i As Integer
        Dim strNewEntry As String, strOldEntry As String, intChange As Int32

        Try
            ' Nothing is saved without a current ID, a grid, a non-empty selection and a current
            ' grid row, so a half-initialized control never writes.
            If mintCurVocID < 0 OrElse mVirtualDgvVoc Is Nothing OrElse mSelection.IsEmpty OrElse dgvVoc.CurrentRow Is Nothing Then Exit Sub

            blnChanged = False
            rowVoc = mVF.mdtabVoc.Rows.Find(Me.CurVocID)
            If rowVoc Is Nothing Then Exit Sub

            strOldEntry = mVF.VEntry(vintIPart, rowVoc)
            ' The flag passed to ToStringV is true only when both the empty check and the
            ' auto-comma check are set.
            strNewEntry = mCurEntry(vintIPart).VEntry.ToStringV(BlnOfChkEmpty() AndAlso BlnOfChk(chkAutoComma))

            blnEntryChanged = False
            ' Only a real text change writes the row and updates the index timestamp; an identical
            ' save still reaches SaveShared, which fills any missing dates.
            If strOldEntry <> strNewEntry Then mVF.VEntry(vintIPart, rowVoc) = strNewEntry : blnEntryChanged = True : mVF.IndexDateTimeSet()

            ' Points are awarded only for a changed entry that is not empty.
            If mblnGivePoints And blnEntryChanged And Not clsVF.EntryIsEmpty(strNewEntry) Then
                ' i is the change in counted line characters, whichever way it goes. For example,
                ' 20 old and 45 new characters give i = 25.
                i = Math.Abs(SaveEntryCountChars(strNewEntry) - SaveEntryCountChars(strOldEntry))
                ' The first awarded edit of a record counts one edited entry and earns 10 + 0.2·i,
                ' clamped to 10..50 (25 gives 15). Later edits earn 0.2·i, clamped to 0..40 (25
                ' gives 5), and CInt rounds 2.4 down to 2. mblnGiveVoc is cleared so the bonus is
                ' given once.
                If mblnGiveVoc Then gUser.mintEditVoc += 1 : intChange = MinMaxInt(CInt(10 + 0.2 * i), 10, 50) : mblnGiveVoc = False Else intChange = MinMaxInt(CInt(0.2 * i), 0, 40)
                ' The session counter is raised only while it still equals its value at login, so
                ' it grows by at most one per login.
                gUser.mintEditPoints += intChange : If gUser.mintSession = gUser.mintSessionAtLogin Then gUser.mintSession += 1
            End If

            ' The local reference is released after the shared bookkeeping.
            SaveShared(rowVoc, blnEntryChanged) : rowVoc = Nothing

            ' If adding the row left the grid without a current row, the last row is selected.
            If dgvVoc.CurrentRow Is Nothing Then DgvMoveLast(dgvVoc)

        Catch ex As Exception
            rowVoc = Nothing
            ErrorMsg(genuErrorLevel.Medium, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Sums the characters of each [lin ... [/lin] span found after the first [ent] marker,
    ''' measured after RemoveTags strips text between '[' and ']'. If there is no [ent], InStr
    ''' returns 0 and the search starts at the beginning.
    ''' </summary>
    Private Shared Function SaveEntryCountChars(ByVal vstrCount As String) As Int32
        Dim intI As Int32, intK As Int32, intSum As Int32 = 0

        intI = InStr(vstrCount, "[ent]")
        Do
            ' Searching starts one past the previous hit, so the same opening tag is never counted
            ' twice.
            intI = InStr(CInt(intI + 1), vstrCount, "[lin")
            If intI > 0 Then
                intK = InStr(intI + "[lin".Length, vstrCount, "[/lin]")
                If intK > 0 Then
                    ' The slice begins at the opening [lin tag itself, so that tag is removed by
                    ' RemoveTags together with any inner tags.
                    intSum += Len(RemoveTags(Mid(vstrCount, intI, intK - intI), "[", "]"))
                    ' The search resumes at the last character of [/lin], and the +1 on the next
                    ' pass skips it.
                    intI = intK + "[/lin]".Length - 1
                Else
                    ' An opening tag with no closing tag ends the scan; the characters after it
                    ' are not counted.
                    intI = 0
                End If
            End If
        Loop While intI <> 0

        Return intSum
    End Function

    Private Sub SaveShared(ByVal vdrow As System.Data.DataRow, ByVal vblnChanged As Boolean)
        Dim intVocID As Integer, fs As clsFilterSort
        ' ------ Eingabedatum aktualisieren:
        If ObjDtm(vdrow.Item("DateCreated")) = DtmMinValue() Then vdrow.Item("DateCreated") = IIfDtm(True, Now.Date, Now)
        ' DateChanged is refreshed on a real change, or on any save of a row that never had one.
        If vblnChanged Or ObjDtm(vdrow.Item("DateChanged")) = DtmMinValue() Then
            vdrow.Item("DateChanged") = IIfDtm(True, Now.Date, Now)
            If mVF.mblnEnterAuthor Then mVF.AuthorAdd(vdrow, gUser.Shortcut)
            mVF.IndexDateTimeSet()
        End If

        ' A missing Nr gives 0.
        intVocID = ObjInt(vdrow.Item("Nr"), 0, 0)
        fs = mAct.mFilterSorts.ItemOfVocID(intVocID, True)
        ' A Sort of 0 marks a fresh filter-sort record; it is put into the filter and sorted by
        ' its own ID, so a new record sorts by number.
        If fs.Sort = 0 Then fs.Filter = True : fs.Sort = intVocID

        If Not mSelection.ContainsVocID(intVocID) Then
            ' The grid keeps one row more than mSelection holds. Row indices at or beyond
            ' mSelection.Count are therefore not entries, which SetBooksOfSelectedVocs relies on.
            mSelection.Add(intVocID, clsVF.Hash(vdrow)) : clsMonoProblem.DGV_RowCount_set(dgvVoc, mSelection.Count + 1)
        End If
    End Sub

    ''' <summary>
    ''' Returns the digit just before the last underscore in the control's name, for example
    ''' "txtWrdSep_1_1" gives 1. It returns 0 when the name has no underscore or starts with one.
    ''' </summary>
    Private Function PartOfControl(ByVal vctr As Control) As Int32
        Dim str As String, intI As Int32

        str = "_"
        intI = InStrRev(vctr.Name, str)
        ' InStrRev is 1-based and Chars is 0-based, so intI - 2 is the character just before the
        ' underscore.
        If intI > 1 Then Return DataInt(vctr.Name.Chars(intI - 2), 0)
        Return 0
    End Function

    Private Sub PicView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picView_1.MouseDown, picView_2.MouseDown
        Dim ctr As PictureBox = CType(sender, PictureBox), intPart As Integer, intMed As clsMedia.menuCheckFor
        Dim x As Int32, y As Int32, i As Int32

        intPart = IndexOfName(ctr.Name)
        ' Mouse coordinates become canvas coordinates: the layout insets are removed and the
        ' part's current scroll top is added.
        x = e.X - mVPLayoutArgs.mintInsetX_Px : y = e.Y + mVPView(intPart).mintCurTop - mVPLayoutArgs.mintInsetY_Px

        ' A symbol hit is tried first and text second. Playing media or showing symbol info or
        ' phrase stops the search; any other result moves on to the text check.
        For i = 1 To 2
            Select Case i
                Case 1 : intMed = clsMedia.menuCheckFor.Symbol
                Case 2 : intMed = clsMedia.menuCheckFor.Text
            End Select
            Select Case clsMedia.PlayMediaOrInfo(mAct, mVF, mVPView(intPart), intPart, x, y, MouseButtons.Left, intMed, _
                                         frmMedShow, Nothing, modMain.gOptionsOpt, modMain.genuCT.Irrelevant, Nothing)
                Case clsMedia.menuResult.None
                Case clsMedia.menuResult.MediaPlayed, clsMedia.menuResult.SymbolInf, clsMedia.menuResult.SymbolPhr
                    Exit For
            End Select
        Next
    End Sub

    Private Sub PicView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picView_1.MouseMove, picView_2.MouseMove
        Dim ctr As PictureBox = CType(sender, PictureBox), intPart As Integer

        intPart = IndexOfName(ctr.Name) : mVPView(intPart).Pic_MouseMove(ctr, e, mVPLayoutArgs, False, False)
    End Sub

    Private Sub PicView_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picView_1.Paint, picView_2.Paint
        Dim ctr As PictureBox = CType(sender, PictureBox), intPart As Integer

        intPart = IndexOfName(ctr.Name)
        ' Painting is skipped while the view refuses it.
        If mVPView(intPart).AllowsPaint Then
            mVPView(intPart).Paint(genuCT.QU, False, e.Graphics, vsbView(intPart), 0, 0, mVPLayoutArgs, clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible, _
                    ctr.ClientRectangle.Width, ctr.ClientRectangle.Height, True, "", "", False, False, False, True, _
                    1.0!, ctr.BackColor, Nothing, -1, Nothing, 0, 1.0!, 1.0!, Nothing)
        End If
    End Sub

    Private Sub VsbView_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbView_1.ValueChanged, vsbView_2.ValueChanged
        Dim intPart As Integer

        ' Scroll events fired during initialization are ignored; otherwise only the matching
        ' part's picture is repainted.
        If mblnInitializeDone Then
            intPart = IndexOfName(CType(sender, VScrollBar).Name) : picView(intPart).Invalidate()
        End If
    End Sub

    Friend Sub mmuBookNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuBookNext.Click
        Dim intR As Int32, intC As Int32, i As Int32

        If dgvVoc.RowCount = 0 Then Exit Sub
        ' Focus is moved away first on the entry tab, before another record is shown.
        If tabEdit.SelectedTab Is tpgEntry Then FocusSetAway()
        Try
            ' With no current cell the search starts after row 0, so row 0 itself is checked last.
            If dgvVoc.CurrentCell Is Nothing Then intR = 0 : intC = 0 Else intR = dgvVoc.CurrentCell.RowIndex : intC = dgvVoc.CurrentCell.ColumnIndex

            i = intR
            Do
                ' The search wraps from the last row to row 0.
                If i + 1 >= dgvVoc.RowCount Then i = 0 Else i += 1
                ' Getting back to the start row means every other row was checked. If the start
                ' row is not bookmarked either, a message says no further bookmarked entry exists.
                ' If it is bookmarked, the loop ends there and the same record is shown again.
                If i = intR AndAlso Not ObjBln(dgvVoc.Rows(i).Cells("User_Book").Value, False, False) Then
                    MsgBoxWithProgramTitle(Ty("Es konnte kein weiterer Eintrag mit Lesezeichen gefunden werden!§00754§"), MsgBoxStyle.OkOnly) : Exit Do
                End If
            Loop While Not ObjBln(dgvVoc.Rows(i).Cells("User_Book").Value, False, False)

            ' After the message, i equals the start row, so the view stays on the current record.
            CurVocPos = i : ShowCurVoc(False, True, Nothing, 0)

        Catch ex As Exception
        End Try
    End Sub

    Friend Sub mmuBookPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuBookPrev.Click
        Dim intR As Int32, intC As Int32, i As Int32

        If dgvVoc.RowCount = 0 Then Exit Sub
        If tabEdit.SelectedTab Is tpgEntry Then FocusSetAway()
        Try
            ' With no current cell the backward search starts at the last row, so it first checks
            ' the row before it.
            If dgvVoc.CurrentCell Is Nothing Then intR = dgvVoc.RowCount - 1 : intC = 0 Else intR = dgvVoc.CurrentCell.RowIndex : intC = dgvVoc.CurrentCell.ColumnIndex

            i = intR
            Do
                ' The search wraps from row 0 to the last row.
                If i <= 0 Then i = dgvVoc.RowCount - 1 Else i -= 1
                If i = intR AndAlso Not ObjBln(dgvVoc.Rows(i).Cells("User_Book").Value, False, False) Then
                    MsgBoxWithProgramTitle(Ty("Es konnte kein weiterer Eintrag mit Lesezeichen gefunden werden!§00755§"), MsgBoxStyle.OkOnly) : Exit Do
                End If
            Loop While Not ObjBln(dgvVoc.Rows(i).Cells("User_Book").Value, False, False)

            CurVocPos = i : ShowCurVoc(False, True, Nothing, 0)

        Catch ex As Exception
        End Try
    End Sub

    Friend Sub mmuBookClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuBookClear.Click
        SetBooksOfSelectedVocs(False)
    End Sub

    Friend Sub mmuBookSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuBookSet.Click
        SetBooksOfSelectedVocs(True)
    End Sub

    Private Sub SetBooksOfSelectedVocs(ByVal vblnValue As Boolean)
        Dim colSelectedCells As System.Windows.Forms.DataGridViewSelectedCellCollection
        Dim colCell As System.Windows.Forms.DataGridViewCell, intR As Int32, intRowOfCurCell As Integer, blnAlreadyGiven As Boolean

        ' Outside the table tab only the record in gfrmFrame.BookVocID is changed. It has no grid
        ' row to repaint (-1) and counts as the current row.
        If Not tabEdit.SelectedTab Is tpgTable Then SetBookOfVocID(gfrmFrame.BookVocID, vblnValue, -1, True) : Exit Sub

        colSelectedCells = dgvVoc.SelectedCells
        If colSelectedCells Is Nothing OrElse colSelectedCells.Count <= 0 Then Exit Sub
        blnAlreadyGiven = False
        ' The current cell's row is remembered so that only that record updates the frame's
        ' bookmark ID.
        intRowOfCurCell = dgvVoc.CurrentCell.RowIndex

        ' Several selected cells in one row cause repeated calls, but every call after the first
        ' returns early because the flag already matches.
        For Each colCell In colSelectedCells
            intR = colCell.RowIndex
            If intR >= 0 And intR < mSelection.Count Then
                ' mSelection items are 1-based while grid rows are 0-based, hence intR + 1.
                SetBookOfVocID(mSelection.mItem(intR + 1).mintVocID, vblnValue, intR, intR = intRowOfCurCell)
            ElseIf Not blnAlreadyGiven Then
                ' Cells in the extra row past the selection give one error sound per call, however
                ' many there are.
                clsAudio.PlayErrorSound() : blnAlreadyGiven = True
            End If
        Next
    End Sub

    Private Sub SetBookOfVocID(ByVal vintVocID As Int32, ByVal vblnValue As Boolean, ByVal vintRow As Integer, ByVal vblnIsCurRow As Boolean)
        Dim fs As clsFilterSort

        ' IDs outside 1..mintVocIDMax are refused with an error sound.
        If vintVocID <= 0 Or vintVocID > mVF.mintVocIDMax Then clsAudio.PlayErrorSound() : Exit Sub

        fs = mAct.mFilterSorts.ItemOfVocID(vintVocID, True)
        ' An unchanged flag skips both the frame update and the repaint.
        If fs.Bookmark = vblnValue Then Exit Sub

        fs.Bookmark = vblnValue
        If vblnIsCurRow AndAlso gfrmFrame.cmdBook.Visible Then gfrmFrame.BookVocID = vintVocID
        ' The cell is repainted only for a real grid row when the User_Book column exists.
        If vintRow >= 0 AndAlso dgvVoc.Columns("User_Book") IsNot Nothing Then
            clsMonoProblem.DGV_InvalidateCell(dgvVoc, dgvVoc.Rows(vintRow).Cells("User_Book"), vblnValue)
        End If
    End Sub

    Friend Sub mmuEditAddEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuEditAddEntry.Click
        ' Each Edit menu command below runs its button handler only while the entry tab is shown.
        If tabEdit.SelectedTab Is tpgEntry Then cmdAddEntry_Click(cmdAddEntry, New System.EventArgs())
    End Sub

    Friend Sub mmuEditAddGap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuEditAddGap.Click
        If tabEdit.SelectedTab Is tpgEntry Then cmdAddGap_Click(cmdAddGap, New System.EventArgs())
    End Sub

    Friend Sub mmuEditAddLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuEditAddLine.Click
        If tabEdit.SelectedTab Is tpgEntry Then cmdAddLine_Click(cmdAddLine, New System.EventArgs())
    End Sub

    Friend Sub mmuEditDeleteEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuEditDeleteEntry.Click
        If tabEdit.SelectedTab Is tpgEntry Then cmdDeleteEntry_Click(cmdDeleteEntry, New System.EventArgs())
    End Sub

    Friend Sub mmuEditRemoveGap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuEditRemoveGap.Click
        If tabEdit.SelectedTab Is tpgEntry Then cmdRemoveGap_Click(cmdRemoveGap, New System.EventArgs())
    End Sub

    Friend Sub mmuEditRemoveLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuEditRemoveLine.Click
        If tabEdit.SelectedTab Is tpgEntry Then cmdRemoveLine_Click(cmdRemoveLine, New System.EventArgs())
    End Sub

    Friend Sub mmuTwins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuTwins.Click
        ' The steps run in order: focus away, recalculate the highest ID, read the options and
        ' save them, and only then open the twins dialog. Afterwards this form is reactivated and
        ' the mouse pointer reset.
        FocusSetAway() : mVF.CalcVocIDMax()
        OptionsGet() : mAct.SaveVFOpt(False, True)
        frmDBTwins.CallShow(mAct) : ActivateForm(False) : MousePointerDefault()
    End Sub

    Private Sub picSpecialChar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSpecialChar.MouseDown
        Dim chrIChar As Char = Chr(0), intCol As Int32

        ' Chr(0) means no character was hit, and InsertSpecialChar ignores it.
        If Not mSpecialChar Is Nothing Then chrIChar = mSpecialChar.CharOfMouseDown(e, intCol)
        InsertSpecialChar(chrIChar)
    End Sub

    Private Sub picSpecialChar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picSpecialChar.Paint
        If Not mSpecialChar Is Nothing Then mSpecialChar.Paint(e.Graphics, mVF.Stys)
    End Sub

    Private Sub tabEdit_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles tabEdit.DrawItem
    End Sub

    Private Sub tabEdit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabEdit.SelectedIndexChanged
        Dim blnSelectedTabChanged As Boolean

        If Not mblnInitializeDone Then Exit Sub

        blnSelectedTabChanged = tabEdit.SelectedTab Is tpgTable And Not mblnChangingTabEdit
        ' The frame's bookmark and correction IDs are cleared whenever the entry tab is left, even
        ' while this control is hidden.
        If tabEdit.SelectedTab IsNot tpgEntry Then gfrmFrame.BookVocID = 0 : gfrmFrame.CorrectVocID = 0
        If Not Me.Visible Then Exit Sub
        Try
            If tabEdit.SelectedTab Is tpgEntry Then
                If CurVocIsInEditMode Then
                    ' While a new record is being entered, the entry tab is refused and tab 0 is
                    ' selected again.
                    MsgBoxNormal(Ty("Sie können nicht zur Eingabe wechseln, während Sie einen neuen Datensatz eingeben!§00756§"), MsgBoxStyle.Exclamation, Ty("V+n{{vocabulary}} eingeben§00757§")) : SetTab(tabEdit, 0) : Exit Try
                End If

                CboCatFieldEvaluate() : SetVsbNumMinMaxLarge()
                If mintCurVocID > 0 Then CurVocID = mintCurVocID
                ShowCurVoc(False, True, Nothing, 0) : DisplaySizeToTxt()
                ' The special-character strip is rebuilt for the current data and hidden when it
                ' holds no characters.
                If Not mSpecialChar Is Nothing Then mSpecialChar.Initialize(mVF) : picSpecialChar.Visible = Not mSpecialChar.Empty
            End If
            If tabEdit.SelectedTab Is tpgTable Then
                ' While a new record is being entered, the table jumps to its last row and the
                ' columns are not rebuilt.
                If CurVocIsInEditMode Then DgvMoveLast(dgvVoc) : Exit Try
                ' The current ID is saved before the columns are rebuilt and restored afterwards,
                ' so the selection does not jump.
                Dim intVocID As Integer = CurVocID : RefreshDgvVocCols() : If intVocID > 0 Then CurVocID = intVocID
            End If

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.OnlyForDeveloper, ex, "", "")
        End Try

        ' Visibility and the help topic are updated even if the tab handling above failed.
        ShowControls() : gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub ShowControls()
        mmuView.Visible = gShow.Edit_View : cmdView.Visible = tabEdit.SelectedTab Is tpgTable And gShow.Edit_View
        mmuSort.Visible = gShow.Edit_Sort : cmdSort.Visible = gShow.Edit_Sort
        mmuFilter.Visible = gShow.Edit_Filter : cmdFilter.Visible = gShow.Edit_Filter : chkApplyFilter.Visible = gShow.Edit_Filter
        ' Each separator below is shown only when at least one item it separates is visible;
        ' mmuSepBook needs both set and move.
        mmuSepChange.Visible = (gShow.Edit_Change Or gShow.Edit_Twins)
        mmuChange.Visible = gShow.Edit_Change : cmdChange.Visible = gShow.Edit_Change
        mmuTwins.Visible = gShow.Edit_Twins
        mmuSepOK.Visible = gShow.Edit_View Or gShow.Edit_Sort Or gShow.Edit_Filter Or gShow.Edit_Change Or gShow.Edit_Twins
        cmdSettings.Visible = gShow.Edit_Settings

        mmuEditTable.Visible = tabEdit.SelectedTab Is tpgTable And gShow.Edit_TableFill
        mmuEditEntry.Visible = (tabEdit.SelectedTab Is tpgEntry)
        If tabEdit.SelectedTab Is tpgEntry Then
            mmuEditCut.Visible = gShow.Edit_CutCopyPaste : mmuEditCopy.Visible = gShow.Edit_CutCopyPaste : mmuEditPaste.Visible = gShow.Edit_CutCopyPaste
            mmuEditPasteNoFormat.Visible = gShow.Edit_PasteNoFormat
            mmuSepEditEntry.Visible = (gShow.Edit_CutCopyPaste Or gShow.Edit_PasteNoFormat) _
                                      And (gShow.Edit_AddEntry Or gShow.Edit_DeleteEntry)
            mmuEditAddEntry.Visible = gShow.Edit_AddEntry : mmuEditDeleteEntry.Visible = gShow.Edit_DeleteEntry
            mmuEditAddLine.Visible = gShow.Edit_AddLine
            mmuSepEditGap.Visible = gShow.Edit_AddRemoveGap : mmuEditAddGap.Visible = gShow.Edit_AddRemoveGap : mmuEditRemoveGap.Visible = gShow.Edit_AddRemoveGap
            mmuSepEditInsertTable.Visible = gShow.Edit_InfoTable : mmuEditInsertTable.Visible = gShow.Edit_InfoTable
        End If
        mmuCat.Visible = gShow.Edit_CatCreate Or gShow.Edit_CatEdit
        mmuCatCreate.Visible = gShow.Edit_CatCreate : mmuCatEdit.Visible = gShow.Edit_CatEdit
        mmuSelStyle.Visible = tabEdit.SelectedTab Is tpgEntry
        If tabEdit.SelectedTab Is tpgEntry Then
            mmuStyleEdit.Visible = gShow.Edit_Styles : mmuSepStyleEdit.Visible = gShow.Edit_Styles
        End If
        ' The bookmark menu appears when setting or moving is allowed.
        mmuBook.Visible = gShow.Edit_BookSet Or gShow.Edit_BookMove
        mmuSepBook.Visible = gShow.Edit_BookSet And gShow.Edit_BookMove
        mmuBookSet.Visible = gShow.Edit_BookSet : mmuBookClear.Visible = gShow.Edit_BookSet
        mmuBookPrev.Visible = gShow.Edit_BookMove : mmuBookNext.Visible = gShow.Edit_BookMove

        If tabEdit.SelectedTab Is tpgEntry Then
            cmdMed0.Visible = gShow.Media : chkMed1.Visible = gShow.Media
            cmdAddGap.Visible = gShow.Edit_AddRemoveGap : cmdRemoveGap.Visible = gShow.Edit_AddRemoveGap : lblGap.Visible = gShow.Edit_AddRemoveGap
            Dim intTop As Int32
            ' The entry-tab buttons are stacked from top to bottom. When the gap buttons are
            ' hidden, the stack starts at cmdRemoveGap.Top, so cmdInfoTable takes its place.
            intTop = IIfInt(gShow.Edit_AddRemoveGap, cmdRemoveGap.Bottom + Pix(6), cmdRemoveGap.Top)
            cmdInfoTable.Top = intTop : cmdInfoTable.Visible = gShow.Edit_InfoTable
            ' A hidden button adds no height, so the next control moves up into its slot.
            If gShow.Edit_InfoTable Then intTop = cmdInfoTable.Bottom + Pix(2)
            cmdAddSort.Top = intTop : cmdAddSort.Visible = gShow.Edit_AddSort
            If gShow.Edit_AddSort Then intTop = cmdAddSort.Bottom + Pix(2)
            intTop += Pix(6)
            pnlChk.Top = intTop
            txtWrdLines.Visible = gShow.Edit_LineCount : txtPhrLines.Visible = gShow.Edit_LineCount : txtAddLines.Visible = gShow.Edit_LineCount
            chkPnlCat.Visible = gShow.Edit_Cat : txtCatLines.Visible = gShow.Edit_Cat And gShow.Edit_LineCount
            ' The search check sits 24 scaled pixels lower only when the category check is shown
            ' above it.
            chkSearch.Top = IIfInt(gShow.Edit_Cat, chkPnlCat.Top + Pix(24), chkPnlCat.Top) : chkSearch.Visible = gShow.Edit_Search
            lblEmptyAutoComma.Visible = gShow.Edit_Empty Or gShow.Edit_AutoComma
            chkEmpty.Visible = gShow.Edit_Empty : mmuInputEmpty.Visible = gShow.Edit_Empty
            chkAutoComma.Visible = gShow.Edit_AutoComma : mmuInputAutoComma.Visible = gShow.Edit_AutoComma
            pnlHeightDisplay.Top = pnlChk.Bottom
            lblHeightDisplay.Visible = gShow.Edit_LineHeight Or gShow.Edit_LineFontSize
            lblHeight.Visible = gShow.Edit_LineHeight
            cmdHeightLarger.Visible = gShow.Edit_LineHeight : cmdHeightNormal.Visible = gShow.Edit_LineHeight
            cmdHeightSmaller.Visible = gShow.Edit_LineHeight : mmuInputHeight.Visible = gShow.Edit_LineHeight
            lblDisplay.Visible = gShow.Edit_LineFontSize
            cmdDisplayLarger.Visible = gShow.Edit_LineFontSize : cmdDisplayNormal.Visible = gShow.Edit_LineFontSize : cmdDisplaySmaller.Visible = gShow.Edit_LineFontSize
            mmuInputDisplay.Visible = gShow.Edit_LineFontSize
            chkShowSep.Visible = gShow.Edit_ChkShowSep : mmuInputShowSep.Visible = gShow.Edit_ChkShowSep
            mmuSepInput1.Visible = (gShow.Edit_Empty Or gShow.Edit_AutoComma) And (gShow.Edit_LineHeight Or gShow.Edit_LineFontSize Or gShow.Edit_ChkShowSep)
            mmuInput.Visible = gShow.Edit_Empty Or gShow.Edit_AutoComma Or gShow.Edit_LineHeight Or gShow.Edit_LineFontSize Or gShow.Edit_ChkShowSep
        End If

    End Sub

    Private Sub DisplaySizeToTxt()
        Dim fntOfTxt As System.Drawing.Font, fntSizeOfOptions As Single, intS As Int32

        ' The separator font size is the display factor times the size of the first style times
        ' 0.9, clamped to 6..48. A factor of 1 and a 12-point style give 10.8; a factor of 5 gives
        ' 54, which is clamped to 48.
        fntSizeOfOptions = MinMaxSng(msngDisplaySizeFac * mVF.Stys.mSty(0).msngSize * 0.9, 6, 48)
        ' Name, style and character set are taken from txtWrdSep_1_1; only the size changes.
        fntOfTxt = NewSecureFont(txtWrdSep_1_1.Font.Name, fntSizeOfOptions, txtWrdSep_1_1.Font.Style, System.Drawing.GraphicsUnit.Point, txtWrdSep_1_1.Font.GdiCharSet)

        ' The same font goes to the separator boxes of both parts in all three panel kinds.
        For intS = 1 To 2
            mPanelWrd(intS).SetTxtSepFont(fntOfTxt) : mPanelPhr(intS).SetTxtSepFont(fntOfTxt) : mPanelAdd(intS).SetTxtSepFont(fntOfTxt)
        Next
    End Sub

    ''' <summary>
    ''' The entry panels fill the space between the visibility bar pnlVis on the left and the entry
    ''' scroll bar vsbNum on the right; cmdShow_Click stacks them inside mrecEntryControls.
    ''' </summary>
    Private Sub tpgEntry_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles tpgEntry.Layout
        If ExitLayout() Then Exit Sub
        If Not LayoutAffectsControl(e, tpgEntry) Then Exit Sub

        pnlVis.SetBounds(Pix(0), Pix(0), pnlVis.Width, tpgEntry.ClientSize.Height)
        vsbNum.SetBounds(tpgEntry.ClientSize.Width - vsbNum.Width, Pix(0), vsbNum.Width, tpgEntry.ClientSize.Height)
        mrecEntryControls = New Rectangle(pnlVis.Right, Pix(0), vsbNum.Left - pnlVis.Right, tpgEntry.ClientSize.Height)
        ' cmdShow_Click repositions the entry panels inside the new rectangle.
        cmdShow_Click(cmdShow, New System.EventArgs)
    End Sub

    Private Sub tpgTable_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles tpgTable.Layout
        Dim intHTable As Int32, intT As Int32, intLastVisible As Int32

        If ExitLayout Then Exit Sub
        If Not LayoutAffectsControl(e, tpgTable) Then Exit Sub

        For i As Int32 = 1 To 3
            ' The heights of the three dgvEdit grids scale with the tab's height: (Height -
            ' Pix(40)) / Pix(373) × Pix(97).
            dgvEdit(i).SetBounds(dgvEdit(i).Left, Pix(36), dgvEdit(i).Width, CInt(CDbl(tpgTable.Height - Pix(40)) / CDbl(Pix(373)) * Pix(97)))
        Next
        ' With the edit grids shown, dgvVoc starts 8 scaled pixels below them; otherwise it moves
        ' up to their top and fills the rest of the tab.
        If dgvEdit(1).Visible Then
            intHTable = tpgTable.Height - (dgvEdit(1).Bottom + Pix(8)) - Pix(8)
            dgvVoc.SetBounds(Pix(8), dgvEdit(1).Bottom + Pix(8), tpgTable.Width - Pix(16), intHTable)
        Else
            intT = dgvEdit(1).Top
            dgvVoc.SetBounds(Pix(8), intT, tpgTable.Width - Pix(16), tpgTable.Height - Pix(8) - intT)
        End If

        intLastVisible = 0
        For i As Int32 = 1 To 3
            If dgvEdit(i).Visible Then intLastVisible = i
        Next

        ' The visible grids split dgvVoc's width with 8-pixel gaps. For example, a width of 600
        ' with three visible grids gives CInt(584 / 3) = 195 each, at a scale where Pix(n) returns
        ' n. Each category box is aligned with its grid.
        If intLastVisible > 0 Then
            For i As Int32 = 1 To intLastVisible
                dgvEdit(i).Width = CInt(CDbl(dgvVoc.Width - Pix(8) * (intLastVisible - 1)) / CDbl(intLastVisible))
                dgvEdit(i).Left = dgvEdit(1).Left + (dgvEdit(i).Width + Pix(8)) * (i - 1)
                cboCatTable(i).Left = dgvEdit(i).Left
            Next
            ' The category box after the last visible grid is right-aligned with dgvVoc.
            If intLastVisible < 3 Then cboCatTable(intLastVisible + 1).Left = dgvVoc.Right - cboCatTable(intLastVisible + 1).Width
        End If

        If Not mVirtualDgvVoc Is Nothing Then
            ' Once the grid exists, the category fields are re-read, the columns rebuilt and the
            ' current ID restored.
            CboCatTableEvaluate() : RefreshDgvVocCols() : If mintCurVocID > 0 Then CurVocID = mintCurVocID
        End If
    End Sub

    Friend Sub InsertSpecialChar(ByVal vchrIChar As Char)
        Dim cur As clsCurEntry, kpe As System.Windows.Forms.KeyPressEventArgs

        If vchrIChar = Chr(0) Then Exit Sub
        ' If a search box had focus last, the character goes there and the entry is left
        ' unchanged.
        If Not txtLastSearchDuringFocus Is Nothing Then
            txtLastSearchDuringFocus.SelectedText = vchrIChar : SecureSetFocus(txtLastSearchDuringFocus) : Exit Sub
        End If
        ' Without a focused entry line there is nowhere to insert, and an error sound plays.
        cur = clsCurEntry.mFocEntry : If cur Is Nothing OrElse cur.Focus.CurLin Is Nothing Then clsAudio.PlayErrorSound() : Exit Sub

        If Not cur.FocusedTxt Is Nothing Then
            kpe = New System.Windows.Forms.KeyPressEventArgs(vchrIChar)
            ' In a separator box the character first passes through the separator key-press
            ' handling, which may replace it.
            clsTXTSep.TxtSepKeyPress(cur.FocusedTxt, kpe, cur.Focus.CurLin Is Nothing, True)
            vchrIChar = kpe.KeyChar
        End If
        ' The character is inserted with the style selected in cboStyle, as checked by
        ' ValidStyInd.
        cur.ReplaceSelectedText(vchrIChar, mVF.Stys.ValidStyInd(cboStyle.SelectedIndex))

        ' The panel that owns the focused box is then notified as if a key had been pressed or
        ' released.
        Select Case cur.Focus.Type
            Case clsCurFocus.menuType.Wrd : mPanelWrd(cur.Part).RtfVokKeyPressOrUp(cur.FocusedRtf)
            Case clsCurFocus.menuType.Phr : mPanelPhr(cur.Part).RtfVokKeyPressOrUp(cur.FocusedRtf)
            Case clsCurFocus.menuType.Add : mPanelAdd(cur.Part).RtfAddKeyPressOrUp(cur.FocusedRtf)
            Case clsCurFocus.menuType.WrdSep : mPanelWrd(cur.Part).TxtVokKeyUp(cur.FocusedTxt)
            Case clsCurFocus.menuType.PhrSep : mPanelPhr(cur.Part).TxtVokKeyUp(cur.FocusedTxt)
            Case clsCurFocus.menuType.AddSep : mPanelAdd(cur.Part).TxtAddKeyUp(cur.FocusedTxt)
        End Select
    End Sub

End Class
