' Holds the column layout of a category DataTable shown in a DataGridView, and buffers the values
' of the row being edited so they can be written back together. Columns are registered through Add
' and stored from index 1, and every lookup by name uses a linear search over them. ReadEditValues
' fills each column's edit buffer from a table row, the default Item property changes single
' buffered values and marks the entry as changed, and WriteEditValues copies the buffer back into
' the row. RowValidated then ends the edit. The remaining methods push read-only flags, display
' order and widths to the grid, or describe column types and widths as strings.
Option Explicit On
Option Strict On

Imports System.Windows.Forms   'für DataGridViewColumn


Friend Class clsVirtualDgvCat
    ''' <summary>
    ''' Letters emitted per column by ColTypeSequence: ID counts as an integer, Min/Max numbers as
    ''' floats, Name as text, and Min/Max text and alias columns as short text.
    ''' </summary>
    Private Const mchrTAB_COL_NUM_INT As Char = "n"c
    Private Const mchrTAB_COL_NUM_SNG As Char = "f"c
    Private Const mchrTAB_COL_TEXT As Char = "t"c
    Private Const mchrTAB_COL_SHORT_TEXT As Char = "m"c

    Friend mdtabCat As DataTable
    Friend meintType As genuFT
    '
    Friend mColumn(0) As clsVirtualDgvCatColumn
    Friend mintNColumn As Integer
    ''' <summary>
    ''' Reset to -1 by RowValidated; EntryChanged reports no change while it is negative.
    ''' </summary>
    Friend mintRowInEdit As Integer = -1 'Steht im Wertebereich +/- 0..mdtabCat.Rows.Count - 1
    ''' <summary>
    ''' Set only by the Item setter, and cleared by ReadEditValues, ClearEditValues and
    ''' RowValidated.
    ''' </summary>
    Private mblnEntryChanged As Boolean

    '=========
    'Einstellungen des Benutzers über bestimmte Eigenschaften von Columns, die bei der
    'virtuellen Textarbeit mit Tabellen aufrecht erhalten werden sollten, von
    'Tabellenwechsel zu Tabellenwechsel:
    Private mintDisplayIndexCount As Integer

    Friend Sub New(ByVal vdtabCat As DataTable, ByVal veintType As genuFT)
        mdtabCat = vdtabCat
        meintType = veintType
        '
        mintDisplayIndexCount = 0
    End Sub  'New

    Friend Sub Add(ByVal vColumn As clsVirtualDgvCatColumn)
        ' The array grows by six slots when full. The initial array has length 1, so the first Add
        ' resizes to indices 0..6, and the seventh column resizes to 0..12. Display indices follow
        ' the order of addition, starting at 0.
        mintNColumn = mintNColumn + 1
        If mintNColumn >= mColumn.Length Then
            ReDim Preserve mColumn(mintNColumn + 5)
        End If
        mColumn(mintNColumn) = vColumn
        mColumn(mintNColumn).mintDisplayIndex = mintDisplayIndexCount
        mintDisplayIndexCount = mintDisplayIndexCount + 1
    End Sub 'Add

    Private Function ColumnOfName(ByVal vstrColumnName As String) As clsVirtualDgvCatColumn
        Dim intIndex As Integer
        Dim ColumnRet As clsVirtualDgvCatColumn = Nothing

        ' Returns the first column with exactly this name, or Nothing when none matches; each
        ' caller decides how to treat the missing case.
        For intIndex = 1 To mintNColumn
            If mColumn(intIndex).mstrName = vstrColumnName Then
                ColumnRet = mColumn(intIndex)
                Exit For
            End If
        Next intIndex
        ColumnOfName = ColumnRet
    End Function  'ColumnOfName

    ''' <summary>
    ''' Reads and writes only the edit buffer, not the DataTable. Setting a known column marks the
    ''' entry as changed, and an unknown name is ignored.
    ''' </summary>
    Default Friend Property Item(ByVal vstrColumnName As String, ByVal dgv As DataGridView) As Object
        Get
            Dim column As clsVirtualDgvCatColumn

            column = ColumnOfName(vstrColumnName)
            If column Is Nothing Then
                Return Nothing
            Else
                Return column.EditValue
            End If
        End Get

        Set(ByVal Value As Object)
            Dim column As clsVirtualDgvCatColumn

            column = ColumnOfName(vstrColumnName)
            If column Is Nothing Then
                Exit Property
            Else
                column.EditValue = Value
                mblnEntryChanged = True
            End If
        End Set
    End Property  'ColumnValueInEdit

    ''' <summary>
    ''' Goes straight to the DataTable row and bypasses the edit buffer. An unknown column name
    ''' yields Nothing on read and is reported through UnexpectedCase on write.
    ''' </summary>
    Friend Property ColumnValue(ByVal vstrColumnName As String, ByVal vintRowIndex As Integer) As Object
        Get
            Dim column As clsVirtualDgvCatColumn

            column = ColumnOfName(vstrColumnName)
            If column Is Nothing Then
                Return Nothing
            Else
                Return column.Value(mdtabCat, vintRowIndex)
            End If
        End Get
        Set(ByVal Value As Object)
            Dim column As clsVirtualDgvCatColumn

            column = ColumnOfName(vstrColumnName)
            If column Is Nothing Then
                UnexpectedCase("")
                Exit Property
            Else
                column.Value(mdtabCat, vintRowIndex) = Value
            End If
        End Set
    End Property  'ColumnValue

    Friend Sub ReadEditValues(ByVal vintRowIndex As Integer)
        Dim intIndex As Integer

        For intIndex = 1 To mintNColumn
            mColumn(intIndex).EditValue = mColumn(intIndex).Value(mdtabCat, vintRowIndex)
        Next intIndex
        ' Loading a row resets the changed flag, so EntryChanged becomes true only after a later
        ' Item assignment.
        mblnEntryChanged = False
    End Sub
    Friend Sub WriteEditValues(ByVal vintRowIndex As Integer)
        Dim intIndex As Integer

        For intIndex = 1 To mintNColumn
            ' ID columns ignore this write in their Value setter, so only the editable columns
            ' reach the row.
            mColumn(intIndex).Value(mdtabCat, vintRowIndex) = mColumn(intIndex).EditValue
        Next intIndex
    End Sub  'WriteEditValues

    Friend Sub WriteEmptyValues(ByVal vdrow As DataRow)
        Dim intIndex As Integer

        For intIndex = 1 To mintNColumn
            ' Gives a new row each column's empty value; ID columns are left untouched.
            mColumn(intIndex).WriteEmptyValue(vdrow)
        Next intIndex
    End Sub  'WriteEmptyValues

    Friend Sub RowValidated()
        'Eine Row verlassen, hier kann also jetzt aufgeräumt werden:

        mintRowInEdit = -1

        mblnEntryChanged = False
    End Sub  'RowValidated

    Friend Sub ClearEditValues()
        Dim intIndex As Integer

        For intIndex = 1 To mintNColumn
            mColumn(intIndex).ClearEditValue()
        Next intIndex
        mblnEntryChanged = False
    End Sub  'ClearEditValues

    Friend Sub SetDisplayIndices(ByVal dgv As DataGridView)
        Dim intIndex As Integer
        Dim col As clsVirtualDgvCatColumn

        For intIndex = 1 To mintNColumn
            col = mColumn(intIndex)
            ' Grid columns are matched by name, so each mstrName has to match a column in
            ' dgv.Columns.
            dgv.Columns(col.mstrName).DisplayIndex = col.mintDisplayIndex
        Next intIndex
    End Sub  'SetDisplayIndices

    Friend Function ColTypeSequence() As String
        Dim strb As System.Text.StringBuilder
        Dim intIndex As Integer

        ' Capacity equals the column count because one letter is appended per column; for example,
        ' ID, Name, MinNum and MaxNum yield "ntff".
        strb = New System.Text.StringBuilder(mintNColumn)
        For intIndex = 1 To mintNColumn
            Select Case mColumn(intIndex).meintType
                Case clsVirtualDgvCatColumn.menuType.ID
                    strb.Append(mchrTAB_COL_NUM_INT)    'Dadurch dass eine eigene Spalte für die Zeilennummer eingerichtet ist, können wir besser sortieren!!!
                Case clsVirtualDgvCatColumn.menuType.Name
                    strb.Append(mchrTAB_COL_TEXT)
                Case clsVirtualDgvCatColumn.menuType.MinNum, clsVirtualDgvCatColumn.menuType.MaxNum
                    strb.Append(mchrTAB_COL_NUM_SNG)
                Case clsVirtualDgvCatColumn.menuType.MinText, clsVirtualDgvCatColumn.menuType.MaxText
                    strb.Append(mchrTAB_COL_SHORT_TEXT)
                Case clsVirtualDgvCatColumn.menuType.AliasText
                    strb.Append(mchrTAB_COL_SHORT_TEXT)
                Case Else
                    UnexpectedCase("")
            End Select
        Next intIndex
        Return strb.ToString
    End Function  'ColTypeSequence

    Friend Function ColWidthSequence(ByVal dgv As DataGridView) As String
        Dim strb As New System.Text.StringBuilder
        Dim intIndex As Integer
        Dim intWidth As Integer
        Dim intTotalWidth As Integer

        ' For example, widths 40 and 100 give "140/40/100/": the total comes first and a slash
        ' follows every width.
        For intIndex = 1 To mintNColumn
            intWidth = dgv.Columns(mColumn(intIndex).mstrName).Width
            strb.Append(DataStr(intWidth) & "/")
            intTotalWidth = intTotalWidth + intWidth
        Next intIndex

        Return DataStr(intTotalWidth) & "/" & strb.ToString
    End Function  'ColWidthSequence

    Friend Sub SetReadOnly(ByVal dgv As DataGridView)
        Dim intIndex As Integer
        Dim col As clsVirtualDgvCatColumn

        For intIndex = 1 To mintNColumn
            col = mColumn(intIndex)
            dgv.Columns(col.mstrName).ReadOnly = col.IsReadOnly
        Next intIndex
    End Sub  'SetReadOnly

    Friend Sub SetColWidth(ByVal dgv As DataGridView, ByVal vintRowHeadersWidth_px As Integer, _
                           ByVal vintVsbWidth_px As Integer, ByVal vintIDColumnWidth_px As Integer)
        Dim intIndex As Integer
        Dim col As clsVirtualDgvCatColumn
        Dim intRemainingColWidth As Integer
        Dim intColWidth As Integer

        'Das geht nicht in die Columns.Add()-Methode, muss deshalb hier nachgetragen werden!
        dgv.RowHeadersWidth = Pix(vintRowHeadersWidth_px)
        ' Shares are taken from the width left after row headers, ID column and scroll bar. When
        ' the grid is not wider than these, only RowHeadersWidth is set.
        If dgv.Width > vintRowHeadersWidth_px + vintIDColumnWidth_px + vintVsbWidth_px Then
            intRemainingColWidth = dgv.Width - (vintRowHeadersWidth_px + vintIDColumnWidth_px + vintVsbWidth_px)
            '
            For intIndex = 1 To mintNColumn
                col = mColumn(intIndex)
                'Wir greifen hier den Fall ID extra auf, weil wir den als letzten ausmustern,
                'und damit nicht selbst verstellt haben:
                Select Case col.meintType
                    Case clsVirtualDgvCatColumn.menuType.ID
                        intColWidth = vintIDColumnWidth_px
                    Case clsVirtualDgvCatColumn.menuType.AliasText
                        ' For example, a grid width of 600 with 40, 20 and 50 for headers, scroll
                        ' bar and ID leaves 490: alias gets 147, each Min/Max column 98, and Name
                        ' 294 for number or text selections.
                        intColWidth = CInt(intRemainingColWidth * 0.3)
                    Case clsVirtualDgvCatColumn.menuType.MinNum, clsVirtualDgvCatColumn.menuType.MaxNum
                        intColWidth = CInt(intRemainingColWidth * 0.2)
                    Case clsVirtualDgvCatColumn.menuType.MinText, clsVirtualDgvCatColumn.menuType.MaxText
                        intColWidth = CInt(intRemainingColWidth * 0.2)
                    Case clsVirtualDgvCatColumn.menuType.Name
                        Select Case meintType
                            Case genuFT.SelRef
                                intColWidth = intRemainingColWidth
                            Case genuFT.SelNum, genuFT.SelText
                                intColWidth = CInt(intRemainingColWidth * 0.6)
                            Case genuFT.SelAttr
                                intColWidth = CInt(intRemainingColWidth * 0.7)
                            Case Else
                                'auszulassen, wird bereits auf Zellenebene zugewiesen
                                Continue For
                        End Select
                End Select
                '
                dgv.Columns(col.mstrName).Width = intColWidth
            Next intIndex
        End If

    End Sub  'SetColWidth

    Friend ReadOnly Property EntryChanged() As Boolean
        Get
            ' Both conditions are needed, so a change flag left over without a row in edit does
            ' not count.
            Return (mintRowInEdit >= 0 AndAlso mblnEntryChanged)
        End Get
    End Property  'EntryChanged

    Friend Sub DisplayReadOnlyErrorMsg(ByVal vstrColumnName As String)
        Dim column As clsVirtualDgvCatColumn

        column = ColumnOfName(vstrColumnName)
        ' An unknown name is ignored without any message.
        If column Is Nothing Then
        Else
            column.DisplayReadOnlyErrorMsg()
        End If
    End Sub  'DisplayReadOnlyErrorMsg

End Class 'clsVirtualDgvCat
