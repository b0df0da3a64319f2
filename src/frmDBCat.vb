' Edits the rows of one additional category of the vocabulary data in mVF and writes them back.
' CallShow builds the category list, and each category choice runs ReadCat and then ShowCat.
' ReadCat copies the category's table from mVF.mdset into the private DataTable mdtabCat, which is
' bound to dgvCat, and ShowCat lays out the grid columns for the category type. The button
' handlers reorder, insert, delete, cut, copy, paste, merge or split rows in mdtabCat only,
' renumber them through RefreshID and set mblnCurCatChanged, which locks the category choice until
' cmdWrite runs WriteCat or cmdReject reloads. For reference categories each row carries a Source
' list of old-ID/count pairs, and WriteCat uses these lists to move every vocabulary reference to
' the new row positions.
Option Explicit On
Option Strict On


''' <summary>
''' The clipboard table mdtabClip and its type meintClipFT are not reset by ReadCat, so rows copied
''' in one category can be pasted after switching to another.
''' </summary>
Friend Class frmDBCat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form identifier handed to every modForms helper (sizing, activation, showing, hiding).
    ''' </summary>
    Private Const meintForm As modForms.genuForm = modForms.genuForm.DBCat

    ''' <summary>
    ''' Stays False while InitializeComponent runs, so the change handlers fired by designer-set
    ''' values return early. Size and ClientSize also pass it to modForms.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    ''' <summary>
    ''' Set around modCommonControl.SetCbo in CallShow so the combo event does not load a category
    ''' on its own; CallShow then calls the handler explicitly.
    ''' </summary>
    Private mblnChangingCboCat As Boolean   'Aktuell wird cboCat gesetzt
    ''' <summary>
    ''' True while ShowCat configures columns and while the table is bound, so
    ''' dgvCat_CellValueChanged does not mark the category as edited.
    ''' </summary>
    Private mblnChangingDgvCat As Boolean   'Aktuell wird die Tabelle gefüllt

    ''' <summary>
    ''' Both are set by CallShow; every method that reaches mVF or mAct needs CallShow to have run
    ''' first.
    ''' </summary>
    Private mAct As clsAct
    Private mVF As clsVF

    ''' <summary>
    ''' Subtracted from the grid width in ShowCat before the Name column gets the remaining space.
    ''' </summary>
    Private Const mintGRID_VSB_WIDTH_PX As Integer = 20                 'Pixel: vertical scroll bar width (for grids)

    'Zahlen-TextBoxen
    Private mTxtEmpty As clsTxtNum
    ''' <summary>
    ''' mTxtMove gives the step for cmdMoveUp/cmdMoveDown and mTxtSplit the number of rows cmdSplit
    ''' creates; mTxtEmpty gives the count for cmdEmpty.
    ''' </summary>
    Private mTxtMove As clsTxtNum
    Private mTxtSplit As clsTxtNum

    ''' <summary>
    ''' ID holds the zero-based position of the row in mdtabCat and Num the one-based number shown;
    ''' RefreshID rewrites both, and GetSelectedRows, cmdPaste and cmdSplit turn the ID cell back
    ''' into a table position.
    ''' </summary>
    Private Const mstrCOL_INT_ID As String = "ID"
    Private Const mstrCOL_INT_NUM As String = "Num"
    Private Const mstrCOL_STR_NAME As String = "Name"
    Private Const mstrCOL_SNG_MIN_SNG As String = "MinSng"
    Private Const mstrCOL_SNG_MAX_SNG As String = "MaxSng"
    Private Const mstrCOL_STR_MIN_STR As String = "MinStr"
    Private Const mstrCOL_STR_MAX_STR As String = "MaxStr"
    Private Const mstrCOL_STR_ALIAS As String = "Alias"
    Private Const mstrCOL_INT_COUNT As String = "Count"
    ''' <summary>
    ''' For reference categories this holds pairs of old category ID and vocabulary count, each
    ''' value followed by a slash; the pairs (3,5) and (7,2) mean five references to old ID 3 and
    ''' two to old ID 7 belong to this row. For other types ReadCat stores only the old ID, and
    ''' WriteCat reads the column only for reference categories.
    ''' </summary>
    Private Const mstrCOL_STR_SOURCE As String = "Source"

    ''' <summary>
    ''' Combo item k corresponds to mCat(k + 1), see ReadCat.
    ''' </summary>
    Private mCats As clsCats                'Collection von Kategorien (TableDef, Recordset, Typ u.s.w.)

    ''' <summary>
    ''' Working copy shown in dgvCat; only WriteCat transfers its content into mVF.
    ''' </summary>
    Private mdtabCat As System.Data.DataTable
    ''' <summary>
    ''' Filled by GetSelectedRows in grid order, so element 0 is the topmost selected row; Nothing
    ''' when no real row is selected.
    ''' </summary>
    Private mdrowSel() As System.Data.DataRow

    ''' <summary>
    ''' Built by CreateDataTable like mdtabCat, so RowCopy can copy between the two tables by column
    ''' index.
    ''' </summary>
    Private mdtabClip As System.Data.DataTable
    ''' <summary>
    ''' Type of the category the clipboard rows came from; cmdPaste compares it with the current
    ''' type to decide between a full copy and names only.
    ''' </summary>
    Private meintClipFT As modMain.genuFT

    Private mintCurCat As Integer           'Kategorie-Nr. der Kategorie, deren Werte in dem DBGrid angezeigt werden
    Private mstrCurCatName As String        'Name der aktuellen Kategorie
    ''' <summary>
    ''' Decides which columns ShowCat shows, how CountCat matches vocabulary, and whether cmdMerge
    ''' and cmdSplit act at all (reference type only).
    ''' </summary>
    Private meintCurCatType As modMain.genuFT
    Private mblnCurCatChanged As Boolean    'Mindestens ein Wert in dem DBGrid wurde geändert
    ''' <summary>
    ''' Drives the visibility of cmdCount through ShowCountChanged; CountCat resets it.
    ''' </summary>
    Private mblnCurCountChanged As Boolean  'Kategorie-Grid: mindestens Min/Max/Alias wurde geändert

    ''' <summary>
    ''' Upper index of mintRefCount; ReadCat counts references above it under index 0, and
    ''' CalcRefCount and WriteCat stop parsing or abort on larger IDs.
    ''' </summary>
    Private mintCatIDMax As Integer         'Max. Kategorie-Nr. (nur bis hierher zählen)

    ''' <summary>
    ''' Sort order edited through frmSort; WriteCat uses it to decide which vocabulary entries of an
    ''' old category go to which new row.
    ''' </summary>
    Private mstrSetSortDBCat As String      'gewünschte Sortierung (Abergrenzung durch Kommata)

    ''' <summary>
    ''' Scratch array indexed 0..mintCatIDMax. ReadCat counts references per old ID in it,
    ''' CalcRefCount refills it from the Source pairs of the selection, and cmdSplit consumes it
    ''' while handing out sources.
    ''' </summary>
    Private mintRefCount() As Integer       'Anzahl an Verweisen pro Kategorie-Nr
    Private mstrInvalidRefSource As String  'Nicht zugewiesene Verweise: Kategorie-Nr. /Anzahl/
    ''' <summary>
    ''' CountCat also sets it, to the number of vocabulary entries that match no row.
    ''' </summary>
    Private mintInvalidRefCount As Integer  'Nicht zugewiesene Verweise: Anzahl

    ''' <summary>
    ''' The order matters: both DataTables need their columns before dgvCat is bound, and
    ''' mblnInitializeDone must be False while the designer code raises change events.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        mTxtEmpty = New clsTxtNum(txtEmpty, True, True, True, 1, 100, 1, 10, 1, "", "", False, -1, False)
        mTxtMove = New clsTxtNum(txtMove, True, True, True, 1, 1000, 1, 10, 1, "", "", False, -1, False)
        mTxtSplit = New clsTxtNum(txtSplit, True, True, True, 2, 100, 1, 10, 2, "", "", False, -1, False)

        ' From here on, whether the change handlers run depends on what EarlyInitializeDone
        ' reports, until the flag is forced to True at the end.
        mblnInitializeDone = modMain.EarlyInitializeDone()

        modMain.Ty(Me, ToolTip1, modForms.genuForm.DBCat, modMain.Ty("Zusatzkategorien bearbeiten§00526§"), clsUserInterface.menuResolveMode.FirstTime)
        modMain.gColors.NewColors(Me, modForms.genuForm.DBCat, clsColors.menuResolveMode.FirstTime)

        mdtabCat = New System.Data.DataTable()
        mdtabClip = New System.Data.DataTable()
        ' Both tables get identical columns in identical order, which RowCopy and the clipboard
        ' rely on.
        CreateDataTable(mdtabCat)
        CreateDataTable(mdtabClip)

        ' Mono's bound grid puts a blank row of the table behind its new-row line and writes it into
        ' mdtabCat once the current row moves (stored as a row "?"); there rows are added with
        ' "Leerzeilen einfügen".
        If clsMonoProblem.IsRunningInMono() Then dgvCat.AllowUserToAddRows = False
        ' Binding generates the grid columns from mdtabCat; the flag keeps the resulting cell
        ' events from counting as user edits.
        mblnChangingDgvCat = True
        dgvCat.DataSource = mdtabCat
        mblnChangingDgvCat = False

        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' Must be called before the form is used; it stores the activity, loads the categories into
    ''' cboCat, shows the first one and then displays the form. On any exception the error is
    ''' reported and the form is not shown.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct)

        mAct = vAct
        mVF = vAct.mVF

        Try
            ' Only this field is reassigned later by cmdSort, so sort changes made here stay
            ' within this form.
            mstrSetSortDBCat = mAct.mOpt.mstrSetSort

            lblSortCapt.Text = clsSortFields.Caption(True, mstrSetSortDBCat, mVF)

            mCats = New clsCats()
            mCats.Calc(mVF)
            mCats.FillCbo(cboCat)

            ' SetCbo would raise SelectedIndexChanged; the flag suppresses it so the category is
            ' loaded exactly once, by the explicit call below.
            mblnChangingCboCat = True
            modCommonControl.SetCbo(cboCat, 0)
            mblnChangingCboCat = False
            cboCat_SelectedIndexChanged(cboCat, New System.EventArgs())

        Catch e As Exception
            modMain.ErrorMsg(modMain.genuErrorLevel.Medium, e, "", "")
            Exit Sub
        End Try

        modForms.gfrmFrame.ShowWithCmdGen(Me, meintForm)

    End Sub

    ''' <summary>
    ''' Lets modForms adjust the scale mode before the base size is applied, passing
    ''' mblnInitializeDone along; ClientSize below works the same way.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        modForms.BTFActivated(Me, meintForm)

    End Sub

    ''' <summary>
    ''' Resets the mouse pointer, sets the help topic and puts the focus into the grid.
    ''' </summary>
    Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown

        modForms.BTFShown(Me, meintForm)
        modCommonControl.MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        ' Mono builds the bound grid's columns anew when the form is shown, without ShowCat's
        ' captions, widths and hidden columns.
        If clsMonoProblem.IsRunningInMono() Then ShowCat()
        'Fokus anpassen (Default = Name des ersten Tabulatorfeldes)
        modCommonControl.SecureSetFocus(dgvCat)

    End Sub

    Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked

        gHelp.ShowHint(False, gWinOpt)
        eventArgs.Cancel = True

    End Sub

    ''' <summary>
    ''' ShowCatChanged shows cmdReject and cmdOK never at the same time, so Esc asks to discard
    ''' pending changes when there are any and closes the form otherwise.
    ''' </summary>
    Private Sub frmDBCat_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If eventArgs.KeyChar = Chr(27) Then
            If cmdReject.Visible Then
                cmdReject_Click(eventSender, eventArgs)
            End If
            If cmdOK.Visible Then
                cmdCancel_Click()
            End If
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Cancels the user's close in every case: an unchanged category closes through
    ''' cmdCancel_Click, while pending changes first bring up the discard question, and the form
    ''' stays open.
    ''' </summary>
    Private Sub frmDBCat_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If modCommonControl.UserIsClosing(Me, eventArgs) Then
            If cmdOK.Visible Then
                cmdCancel_Click()
            ElseIf cmdReject.Visible Then
                cmdReject_Click(eventSender, eventArgs)
            End If
            eventArgs.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Adds the ten columns in a fixed order; RowCopy copies by index, so mdtabCat and mdtabClip
    ''' must keep this same order.
    ''' </summary>
    Private Sub CreateDataTable(ByVal vdtab As System.Data.DataTable)

        Dim mdtabCats As System.Data.DataColumnCollection

        mdtabCats = vdtab.Columns
        mdtabCats.Add(New System.Data.DataColumn(mstrCOL_INT_ID, Type.GetType("System.Int32")))
        mdtabCats.Add(New System.Data.DataColumn(mstrCOL_INT_NUM, Type.GetType("System.Int32")))
        mdtabCats.Add(New System.Data.DataColumn(mstrCOL_STR_NAME, Type.GetType("System.String")))
        mdtabCats.Add(New System.Data.DataColumn(mstrCOL_SNG_MIN_SNG, Type.GetType("System.Single")))
        mdtabCats.Add(New System.Data.DataColumn(mstrCOL_SNG_MAX_SNG, Type.GetType("System.Single")))
        mdtabCats.Add(New System.Data.DataColumn(mstrCOL_STR_MIN_STR, Type.GetType("System.String")))
        mdtabCats.Add(New System.Data.DataColumn(mstrCOL_STR_MAX_STR, Type.GetType("System.String")))
        mdtabCats.Add(New System.Data.DataColumn(mstrCOL_STR_ALIAS, Type.GetType("System.String")))
        mdtabCats.Add(New System.Data.DataColumn(mstrCOL_INT_COUNT, Type.GetType("System.Int32")))
        mdtabCats.Add(New System.Data.DataColumn(mstrCOL_STR_SOURCE, Type.GetType("System.String")))
        mdtabCats = Nothing

    End Sub

    ''' <summary>
    ''' Reloads mdtabCat from the selected category table, replacing all pending edits, and
    ''' refreshes counts: CountCat for range and alias types, reference counting for reference
    ''' categories. Any exception ends the method silently, possibly leaving mdtabCat partly filled.
    ''' </summary>
    Private Sub ReadCat()

        Dim mdrowSource As System.Data.DataRow = Nothing
        Dim mdrowDest As System.Data.DataRow
        Dim mintID As Integer

        Dim mstrRefColumnName As String
        Dim mstrIDColumn As String

        Dim mintFrom As Integer

        Dim e As System.Exception

        mdrowDest = Nothing

        Try
            'Infos über die Kategorie einholen
            mintCurCat = cboCat.SelectedIndex + 1
            mstrCurCatName = mCats.mCat(mintCurCat).mstrTableName
            meintCurCatType = mCats.mCat(mintCurCat).meintTableType
            mstrIDColumn = clsVF.IDColumn(mstrCurCatName)

            ' mintCatIDMax becomes the largest ID found and later sizes mintRefCount.
            mintCatIDMax = 0    'so lange noch keine ID da ist

            'Tabelle füllen
            mdtabCat.Rows.Clear()
            For Each mdrowSource In mVF.mdset.Tables(mstrCurCatName).Rows

                mintID = ObjInt(mdrowSource.Item(clsVF.IDColumn(mstrCurCatName)), 0, 0)
                If mintID > mintCatIDMax Then mintCatIDMax = mintID

                'Gemeinsame Werte
                mdrowDest = mdtabCat.NewRow()
                ' The category table keeps its display text in a column named like the category
                ' itself.
                mdrowDest.Item(mstrCOL_STR_NAME) = ObjStr(mdrowSource.Item(mstrCurCatName), "", "")
                ' Keeps the row's old ID as text in Source; for reference categories it is
                ' expanded into an ID/count pair below.
                mdrowDest.Item(mstrCOL_STR_SOURCE) = DataStr(mintID)

                'Abhängig vom Typ
                Select Case meintCurCatType
                    Case modMain.genuFT.SelRef
                        'nichts!
                    Case modMain.genuFT.SelText
                        mdrowDest.Item(mstrCOL_STR_MIN_STR) = ObjStr(mdrowSource.Item("Min"), "", "")
                        mdrowDest.Item(mstrCOL_STR_MAX_STR) = ObjStr(mdrowSource.Item("Max"), "", "")
                    Case modMain.genuFT.SelNum
                        mdrowDest.Item(mstrCOL_SNG_MIN_SNG) = ObjSng(mdrowSource.Item("Min"), 0.0!, 0.0!)
                        mdrowDest.Item(mstrCOL_SNG_MAX_SNG) = ObjSng(mdrowSource.Item("Max"), 0.0!, 0.0!)
                    Case modMain.genuFT.SelAttr
                        mdrowDest.Item(mstrCOL_STR_ALIAS) = ObjStr(mdrowSource.Item(mstrCOL_STR_ALIAS), "", "")
                End Select

                mdtabCat.Rows.Add(mdrowDest)

            Next
            mdrowSource = Nothing

            ' A fresh load counts as unchanged; ShowCat then hides cmdReject and cmdWrite and
            ' enables the category combo.
            mblnCurCatChanged = False

            ' Reference categories count references per ID instead of range or alias matches.
            If meintCurCatType <> modMain.genuFT.SelRef Then
                'Anzahl zählen
                CountCat()

            Else
                'Kategorie-Typ ist Verweis

                'Verweis-Spalten-Namen bekannt machen
                mstrRefColumnName = clsVF.IDRefColumn(mstrCurCatName)
                'Bisher gezählte Verweise ersteinmal auf Null setzen
                ReDim mintRefCount(mintCatIDMax)
                For mintID = 0 To mintCatIDMax : mintRefCount(mintID) = 0 : Next

                'Anzahl der Verweise zählen
                For Each mdrowSource In mVF.mdtabVoc.Rows
                    mintID = ObjInt(mdrowSource.Item(mstrRefColumnName), 0, 0)
                    ' References to IDs above the highest known ID are counted under 0 together
                    ' with the real 0 references.
                    If mintID > mintCatIDMax Then mintID = 0
                    mintRefCount(mintID) += 1
                Next
                mdrowSource = Nothing

                'Summe, Quelle und Anzahl füllen
                For mintFrom = 0 To mdtabCat.Rows.Count - 1

                    ' Source still holds only the old ID at this point.
                    mintID = DataInt(ObjStr(mdtabCat.Rows(mintFrom).Item(mstrCOL_STR_SOURCE), "", ""), 0)

                    With mdtabCat.Rows(mintFrom)
                        .Item(mstrCOL_STR_SOURCE) = DataStr(mintID) & _
                                                                "/" & DataStr(mintRefCount(mintID)) & "/"
                        .Item(mstrCOL_INT_COUNT) = mintRefCount(mintID)
                    End With

                    'Bereits als zugewiesen markieren
                    mintRefCount(mintID) = 0

                Next

                'Summe aller nicht zugewiesene ID's immer in die 0te einsortieren
                For mintID = 1 To mintCatIDMax
                    If mintRefCount(mintID) > 0 Then mintRefCount(0) += mintRefCount(mintID)
                Next

                'Summe der nicht zugewiesene merken
                mstrInvalidRefSource = DataStr(0) & _
                                                        "/" & DataStr(mintRefCount(0)) & "/"
                mintInvalidRefCount = mintRefCount(0)

            End If


        Catch e
            mdrowSource = Nothing

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the numbering and the changed indicators, then configures every grid column for
    ''' the current category type and finally moves the current cell. Called after nearly every
    ''' edit, with the first and last row to select when the caller knows them.
    ''' </summary>
    Private Sub ShowCat(Optional ByVal vintRowSelMin As Integer = -1, Optional ByVal vintRowSelMax As Integer = -1)

        Dim mintColsShortMax As Integer
        Dim mintColWidthData As Integer
        Dim mintCol As Integer
        Dim mblnAlignRight As Boolean

        'Spaltenbeschriftung bestimmen
        pnlSplit.Visible = (meintCurCatType = modMain.genuFT.SelRef)

        'Spaltennummern einsetzen
        RefreshID()
        'Spalten: Anzahl als nichtgeändert deklarieren
        ShowCatChanged()
        'Spalte "Anzahl" anzeigen, wenn geändert
        ShowCountChanged()

        'Ab jetzt laufende Programmänderungen am DataGrid nicht als Benutzereingabe
        mblnChangingDgvCat = True

        ' Every column is NotSortable, so grid row order always equals mdtabCat row order, which
        ' the position arithmetic in the handlers assumes.
        With dgvCat.Columns.Item(mstrCOL_INT_ID)
            .ReadOnly = True
            .Visible = False
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        With dgvCat.Columns.Item(mstrCOL_INT_NUM)
            .HeaderText = Ty("Nr§00527§")
            .ReadOnly = True
            .Visible = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        ' The Name header shows the category's own name instead of a fixed caption.
        With dgvCat.Columns.Item(mstrCOL_STR_NAME)
            .HeaderText = mstrCurCatName
            .ReadOnly = False
            .Visible = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        With dgvCat.Columns.Item(mstrCOL_SNG_MIN_SNG)
            .HeaderText = Ty("Min§00528§")
            .ReadOnly = False
            .Visible = (meintCurCatType = modMain.genuFT.SelNum)
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        With dgvCat.Columns.Item(mstrCOL_SNG_MAX_SNG)
            .HeaderText = Ty("Max§00529§")
            .ReadOnly = False
            .Visible = (meintCurCatType = modMain.genuFT.SelNum)
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        With dgvCat.Columns.Item(mstrCOL_STR_MIN_STR)
            .HeaderText = Ty("Min§00530§")
            .ReadOnly = False
            .Visible = (meintCurCatType = modMain.genuFT.SelText)
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        With dgvCat.Columns.Item(mstrCOL_STR_MAX_STR)
            .HeaderText = Ty("Max§00531§")
            .ReadOnly = False
            .Visible = (meintCurCatType = modMain.genuFT.SelText)
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        With dgvCat.Columns.Item(mstrCOL_STR_ALIAS)
            .HeaderText = Ty("Alias§00532§")
            .ReadOnly = False
            .Visible = (meintCurCatType = modMain.genuFT.SelAttr)
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        ' Count is computed by CountCat, ReadCat, cmdMerge or cmdSplit and can't be edited.
        With dgvCat.Columns.Item(mstrCOL_INT_COUNT)
            .HeaderText = Ty("Anzahl§00533§")
            .ReadOnly = True
            .Visible = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        With dgvCat.Columns.Item(mstrCOL_STR_SOURCE)
            .ReadOnly = True
            .Visible = False
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        'Anzahl der nichtbreiten Spalten bestimmen
        Select Case meintCurCatType
            Case modMain.genuFT.SelRef
                mintColsShortMax = 3
            Case modMain.genuFT.SelNum, modMain.genuFT.SelText
                mintColsShortMax = 5
            Case modMain.genuFT.SelAttr
                mintColsShortMax = 4
        End Select

        'Datengrid neu positionieren
        dgvCat.RowHeadersVisible = True
        dgvCat.ColumnHeadersVisible = True

        ' Width available for columns after the vertical scroll bar allowance.
        mintColWidthData = dgvCat.Width - Pix(mintGRID_VSB_WIDTH_PX)

        'Einzelne Spalten formatieren
        For mintCol = 0 To dgvCat.Columns.Count - 1
            With dgvCat.Columns.Item(mintCol)
                'Spaltenbreite
                Select Case .Name
                    ' Example: if Pix returned its argument unchanged, a 600-wide grid with a
                    ' numeric category gives 600 - 20 = 580, then 580 - 5 * 40 - 16 = 364 for
                    ' Name; it never drops below Pix(8).
                    Case mstrCOL_STR_NAME : .Width = MaxInt(mintColWidthData - mintColsShortMax * Pix(40) - Pix(16), Pix(8))   'scroll-bar width
                    Case mstrCOL_INT_COUNT : .Width = Pix(48)
                    Case Else : .Width = Pix(40)
                End Select
                'Ausrichtung
                Select Case .Name
                    ' Numeric columns are right-aligned, text columns left-aligned, for both cells
                    ' and headers.
                    Case mstrCOL_INT_ID, mstrCOL_INT_NUM, mstrCOL_SNG_MIN_SNG, mstrCOL_SNG_MAX_SNG, mstrCOL_INT_COUNT
                        mblnAlignRight = True
                    Case Else
                        mblnAlignRight = False
                End Select
                If mblnAlignRight Then
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If
            End With
        Next mintCol

        'ID-Spalte formatieren
        dgvCat.Columns(mstrCOL_INT_ID).DefaultCellStyle.NullValue = "*"

        With dgvCat
            ' Both bounds must be given; the first row is clamped into the grid's rows and its
            ' Name cell becomes the current cell.
            If (vintRowSelMin >= 0) And (vintRowSelMax >= 0) Then
                vintRowSelMin = MinMaxInt(vintRowSelMin, 0, dgvCat.RowCount - 1)
                vintRowSelMax = MinMaxInt(vintRowSelMin, 0, dgvCat.RowCount - 1)
                .CurrentCell = .Rows(vintRowSelMin).Cells(mstrCOL_STR_NAME)
            End If
        End With

        'Ab jetzt laufende Programmänderungen am DataGrid als Benutzereingabe werten
        mblnChangingDgvCat = False

    End Sub

    ''' <summary>
    ''' Counts for each row how many vocabulary entries fall into its Min/Max range (numeric or
    ''' text) or contain its Alias, and how many match no row. An entry can be counted in several
    ''' rows when ranges or aliases overlap. Exceptions are swallowed and leave the counts as they
    ''' were.
    ''' </summary>
    Private Sub CountCat()

        Dim mintCountAll As Integer
        Dim mintDestFrom As Integer

        Dim mintCount() As Integer
        Dim mdrowSource As System.Data.DataRow
        Dim mblnCounted As Boolean
        Dim msngValue As Single
        Dim mstrValue As String
        Dim mstrValue2 As String

        Dim e As System.Exception

        Try
            ' One counter per category row, indexed like mdtabCat.Rows.
            ReDim mintCount(mdtabCat.Rows.Count - 1)

            mintCountAll = 0
            For Each mdrowSource In mVF.mdtabVoc.Rows

                mblnCounted = False

                Select Case meintCurCatType

                    ' Both bounds are inclusive: with Min 1 and Max 5, the values 1 and 5 both
                    ' count.
                    Case modMain.genuFT.SelNum
                        msngValue = ObjSng(mdrowSource.Item(mstrCurCatName), 0.0!, 0.0!)
                        For mintDestFrom = 0 To mdtabCat.Rows.Count - 1
                            If msngValue >= ObjSng(mdtabCat.Rows(mintDestFrom).Item(mstrCOL_SNG_MIN_SNG), 0.0!, 0.0!) Then
                                If msngValue <= ObjSng(mdtabCat.Rows(mintDestFrom).Item(mstrCOL_SNG_MAX_SNG), 0.0!, 0.0!) Then
                                    mintCount(mintDestFrom) += 1
                                    mblnCounted = True
                                End If
                            End If
                        Next

                    ' Strings are ordered with VB's string comparison operators, so Min "a" and
                    ' Max "c" match "b" but not "d".
                    Case modMain.genuFT.SelText
                        mstrValue = ObjStr(mdrowSource.Item(mstrCurCatName), "", "")
                        For mintDestFrom = 0 To mdtabCat.Rows.Count - 1
                            If mstrValue >= ObjStr(mdtabCat.Rows(mintDestFrom).Item(mstrCOL_STR_MIN_STR), "", "") Then
                                If mstrValue <= ObjStr(mdtabCat.Rows(mintDestFrom).Item(mstrCOL_STR_MAX_STR), "", "") Then
                                    mintCount(mintDestFrom) += 1
                                    mblnCounted = True
                                End If
                            End If
                        Next

                    ' A row matches when its alias occurs anywhere inside the value; InStr returns
                    ' a position for an empty alias, so an empty alias counts every non-empty
                    ' value.
                    Case modMain.genuFT.SelAttr
                        mstrValue2 = ObjStr(mdrowSource.Item(mstrCurCatName), "", "")
                        For mintDestFrom = 0 To mdtabCat.Rows.Count - 1
                            If InStr(mstrValue2, ObjStr(mdtabCat.Rows(mintDestFrom).Item(mstrCOL_STR_ALIAS), "", "")) > 0 Then
                                mintCount(mintDestFrom) += 1
                                mblnCounted = True
                            End If
                        Next

                End Select

                ' Entries matching no row add to the unassigned total.
                If Not mblnCounted Then mintCountAll += 1


            Next mdrowSource
            mdrowSource = Nothing

            ' Counts now match the ranges, so the Count button can be hidden again.
            mblnCurCountChanged = False
            For mintDestFrom = 0 To mdtabCat.Rows.Count - 1
                mdtabCat.Rows(mintDestFrom).Item(mstrCOL_INT_COUNT) = mintCount(mintDestFrom)
            Next

            mintInvalidRefCount = mintCountAll

        Catch e
            'Fehler
        End Try

    End Sub

    ''' <summary>
    ''' Shared closing path for cmdOK, Esc and the window's close button when nothing is pending.
    ''' </summary>
    Private Sub cmdCancel_Click()

        modForms.FormHide(Me, meintForm)
        modCommonControl.FormClose(Me)

    End Sub

    ''' <summary>
    ''' Runs ReadCat and ShowCat, discarding any pending edits. Besides the combo event, CallShow,
    ''' cmdReject and cmdWrite call it directly to reload the category.
    ''' </summary>
    Private Sub cboCat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCat.SelectedIndexChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingCboCat Then Exit Sub

        'Kategorie-Werte lesen
        ReadCat()
        'Kategorie-Werte anzeigen
        ShowCat()

    End Sub

    ''' <summary>
    ''' Sorts the selected rows by Name among themselves: they keep the slots they occupy, while
    ''' unselected rows stay in place. Row contents are swapped cell by cell, then everything is
    ''' renumbered and the first selected slot becomes current.
    ''' </summary>
    Private Sub cmdAlphabet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlphabet.Click

        Dim mblnByTextDesregarding As Boolean
        Dim mintDestFrom As Integer
        Dim mintDestTo As Integer
        Dim mintDestRem As Integer

        'Temporär zu verändernde Daten
        Dim mintSelCount As Integer
        Dim mintRowSelFirst As Integer
        Dim mintDestByText() As Integer
        Dim mintSourceByText() As Integer

        Dim mintRowSource As Integer
        Dim mudrowSelByText() As clsDBCatRef
        Dim mintCol As Integer
        Dim mobjTemp1 As Object
        Dim mobjTemp2 As Object

        ' The checkbox chkDesc turns the comparer into descending order.
        mblnByTextDesregarding = modCommonControl.BlnOfChk(chkDesc)

        'Markierte Zeilen bestimmen
        GetSelectedRows()
        If mdrowSel Is Nothing Then
            Exit Sub
        ElseIf mdrowSel.Length = 0 Then
            Exit Sub
        End If
        mintSelCount = mdrowSel.Length

        ' The first slot is remembered so the same position is current after the sort.
        mintRowSelFirst = mdtabCat.Rows.IndexOf(mdrowSel(0))
        mblnCurCatChanged = True

        modCommonControl.MousePointerHourglass()

        ' mudrowSelByText uses entries 1..count, entry 0 stays empty. mintDestByText maps a slot
        ' to the row whose content belongs there; mintSourceByText is the inverse.
        ReDim mudrowSelByText(mintSelCount)
        ReDim mintDestByText(mdtabCat.Rows.Count - 1)
        ReDim mintSourceByText(mdtabCat.Rows.Count - 1)

        ' Unselected slots keep their own content.
        For mintDestFrom = 0 To mdtabCat.Rows.Count - 1 : mintDestByText(mintDestFrom) = mintDestFrom : Next mintDestFrom
        For mintDestFrom = 1 To mintSelCount
            mintRowSource = mdtabCat.Rows.IndexOf(mdrowSel(mintDestFrom - 1))
            mudrowSelByText(mintDestFrom) = New clsDBCatRef(mintRowSource, ObjStr(mdrowSel(mintDestFrom - 1).Item(mstrCOL_STR_NAME), "", ""))
            ' -1 marks a slot that receives a sorted entry.
            mintDestByText(mintRowSource) = -1
        Next mintDestFrom

        'Sortieren nach Text
        clsSort(Of clsDBCatRef).Sort(mudrowSelByText, 1, mintSelCount, New clsCompareByText(mblnByTextDesregarding), Nothing, 0, 100)

        'Reihenfolge und Marken für alle Zeilen neu bestimmen
        mintDestRem = 0
        ' The k-th marked slot, in table order, receives the k-th entry of the sorted list.
        For mintDestFrom = 0 To mdtabCat.Rows.Count - 1
            If mintDestByText(mintDestFrom) = -1 Then
                mintDestRem += 1
                mintDestByText(mintDestFrom) = mudrowSelByText(mintDestRem).mintRowIndex
            End If
        Next mintDestFrom
        ' Inverse mapping: for each row, the slot its content has to move to.
        For mintDestFrom = 0 To mdtabCat.Rows.Count - 1 : mintSourceByText(mintDestByText(mintDestFrom)) = mintDestFrom : Next mintDestFrom

        'Zeilen tauschen
        For mintDestFrom = 0 To mdtabCat.Rows.Count - 1

            ' Follows the permutation by swapping. Example: names C,A,D,B all selected give slot
            ' sources 1,3,0,2; swapping slot 0 with row 1, then slot 1 with row 3, then slot 2
            ' with row 3 yields A,B,C,D, with both maps updated after each swap.
            mintDestTo = mintDestByText(mintDestFrom)
            If mintDestTo <> mintDestFrom Then

                mintRowSource = mintSourceByText(mintDestFrom)

                ' Values are swapped, not DataRow objects, so the row objects stay at their
                ' positions.
                For mintCol = 0 To mdtabCat.Columns.Count - 1
                    mobjTemp1 = mdtabCat.Rows(mintDestTo)(mintCol)
                    mobjTemp2 = mdtabCat.Rows(mintDestFrom)(mintCol)
                    mdtabCat.Rows(mintDestTo)(mintCol) = mobjTemp2
                    mdtabCat.Rows(mintDestFrom)(mintCol) = mobjTemp1
                Next mintCol

                'Marken vertauschen
                SwapInt(mintSourceByText(mintDestFrom), mintSourceByText(mintDestTo))
                ' The content that was in slot d now lies in mintDestTo, so the slot waiting for
                ' it must read from there; slot d itself is finished.
                mintDestByText(mintRowSource) = mintDestTo
                mintDestByText(mintDestFrom) = mintDestFrom

            End If

        Next mintDestFrom

        'Spaltennummern einsetzen
        RefreshID()
        modCommonControl.MousePointerDefault()
        mblnCurCatChanged = True

        'Datengrid neu positionieren
        ShowCat(mintRowSelFirst, mintRowSelFirst)

    End Sub

    ''' <summary>
    ''' Replaces the clipboard with copies of the selected rows in grid order; mdtabCat itself is
    ''' unchanged.
    ''' </summary>
    Private Sub cmdCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopy.Click

        Dim mintDest As Integer
        Dim mdrowDest As System.Data.DataRow

        GetSelectedRows()
        If mdrowSel Is Nothing Then
            Exit Sub
        ElseIf mdrowSel.Length = 0 Then
            Exit Sub
        End If

        mdtabClip.Rows.Clear()

        For mintDest = 0 To mdrowSel.Length - 1

            mdrowDest = mdtabClip.NewRow()
            RowCopy(mdrowSel(mintDest), mdrowDest)
            mdtabClip.Rows.Add(mdrowDest)

        Next

        ' Remembered so a paste into another category type can be limited to names.
        meintClipFT = meintCurCatType
        ShowClipBoard()

    End Sub

    ''' <summary>
    ''' Recounts after range or alias edits and hides the button again.
    ''' </summary>
    Private Sub cmdCount_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCount.Click

        CountCat()
        ShowCountChanged()

    End Sub

    ''' <summary>
    ''' Like cmdCopy, but each selected row is deleted from mdtabCat once it is copied; the first
    ''' selected position becomes current afterwards.
    ''' </summary>
    Private Sub cmdCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCut.Click

        Dim mintRowPosFirst As Integer
        Dim mintDest As Integer
        Dim mdrowDest As System.Data.DataRow

        GetSelectedRows()
        If mdrowSel Is Nothing Then
            Exit Sub
        ElseIf mdrowSel.Length = 0 Then
            Exit Sub
        End If

        mintRowPosFirst = mdtabCat.Rows.IndexOf(mdrowSel(0))
        mblnCurCatChanged = True

        mdtabClip.Rows.Clear()

        For mintDest = 0 To mdrowSel.Length - 1

            mdrowDest = mdtabClip.NewRow()
            RowCopy(mdrowSel(mintDest), mdrowDest)
            mdtabClip.Rows.Add(mdrowDest)

            ' mdrowSel holds row references, so deleting earlier rows doesn't shift the later
            ' entries.
            mdrowSel(mintDest).Delete()

        Next

        meintClipFT = meintCurCatType
        RefreshID()
        ShowCat(mintRowPosFirst, mintRowPosFirst)
        ShowClipBoard()

    End Sub

    ''' <summary>
    ''' Deletes the selected rows after confirmation and keeps the first deleted position current.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click

        Dim mintDest As Integer
        Dim mintRowPosFirst As Integer

        Dim mstrMsg As String

        GetSelectedRows()
        If mdrowSel Is Nothing Then
            Exit Sub
        ElseIf mdrowSel.Length = 0 Then
            Exit Sub
        End If

        If mdrowSel.Length = 1 Then
            mstrMsg = Ty("Sind Sie sicher, dass Sie die ausgewählte Zeile löschen möchten?§00534§")
        Else
            mstrMsg = Tx(Ty("Sind Sie sicher, dass Sie die ausgewählten ~1 Zeilen löschen möchten?§00535§"), _
                CultStr(mdrowSel.Length, True))
        End If
        ' DefaultButton2 makes No the default answer; any answer but Yes cancels.
        If MsgBoxNormal(mstrMsg, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNoCancel, Ty("Ausgewählte Zeilen löschen§00536§")) <> MsgBoxResult.Yes Then Exit Sub

        mintRowPosFirst = mdtabCat.Rows.IndexOf(mdrowSel(0))
        mblnCurCatChanged = True

        For mintDest = 0 To mdrowSel.Length - 1
            mdrowSel(mintDest).Delete()
        Next

        RefreshID()
        ShowCat(mintRowPosFirst, mintRowPosFirst)

    End Sub

    ''' <summary>
    ''' Inserts the number of blank rows from txtEmpty above the first selected row, or at the top
    ''' or bottom when no real row is selected. The new rows have no Source, so for a reference
    ''' category they receive no references when written.
    ''' </summary>
    Private Sub cmdEmpty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEmpty.Click

        Dim mblnDesc As Boolean
        Dim mintRowPosEmpty As Integer
        Dim mdrowEmpty As System.Data.DataRow
        Dim mintEmpty As Integer
        Dim mintPos As Integer

        mintEmpty = mTxtEmpty.ToInt
        ' Zero or negative counts do nothing.
        If mintEmpty <= 0 Then Exit Sub
        mblnCurCatChanged = True

        GetSelectedRows(mblnDesc)
        ' Only the new-row line selected means insert at the end; nothing selected means insert at
        ' the top.
        If (mdrowSel Is Nothing) OrElse (mdrowSel.Length = 0) Then
            If mblnDesc Then
                mintRowPosEmpty = mdtabCat.Rows.Count
            Else
                mintRowPosEmpty = 0
            End If
        Else
            mintRowPosEmpty = mdtabCat.Rows.IndexOf(mdrowSel(0))
        End If

        ' Each blank row is inserted at the same index, pushing the previous ones down; three rows
        ' at position 2 end up at 2..4, which is the range passed to ShowCat.
        For mintPos = 1 To mintEmpty
            mdrowEmpty = mdtabCat.NewRow()
            mdtabCat.Rows.InsertAt(mdrowEmpty, mintRowPosEmpty)
        Next mintPos

        RefreshID()
        ShowCat(mintRowPosEmpty, mintRowPosEmpty + mintEmpty - 1)

    End Sub

    ''' <summary>
    ''' Reference categories only: combines the Source pairs of all selected rows into the first
    ''' selected row and removes the others. Counts for the same old ID are added up, and the row
    ''' count becomes their total.
    ''' </summary>
    Private Sub cmdMerge_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMerge.Click

        Dim mintSelCount As Integer
        Dim mintDest As Integer
        Dim mintCountAll As Integer
        Dim mintRowPosFirst As Integer
        Dim mintRowPosLast As Integer
        Dim mintPos As Integer

        Dim mstrCatSource As System.Text.StringBuilder
        Dim mstrName As String

        ' mintRefCount is only sized for reference categories, which CalcRefCount needs.
        If meintCurCatType <> modMain.genuFT.SelRef Then Exit Sub

        GetSelectedRows()
        If mdrowSel Is Nothing Then
            Exit Sub
        ElseIf mdrowSel.Length = 0 Then
            Exit Sub
        End If

        mintSelCount = mdrowSel.Length
        mintRowPosFirst = mdtabCat.Rows.IndexOf(mdrowSel(0))
        mintRowPosLast = mdtabCat.Rows.IndexOf(mdrowSel(mdrowSel.Length - 1))

        ' Merging a single row would change nothing.
        If mintSelCount < 2 Then
            MsgBoxWithProgramTitle(Ty("Um diese Funktion aufrufen zu können, müssen mindestens zwei Zeilen ausgewählt sein!§00537§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        mblnCurCatChanged = True
        ' Sums all Source pairs of the selection per old ID into mintRefCount.
        mintCountAll = CalcRefCount()

        mstrCatSource = New System.Text.StringBuilder()
        ' Rebuilds the pair list in ascending ID order. Example: sources (3,5),(7,2) and (3,1)
        ' give the pairs (3,6),(7,2) and a count of 8.
        For mintPos = 0 To mintCatIDMax
            If mintRefCount(mintPos) > 0 Then
                mstrCatSource.Append(DataStr(mintPos) & _
                                    "/" & DataStr(mintRefCount(mintPos)) & "/")
            End If
        Next mintPos

        ' The split title, when given, also names the merged row; otherwise the first selected row
        ' keeps its name.
        If Trim(txtSplitTitle.Text) = "" Then
            mstrName = ObjStr(mdtabCat.Rows(mintRowPosFirst).Item(mstrCOL_STR_NAME), "", "")
        Else
            mstrName = txtSplitTitle.Text
        End If

        ' mdrowSel(0) is the topmost selected row, because GetSelectedRows collects in grid order.
        With mdrowSel(0)
            .Item(mstrCOL_STR_NAME) = mstrName
            .Item(mstrCOL_STR_SOURCE) = mstrCatSource.ToString
            .Item(mstrCOL_INT_COUNT) = mintCountAll
        End With

        If mintSelCount > 1 Then
            For mintDest = 1 To mdrowSel.Length - 1
                mdtabCat.Rows.Remove(mdrowSel(mintDest))
            Next mintDest
        End If

        ShowCat(mintRowPosFirst, mintRowPosFirst)

    End Sub

    ''' <summary>
    ''' Moves the selected rows down by the step from txtMove, offering to move them only as far as
    ''' the end when the step is too large. Each row is copied into a new DataRow and reinserted,
    ''' then the moved range becomes the selection.
    ''' </summary>
    Private Sub cmdMoveDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveDown.Click

        Dim mintPos As Integer
        Dim mintSelCount As Integer
        Dim mintRowPosFirst As Integer
        Dim mintRowPosLast As Integer

        Dim mintMove As Integer
        Dim mstrPos As String
        Dim mstrMsg As String
        Dim mdrowTemp2 As System.Data.DataRow
        Dim mintRowPos As Integer

        GetSelectedRows()
        If mdrowSel Is Nothing Then
            Exit Sub
        ElseIf mdrowSel.Length = 0 Then
            Exit Sub
        End If

        mintSelCount = mdrowSel.Length
        mintRowPosFirst = mdtabCat.Rows.IndexOf(mdrowSel(0))
        mintRowPosLast = mdtabCat.Rows.IndexOf(mdrowSel(mdrowSel.Length - 1))

        ' The step is the number of positions each selected row moves.
        mintMove = mTxtMove.ToInt()

        'An der letzten Stelle der Liste?
        If mintRowPosLast = mdtabCat.Rows.Count - 1 Then
            ' A selection that already touches the last row can't move down at all.
            If mintSelCount = 1 Then
                mstrMsg = Ty("Diese Zeile kann nicht weiter nach unten verschoben werden!§00538§")
            Else
                mstrMsg = Ty("Diese Zeilen können nicht weiter nach unten verschoben werden!§00539§")
            End If
            MsgBoxWithProgramTitle(mstrMsg, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'Bewegung innerhalb der Liste?
        If mintRowPosLast + mintMove > mdtabCat.Rows.Count - 1 Then

            ' Clamps the step to the room below. Example: six rows, last selected at 3, step 5: 3
            ' + 5 > 5, so the step becomes 2 and the user is asked.
            mintMove = mdtabCat.Rows.Count - 1 - mintRowPosLast

            If mintMove = 1 Then
                mstrPos = Ty("1 Position§00540§")
            Else
                mstrPos = Tx(Ty("~1 Positionen§00541§"), CultStr(mintMove))
            End If

            If mintSelCount = 1 Then
                mstrMsg = Tx(Ty("Diese Zeile kann maximal ~1 nach unten verschoben werden.§00542§") & _
                                    vbCrLf & vbCrLf & Ty("Möchten Sie die Zeile ans Ende der Liste verschieben?§00543§"), mstrPos)
            Else
                mstrMsg = Tx(Ty("Diese Zeilen können maximal ~1 nach unten verschoben werden.§00544§") & _
                                    vbCrLf & vbCrLf & Ty("Möchten Sie die Zeilen ans Ende der Liste verschieben?§00545§"), mstrPos)
            End If

            If MsgBoxNormal(mstrMsg, MsgBoxStyle.YesNoCancel, Ty("Ausgewählte Zeilen nach unten verschieben§00546§")) <> MsgBoxResult.Yes Then Exit Sub

        End If

        'Zeilen verschieben
        mblnCurCatChanged = True

        ' Works from the bottom up so a row is never reinserted above a selected row that still
        ' has to be removed. Example: rows 2 and 3 moving by 2 land at 5 and then 4, keeping their
        ' order.
        For mintPos = mintSelCount - 1 To 0 Step -1
            mintRowPos = mdtabCat.Rows.IndexOf(mdrowSel(mintPos))
            mdrowTemp2 = mdtabCat.NewRow()
            RowCopy(mdrowSel(mintPos), mdrowTemp2)
            mdtabCat.Rows.Remove(mdrowSel(mintPos))
            mdtabCat.Rows.InsertAt(mdrowTemp2, mintRowPos + mintMove)
        Next mintPos

        'Spaltennummern einsetzen
        RefreshID()

        ' Rows between non-adjacent selected rows are displaced too, so the range passed here may
        ' include unselected rows.
        ShowCat(mintRowPosFirst + mintMove, mintRowPosLast + mintMove)

    End Sub

    ''' <summary>
    ''' Mirror of cmdMoveDown_Click: moves the selected rows up by the step, clamped to the room
    ''' above after a question.
    ''' </summary>
    Private Sub cmdMoveUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveUp.Click

        Dim mintPos As Integer
        Dim mintSelCount As Integer
        Dim mintRowPosFirst As Integer
        Dim mintRowPosLast As Integer

        Dim mintMove As Integer
        Dim mstrPos As String
        Dim mstrMsg As String
        Dim mdrowTemp2 As System.Data.DataRow
        Dim mintRowPos As Integer

        GetSelectedRows()
        If mdrowSel Is Nothing Then
            Exit Sub
        ElseIf mdrowSel.Length = 0 Then
            Exit Sub
        End If

        mintSelCount = mdrowSel.Length
        mintRowPosFirst = mdtabCat.Rows.IndexOf(mdrowSel(0))
        mintRowPosLast = mdtabCat.Rows.IndexOf(mdrowSel(mdrowSel.Length - 1))

        mintMove = mTxtMove.ToInt()

        'An der ersten Stelle der Liste?
        If mintRowPosFirst = 0 Then
            If mintSelCount = 1 Then
                mstrMsg = Ty("Diese Zeile kann nicht weiter nach oben verschoben werden!§00547§")
            Else
                mstrMsg = Ty("Diese Zeilen können nicht weiter nach oben verschoben werden!§00548§")
            End If
            MsgBoxWithProgramTitle(mstrMsg, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'Bewegung innerhalb der Liste?
        If mintRowPosFirst - mintMove < 0 Then

            ' The step becomes the distance of the first selected row from the top.
            mintMove = mintRowPosFirst

            If mintMove = 1 Then
                mstrPos = Ty("1 Position§00549§")
            Else
                mstrPos = Tx(Ty("~1 Positionen§00550§"), CultStr(mintMove))
            End If

            If mintSelCount = 1 Then
                mstrMsg = Tx(Ty("Diese Zeile kann maximal ~1 nach oben verschoben werden.§00551§") & _
                                vbCrLf & vbCrLf & Ty("Möchten Sie die Zeile an den Anfang der Liste verschieben?§00552§"), mstrPos)
            Else
                mstrMsg = Tx(Ty("Diese Zeilen können maximal ~1 nach oben verschoben werden.§00553§") & _
                                vbCrLf & vbCrLf & Ty("Möchten Sie die Zeilen an den Anfang der Liste verschieben?§00554§"), mstrPos)
            End If

            If MsgBoxNormal(mstrMsg, MsgBoxStyle.YesNoCancel, Ty("Ausgewählte Zeilen nach oben verschieben§00555§")) <> MsgBoxResult.Yes Then Exit Sub

        End If

        'Zeilen verschieben
        mblnCurCatChanged = True

        ' Works from the top down, the mirror of the bottom-up order in cmdMoveDown_Click, so
        ' relative order is kept.
        For mintPos = 0 To mintSelCount - 1
            mintRowPos = mdtabCat.Rows.IndexOf(mdrowSel(mintPos))
            mdrowTemp2 = mdtabCat.NewRow()
            RowCopy(mdrowSel(mintPos), mdrowTemp2)
            mdtabCat.Rows.Remove(mdrowSel(mintPos))
            mdtabCat.Rows.InsertAt(mdrowTemp2, mintRowPos - mintMove)
        Next mintPos

        'Spaltennummern einsetzen
        RefreshID()

        ShowCat(mintRowPosFirst - mintMove, mintRowPosLast - mintMove)

    End Sub

    ''' <summary>
    ''' cmdOK is only visible with no pending changes, so it simply closes.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        cmdCancel_Click()

    End Sub

    ''' <summary>
    ''' Inserts all clipboard rows before the topmost selected row, or at the end. From a category
    ''' of another type only the names are taken, after confirmation.
    ''' </summary>
    Private Sub cmdPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPaste.Click

        Dim mdrowSource As System.Data.DataRow
        Dim mdrowDest As System.Data.DataRow
        Dim mintDest As Integer
        Dim mintRowSelFirst As Integer
        Dim mintRowSelCount As Integer
        Dim mblnOnlyName As Boolean

        Dim mstrMessage As String
        Dim mdgcelSel As System.Windows.Forms.DataGridViewCell

        'Ist der Zwischenspeicher leer?
        If mdtabClip.Rows.Count <= 0 Then
            ' An empty clipboard does nothing beyond this message.
            mstrMessage = Ty("Der Zwischenspeicher ist leer!§00556§")
            MsgBoxWithProgramTitle(mstrMessage, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'Sind die Kopien vom gleichen Typ?
        mblnOnlyName = False
        ' Min/Max, Alias and Source only make sense for the type they were copied from, so a
        ' different type keeps names only.
        If meintClipFT <> meintCurCatType Then
            mblnOnlyName = True
            mstrMessage = Ty("Die Zeilen im Zwischenspeicher gehören zu einem anderen Typ von Zusatzkategorien. Sind Sie sicher, dass Sie sie hier einfügen möchten?§00557§")
            If MsgBoxNormal(mstrMessage, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNoCancel, Ty("Zeilen einfügen§00558§")) <> MsgBoxResult.Yes Then Exit Sub
        End If

        'Einfügen bestimmen
        mblnCurCatChanged = True

        ' Starts at the end of the table and takes the smallest position among selected rows; with
        ' no selection the rows are appended.
        mintDest = mdtabCat.Rows.Count
        For Each mdgcelSel In dgvCat.SelectedCells
            ' A selected cell on the grid's last row (the new-row line) stands for the end of the
            ' table.
            If mdgcelSel.RowIndex = dgvCat.RowCount - 1 Then
                mintDest = MinInt(mintDest, mdtabCat.Rows.Count)
            Else
                ' The ID cell holds the row's table position after RefreshID. Example: cells in
                ' rows with IDs 4 and 2 select position 2, and three clipboard rows land at 2..4.
                mintDest = MinInt(mintDest, ObjInt(dgvCat.Rows(mdgcelSel.RowIndex).Cells(mstrCOL_INT_ID).Value, 0, 0))
            End If
        Next mdgcelSel
        mintRowSelFirst = mintDest

        ' Consecutive inserts keep the clipboard order.
        For Each mdrowSource In mdtabClip.Rows
            mdrowDest = mdtabCat.NewRow()
            If mblnOnlyName Then
                mdrowDest.Item(mstrCOL_STR_NAME) = ObjStr(mdrowSource.Item(mstrCOL_STR_NAME), "", "")
            Else
                RowCopy(mdrowSource, mdrowDest)
            End If
            mdtabCat.Rows.InsertAt(mdrowDest, mintDest)
            mintDest += 1
        Next

        'Spalten-Nr einsetzen
        RefreshID()

        mintRowSelCount = mdtabClip.Rows.Count

        ' For reference categories the clipboard is emptied after one paste, so the same
        ' old-ID/count pairs can't be inserted twice.
        If meintCurCatType = modMain.genuFT.SelRef Then mdtabClip.Rows.Clear()
        ShowClipBoard()

        ShowCat(mintRowSelFirst, mintRowSelFirst + mintRowSelCount - 1)

    End Sub

    ''' <summary>
    ''' Asks for confirmation and then reloads the category, which drops every pending edit.
    ''' </summary>
    Private Sub cmdReject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReject.Click

        Dim mstrMsg As String

        mstrMsg = Tx(Ty("Sind Sie sicher, dass Sie die Änderungen an der Zusatzkategorie '~1' verwerfen möchten?§00559§"), _
                cboCat.Text)

        If MsgBoxNormal(mstrMsg, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNoCancel, Ty("Änderungen verwerfen§00560§")) <> MsgBoxResult.Yes Then Exit Sub

        ' ReadCat resets mblnCurCatChanged, and ShowCat enables the category combo again.
        cboCat_SelectedIndexChanged(cboCat, New System.EventArgs())

    End Sub

    ''' <summary>
    ''' The chosen order isn't applied to the grid; WriteCat uses it when distributing references.
    ''' </summary>
    Private Sub cmdSort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSort.Click

        'Sortierung der Kategorie bzw. des Wortschatzes anpassen (z.B. Kategorie A zu-, absteigend)

        mstrSetSortDBCat = My.Forms.frmSort.CallShow(mAct, mstrSetSortDBCat, mAct.mOpt.mstrSetSort, mVF.mstrAllowSort, lblSortCapt, True)

    End Sub

    ''' <summary>
    ''' Reference categories only: replaces the selected rows with the number of rows from txtSplit,
    ''' all named by txtSplitTitle, and spreads the selection's references over them as evenly as
    ''' rounding allows. Sources are handed out in ascending old-ID order, splitting an ID between
    ''' neighbouring rows where needed.
    ''' </summary>
    Private Sub cmdSplit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSplit.Click

        Dim mdrowFirst As System.Data.DataRow
        Dim mdrowLast As System.Data.DataRow
        Dim mintDest As Integer
        Dim mintDestMin As Integer
        Dim mintCountNew As Integer
        Dim mintCountAll As Integer
        Dim mintLenght As Integer
        Dim msngP As Single
        Dim msngPMax As Single
        Dim mintSourceCatID As Integer
        Dim mintSelCount As Integer
        Dim mintRow As Integer
        Dim mintPercent As Integer
        Dim mstrNew As System.Text.StringBuilder
        Dim mintPercentOld As Integer
        Dim mdrowNew As System.Data.DataRow

        'Bei allen anderen nicht möglich
        If meintCurCatType <> modMain.genuFT.SelRef Then Exit Sub

        GetSelectedRows()
        If mdrowSel Is Nothing Then
            Exit Sub
        ElseIf mdrowSel.Length = 0 Then
            Exit Sub
        End If

        mintSelCount = mdrowSel.Length
        'Unmöglich, wenn keine Zeile ausgewählt sind
        If mintSelCount < 0 Then
            Exit Sub
        End If
        'Abbrechen, wenn keine Überschrift oder Anzahl angegeben ist
        If txtSplitTitle.Text = "" Then
            'Abbrechen, wenn Textfeld leer
            MsgBoxWithProgramTitle(Ty("Bitte geben Sie die Beschriftung der Zeilen an, die Sie erstellen möchten!§00561§"), MsgBoxStyle.OkOnly)
            SecureSetFocus(txtSplitTitle)
            Exit Sub
        End If

        ' At least two new rows are needed for a split.
        mintLenght = mTxtSplit.ToInt
        If mintLenght < 2 Then Exit Sub

        'ID der ersten ausgewählten Zeile bestimmen
        mintDest = mdtabCat.Rows.Count
        ' The smallest ID among the selected rows is the table position of the topmost one; the
        ' new rows are inserted there.
        For mintRow = 0 To mdrowSel.Length - 1
            mintDest = MinInt(mintDest, ObjInt(mdrowSel(mintRow).Item(mstrCOL_INT_ID), 0, 0))
        Next mintRow

        mblnCurCatChanged = True

        'Anzahl der Vokabeln ermitteln
        mintCountAll = CalcRefCount()
        mdrowFirst = Nothing
        mdrowLast = Nothing

        ' Share per new row as a fraction; the rounded running total decides each row's size.
        msngP = CSng(mintCountAll / mintLenght)
        msngPMax = 0.0!
        mintDestMin = 0

        ' mintSourceCatID only moves forward, so sources are handed out in ascending ID order.
        mintSourceCatID = 0
        ' Example: 10 references into 3 rows gives a share of 3.333, running totals 3.333, 6.667,
        ' 10, rounded bounds 3, 7, 10, so the rows get 3, 4 and 3. With old ID 2 holding 6 and ID
        ' 5 holding 4, the sources become (2,3); (2,3),(5,1); (5,3).
        For mintRow = 0 To mintLenght - 1

            'Quelle: immer diejenige Kategorie verwenden, die am meisten aktuelle Vokabeln umfasst
            mstrNew = New System.Text.StringBuilder()
            mintCountNew = 0

            msngPMax += msngP
            ' Int(x + 0.5) rounds the running total; the quota is the distance from the previous
            ' bound, so rounding errors never accumulate.
            mintPercent = CInt(Int(msngPMax + 0.5))
            mintPercentOld = mintPercent - mintDestMin

            While (mintPercentOld > 0)

                'Quellkategorie bestimmen: überspringen, wenn keine Treffer vorhanden
                While (mintRefCount(mintSourceCatID) = 0) And (mintSourceCatID < mintCatIDMax)
                    mintSourceCatID += 1
                End While

                ' Every remaining old ID is empty, so the row keeps what it has gathered so far.
                If mintRefCount(mintSourceCatID) = 0 Then
                    'Alle ungültigen Kategorien abarbeiten
                    Exit While
                End If

                'Quellkategorie anzeigen
                If mintRefCount(mintSourceCatID) < mintPercentOld Then
                    'Quellkategorie aufbereiten
                    mintCountNew += mintRefCount(mintSourceCatID)
                    ' The ID holds fewer than the quota: all of it goes to this row and the search
                    ' moves on.
                    mstrNew.Append(DataStr(mintSourceCatID) & _
                                                        "/" & DataStr(mintRefCount(mintSourceCatID)) & "/")
                    mintPercentOld -= mintRefCount(mintSourceCatID)
                    mintRefCount(mintSourceCatID) = 0
                Else
                    'Mehr Vokabeln in zugewiesen Kategorien als für den aktuellen Schub notwendig!
                    mintCountNew += mintPercentOld
                    ' The ID holds at least the quota: only the quota is taken, and the rest stays
                    ' for the next row. An equal amount empties the ID here.
                    mstrNew.Append(DataStr(mintSourceCatID) & _
                                "/" & DataStr(mintPercentOld) & "/")
                    mintRefCount(mintSourceCatID) -= mintPercentOld
                    mintPercentOld = 0
                End If
            End While

            'Untere Grenze rücken
            mintDestMin = mintPercent

            'Neue Kategorie anlegen:
            mdrowNew = mdtabCat.NewRow()
            ' The new rows get only name, sources and count; RefreshID gives them their position
            ' numbers.
            With mdrowNew
                .Item(mstrCOL_STR_NAME) = txtSplitTitle.Text
                .Item(mstrCOL_STR_SOURCE) = mstrNew.ToString
                .Item(mstrCOL_INT_COUNT) = mintCountNew
            End With

            ' New rows go above the selected rows, which are still in the table and shift down.
            mdtabCat.Rows.InsertAt(mdrowNew, mintDest + mintRow)
            ' References to the first and last new row survive the removals below; their positions
            ' are looked up afterwards.
            If mintRow = 0 Then mdrowFirst = mdtabCat.Rows(mintDest + mintRow)
            If mintRow = mintLenght - 1 Then mdrowLast = mdtabCat.Rows(mintDest + mintRow)
        Next mintRow

        'alte Kategorien entfernen:
        For mintRow = 0 To mdrowSel.Length - 1
            ' Removes the original rows; their references are now held by the new rows.
            mdtabCat.Rows.Remove(mdrowSel(mintRow))
        Next mintRow

        'Zeilen-Nummern neu vergeben
        RefreshID()

        ' And is not short-circuiting, but both sides are plain Nothing checks.
        If (mdrowFirst IsNot Nothing) And (mdrowLast IsNot Nothing) Then
            ShowCat(mdtabCat.Rows.IndexOf(mdrowFirst), mdtabCat.Rows.IndexOf(mdrowLast))
        Else
            ShowCat()
        End If

    End Sub

    ''' <summary>
    ''' After a warning that it can't be undone, writes mdtabCat into the vocabulary data and
    ''' reloads the category from there.
    ''' </summary>
    Private Sub cmdWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWrite.Click

        Dim mstrMsg As String

        mstrMsg = Ty("Warnung: Dieser Vorgang kann nicht mehr rückgängig gemacht werden.§00562§") & vbCrLf & vbCrLf & _
                Tx(Ty("Sind Sie sicher, dass Sie die Änderungen an der Zusatzkategorie '~1' in die V+datei übertragen möchten?§00563§"), _
                cboCat.Text)

        If MsgBoxNormal(mstrMsg, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNoCancel, Ty("Änderungen übernehmen§00564§")) <> MsgBoxResult.Yes Then Exit Sub

        ' WriteCat reports its own errors; the reload runs in either case.
        modCommonControl.MousePointerHourglass()
        WriteCat()
        ' The reload shows what mVF now holds and clears the changed state.
        cboCat_SelectedIndexChanged(cboCat, New System.EventArgs())
        modCommonControl.MousePointerDefault()

    End Sub

    ''' <summary>
    ''' Updates the singular or plural label next to the number box as the user types.
    ''' </summary>
    Private Sub txtEmpty_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEmpty.TextChanged

        If Not mblnInitializeDone Then Exit Sub

        lblEmpty.Text = SingOrPl(Ty("Zeile§00565§"), Ty("Zeilen§00566§"), mTxtEmpty.ToSng)

    End Sub

    Private Sub txtMove_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMove.TextChanged

        If Not mblnInitializeDone Then Exit Sub

        lblMovePos.Text = SingOrPl(Ty("Position§00567§"), Ty("Positionen§00568§"), mTxtMove.ToSng)

    End Sub

    ''' <summary>
    ''' Column kinds used by dgvCat_CellValueChanged to decide whether counts become stale.
    ''' </summary>
    Private Enum menuColType
        Unknown = -1
        Num = 0
        Name = 1
        MinSing = 2
        MaxSing = 3
        MinStr = 4
        MaxStr = 5
        AliasCol = 6
        CountCol = 7
    End Enum

    ''' <summary>
    ''' Maps a grid column name to its kind; the Num and Source columns, and any unknown name, give
    ''' Unknown.
    ''' </summary>
    Private Shared Function CellType(ByVal vstrColumnName As String) As menuColType

        Select Case vstrColumnName
            Case mstrCOL_INT_ID : Return menuColType.Num
            Case mstrCOL_STR_NAME : Return menuColType.Name
            Case mstrCOL_INT_COUNT : Return menuColType.CountCol
            Case mstrCOL_SNG_MIN_SNG : Return menuColType.MinSing
            Case mstrCOL_SNG_MAX_SNG : Return menuColType.MaxSing
            Case mstrCOL_STR_MIN_STR : Return menuColType.MinStr
            Case mstrCOL_STR_MAX_STR : Return menuColType.MaxStr
            Case mstrCOL_STR_ALIAS : Return menuColType.AliasCol
        End Select
        Return menuColType.Unknown

    End Function


    ''' <summary>
    ''' Shows how many rows the clipboard holds, in singular or plural wording.
    ''' </summary>
    Private Sub ShowClipBoard()

        If mdtabClip.Rows.Count > 0 Then
            If mdtabClip.Rows.Count = 1 Then
                lblClipboard.Text = Ty("Zwischenspeicher: 1 Zeile§00569§")
            Else
                lblClipboard.Text = Tx(Ty("Zwischenspeicher: ~1 Zeilen§00570§"), CultStr(mdtabClip.Rows.Count))
            End If
        Else
            lblClipboard.Text = Ty("Zwischenspeicher: leer§00571§")
        End If

    End Sub

    ''' <summary>
    ''' Sums the Source pairs of every row in mdrowSel into mintRefCount per old ID and returns the
    ''' total. Requires mintRefCount to have been sized by ReadCat for a reference category, which
    ''' cmdMerge and cmdSplit check first.
    ''' </summary>
    Private Function CalcRefCount() As Integer

        Dim mintDest As Integer
        Dim mintRowSource As Integer
        Dim mintCountAll As Integer
        Dim mstrList As String
        Dim mintRep As Integer

        ' Clears counts left over from ReadCat or a previous call.
        For mintDest = 0 To mintCatIDMax : mintRefCount(mintDest) = 0 : Next mintDest
        mintCountAll = 0

        For mintRowSource = 0 To mdrowSel.Length - 1
            mstrList = ObjStr(mdrowSel(mintRowSource).Item(mstrCOL_STR_SOURCE), "", "")
            ' NextStr takes the pairs off mstrList two values at a time, so the loop ends when the
            ' list is used up.
            While mstrList <> ""
                mintDest = DataInt(NextStr(mstrList, "/"), 0)
                ' An ID outside the array stops reading that row's remaining pairs.
                If mintDest > mintCatIDMax Then Exit While
                mintRep = DataInt(NextStr(mstrList, "/"), 0)
                mintCountAll += mintRep
                mintRefCount(mintDest) += mintRep
            End While
        Next mintRowSource

        CalcRefCount = mintCountAll

    End Function

    ''' <summary>
    ''' While edits are pending, cmdReject, cmdWrite and the changed label are shown, cmdOK is
    ''' hidden and the category combo is locked, so the user can't switch categories with unsaved
    ''' edits.
    ''' </summary>
    Private Sub ShowCatChanged()

        'Anzeigeelemente setzen
        lblChanged.Visible = mblnCurCatChanged
        cmdReject.Visible = mblnCurCatChanged
        cmdWrite.Visible = mblnCurCatChanged
        cboCat.Enabled = Not mblnCurCatChanged
        cmdOK.Visible = Not mblnCurCatChanged

    End Sub

    ''' <summary>
    ''' Rebuilds the category table in mVF from mdtabCat. For reference categories it first moves
    ''' every vocabulary reference from its old ID to the one-based position of the row that now
    ''' holds it, following the Source pairs and the sort order in mstrSetSortDBCat. Errors are
    ''' reported through ErrorMsg.
    ''' </summary>
    Private Sub WriteCat()

        Dim mrowID As Integer           'Zeilennummer für Daten, mit denen gearbeitet wird
        Dim mintDest As Integer         'Zeilennummer für das eigentliche Grid
        Dim mdrowNew As System.Data.DataRow
        Dim mdrowDest As System.Data.DataRow

        Dim mintCatID As Integer
        Dim mstrRefColumnName As String
        Dim mintSel As Integer
        Dim mlstBufferID() As String
        Dim mudrowVoc As System.Data.DataRow
        Dim mselSorted As clsSelection
        Dim mstrKatID As String
        Dim mstrKatSourceID As String
        Dim mintKatNeu As Integer

        ' Stored instead of an empty name, Min, Max or Alias.
        Dim mstrNothing As String = Ty("?§00572§")
        Dim mstrID As String
        Dim mblnWritten As Boolean
        Dim mintCount As Integer

        Dim mstrMin As String
        Dim mstrMax As String
        Dim mstrAlias As String

        Dim e As System.Exception

        Try
            'Anhand der Informationen des Grids die interne Tabelle neu aufbauen
            If meintCurCatType = modMain.genuFT.SelRef Then
                ' mlstBufferID(old ID) collects pairs of new row number and count from all Source
                ' lists.
                ReDim mlstBufferID(mintCatIDMax)
                For mrowID = 0 To mintCatIDMax : mlstBufferID(mrowID) = "" : Next mrowID

                'Store
                For mintDest = 0 To mdtabCat.Rows.Count - 1
                    mdrowDest = mdtabCat.Rows(mintDest)
                    mstrKatSourceID = ObjStr(mdrowDest.Item(mstrCOL_STR_SOURCE), "", "")
                    While mstrKatSourceID <> ""
                        mintCatID = DataInt(NextStr(mstrKatSourceID, "/"), 0)
                        If mintCatID <= mintCatIDMax Then
                            mintCount = DataInt(NextStr(mstrKatSourceID, "/"), 0)
                            ' The new number is the row's one-based grid position; this value is
                            ' written into each moved vocabulary entry's reference column.
                            mlstBufferID(mintCatID) += DataStr(mintDest + 1) & "/" & DataStr(mintCount) & "/"
                        Else
                            'Abbrechen, weil Zahl zu groß (tritt nur bei Datenfehler auf)
                            Throw New ApplicationException()
                        End If
                    End While
                Next mintDest
                'Restore
                mselSorted = New clsSelection()
                ' A selection of the vocabulary sorted by the chosen order, so the first entries
                ' of an old category go to the first target listed for it.
                mselSorted.GetFromVF(mVF, Nothing, 0)
                mselSorted.Sort(mVF, mAct, gUser.mTrainResults, mstrSetSortDBCat, False)
                mstrRefColumnName = clsVF.IDRefColumn(mstrCurCatName)
                ' Example: old ID 2 with sources (2,3) in row 1 and (2,3) in row 2 buffers the
                ' pairs (1,3),(2,3); the first three of its vocabulary entries in sort order get
                ' 1, the next three get 2.
                For mintSel = 1 To mselSorted.Count
                    mudrowVoc = mVF.mdtabVoc.Rows.Find(mselSorted.mItem(mintSel).mintVocID)
                    If mudrowVoc IsNot Nothing Then
                        mintCatID = ObjInt(mudrowVoc.Item(mstrRefColumnName), 0, 0)
                        ' References to 0 or above the highest ID keep their value.
                        If (mintCatID > 0) And (mintCatID <= mintCatIDMax) Then
                            mstrKatID = mlstBufferID(mintCatID)
                            mblnWritten = False
                            ' Takes the first pair that still has a count; exhausted pairs are
                            ' dropped from the list.
                            While mstrKatID <> ""
                                mintKatNeu = DataInt(NextStr(mstrKatID, "/"), 0)
                                mintCount = DataInt(NextStr(mstrKatID, "/"), 0)
                                If mintCount > 0 Then
                                    mblnWritten = True
                                    mudrowVoc.Item(mstrRefColumnName) = mintKatNeu
                                    mintCount -= 1
                                    ' The remaining count goes back to the front, so the same
                                    ' target takes the next entries.
                                    If mintCount > 0 Then
                                        mstrKatID = DataStr(mintKatNeu) & "/" & DataStr(mintCount) & "/" & mstrKatID
                                    End If
                                    Exit While
                                End If
                            End While
                            ' No targets left for this old ID, so the entry loses its reference.
                            If Not mblnWritten Then mudrowVoc.Item(mstrRefColumnName) = 0
                            mlstBufferID(mintCatID) = mstrKatID
                        End If
                    End If
                Next mintSel
                mudrowVoc = Nothing
                mselSorted.Dispose()
            End If


            'Alte Daten löschen
            mVF.mdset.Tables.Remove(mstrCurCatName)
            'Neu erzeugen
            mVF.CreateTable(mstrCurCatName, meintCurCatType)

            'Kategorie-Zeilen einfügen:
            For mintDest = 0 To mdtabCat.Rows.Count - 1

                ' The old category table is removed and created again, then every grid row is
                ' added in grid order.
                mdrowDest = mdtabCat.Rows(mintDest)

                mdrowNew = mVF.mdset.Tables(mstrCurCatName).NewRow()

                'Name
                mstrID = Trim(ObjStr(mdrowDest.Item(mstrCOL_STR_NAME), "", ""))
                ' Trimmed names that end up empty are stored as the placeholder text.
                If mstrID = "" Then
                    mdrowNew.Item(mstrCurCatName) = mstrNothing
                Else
                    mdrowNew.Item(mstrCurCatName) = mstrID
                End If

                Select Case meintCurCatType

                    Case modMain.genuFT.SelRef
                        'Inhalt ist nicht noch einmal eingebbar, deswegen kann nichts schiefgehen

                    Case modMain.genuFT.SelNum
                        ' Empty numeric bounds are stored through ObjSng with 0 as the value given
                        ' for both fallback arguments.
                        mdrowNew.Item("Min") = ObjSng(mdrowDest.Item(mstrCOL_SNG_MIN_SNG), 0.0!, 0.0!)
                        mdrowNew.Item("Max") = ObjSng(mdrowDest.Item(mstrCOL_SNG_MAX_SNG), 0.0!, 0.0!)


                    Case modMain.genuFT.SelText
                        'Min
                        mstrMin = Trim(ObjStr(mdrowDest.Item(mstrCOL_STR_MIN_STR), "", ""))
                        ' Text bounds are trimmed; empty ones become the placeholder.
                        If mstrMin = "" Then
                            mdrowNew.Item("Min") = mstrNothing
                        Else
                            mdrowNew.Item("Min") = mstrMin
                        End If
                        'Max
                        mstrMax = Trim(ObjStr(mdrowDest.Item(mstrCOL_STR_MAX_STR), "", ""))
                        If mstrMax = "" Then
                            mdrowNew.Item("Max") = mstrNothing
                        Else
                            mdrowNew.Item("Max") = mstrMax
                        End If

                    Case modMain.genuFT.SelAttr
                        ' The alias goes into the new table's Alias column, whose name equals the
                        ' grid column's.
                        mstrAlias = Trim(ObjStr(mdrowDest.Item(mstrCOL_STR_ALIAS), "", ""))
                        If mstrAlias = "" Then
                            mdrowNew.Item(mstrCOL_STR_ALIAS) = mstrNothing
                        Else
                            mdrowNew.Item(mstrCOL_STR_ALIAS) = mstrAlias
                        End If

                End Select

                ' Called before Rows.Add so the new row has its ID when it enters the table.
                mVF.IDEnsure(mdrowNew, mstrCurCatName)

                mVF.mdset.Tables(mstrCurCatName).Rows.Add(mdrowNew)

            Next mintDest

            mdrowNew = Nothing

        Catch e

            ' A Source ID above the highest known ID throws before any vocabulary entry or table
            ' is changed; later errors can leave the table partly rebuilt.
            modMain.ErrorMsg(modMain.genuErrorLevel.Medium, e, "", "")
            mdrowDest = Nothing
            mdrowNew = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' The Count button only appears for range and alias categories after an edit that can change
    ''' the counts.
    ''' </summary>
    Private Sub ShowCountChanged()

        cmdCount.Visible = IIfBln(meintCurCatType <> modMain.genuFT.SelRef, mblnCurCountChanged, False)

    End Sub

    ''' <summary>
    ''' Marks the category as changed after a user edit and flags counts as stale when a range or
    ''' alias cell changed. Programmatic changes are filtered out through the two flags.
    ''' </summary>
    Private Sub dgvCat_CellValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCat.CellValueChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingDgvCat Then Exit Sub

        Try

            ' Changes made while more or fewer than one cell is selected are not flagged here.
            If dgvCat.SelectedCells.Count <> 1 Then Exit Sub
            Select Case CellType(dgvCat.Columns(eventArgs.ColumnIndex).Name)
                Case menuColType.MinSing, menuColType.MaxSing
                    mblnCurCountChanged = True
                Case menuColType.MinStr, menuColType.MaxStr
                    mblnCurCountChanged = True
                Case menuColType.AliasCol
                    mblnCurCountChanged = True
                Case Else
                    'Andere Fälle nicht!
            End Select

            ShowCountChanged()

            ' Any counted edit locks the combo and shows cmdReject and cmdWrite through
            ' ShowCatChanged.
            mblnCurCatChanged = True
            ShowCatChanged()

        Catch e As System.Exception
            'Syntax-Fehler bei der Eingabe: Wert wird nicht übernommen!
        End Try

    End Sub

    ''' <summary>
    ''' The row the user just started is the one above the new-row line; it gets its position as ID
    ''' and Num and a count of 0, so GetSelectedRows and cmdPaste can map it before the next
    ''' RefreshID.
    ''' </summary>
    Private Sub dgvCat_UserAddedRow(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvCat.UserAddedRow

        'Neue Zeile als Leerzeile kennzeichen
        With dgvCat.Rows(eventArgs.Row.Index - 1)
            .Cells(mstrCOL_INT_ID).Value = eventArgs.Row.Index - 1
            .Cells(mstrCOL_INT_NUM).Value = eventArgs.Row.Index
            .Cells(mstrCOL_INT_COUNT).Value = 0
        End With

    End Sub

    ''' <summary>
    ''' Copies every column by index; the target must have at least as many columns, which holds for
    ''' the two tables built by CreateDataTable.
    ''' </summary>
    Private Shared Sub RowCopy(ByVal vrowSource As System.Data.DataRow, ByVal vrowDest As System.Data.DataRow)

        Dim mintCol As Integer

        For mintCol = 0 To vrowSource.Table.Columns.Count - 1
            vrowDest.Item(mintCol) = vrowSource.Item(mintCol)
        Next

    End Sub

    ''' <summary>
    ''' Numbers the rows from their current positions: ID 0-based, Num 1-based. Every handler that
    ''' adds, removes or reorders rows relies on this before mapping grid rows back to table rows.
    ''' </summary>
    Private Sub RefreshID()

        'Neue Beschriftung der NrSp. einsetzen
        Dim mintRow As Integer

        For mintRow = 0 To mdtabCat.Rows.Count - 1

            With mdtabCat.Rows(mintRow)
                .Item(mstrCOL_INT_ID) = mintRow
                .Item(mstrCOL_INT_NUM) = mintRow + 1
            End With

        Next

    End Sub

    ''' <summary>
    ''' Turns the selected cells into distinct table rows in grid order. Cells on the grid's last
    ''' row (the new-row line when the grid shows one) are left out and only reported through the
    ''' optional flag.
    ''' </summary>
    Private Sub GetSelectedRows(Optional ByRef rblnEmptyLineIsSelected As Boolean = False)

        'Füllt mdrowSel() mit den aktuell ausgewählten Zeilen
        Dim mblnRowSelected() As Boolean
        Dim mintRowSel As Integer
        Dim mintRow As Integer
        Dim mselDgvCel As System.Windows.Forms.DataGridViewCell

        mintRowSel = 0
        rblnEmptyLineIsSelected = False
        If dgvCat.SelectedCells.Count > 0 Then

            'Markierung der selektierten Zeilen initialisieren
            ReDim mblnRowSelected(dgvCat.Rows.Count - 1)

            'Selektierte Zeilen durchgehen
            For Each mselDgvCel In dgvCat.SelectedCells
                ' Several selected cells in one row count the row once.
                If mselDgvCel.RowIndex < dgvCat.Rows.Count - 1 Then
                    If Not mblnRowSelected(mselDgvCel.RowIndex) Then
                        mblnRowSelected(mselDgvCel.RowIndex) = True
                        mintRowSel += 1
                    End If
                Else
                    rblnEmptyLineIsSelected = True
                End If
            Next mselDgvCel

            'Strukturdaten für die markierten Zeilen erstellen
            If mintRowSel > 0 Then

                ' A second pass in row order, so mdrowSel follows the grid order regardless of the
                ' order the cells were selected in.
                ReDim mdrowSel(mintRowSel - 1)
                mintRowSel = 0

                For mintRow = 0 To dgvCat.Rows.Count - 1
                    If mblnRowSelected(mintRow) Then
                        ' The ID cell gives the row's position in mdtabCat.
                        mdrowSel(mintRowSel) = mdtabCat.Rows.Item(ObjInt(dgvCat.Rows(mintRow).Cells(mstrCOL_INT_ID).Value, 0, 0))
                        mintRowSel += 1
                    End If
                Next mintRow

            Else

                'Es sind nur leere Zeilen markiert!
                mdrowSel = Nothing

            End If

        Else

            'Es sind keine Spalten markiert!
            mdrowSel = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Compares the Name texts of clsDBCatRef entries for cmdAlphabet_Click.
    ''' </summary>
    Private Class clsCompareByText
        Implements System.Collections.Generic.IComparer(Of clsDBCatRef)

        Friend mintDescFac As Integer   'Aufsteigend: 1
        Friend Sub New(ByVal vblnDescending As Boolean)
            ' The factor 1 keeps ascending order; -1 reverses every comparison.
            mintDescFac = IIfInt(vblnDescending, -1, 1)
        End Sub

        Public Function Compare(ByVal x As clsDBCatRef, ByVal y As clsDBCatRef) As Integer Implements System.Collections.Generic.IComparer(Of clsDBCatRef).Compare
            ' vbTextCompare ignores case, so "abc" and "ABC" compare equal.
            Return mintDescFac * StrComp(x.mstrText, y.mstrText, vbTextCompare)
        End Function

    End Class


End Class
