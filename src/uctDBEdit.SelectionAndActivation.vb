' Manages the vocabulary editor control: it constructs the control, activates it for a vocabulary
' file and handles several menu and combo-box events. The grid dgvVoc is tied to mSelection, whose
' items are 1-based while grid rows are 0-based, so CurVocID and CurVocPos translate between the
' two. The constructor fills arrays indexed by part number 1 and 2 and leaves index 0 empty.
' ActivateForm relies on mAct, mVF and mCurEntry, which CallShow sets before it shows the control.
' mblnInitializeDone is set only at the end of construction, so event handlers and the Size
' setters can skip work while the designer controls are still being built.
Imports Vokabeltrainer.modCommonVar

Partial Friend Class uctDBEdit
    Inherits UserControl
#Region "Variablen UI"
#Region "Menu"
#End Region ' Menu
#End Region ' Variablen UI
#Region "Variablen"
#Region "Selection"
    ''' <summary>
    ''' Counts the entries in mSelection, not the grid rows; both setters below do nothing when this
    ''' is zero or less.
    ''' </summary>
    Private ReadOnly Property CurVocCount As Integer
        Get
            Return mSelection.Count
        End Get
    End Property
    ''' <summary>
    ''' The getter returns -1 when the grid is empty, has no current row, or the current row index
    ''' is at or past the selection count. Otherwise it reads the 1-based selection item, so grid
    ''' row 0 gives mItem(1) and row 4 gives mItem(5).
    ''' </summary>
    Private Property CurVocID As Integer
        Get
            If dgvVoc.RowCount <= 0 Then Return -1
            If dgvVoc.CurrentRow Is Nothing Then Return -1
            If dgvVoc.CurrentRow.Index >= mSelection.Count Then Return -1
            Return mSelection.mItem(dgvVoc.CurrentRow.Index + 1).mintVocID
        End Get
        Set(ByVal Value As Integer)
            Dim lngColIX As Integer
            Dim lngPos As Integer
            Dim col As Integer
            Try
                If CurVocCount <= 0 Then Exit Property
                ' The current column is kept so that moving to another entry stays in the same
                ' column. Without a current cell, the first visible column is used, because a
                ' DataGridView rejects an invisible cell as its current cell.
                If dgvVoc.CurrentCell IsNot Nothing Then
                    lngColIX = dgvVoc.CurrentCell.ColumnIndex
                Else
                    lngColIX = 0
                    For col = 0 To dgvVoc.ColumnCount - 1
                        If dgvVoc.Columns(col).Visible Then
                            lngColIX = col
                            Exit For
                        End If
                    Next col
                End If
                ' IndexOfVocID is 1-based like mItem, so subtracting 1 gives the grid row: a
                ' position of 3 selects row 2. Any result outside the grid's rows selects row 0
                ' instead.
                lngPos = mSelection.IndexOfVocID(Value) - 1
                If lngPos >= 0 And lngPos < dgvVoc.RowCount Then
                    dgvVoc.CurrentCell = dgvVoc.Rows(lngPos).Cells(lngColIX)
                Else
                    dgvVoc.CurrentCell = dgvVoc.Rows(0).Cells(lngColIX)
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Returns the 0-based grid row, or -1 without a current row. The setter passes the row to
    ''' DgvSet with the current column, and falls back to column 0 rather than searching for a
    ''' visible column.
    ''' </summary>
    Private Property CurVocPos As Integer
        Get
            If dgvVoc.CurrentRow IsNot Nothing Then Return dgvVoc.CurrentRow.Index
            Return -1
        End Get
        Set(ByVal Value As Integer)
            Try
                If CurVocCount <= 0 Then Exit Property
                Dim lngColIndex As Integer
                If dgvVoc.CurrentCell IsNot Nothing Then
                    lngColIndex = dgvVoc.CurrentCell.ColumnIndex
                Else
                    lngColIndex = 0
                End If
                modCommonControl.DgvSet(dgvVoc, Value, lngColIndex, True)
            Catch ex As Exception
            End Try
        End Set
    End Property
    Private ReadOnly Property CurVocIsInEditMode As Boolean
        Get
            If dgvVoc.CurrentCell Is Nothing Then Return False
            Return dgvVoc.CurrentCell.IsInEditMode
        End Get
    End Property
