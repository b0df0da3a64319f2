' Keeps the vocabulary grid, the category pickers and the edit form's closing steps in step with
' the open vocabulary file. Grid columns are created in pairs: a DataGridView column plus a
' clsVirtualDgvVoc entry of the same name, and cell values are then read through that virtual grid
' for the vocabulary ID of the matching mSelection item, where grid row r is item r + 1. The
' chosen category tables are kept as a string of bracketed table names in
' mAct.mOpt.mstrSetEditAdd: CboCatTableEvaluate builds it from the combos and lays out up to three
' category grids, and CboCatTableSet reads it back into the combos. The counter mintChanging and
' several mblnChanging flags are raised around programmatic changes to combos, check boxes and the
' scroll bar. CloseForm optionally deletes empty entries and saves, resets the views, then either
' shows a menu in the frame or shuts the program down.
Partial Friend Class uctDBEdit
  Inherits System.Windows.Forms.UserControl

  ''' <summary>
  ''' Writes every cell of one grid row; each value comes from the virtual grid by the column's
  ''' Name, for the vocabulary ID of mSelection item vintRowIndex + 1.
  ''' </summary>
  Friend Sub RefreshDgvVocWriteRow(ByVal vdgvVoc As DataGridView, ByVal vintRowIndex As Int32,
    ByVal vVirtualDgvVoc As clsVirtualDgvVoc)
    Dim intCol As Int32

    For intCol = 0 To vdgvVoc.ColumnCount - 1
      vdgvVoc.Rows(vintRowIndex).Cells(intCol).Value = vVirtualDgvVoc.ColumnValue _
          (vdgvVoc.Columns(intCol).Name, mVF, mAct, gUser.mTrainResults, mSelection.mItem(vintRowIndex + 1).mintVocID, _
           gGraphStyleTut)
    Next intCol
  End Sub

  ''' <summary>
  ''' Writes one column for every selected entry; the loop runs to mSelection.Count rather than the
  ''' grid's row count, so the grid needs at least that many rows.
  ''' </summary>
  Friend Sub RefreshDgvVocWriteColumn(ByVal vdgvVoc As DataGridView, ByVal vintColumnIndex As Int32,
    ByVal vVirtualDgvVoc As clsVirtualDgvVoc)
    Dim intRow As Int32

    For intRow = 0 To mSelection.Count - 1
      vdgvVoc.Rows(intRow).Cells(vintColumnIndex).Value = vVirtualDgvVoc.ColumnValue(
        vdgvVoc.Columns(vintColumnIndex).Name, mVF, mAct, gUser.mTrainResults,
          mSelection.mItem(intRow + 1).mintVocID, gGraphStyleTut)
    Next intRow
  End Sub

  ''' <summary>
  ''' Adds a text column and registers a virtual column under the same name, so the row and column
  ''' refresh methods can find its values by the grid column's Name.
  ''' </summary>
  Private Sub RefreshDgvVocAddTxtColumn(ByVal vVirtualDgvVoc As clsVirtualDgvVoc,
    ByVal veintFT As genuFT, ByVal vstrColumnName As String, ByVal vstrHeaderText As String,
    ByVal vblnRightAlign As Boolean)
    Dim Col As New DataGridViewTextBoxColumn

    With Col
      .Name = vstrColumnName
      .HeaderText = vstrHeaderText
      If vblnRightAlign Then _
          .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
    End With
    dgvVoc.Columns.Add(Col)

    vVirtualDgvVoc.Add(New clsVirtualDgvVocColumn(vstrColumnName, veintFT, vblnRightAlign))
  End Sub

  ''' <summary>
  ''' Adds a drop-down column whose items are the rows of the data set table vstrTable: the text
  ''' shown comes from the table's column of the same name and the stored value from its ID column.
  ''' </summary>
  Private Sub RefreshDgvVocAddCboColumn(ByVal vVirtualDgvVoc As clsVirtualDgvVoc,
    ByVal veintFT As genuFT, ByVal vstrTable As String, ByVal vstrColumnName As String)
    Dim Col As DataGridViewComboBoxColumn
    Dim fintColSum, fintColMax, fintColLength As Int32
    Dim dtab As DataTable
    Dim drow As DataRow
    Dim intTextLength, intDropDownWidth, intMaxDropDownItems As Int32

    fintColSum = 0
    fintColMax = 0
    dtab = mVF.mdset.Tables(vstrTable)
    For Each drow In dtab.Rows
      ' Length of each item's display text; the longest one sets the drop-down width below.
      intTextLength = ObjStr(drow(vstrTable), "", "").Length
      fintColSum += intTextLength
      fintColMax = MaxInt(fintColMax, intTextLength)
    Next drow
    If dtab.Rows.Count > 0 Then _
        fintColLength = fintColSum \ dtab.Rows.Count + 1 _
    Else _
        fintColLength = 0
    ' The font height is a divisor below, so a zero height falls back to Pix(120) and 10 items.
    If dgvVoc.Font.Height > 0 Then
      'Der Wert 0.4 aus fintColMaxLe * dgvVoc.font.Height * 0.4 muss gegebenfalls optimiert werden.
      intDropDownWidth = MinMaxInt(CInt(fintColMax * dgvVoc.Font.Height * 0.4),
        Pix(120), dgvVoc.Width)
      ' Shows about as many items as fit in 40 % of the screen's working height, e.g. 1000 px / 16
      ' px / 2.5 = 25, limited to 10..100.
      intMaxDropDownItems = MinMaxInt(CInt(Screen.PrimaryScreen.WorkingArea.Height _
          / dgvVoc.Font.Height / 2.5), 10, 100)
    Else
      intDropDownWidth = Pix(120)
      intMaxDropDownItems = 10
    End If

    Col = New DataGridViewComboBoxColumn
    With Col
      ' Under Mono each cell is a clsMonoCboCell, which translates between ID and text itself.
      If clsMonoProblem.IsRunningInMono() Then .CellTemplate = New clsMonoCboCell
      .Name = vstrColumnName
      .HeaderText = vstrColumnName
      .DropDownWidth = intDropDownWidth
      .MaxDropDownItems = intMaxDropDownItems
      .FlatStyle = FlatStyle.Standard
      .AutoComplete = True
      ' The same DataSource, ValueMember and DisplayMember are what clsMonoCboCell searches in.
      .DataSource = mVF.mdset.Tables(vstrTable)
      .ValueMember = clsVF.IDColumn(vstrTable)
      .DisplayMember = vstrTable
    End With
    dgvVoc.Columns.Add(Col)

    vVirtualDgvVoc.Add(New clsVirtualDgvVocColumn(vstrColumnName, veintFT, False))
  End Sub

  ''' <summary>
  ''' The drop-down cell under Mono. Mono's combo box cell shows its value (the Nr) as it is, reads
  ''' the chosen item's text back as a value of the Nr's type (a FormatException, so the edit never
  ''' ended) and starts an edit at the list's first item. Here the value and the item's text are
  ''' found in the list's table, and an edit starts at the cell's own item.
  ''' </summary>
  Private Class clsMonoCboCell
    Inherits DataGridViewComboBoxCell

    ''' <summary>
    ''' Linear scan of the list's table comparing string forms; the first matching row wins and
    ''' Nothing comes back when no row matches, so each call costs one pass over the table.
    ''' </summary>
    Private Function ItemRow(ByVal vstrColumn As String, ByVal vobjValue As Object) As DataRow
      For Each drow As DataRow In CType(DataSource, DataTable).Rows
        If ObjStr(drow(vstrColumn)) = ObjStr(vobjValue) Then Return drow
      Next drow
      Return Nothing
    End Function

    Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer,
      ByRef cellStyle As DataGridViewCellStyle, ByVal valueTypeConverter As System.ComponentModel.TypeConverter,
      ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object
      ' ID to text: a value with no row in the table is shown as an empty cell.
      Dim drow As DataRow = ItemRow(ValueMember, value)
      If drow Is Nothing Then Return "" Else Return ObjStr(drow(DisplayMember))
    End Function

    Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle,
      ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
      ' Text to ID: a text not found in the list is stored as 0.
      Dim drow As DataRow = ItemRow(DisplayMember, formattedValue)
      If drow Is Nothing Then Return 0 Else Return drow(ValueMember)
    End Function

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object,
      ByVal dataGridViewCellStyle As DataGridViewCellStyle)
      ' The list gets a position of its own: a position taken from the form's would come back as
      ' the selection of a cell without a chapter.
      DataGridView.EditingControl.BindingContext = New BindingContext
      ' Called after the new BindingContext is set, so the base class fills the editing combo
      ' within that fresh context.
      MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
      Dim cbo As ComboBox = CType(DataGridView.EditingControl, ComboBox)
      ' FindStringExact gives -1 for a text not in the list, which leaves no item selected.
      cbo.SelectedIndex = cbo.FindStringExact(ObjStr(initialFormattedValue))
    End Sub
  End Class

  ''' <summary>
  ''' Adds a two-state check box column and its virtual column of the same name, never
  ''' right-aligned.
  ''' </summary>
  Private Sub RefreshDgvVocAddChkColumn(ByVal vVirtualDgvVoc As clsVirtualDgvVoc,
    ByVal veintFT As genuFT, ByVal vstrColumnName As String, ByVal vstrHeaderText As String)
    Dim Col As New DataGridViewCheckBoxColumn

    With Col
      .Name = vstrColumnName
      .HeaderText = vstrHeaderText
      .ThreeState = False
    End With
    dgvVoc.Columns.Add(Col)

    vVirtualDgvVoc.Add(New clsVirtualDgvVocColumn(vstrColumnName, veintFT, False))
  End Sub

  ''' <summary>
  ''' Resets the three category table combos and each tab's field combo to a placeholder line, then
  ''' adds one item per selection-type column of the vocabulary table; mintChanging is raised for
  ''' the whole fill.
  ''' </summary>
  Private Sub RefreshCbos()

    Dim intCatTable As Int32
    Dim intMax As Int32

    mintChanging += 1
    For intCatTable = 1 To 3
      CboFill(cboCatTable(intCatTable), "-----------", -2)
    Next intCatTable
    For intMax = 1 To mintMTabControl
      ' Each tab's field type and entry reference are cleared along with its combo.
      meintCboCatFieldType(intMax) = genuFT.Unknown
      mCatEntryRef(intMax) = Nothing
      mblnChangingCboCatField = True
      CboFill(cboCatField(intMax), "-----------", 0)
      mblnChangingCboCatField = False
      cboCatEntry(intMax).Items.Clear()
    Next intMax
    ' Counts the selection-type columns and records their field types in order from index 1; the
    ' array only grows, with ReDim Preserve, when more are found than before.
    mintNCboCatTableType = 0
    Dim dcol As DataColumn = Nothing
    Dim dTab As DataTable = Nothing
    Dim eintFT As genuFT
    For Each dcol In mVF.mdtabVoc.Columns
      eintFT = mVF.GetFieldType(dcol)
      Select Case eintFT
      Case genuFT.SelRef, genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
        mintNCboCatTableType += 1
        If mintNCboCatTableType > mintMCboCatTableType Then
          mintMCboCatTableType = mintNCboCatTableType
          ReDim Preserve _
              meintCboCatTableType(mintMCboCatTableType)
        End If
        meintCboCatTableType(mintNCboCatTableType) = eintFT
      End Select
      Select Case eintFT
      ' A SelRef column adds the name of the table its IDs refer to; the other selection types add
      ' the column's own name, but only when the data set holds a table of that name.
      Case genuFT.SelRef
        For intCatTable = 1 To 3
          cboCatTable(intCatTable).Items.Add(clsVF.TableOfIDRefColumn(dcol.ColumnName))
        Next intCatTable
        For intMax = 1 To mintMTabControl
          cboCatField(intMax).Items.Add(clsVF.TableOfIDRefColumn(dcol.ColumnName))
        Next intMax
      Case genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
        For Each dTab In mVF.mdset.Tables
          If dTab.TableName = dcol.ColumnName Then
            For intCatTable = 1 To 3
              cboCatTable(intCatTable).Items.Add(dcol.ColumnName)
            Next intCatTable
            For intMax = 1 To mintMTabControl
              cboCatField(intMax).Items.Add(dcol.ColumnName)
            Next intMax
            Exit For
          End If
        Next dTab
      End Select
    Next dcol
    For intCatTable = 1 To 3
      ' Combo n is shown only when the first combo holds more than n items; with the placeholder
      ' plus two tables (3 items) combos 1 and 2 are shown and combo 3 is hidden.
      cboCatTable(intCatTable).Visible = intCatTable < cboCatTable(1).Items.Count
    Next intCatTable
    mmuCatEdit.Enabled = cboCatTable(1).Items.Count > 0
    mintChanging -= 1
  End Sub

  ''' <summary>
  ''' Sets the scroll range to 0..CurVocCount - 1 with LargeChange kept; the flag is cleared in
  ''' Finally, so it is reset even when the call throws.
  ''' </summary>
  Private Sub SetVsbNumMinMaxLarge()
    Try
      mblnChangingVsbNum = True
      ScrollBarMinMaxLarge(vsbNum, 0, CurVocCount - 1, vsbNum.LargeChange)
    Catch exc As Exception
      'Selection ist noch gar nicht deklariert -> Exception
    Finally
      mblnChangingVsbNum = False
    End Try
  End Sub

  ''' <summary>
  ''' Turns the three combo selections into the category string, rebuilds up to three category grids
  ''' from it and resizes the vocabulary grid around them.
  ''' </summary>
  Private Sub CboCatTableEvaluate()
    Dim intCatTable, intAdd As Int32
    Dim vdgvCatView(3) As clsVirtualDgvCat
    Dim intP1, intP2, intTableCount, intWidth As Int32
    Dim strCboCatTable As String = ""
    Dim shoCatTable As Int16
    Dim dTab As DataTable

    For intCatTable = 1 To 3
      'Das zu ladende CatEntry muss auf "nicht geladen" stehen,
      'denn alle Tabellen sind neu
      ResetVirtualDgvCat(intCatTable)
    Next intCatTable

    mintChanging += 1
    For intCatTable = 1 To 3
      'Tabelle anzeigen
      If cboCatTable(intCatTable).Visible Then
      End If
    Next intCatTable

    'Controls neu anordnen
    For intCatTable = 1 To 2
      ' A placeholder choice (index 0) pulls later choices forward so chosen tables have no gaps:
      ' (A, placeholder, B) becomes (A, B, placeholder), and (placeholder, A, B) becomes (A, B,
      ' placeholder).
      If cboCatTable(intCatTable).SelectedIndex = 0 Then
        For intAdd = intCatTable To 2
          SetCbo(cboCatTable(intAdd), cboCatTable(intAdd + 1).SelectedIndex)
        Next intAdd
        cboCatTable(3).SelectedIndex = 0
      End If
    Next intCatTable

    'Visible setzen
    For intCatTable = 2 To 3
      ' Combo n is shown only after a real choice in combo n - 1 and when there is another table
      ' left to pick, e.g. with two tables (3 items) combo 3 stays hidden.
      cboCatTable(intCatTable).Visible = _
          (cboCatTable(intCatTable - 1).SelectedIndex > 0) And _
          (cboCatTable(intCatTable - 1).Items.Count > intCatTable)
    Next intCatTable
    mintChanging -= 1

    'Header neu einlesen
    For intCatTable = 1 To 3
      meintDgvEditFT(intCatTable) = genuFT.Unknown
      mstrDgvEditFName(intCatTable) = ""
    Next intCatTable
    For intCatTable = 1 To 3
      ' The field type is found by the combo's selected index in meintCboCatTableType.
      If cboCatTable(intCatTable).SelectedIndex > 0 Then
        If mintMCboCatTableType > 0 Then
          meintDgvEditFT(intCatTable) = _
              meintCboCatTableType(cboCatTable(intCatTable).SelectedIndex)
        End If
        Select Case meintDgvEditFT(intCatTable)
        ' SelRef gives "{T.[T]}", other selection types "{Voc.[T]}"; SelRef Lesson then SelText
        ' Level gives "{Lesson.[Lesson]}{Voc.[Level]}".
        Case genuFT.SelRef
          strCboCatTable &= "{" & cboCatTable(intCatTable).Text _
              & ".[" & cboCatTable(intCatTable).Text & "]}"
        Case genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
          strCboCatTable &= "{Voc.[" & cboCatTable(intCatTable).Text & "]}"
        Case Else
          UnexpectedCase("")
        End Select
      End If
    Next intCatTable

    'clsOptions.mstrSetEditAdd setzen, dgvEdit bei Bedarf neu aufbauen
    mAct.mOpt.mstrSetEditAdd = strCboCatTable
    ' With no categories the grids are hidden and the vocabulary grid moves up to dgvEdit(1)'s top
    ' and fills the rest of the tab page.
    If strCboCatTable = "" Then
      For intCatTable = 1 To 3
        dgvEdit(intCatTable).Visible = False
      Next intCatTable
      dgvVoc.Top = dgvEdit(1).Top
      dgvVoc.Height = tabEdit.Height - tabEdit.ItemSize.Height - Pix(8) - dgvVoc.Top
    Else
      intWidth = 0
      ' Otherwise the vocabulary grid starts Pix(8) below the category grids.
      dgvVoc.Height = tabEdit.Height - tabEdit.ItemSize.Height _
          - (dgvEdit(1).Bottom + Pix(8)) - Pix(8)
      dgvVoc.Top = dgvEdit(1).Bottom + Pix(8)
      'Header neu aufbauen
      shoCatTable = 0
      ' Takes the text between the first "[" and the first "]" as a table name and cuts the string
      ' after the "]". For "{Lesson.[Lesson]}{Voc.[Level]}" this gives Lesson, then Level; the
      ' rest "}" has no "]", so the last pass is undone and the count ends at 2.
      Do
        shoCatTable += 1S
        intP1 = InStr(strCboCatTable, "[")
        intP2 = InStr(strCboCatTable, "]")
        ' An empty name or a missing "]" adds no grid, so the count is taken back.
        If intP2 > intP1 + 1 Then
          mstrDgvEditFName(shoCatTable) = _
              Mid(strCboCatTable, intP1 + 1, intP2 - intP1 - 1)
          dTab = mVF.mdset.Tables(mstrDgvEditFName(shoCatTable))
          vdgvCatView(shoCatTable) = New _
              clsVirtualDgvCat(dTab, meintDgvEditFT(shoCatTable))
          strCboCatTable = Mid(strCboCatTable, intP2 + 1)
        Else
          shoCatTable -= 1S
        End If
      Loop Until (intP2 = 0) Or (shoCatTable > 2)
      ' Splits the grid width among the category grids with Pix(8) gaps: width 600, gap 8 and two
      ' grids give (600 - 8) / 2 = 296 each, the second starting 304 px right of the first.
      If shoCatTable > 0 Then
        'Spaltenbreite pro Spalte feststellen
        intWidth = CInt((dgvVoc.Width - (Pix(8) * (shoCatTable - 1))) _
            / shoCatTable)
        For intTableCount = 1 To shoCatTable
          dgvEdit(intTableCount).Width = intWidth
          dgvEdit(intTableCount).Left = dgvEdit(1).Left _
              + (intWidth + Pix(8)) * (intTableCount - 1)
          cboCatTable(intTableCount).Left = dgvEdit(intTableCount).Left
        Next intTableCount
        ' The next, still empty combo is moved to the right edge of the vocabulary grid.
        If shoCatTable < 3 Then
          cboCatTable(shoCatTable + 1).Left = dgvVoc.Right - _
              cboCatTable(shoCatTable + 1).Width
        End If
      End If

      'Und jetzt alles richtig einstellen
      For intCatTable = 1 To 3
        ' Grids beyond the count are hidden; mVirtualDgvCat is replaced only for grids that are
        ' shown.
        dgvEdit(intCatTable).Visible = (intCatTable <= shoCatTable)
        If intCatTable <= shoCatTable Then
          RefreshDgvCat(dgvEdit(intCatTable), vdgvCatView(intCatTable))
          vdgvCatView(intCatTable).SetColWidth(dgvEdit(intCatTable), mintGRID_ROW_HEADERS_WIDTH_PX, mintGRID_VSB_WIDTH_PX, _
              mintGRID_ID_COLUMN_WIDTH_PX)
          vdgvCatView(intCatTable).SetReadOnly(dgvEdit(intCatTable))

          mVirtualDgvCat(intCatTable) = vdgvCatView(intCatTable)
        End If
      Next intCatTable
    End If
  End Sub

  ''' <summary>
  ''' Selects the stored category tables in the combos, one bracketed name per combo; a name not
  ''' found in the current combo is passed over and the next name is tried on the same combo. On an
  ''' exception mintChanging goes back to its value at entry and the error is reported at developer
  ''' level.
  ''' </summary>
  Private Sub CboCatTableSet()
    Dim intOldChanging As Int32
    Dim strCboCatTable As String
    Dim intCatTable As Int32
    Dim intP1 As Int32
    Dim intP2 As Int32
    Dim intPos As Int32
    Dim strName As String
    Try
      intOldChanging = mintChanging
      mintChanging += 1
      strCboCatTable = mAct.mOpt.mstrSetEditAdd
      intCatTable = 1
      Do
        intP1 = InStr(strCboCatTable, "[")
        intP2 = InStr(strCboCatTable, "]")
        If intP2 > intP1 + 1 Then
          strName = Mid(strCboCatTable, intP1 + 1, intP2 - intP1 - 1)
          'Jetzt nach strName suchen
          For intPos = 0 To cboCatTable(intCatTable).Items.Count - 1
            If ObjStr(cboCatTable(intCatTable).Items(intPos), "", "") = strName Then
              SetCbo(cboCatTable(intCatTable), intPos)
              cboCatTable(intCatTable).Visible = True
              intCatTable += 1
              Exit For
            End If
          Next intPos
          strCboCatTable = Mid(strCboCatTable, intP2 + 1)
        End If
      Loop Until (intP2 = 0) Or (intCatTable > 3)
      mintChanging -= 1
    Catch exc As Exception
      mintChanging = intOldChanging
      ErrorMsg(genuErrorLevel.OnlyForDeveloper, exc, "", Ty("Fehler{{error}} beim Anzeigen der Zusatzkategorien§00768§"))
    End Try
  End Sub

  Private Sub txtSearch_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles txtSearch.Enter
    ' Records txtSearch both as the last search box and as the box that has focus now.
    txtLastSearchFocus = txtSearch
    txtLastSearchDuringFocus = txtSearch
    modCommonControl.TxtEnter(txtSearch, e)
  End Sub

  ''' <summary>
  ''' Function keys map to extra characters on key down; a non-zero character is inserted and the
  ''' key marked handled so the text box does not also process it.
  ''' </summary>
  Private Sub txtSearchORReplace_KeyDown(ByVal sender As Object,
      ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown, _
      txtReplace.KeyDown
    Dim uchoSpecialChar As Char
    Dim shoLen As Int32
    'kleingeschriebene F-Tasten: Untere Ebene der zusätzlichen Zeichen
    'großgeschriebene F-Tasten: Obere Ebene der zusätzlichen Zeichen

    uchoSpecialChar = modForms.frmDBEdit.SpecialCharOfFuncKey(e, True, False, shoLen)
    If uchoSpecialChar > ChrW(0) Then
      InsertSpecialChar(uchoSpecialChar)
      e.Handled = True
    End If
  End Sub

  Private Sub txtSearchORReplace_KeyUp(ByVal sender As Object,
      ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyUp, _
      txtReplace.KeyUp
    Dim uchoSpecialChar As Char
    Dim shoLen As Int32

    ' The key-up handler asks with the opposite pair of flags, so the lookup is split between the
    ' two events.
    uchoSpecialChar = modForms.frmDBEdit.SpecialCharOfFuncKey(e, False, True, shoLen)
    If uchoSpecialChar > ChrW(0) Then
      InsertSpecialChar(uchoSpecialChar)
      e.Handled = True
    End If
  End Sub

  Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As _
      System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
    ' Enter runs the search only when its button is visible and enabled, and is then swallowed.
    If e.KeyChar = vbCr Then
      If cmdSearch.Visible And cmdSearch.Enabled Then
        cmdSearch_Click(cmdSearch, New System.EventArgs)
        e.Handled = True
      End If
    End If
  End Sub

  Private Sub txtReplace_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles txtReplace.Enter
    'modCommonControl.TxtEnter(txt, e) tut es hier nicht, da dann der Effekt durch die
    'Überprüfung bei KeyUp negiert würde: Aufruf der Eingabehilfe mit Taste [F5]
    'anstatt nur durch deren Doppelbelegung (Kamm oder Schere).
    txtLastSearchFocus = txtReplace
    txtLastSearchDuringFocus = txtReplace
  End Sub

  Friend Sub TxtLastSearchLostFocus()
    ' Only the during-focus reference is cleared; txtLastSearchFocus keeps the last box.
    txtLastSearchDuringFocus = Nothing
  End Sub

  Private Sub KeyDownCheckNEW(ByRef rshoKeyCode As Int16, ByVal rshoShift As Int16)
    'Diese Sub testet dynamisch die Sperren linguistischer Regeln (Kampf,
    'Blockieren, Irreführen ...)
    DoNothingWith(Me)
  End Sub

  ''' <summary>
  ''' Plays the media file of the focused entry's current media element; without a focused entry
  ''' nothing happens, and without a media list or element the user is told why.
  ''' </summary>
  Friend Sub MediaPlay()
    Dim utyView As genuMTView
    Dim focEntry As clsCurEntry
    Dim mElem As clsVMedElem
    Dim m As clsVMeds = Nothing
    focEntry = clsCurEntry.mFocEntry
    If focEntry Is Nothing Then Exit Sub
    With focEntry
      m = .Focus.CurMeds
      If m Is Nothing Then
        MsgBoxWithProgramTitle(Ty("Bitte klicken Sie in eines der Felder unter Media, um deutlich zu machen, welche Media-Datei Sie hören oder ansehen möchten!§00769§"), vbOKOnly)
        Return
      End If
      mElem = .Focus.CurMedElem
      If Not mElem Is Nothing Then
        utyView = MedTypeViewOfMedType(mElem.ParentMedType.Type)
      Else
        MsgBoxWithProgramTitle(Ty("Dieser Text ist mit keiner Media-Datei dieses Typs verknüpft!§00770§"), vbOKOnly)
        Return
      End If
    End With

    ' Audio, picture, video and text views are played; the two phonetic views do nothing here.
    Select Case utyView
    Case genuMTView.Aud, genuMTView.Pic, genuMTView.Vid, genuMTView.Txt
      clsMedia.PlayCall(mAct, mVF, Nothing, clsCurEntry.mintFocPart, _
          genuCT.Irrelevant, utyView, m, True, True, False, Nothing, _
          gOptionsOpt, genuCT.Irrelevant, Nothing, Nothing)
    Case genuMTView.PhoHAPI
    Case genuMTView.PhoIPA
    End Select
  End Sub

  Friend Sub mmuCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles mmuCancel.Click
    Dim str As String
    str = Ty("Warnung: Mit dieser Schaltfläche gehen alle Eingaben und Änderungen, die Sie seit dem Aufrufen der Bearbeiten-Funktion an der V+datei vorgenommen haben, verloren.§00771§")
    str &= vbCrLf & vbCrLf & Ty("Sind Sie sicher, dass Sie alle Eingaben und Änderungen verwerfen möchten?§00772§")
    ' The third button, Cancel, is the default; only Yes discards the changes, and the program
    ' then continues.
    Select Case MsgBoxNormal(str, vbExclamation Or vbYesNoCancel Or _
        vbDefaultButton3, Ty("Warnung§00773§"))
    Case MsgBoxResult.Cancel, MsgBoxResult.No
      Exit Sub
    Case MsgBoxResult.Yes
      CloseForm(False, True)
    End Select
  End Sub

  Friend Sub CloseForm(ByVal vblnSaveChanges As Boolean, ByVal vblnContinueProgram As Boolean)
    Dim drow As DataRow = Nothing
    MousePointerHourglass()
    ' Focus leaves the entry tab before the current vocabulary ID is cleared.
    If tabEdit.SelectedTab Is tpgEntry Then FocusSetAway()
    mintCurVocID = 0
    Dim eintVFOpenError As genuVFOpenError
    If vblnSaveChanges Then
      Try
        ' Errors while deleting empty entries are swallowed, so the ID maximum and the user are
        ' still saved.
        If gWinOpt.mblnEditDelEmptyEntries Then
          'Alle leeren Vokabeln löschen
          'Wenn alle Zellen einer Vokabel leer sind, muss die Vokabel als Spezialfall
          'gelöscht werden, da sonst die Vokabel-ID wieder aufleben würde.
          mVF.DeleteEmptyEntries(1)
          'Rückmeldung in die Statusleiste hängen
          gStatus.Show(mAct, gUser)
        End If
      Catch exc As Exception
      End Try
      'mintVocIDMax berechnen
      mVF.CalcVocIDMax()
      'User speichern
      SaveUser(gUser)
    End If
    clsMedia.StopAudio()
    clsMedia.StopVideo()
    OptionsGet()
    ResetVirtualDgvs()
    ClearVP()
    If vblnSaveChanges Then
      ' The file's options are saved first, then the file itself only with write access.
      mAct.SaveVFOpt(False, True)
      If mVF.HasWriteAccess Then
        mAct.SaveVF(False)
      Else
        UnexpectedCase(Ty("Kein Schreibzugriff!§§§§"))
      End If
      If mVF.IsWikiFile And gShow.WikiUpload(mAct) Then
        If clsWikiRefs.Download(True) Then frmWikiUpload.CallShow(mAct, False)
      End If
    End If
    ' Read access is set back in both cases; without saving, the file is then reloaded and that
    ' result replaces the error code.
    eintVFOpenError = mVF.SetReadAccess()
    If Not vblnSaveChanges Then
      eintVFOpenError = mAct.Reload(False, gWinOpt, False)
    End If
    ' With vblnContinueProgram False the frame shuts down instead of showing a menu.
    If vblnContinueProgram Then
      FormHide(Me, genuForm.DBEdit)
      ' After an open error, or with no entries, no active tutorial and no normal filter, menu
      ' 1,2 is shown; otherwise menu 3,3.
      If eintVFOpenError <> genuVFOpenError.None Then
        gfrmFrame.ShowMenu(1, 2)
      Else
        If (Not mAct.mOpt.mblnTutActive) And (Not gShow.FilterNormal) _
            And (mAct.mVF.mintNVoc = 0) Then
          gfrmFrame.ShowMenu(1, 2)
        Else
          gfrmFrame.ShowMenu(3, 3)
        End If
      End If
    Else
      gfrmFrame.ShutDown()
    End If
  End Sub

  Friend Sub ClearVP()
    ' Both views get new clsVP objects, dropping their previous contents.
    mVPView(1) = New clsVP
    mVPView(2) = New clsVP
  End Sub

  Private Sub mmuEditTableFillDown_Click(ByVal sender As Object,
      ByVal e As EventArgs) Handles mmuEditTableFillDown.Click
    EditTableFill(True)
  End Sub

  Private Sub mmuEditTableFillup_Click(ByVal sender As Object,
      ByVal e As EventArgs) Handles mmuEditTableFillUp.Click
    EditTableFill(False)
  End Sub

  ''' <summary>
  ''' Copies one cell's value to the other selected cells of a single column: from the topmost
  ''' selected row when filling down, from the bottom one when filling up.
  ''' </summary>
  Private Sub EditTableFill(ByVal vblnDown As Boolean)
    Dim dgc As DataGridViewCell
    Dim uFT As genuFT
    Dim col, row1, row2, vocid_base As Int32
    Dim cellvalue As Object
    Dim seldgc As DataGridViewSelectedCellCollection
    Dim strColName, strHeader As String

    If vblnDown Then
      strHeader = Ty("Zellen nach unten ausfüllen§07071§")
    Else
      strHeader = Ty("Zellen nach oben ausfüllen§07072§")
    End If
    If Me.ActiveControl IsNot Me.dgvVoc Then
      MsgBoxNormal(Ty("Bitte markieren Sie mehrere Zellen einer Spalte in der V+tabelle!§07073§"),
          vbOKOnly, strHeader)
      Exit Sub
    End If
    seldgc = dgvVoc.SelectedCells
    If (seldgc Is Nothing) OrElse (seldgc.Count <= 0) Then
      clsAudio.PlayErrorSound()
      Exit Sub
    End If
    'Überprüfen, ob nur eine Spalte markiert ist
    col = -1
    ' One pass finds the column of the selection and its lowest and highest row; cells in a second
    ' column set col to -1.
    row1 = Int32.MaxValue
    row2 = Int32.MinValue
    For Each dgc In seldgc
      If col < 0 Then
        col = dgc.ColumnIndex
      ElseIf col <> dgc.ColumnIndex Then
        col = -1
        Exit For
      End If
      Dim intRow As Int32 = dgc.RowIndex
      If intRow < row1 Then row1 = intRow
      If intRow > row2 Then row2 = intRow
    Next dgc
    If col < 0 Then
      MsgBoxNormal(Ty("Diese Funktion kann nicht aufgerufen werden, wenn die Zellen verschiedener Spalten markiert sind!§07074§"),
          vbOKOnly, strHeader)
      Exit Sub
    End If
    ' A selection within a single row gives nothing to copy.
    If row1 = row2 Then
      MsgBoxNormal(Ty("Bitte markieren Sie mehrere Zellen einer Spalte!§07075§"),
          vbOKOnly, strHeader)
      Exit Sub
    End If
    'Hier ist sichergestellt, dass alle markierten Felder in der selben Spalte liegen.
    If seldgc(0).ReadOnly Then
      MsgBoxNormal(Ty("Diese Funktion steht für diese Spalte nicht zur Verfügung.§07076§"),
          vbOKOnly, strHeader)
      Exit Sub
    End If
    ' The field type comes from the virtual column named like the current cell's column.
    strColName = dgvVoc.Columns(dgvVoc.CurrentCell.ColumnIndex).Name
    uFT = mVirtualDgvVoc.ColumnOfName(strColName).meintFT
    Select Case uFT
    ' ID, entry and caption columns cannot be filled this way.
    Case genuFT.VocID, genuFT.VocEntry, genuFT.VocCapt
      MsgBoxNormal(Ty("Diese Funktion steht für diese Spalte nicht zur Verfügung.§07077§"),
          vbOKOnly, strHeader)
      Exit Sub
    End Select
    If vblnDown Then
      ' Rows 4..7 filled down take their value from mSelection item 5, the grid's row 4.
      vocid_base = mSelection.mItem(row1 + 1).mintVocID
    Else
      vocid_base = mSelection.mItem(row2 + 1).mintVocID
    End If
    ' A source row without a vocabulary ID stops the fill with an error sound.
    If vocid_base <= 0 Then
      clsAudio.PlayErrorSound()
      Exit Sub
    End If
    cellvalue = mVirtualDgvVoc.ColumnValue(strColName, mVF,
          mAct, gUser.mTrainResults, vocid_base, gGraphStyleTut)
    For Each dgc In seldgc
      Dim row_vocid As Int32 = mSelection.mItem(dgc.RowIndex + 1).mintVocID
      ' Cells with no vocabulary ID or with the source's own ID are skipped; the value is written
      ' through the virtual grid's ColumnValue.
      If (row_vocid > 0) And (row_vocid <> vocid_base) Then
        mVirtualDgvVoc.ColumnValue(strColName, mVF, mAct, gUser.mTrainResults,
            row_vocid, gGraphStyleTut) = cellvalue
        Select Case uFT
        ' These types repaint the whole row, other types only the changed cell.
        Case genuFT.RefCont, genuFT.LastLearned, genuFT.Age, genuFT.SelRef
          clsMonoProblem.DGV_InvalidateRow(dgvVoc, dgc.RowIndex,
              mVirtualDgvVoc, Me)
        Case Else
          clsMonoProblem.DGV_InvalidateCell(dgvVoc, dgc, cellvalue)
        End Select
      End If
    Next dgc
  End Sub

  Private Function BlnOfChkEmpty() As Boolean
    ' With the empty-entry option hidden it counts as on; the other check boxes below count as off
    ' when hidden.
    If Not gShow.Edit_Empty Then Return True
    Return BlnOfChk(chkEmpty)
  End Function

  Friend Sub SetChkEmpty(ByVal vblnChecked As Boolean)
    ' Each changing flag is set only while its control is updated, keeping the check box and its
    ' menu item in step.
    mblnChangingChkEmpty = True
    SetChk(chkEmpty, vblnChecked)
    mblnChangingChkEmpty = False

    mblnChangingMmuInputEmpty = True
    mmuInputEmpty.Checked = vblnChecked
    mblnChangingMmuInputEmpty = False
  End Sub

  Friend Sub SetChkAutoComma(ByVal vblnChecked As Boolean)
    mblnChangingChkAutoComma = True
    modCommonControl.SetChk(chkAutoComma, vblnChecked)
    mblnChangingChkAutoComma = False

    mblnChangingMmuInputAutoComma = True
    mmuInputAutoComma.Checked = vblnChecked
    mblnChangingMmuInputAutoComma = False
  End Sub

  Friend Sub SetChkShowSep(ByVal vblnChecked As Boolean)
    mblnChangingChkShowSep = True
    modCommonControl.SetChk(chkShowSep, vblnChecked)
    mblnChangingChkShowSep = False

    mblnChangingMmuInputShowSep = True
    mmuInputShowSep.Checked = vblnChecked
    mblnChangingMmuInputShowSep = False
  End Sub

  Private Function BlnOfChkTab() As Boolean
    If Not gShow.Edit_Cat Then Return False
    Return BlnOfChk(chkPnlCat)
  End Function

  Private Function BlnOfChkSearch() As Boolean
    If Not gShow.Edit_Search Then Return False
    Return BlnOfChk(chkSearch)
  End Function

  Private Function BlnOfChkMed() As Boolean
    If Not gShow.Media Then Return False
    Return BlnOfChk(chkMed1)
  End Function

  Private Sub cmdStudio1_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles cmdStudio1.Click
    ' Each studio button, and label 1, hands the click on to the media panel of the same number.
    mPanelMed(1).CmdMed_Click(sender, e)
  End Sub

  Private Sub cmdStudio2_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles cmdStudio2.Click
    mPanelMed(2).CmdMed_Click(sender, e)
  End Sub

  Private Sub lblStudio1_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles lblStudio1.Click
    mPanelMed(1).CmdMed_Click(sender, e)
  End Sub
End Class