#End Region ' Selection
#End Region ' Variablen
#Region "Propagierte Methoden"
    ''' <summary>
    ''' Builds the control arrays of both parts from the designer's controls (index 1 and 2; the
    ''' category rows, tables and style items from the first ones), the edit panels and the view
    ''' previews. Further category rows and style items are added as needed.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        mUctInfo = New clsUctInfo(Me, genuForm.DBEdit, clsUctInfo.menuParentForm.Frame, "", mnsMain)
        Ty(Me, ToolTip1, genuForm.DBEdit, clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.DBEdit, clsColors.menuResolveMode.FirstTime)

        ' The four line-count boxes get identical settings, except that the additional-text box
        ' gets 10 instead of 8 as its fifth argument.
        mTxtWrdLines = New clsTxtNum(txtWrdLines, True, True, True, 1, 8, 1, 1, 1)
        mTxtPhrLines = New clsTxtNum(txtPhrLines, True, True, True, 1, 8, 1, 1, 1)
        mTxtAddLines = New clsTxtNum(txtAddLines, True, True, True, 1, 10, 1, 1, 1)
        mTxtTabLines = New clsTxtNum(txtCatLines, True, True, True, 1, 8, 1, 1, 1)
        mSpecialChar = New clsSpecialChar(picSpecialChar)
        mSelection = New clsSelection
        mVPLayoutArgs = New clsVPLayoutArgs(genuCT.QU)
        mVPLayoutScale = New clsVPLayoutScale
        rtfPaste = New RichTextBox
        mintRTF_GAP_px = Pix(2)
        msngDisplaySizeFac = 1
        msngRTFHeightFac = 1

        ' Each panel array has Nothing at index 0, so part numbers 1 and 2 index it directly,
        ' matching the For intPart = 1 To 2 loops elsewhere.
        mPanelWrd = New clsEditPanel() {Nothing,
            New clsEditPanel(clsEditPanel.menuType.Wrd, 1, pnlWrd1, lblWrd1Capt, lblWrd1Warning, lblWrd_1_1, txtWrdSep_1_1, rtfWrd_1_1, vsbWrd1),
            New clsEditPanel(clsEditPanel.menuType.Wrd, 2, pnlWrd2, lblWrd2Capt, lblWrd2Warning, lblWrd_2_1, txtWrdSep_2_1, rtfWrd_2_1, vsbWrd2)}
        mPanelPhr = New clsEditPanel() {Nothing,
            New clsEditPanel(clsEditPanel.menuType.Phr, 1, pnlPhr1, lblPhr1Capt, lblPhr1Warning, lblPhr_1_1, txtPhrSep_1_1, rtfPhr_1_1, vsbPhr1),
            New clsEditPanel(clsEditPanel.menuType.Phr, 2, pnlPhr2, lblPhr2Capt, lblPhr2Warning, lblPhr_2_1, txtPhrSep_2_1, rtfPhr_2_1, vsbPhr2)}
        mPanelAdd = New clsEditPanel() {Nothing,
            New clsEditPanel(clsEditPanel.menuType.Add, 1, pnlAdd1, lblAdd1Capt, lblAdd1Warning, lblAdd_1_1, txtAddSep_1_1, rtfAdd_1_1, vsbAdd1, lblAdd1Num, hsbAdd1),
            New clsEditPanel(clsEditPanel.menuType.Add, 2, pnlAdd2, lblAdd2Capt, lblAdd2Warning, lblAdd_2_1, txtAddSep_2_1, rtfAdd_2_1, vsbAdd2, lblAdd2Num, hsbAdd2)}
        mPanelMed = New clsEditPanelMed() {Nothing,
            New clsEditPanelMed(1, pnlMed1, lblMed1Capt, lblMed1Warning, lblMedIcon_1_0, lblMedIcon_1_1, lblMedIcon_1_2, lblMedIcon_1_3, lblMedIcon_1_4,
                                txtMed_1_0, txtMed_1_1, txtMed_1_2, txtMed_1_3, txtMed_1_4, vsbMed1, lblMed1Num, hsbMed1, cmdMed1),
            New clsEditPanelMed(2, pnlMed2, lblMed2Capt, lblMed2Warning, lblMedIcon_2_0, lblMedIcon_2_1, lblMedIcon_2_2, lblMedIcon_2_3, lblMedIcon_2_4,
                                txtMed_2_0, txtMed_2_1, txtMed_2_2, txtMed_2_3, txtMed_2_4, vsbMed2, lblMed2Num, hsbMed2, cmdMed2)}
        ' Indexes 0 to 2 exist, but entries 1 and 2 are filled only in CallShow, once the
        ' vocabulary file is known.
        ReDim mCurEntry(2)

        pnlStudio = New Panel() {Nothing, pnlStudio1, pnlStudio2}
        lblStudioCapt = New Label() {Nothing, lblStudio1Capt, lblStudio2Capt}
        lblStudio = New Label() {Nothing, lblStudio1, lblStudio2}
        cmdStudio = New Button() {Nothing, cmdStudio1, cmdStudio2}
        pnlView = New Panel() {Nothing, pnlView1, pnlView2}
        lblViewCapt = New Label() {Nothing, lblView1Capt, lblView2Capt}
        picView = New PictureBox() {Nothing, picView_1, picView_2}
        vsbView = New VScrollBar() {Nothing, vsbView_1, vsbView_2}
        ' The view array is sized for parts 1 and 2 before ClearVP. InitializeVP later calls
        ' Initialize on entries 1 and 2, so those entries must hold objects by then.
        ReDim mVPView(2)
        ClearVP()
        mViewCache = New clsDBEditViewCache() {Nothing, New clsDBEditViewCache, New clsDBEditViewCache}

        ' Only one category row exists at first, so both counters start at 1 and the per-row
        ' arrays are sized to that.
        cboCatField = New ComboBox() {Nothing, cboCatField_1}
        cboCatEntry = New ComboBox() {Nothing, cboCatEntry_1}
        mintMTabControl = 1
        mintNTabControl = 1
        ReDim meintCboCatFieldType(mintMTabControl)
        ReDim mCatEntryRef(mintMTabControl)

        cboCatTable = New ComboBox() {Nothing, cboCatTable_1, cboCatTable_2, cboCatTable_3}
        ' Unlike the other arrays, index 0 here holds the vocabulary grid itself, and indexes 1 to
        ' 3 hold the category grids that pair with cboCatTable 1 to 3.
        dgvEdit = New DataGridView() {dgvVoc, dgvCat_1, dgvCat_2, dgvCat_3}
        ReDim meintDgvEditFT(mintM_CAT_TABLE)
        ReDim mstrDgvEditFName(mintM_CAT_TABLE)
        ReDim mVirtualDgvCat(mintM_CAT_TABLE)

        ' The style menu starts with just the designer's item at index 0. ActivateForm adds items
        ' when a file has more styles.
        mmuStyle = New ToolStripMenuItem() {mmuStyle_0}
        mintNMmuStyle = 1

        ' Set last, so handlers and the Size and ClientSize setters can detect events raised
        ' during construction.
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Stores the activity and its vocabulary file, initializes both view previews, and binds a
    ''' clsCurEntry for each part to that part's four edit panels before the frame shows the
    ''' control.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct)
        Dim intPart As Integer
        mAct = vAct
        mVF = vAct.mVF
        InitializeVP()
        For intPart = 1 To 2
            mCurEntry(intPart) = New clsCurEntry(mVF, intPart, mPanelWrd(intPart), mPanelPhr(intPart), mPanelAdd(intPart), mPanelMed(intPart))
        Next intPart
        gfrmFrame.ShowWithCmdGen(Me, genuForm.DBEdit)
    End Sub
#Region "Overriding"
    ''' <summary>
    ''' Shadowed so that the auto-scale helper sees each new size before the base control applies
    ''' it. It receives mblnInitializeDone, which is still False while the constructor runs.
    ''' </summary>
    Public Shadows Property Size As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, genuForm.DBEdit)
            MyBase.Size = value
        End Set
    End Property
    Public Shadows Property ClientSize As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, genuForm.DBEdit)
            MyBase.ClientSize = value
        End Set
    End Property
#End Region ' Overriding
    Private Sub SetColor(ByVal vctrControl As Control, ByVal vcolBackColor As Color, ByVal vcolForeColor As Color)
        vctrControl.BackColor = vcolBackColor
        vctrControl.ForeColor = vcolForeColor
    End Sub
    ''' <summary>
    ''' Prepares the preview of each part for the current file in edit mode. It must run after mVF
    ''' is set.
    ''' </summary>
    Private Sub InitializeVP()
        Dim intPart As Integer
        For intPart = 1 To 2
            mVPView(intPart).Initialize(mVF, Nothing, gOptionsOpt, gColors, gSpellWrong, gUser, clsPicStyle.menuType.Edit)
        Next intPart
    End Sub
    ''' <summary>
    ''' Rebuilds everything that depends on the current file: the style lists and menu, options, the
    ''' grid and its columns, the filter state, the current entry and the previews. It finishes by
    ''' re-running the tab-change handler.
    ''' </summary>
    Friend Sub ActivateForm(Optional ByVal vblnMayDeactivateFilter As Boolean = True)
        Dim intSty As Integer
        Dim lngVocID As Integer
        Dim strHelp As String
        Dim strPath As String
        Dim fs As clsFilterSort
        Dim intPart As Integer
        gfrmFrame.HelpOnFileRefresh()
        SetCmdSortToolTip()
        ' Builds a new Arial font that keeps the grid's current size, style and unit.
        dgvVoc.Font = modCommonVar.NewSecureFont("Arial", dgvVoc.Font.Size, dgvVoc.Font.Style, dgvVoc.Font.Unit, 0)
        cboStyle.Items.Clear()
        modCommonControl.CboFill(cboSearchFont, Ty("({{Schrift-}}Stil beliebig)§00704§"), -2)
        modCommonControl.CboFill(cboReplaceFont, Ty("({{Schrift-}}Stil beliebig)§00705§"), -2)
        ' The style loop fills cboStyle, which was cleared above, so style i sits at index i.
        ' cboStyle_SelectedIndexChanged relies on this by passing SelectedIndex directly as the
        ' style number.
        For intSty = 0 To mVF.Stys.mintStyAdd1 - 1
            strHelp = gUserInterface.Translate(mVF.Stys.mSty(intSty).mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName)
            cboStyle.Items.Add(strHelp)
            cboSearchFont.Items.Add(strHelp)
            cboReplaceFont.Items.Add(strHelp)
        Next intSty
        modCommonControl.SetCbo(cboSearchFont, 0)
        modCommonControl.SetCbo(cboReplaceFont, 0)
        cboSearchFont.Refresh()
        cboReplaceFont.Refresh()
        OptionsSet(False)
        cmdShow.Visible = Not gWinOpt.mblnEditShowImmediately
        mCurEntry(1).Lang = mVF.Lang(1)
        mCurEntry(2).Lang = mVF.Lang(2)
        ' An empty file gets one new entry at once, and its ID becomes the last edited entry, so
        ' there is always a row to show.
        If mVF.mintNVoc = 0 Then
            lngVocID = AddEntry(False, False)
            mAct.mOpt.mintEditLastVocId = lngVocID
        End If
        ' The filter stays on only if the last edited entry has a filter-sort item whose Filter is
        ' true. Otherwise the filter is switched off so that entry can appear in the grid.
        If vblnMayDeactivateFilter And mAct.mOpt.mblnApplyFilter Then
            fs = mAct.mFilterSorts.ItemOfVocID(mAct.mOpt.mintEditLastVocId, False)
            If fs Is Nothing OrElse Not fs.Filter Then
                mAct.mOpt.mblnApplyFilter = False
            End If
        End If
        RefreshDgvVoc()
        RefreshDgvVocCols()
        SetVsbNumMinMaxLarge()
        ' Restores the last edited entry as the current row. The previews of both parts are then
        ' cleared and invalidated so they repaint for that entry.
        If mAct.mOpt.mintEditLastVocId > 0 Then
            CurVocID = mAct.mOpt.mintEditLastVocId
            For intPart = 1 To 2
                mVPView(intPart).ClearPrin()
                mViewCache(intPart).ClearText()
                picView(intPart).Invalidate()
            Next intPart
        End If
        chkSearchLang_1.Text = mVF.Lang(1).Caption
        chkSearchLang_2.Text = mVF.Lang(2).Caption
        ' When the file has more styles than menu items, the array grows. With mintNMmuStyle = 1
        ' and three styles, items 1 and 2 are created, named and wired to mmuStyle_Click.
        For intSty = 0 To mVF.Stys.mintStyAdd1 - 1
            If intSty >= mintNMmuStyle Then
                mintNMmuStyle = intSty + 1
                ReDim Preserve mmuStyle(intSty)
                mmuStyle(intSty) = New ToolStripMenuItem
                mmuStyle(intSty).Name = "mmuStyle_" & modCommonVar.DataStr(intSty)
                mmuSelStyle.DropDownItems.Add(mmuStyle(intSty))
                AddHandler mmuStyle(intSty).Click, AddressOf mmuStyle_Click
            End If
            strHelp = modCommonVar.Tx("&~1 = ~2", mVF.Stys.mSty(intSty).mstrShortcut, gUserInterface.Translate(mVF.Stys.mSty(intSty).mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName))
            mmuStyle(intSty).Text = strHelp
            mmuStyle(intSty).Visible = True
        Next intSty
        ' Surplus items from a file with more styles are hidden rather than removed, so a later
        ' file can reuse them.
        If mintNMmuStyle > mVF.Stys.mintStyAdd1 Then
            For intSty = mVF.Stys.mintStyAdd1 To mintNMmuStyle - 1
                mmuStyle(intSty).Visible = False
            Next intSty
        End If
        picView_1.Cursor = Cursors.Default
        picView_2.Cursor = Cursors.Default
        strPath = gInstallInfo.AbsolutePath(genuVersion.V5, mVF.mMediaSources(1)(genuMT.Aud).FirstFolder(), True, mAct, gUser)
        If strPath <> "" Then modCommonFile.AddDirSep(strPath)
        ' mblnChangingTabEdit is True only during this direct call to the tab handler.
        mblnChangingTabEdit = True
        tabEdit_SelectedIndexChanged(tabEdit, New EventArgs)
        mblnChangingTabEdit = False
        modCommonControl.MousePointerDefault()
    End Sub
#End Region ' Propagierte Methoden
#Region "Control Event Handlers"
    Private Sub cboCatTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCatTable_1.SelectedIndexChanged, cboCatTable_2.SelectedIndexChanged, cboCatTable_3.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        ' Changes made while mintChanging is set are ignored, so filling the combo boxes does not
        ' trigger an evaluation.
        If mintChanging Then Exit Sub
        CboCatTableEvaluate()
    End Sub
    ''' <summary>
    ''' Index 0 acts as a prompt: choosing it does nothing, and every other choice resets the combo
    ''' to 0 so the same item can be picked again.
    ''' </summary>
    Private Sub cboSpecialChar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSpecialChar.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        If cboSpecialChar.SelectedIndex = 0 Then Exit Sub
        Dim start As Integer
        Dim strHelp As String
        Select Case cboSpecialChar.SelectedIndex
            Case 1 : strHelp = "^a"
            Case 2 : strHelp = "^t"
            Case 3 : strHelp = "^?"
            Case 4 : strHelp = "^#"
            Case 5 : strHelp = "^$"
            Case 6 : strHelp = "^_"
            Case 7 : strHelp = "^^"
            Case Else : strHelp = ""
        End Select
        ' Inserts the code at the caret of the last-focused search box and places the caret after
        ' it. Starting at position 5, the two-character code leaves the caret at 7.
        If Not String.IsNullOrEmpty(strHelp) And txtLastSearchFocus IsNot Nothing Then
            start = txtLastSearchFocus.SelectionStart
            txtLastSearchFocus.SelectedText = strHelp
            modCommonControl.SecureSetFocus(txtLastSearchFocus)
            With txtLastSearchFocus
                .SelectionStart = start + strHelp.Length
                .SelectionLength = 0
            End With
        End If
        modCommonControl.SetCbo(cboSpecialChar, 0)
    End Sub
    ''' <summary>
    ''' Needs a focused entry with a current line, or it plays the error sound. After the style is
    ''' applied, the key handler of the focused panel type is re-run so the panel updates. Media
    ''' focus has no case here.
    ''' </summary>
    Private Sub cboStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStyle.SelectedIndexChanged
        Dim cur As clsCurEntry
        If Not mblnInitializeDone Or mblnChangingCboStyle Then Exit Sub
        cur = clsCurEntry.mFocEntry
        If cur Is Nothing OrElse cur.Focus.CurLin Is Nothing Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If
        cur.SetStyleToSelection(cboStyle.SelectedIndex)
        Select Case cur.Focus.Type
            Case clsCurFocus.menuType.Wrd : mPanelWrd(cur.Part).RtfVokKeyPressOrUp(cur.FocusedRtf)
            Case clsCurFocus.menuType.Phr : mPanelPhr(cur.Part).RtfVokKeyPressOrUp(cur.FocusedRtf)
            Case clsCurFocus.menuType.Add : mPanelAdd(cur.Part).RtfAddKeyPressOrUp(cur.FocusedRtf)
        End Select
    End Sub
    Private Sub cmdMed0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMed0.Click
        ' The focused part is clamped to 1 or 2, so an unset or zero part imports into part 1.
        MediaImport(modCommonVar.MinMaxInt(clsCurEntry.mintFocPart, 1, 2))
    End Sub
    ''' <summary>
    ''' Without any additional categories, the user sees a message and nothing else changes.
    ''' Otherwise the user, the options and the file options are saved, media stops and the virtual
    ''' grids are reset before the category dialog opens. Afterwards the control is shown and fully
    ''' reactivated, because categories may have changed. Cats is disposed on both paths.
    ''' </summary>
    Friend Sub mmuCatEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuCatEdit.Click
        Dim strText As String
        FocusSetAway()
        Dim Cats As New clsCats
        Cats.Calc(mVF)
        If Cats.Count = 0 Then
            strText = Ty("Diese V+datei enthält noch keine Zusatzkategorien!§00706§")
            strText &= vbNewLine & Ty("Bitte verwenden Sie zunächst das Menü 'Zusatzkategorien / Erstellen', um eine neue Zusatzkategorie für diese V+datei zu erstellen!§00707§")
            modMain.MsgBoxWithProgramTitle(strText, MsgBoxStyle.OkOnly)
            Cats.Dispose()
            Exit Sub
        End If
        Cats.Dispose()
        mintCurVocID = -1
        modMain.SaveUser(modMain.gUser)
        clsMedia.StopAudio()
        clsMedia.StopVideo()
        OptionsGet()
        mAct.SaveVFOpt(False, True)
        ResetVirtualDgvs()
        frmDBCat.CallShow(mAct)
        gfrmFrame.ShowWithCmdGen(Me, genuForm.DBEdit)
        ActivateForm(True)
    End Sub
    ''' <summary>
    ''' Options are saved before the modal filter dialog opens. Cancelling leaves the control as it
    ''' was, and any other result reactivates it with the new filter.
    ''' </summary>
    Friend Sub mmuChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuChange.Click
        FocusSetAway()
        OptionsGet()
        With modForms.frmFilterModal(True)
            If .CallShow(mAct, uctFilter.menuClient.DBEdit, True, clsChapDirs.menuPreSelect.LastOpenLastSelected, "") = DialogResult.Cancel Then Exit Sub
        End With
        ActivateForm(True)
    End Sub
    ''' <summary>
    ''' The active control is matched by its name with the index removed. Rich-text boxes copy as
    ''' RTF and keep formatting, the listed text boxes copy Unicode text, and any other control
    ''' copies nothing.
    ''' </summary>
    Friend Sub mmuEditCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuEditCopy.Click
        Select Case modCommonControl.NameWithoutIndex(ActiveControl.Name)
            Case "rtfWrd_1", "rtfWrd_2", "rtfPhr_1", "rtfPhr_2", "rtfAdd_1", "rtfAdd_2"
                Clipboard.SetText(CType(ActiveControl, RichTextBox).SelectedRtf, TextDataFormat.Rtf)
            Case "txtWrdSep_1", "txtWrdSep_2", "txtPhrSep_1", "txtPhrSep_2", "txtAddSep_1", "txtAddSep_2", "txtMed_1", "txtMed_2", "txtSearch", "txtReplace"
                Clipboard.SetText(CType(ActiveControl, TextBox).SelectedText, TextDataFormat.UnicodeText)
        End Select
    End Sub
    ''' <summary>
    ''' Same control matching as copy, but the selection is then removed and CutOrPastePerformed is
    ''' told which box changed.
    ''' </summary>
    Friend Sub mmuEditCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuEditCut.Click
        Select Case modCommonControl.NameWithoutIndex(ActiveControl.Name)
            Case "rtfWrd_1", "rtfWrd_2", "rtfPhr_1", "rtfPhr_2", "rtfAdd_1", "rtfAdd_2"
                With CType(ActiveControl, RichTextBox)
                    Clipboard.SetText(.SelectedRtf, TextDataFormat.Rtf)
                    ' The RTF selection is cleared through the clsMonoProblem helper rather than
                    ' by setting SelectedRtf directly.
                    clsMonoProblem.RTF_SelectedRtf_set(CType(ActiveControl, RichTextBox), "")
                End With
                CutOrPastePerformed(CType(ActiveControl, RichTextBox))
            Case "txtWrdSep_1", "txtWrdSep_2", "txtPhrSep_1", "txtPhrSep_2", "txtAddSep_1", "txtAddSep_2", "txtMed_1", "txtMed_2", "txtSearch", "txtReplace"
                With CType(ActiveControl, TextBox)
                    Clipboard.SetText(.SelectedText, TextDataFormat.UnicodeText)
                    .SelectedText = ""
                End With
                CutOrPastePerformed(CType(ActiveControl, TextBox))
        End Select
    End Sub
#End Region ' Control Event Handlers
End Class
