' Keeps an ordered, 1-based list of column descriptors for a virtual DataGridView of vocabulary
' entries, and moves values between the grid and the stored data. A row edit copies each column's
' stored value into its EditValue with ReadEditValues. The grid then reads and writes EditValue
' through the default Item property, and WriteEditValues commits the values back. Setting one
' column's edit value can push a converted value into a paired column (RefCont/SelRef linked by
' clsVF.IDRefColumn, or Age/LastLearned) and repaint that cell. Layout helpers build a
' one-character type code per column and use it for alignment, read-only flags, display order and
' widths, including widths saved in the user options under that type string.
Option Explicit On

Imports System.Windows.Forms
Imports System.Text

Friend Class clsVirtualDgvVoc

    ''' <summary>
    ''' Type codes that ColTypeSequence appends, one per column. SetColWidth switches on them, and
    ''' the whole code string is the key of a saved width section.
    ''' </summary>
    Private Const mchrTAB_COL_DATE As Char = "d"
    Private Const mchrTAB_COL_NUM As Char = "n"
    Private Const mchrTAB_COL_SHORT_NUM As Char = "f"
    Private Const mchrTAB_COL_BLN As Char = "b"
    Private Const mchrTAB_COL_TEXT As Char = "t"

    ''' <summary>
    ''' Slot 0 is never used: columns live at indices 1 to mintNColumn, and after growth the array
    ''' may hold spare empty slots.
    ''' </summary>
    Friend mColumn() As clsVirtualDgvVocColumn = New clsVirtualDgvVocColumn(0) {}
    ''' <summary>
    ''' Number of columns, which is also the highest used index; every loop in this class runs from
    ''' 1 to this value.
    ''' </summary>
    Friend mintNColumn As Integer

    ''' <summary>
    ''' -1 means no row is being edited; RowValidated restores that value.
    ''' </summary>
    Friend mintRowInEdit As Integer = -1

    ''' <summary>
    ''' Next display index to hand out, so columns are displayed in the order they were added,
    ''' starting at 0.
    ''' </summary>
    Private mintDisplayIndexCount As Integer = 0
    ''' <summary>
    ''' The count is raised before storing, so the first column lands at index 1. Growth leaves
    ''' spare room: with the initial length of 1, adding the first column gives 1 &gt;= 1, so the
    ''' array is resized to upper bound 6. Duplicate names are not rejected.
    ''' </summary>
    Friend Sub Add(ByVal vColumn As clsVirtualDgvVocColumn)
        mintNColumn += 1
        If mintNColumn >= mColumn.Length Then
            ReDim Preserve mColumn(mintNColumn + 5)
        End If
        mColumn(mintNColumn) = vColumn
        mColumn(mintNColumn).mintDisplayIndex = mintDisplayIndexCount
        mintDisplayIndexCount += 1
    End Sub
    ''' <summary>
    ''' Linear scan that returns the first column whose name matches, or Nothing when none does, so
    ''' a duplicate name hides its later columns.
    ''' </summary>
    Friend Function ColumnOfName(ByVal vstrColumnName As String) As clsVirtualDgvVocColumn
        Dim i As Integer
        Dim objColumn As clsVirtualDgvVocColumn
        objColumn = Nothing
        For i = 1 To mintNColumn
            If mColumn(i).mstrName = vstrColumnName Then
                objColumn = mColumn(i)
                Exit For
            End If
        Next i
        ColumnOfName = objColumn
    End Function
    ''' <summary>
    ''' The grid reads and writes cell contents here during an edit. The dgv argument is used only
    ''' by the setter, to repaint a partner cell in the current row. An unknown name reads as
    ''' Nothing and is ignored on write.
    ''' </summary>
    Default Friend Property Item(ByVal vstrColumnName As String, ByVal dgv As DataGridView) As Object
        Get
            Dim objColumn As clsVirtualDgvVocColumn
            objColumn = ColumnOfName(vstrColumnName)
            If objColumn Is Nothing Then
                Item = Nothing
            Else
                Item = objColumn.EditValue
            End If
        End Get
        Set(ByVal value As Object)
            Dim i As Integer
            Dim objColumn As clsVirtualDgvVocColumn
            Dim objColumn_i As clsVirtualDgvVocColumn
            Dim objTR As clsTrainResult
            objColumn = ColumnOfName(vstrColumnName)
            If objColumn Is Nothing Then
                Exit Property
            End If
            ' The value is stored first, then the loop looks for at most one partner column; every
            ' branch that acts ends with Exit For.
            objColumn.EditValue = value
            For i = 1 To mintNColumn
                objColumn_i = mColumn(i)
                If objColumn Is objColumn_i Then
                    'no action
                Else
                    ' For Age and for every type without a partner, the loop stops at the first
                    ' other column that does not end the search. RefCont and SelRef keep scanning
                    ' until the column named by clsVF.IDRefColumn is found.
                    Select Case objColumn.meintFT
                        Case genuFT.RefCont
                            If objColumn_i.meintFT = genuFT.SelRef Then
                                If objColumn_i.mstrName = clsVF.IDRefColumn(objColumn.mstrName) Then
                                    ' The content value is converted to an integer and written as
                                    ' a string into the linked reference column.
                                    objColumn_i.EditValue = CultStr(CInt(objColumn.EditValue))

                                    ' Repaints the partner's cell in the grid's current row, so
                                    ' this setter expects dgv.CurrentRow to be set.
                                    clsMonoProblem.DGV_InvalidateCell(dgv, dgv.CurrentRow.Cells(objColumn_i.mstrName), objColumn_i.EditValue)

                                    Exit For
                                End If
                            End If
                        Case genuFT.SelRef
                            If objColumn_i.meintFT = genuFT.RefCont Then
                                If objColumn.mstrName = clsVF.IDRefColumn(objColumn_i.mstrName) Then
                                    ' Reverse direction: the reference text is converted back into
                                    ' the integer content of the RefCont column, with 0 passed as
                                    ' the fallback.
                                    objColumn_i.EditValue = CultInt(ObjStr(objColumn.EditValue, "", ""), 0)

                                    clsMonoProblem.DGV_InvalidateCell(dgv, dgv.CurrentRow.Cells(objColumn_i.mstrName), objColumn_i.EditValue)

                                    Exit For
                                End If
                            End If
                        Case genuFT.Age
                            If objColumn_i.meintFT = genuFT.LastLearned Then
                                ' A temporary clsTrainResult works as a converter: setting
                                ' AgeCaption and reading LastLearnedCaption. The partner changes
                                ' only when HasAge reports success, and the object is disposed
                                ' either way.
                                objTR = New clsTrainResult
                                objTR.AgeCaption = ObjStr(objColumn.EditValue, "", "")
                                If objTR.HasAge Then
                                    objColumn_i.EditValue = objTR.LastLearnedCaption

                                    clsMonoProblem.DGV_InvalidateCell(dgv, dgv.CurrentRow.Cells(objColumn_i.mstrName), objColumn_i.EditValue)

                                End If
                                objTR.Dispose()
                                Exit For
                            End If
                        Case genuFT.LastLearned
                            If objColumn_i.meintFT = genuFT.Age Then
                                ' Same conversion the other way round: the last-learned caption
                                ' goes in and the age caption comes out.
                                objTR = New clsTrainResult
                                objTR.LastLearnedCaption = ObjStr(objColumn.EditValue, "", "")
                                If objTR.HasAge Then
                                    objColumn_i.EditValue = objTR.AgeCaption


                                    clsMonoProblem.DGV_InvalidateCell(dgv, dgv.CurrentRow.Cells(objColumn_i.mstrName), objColumn_i.EditValue)


                                End If
                                objTR.Dispose()
                                Exit For
                            End If
                        ' These types have no partner, so the scan stops as soon as it reaches any
                        ' other column.
                        Case genuFT.Book, genuFT.DateChanged, genuFT.DateCreated, genuFT.Edited_OLD, _
                            genuFT.Filter, genuFT.FirstLearned, genuFT.Group, genuFT.Num, genuFT.Sort, _
                            genuFT.Units, genuFT.Value, genuFT.VocCapt, genuFT.VocEntry, genuFT.VocID, genuFT.SelRef
                            'just no process
                            Exit For
                        Case Else
                            'just no process
                            Exit For
                    End Select
                End If
            Next i
        End Set
    End Property
    ''' <summary>
    ''' Goes straight to the stored value and bypasses EditValue. An unknown name reads as Nothing,
    ''' but writing to it reports an unexpected case.
    ''' </summary>
    Friend Property ColumnValue(ByVal vstrColumnName As String, ByVal vVF As clsVF, ByVal vAct As clsAct, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vintVocID As Integer, ByVal vGraphStyleTut As clsGraphStyle) As Object
        Get
            Dim objColumn As clsVirtualDgvVocColumn
            objColumn = ColumnOfName(vstrColumnName)
            If objColumn Is Nothing Then
                ColumnValue = Nothing
            Else
                ColumnValue = objColumn.Value(vVF, vAct, vTrainResults, vintVocID, vGraphStyleTut)
            End If
        End Get
        Set(ByVal value As Object)
            Dim objColumn As clsVirtualDgvVocColumn
            objColumn = ColumnOfName(vstrColumnName)
            If objColumn Is Nothing Then
                UnexpectedCase("")
            Else
                objColumn.Value(vVF, vAct, vTrainResults, vintVocID, vGraphStyleTut) = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Snapshots every column's stored value into EditValue before an edit. WriteEditValues later
    ''' commits them with the same arguments and in the same column order.
    ''' </summary>
    Friend Sub ReadEditValues(ByVal vVF As clsVF, ByVal vAct As clsAct, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vintVocID As Integer, ByVal vGraphStyleTut As clsGraphStyle)
        Dim i As Integer
        For i = 1 To mintNColumn
            mColumn(i).EditValue = mColumn(i).Value(vVF, vAct, vTrainResults, vintVocID, vGraphStyleTut)
        Next i
    End Sub
    ''' <summary>
    ''' Commits the edit values of every column, including columns whose value was not changed,
    ''' since nothing here tracks which ones were edited.
    ''' </summary>
    Friend Sub WriteEditValues(ByVal vVF As clsVF, ByVal vAct As clsAct, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vintVocID As Integer, ByVal vGraphStyleTut As clsGraphStyle)
        Dim i As Integer
        For i = 1 To mintNColumn
            mColumn(i).Value(vVF, vAct, vTrainResults, vintVocID, vGraphStyleTut) = mColumn(i).EditValue
        Next i
    End Sub
    ''' <summary>
    ''' Ends the row edit by returning the marker to its "no row" value.
    ''' </summary>
    Friend Sub RowValidated()
        mintRowInEdit = -1
    End Sub
    ''' <summary>
    ''' Resets the edit value of every column; the clearing itself is done by the column.
    ''' </summary>
    Friend Sub ClearEditValues(ByVal vGraphStyleTut As clsGraphStyle)
        Dim i As Integer
        For i = 1 To mintNColumn
            mColumn(i).ClearEditValue(vGraphStyleTut)
        Next i
    End Sub
    ''' <summary>
    ''' Applies the display order recorded by Add. Each descriptor's name must match an existing
    ''' grid column name.
    ''' </summary>
    Friend Sub SetDisplayIndices(ByVal dgv As DataGridView)
        Dim i As Integer
        Dim objColumn As clsVirtualDgvVocColumn
        For i = 1 To mintNColumn
            objColumn = mColumn(i)
            dgv.Columns(objColumn.mstrName).DisplayIndex = objColumn.mintDisplayIndex
        Next i
    End Sub
    ''' <summary>
    ''' Character i-1 belongs to column i. For example, columns of types VocID, VocEntry and Book
    ''' give "ntb", because VocEntry falls to the text default.
    ''' </summary>
    Friend Function ColTypeSequence() As String
        Dim i As Integer
        Dim s As New StringBuilder(mintNColumn)
        For i = 1 To mintNColumn
            Select Case mColumn(i).meintFT
                Case genuFT.LastLearned, genuFT.FirstLearned, genuFT.DateCreated, genuFT.DateChanged
                    s.Append(mchrTAB_COL_DATE)
                Case genuFT.Sort
                    s.Append(mchrTAB_COL_NUM)
                Case genuFT.Units, genuFT.TutBox, genuFT.Value, genuFT.Age
                    s.Append(mchrTAB_COL_SHORT_NUM)
                Case genuFT.Book, genuFT.Filter
                    s.Append(mchrTAB_COL_BLN)
                Case genuFT.VocID, genuFT.SelRef
                    s.Append(mchrTAB_COL_NUM)
                Case Else
                    s.Append(mchrTAB_COL_TEXT)
            End Select
        Next i
        ColTypeSequence = s.ToString
    End Function
    ''' <summary>
    ''' Total width first, then each column's width followed by a slash. Widths 50 and 120 give
    ''' "170/50/120/", which is the format SetColWidth looks for after a "[tag]" key.
    ''' </summary>
    Friend Function ColWidthSequence(ByVal dgv As DataGridView) As String
        Dim i As Integer
        Dim w As Integer
        Dim wtot As Integer
        Dim s As New StringBuilder
        For i = 1 To mintNColumn
            w = dgv.Columns(mColumn(i).mstrName).Width
            s.Append(DataStr(w) & "/")
            wtot += w
        Next i
        ColWidthSequence = DataStr(wtot) & "/" & s.ToString
    End Function
    Friend Sub SetReadOnly(ByVal dgv As DataGridView)
        Dim i As Integer
        Dim objColumn As clsVirtualDgvVocColumn
        For i = 1 To mintNColumn
            objColumn = mColumn(i)
            dgv.Columns(objColumn.mstrName).ReadOnly = objColumn.IsReadOnly
        Next i
    End Sub
    ''' <summary>
    ''' Sets row header width, alignment and column widths. Saved widths for the current type string
    ''' are used when all of them are valid. Otherwise the free width is spread over text columns
    ''' (one share each) and date columns (half a share each).
    ''' </summary>
    Friend Sub SetColWidth(ByVal dgv As DataGridView, ByVal vintRowHeadersWidth_px As Integer, ByVal vintVsbWidth_px As Integer, ByVal vVFUserOpt As clsVFUserOpt)
        Dim i As Integer, dw As Integer, j As Integer
        Dim dgvc As DataGridViewColumn
        Dim i1 As Integer
        Dim i2 As Integer
        Dim w As Integer
        Dim w1 As Integer
        Dim w2 As Integer
        Dim wTot1 As Integer
        Dim wFixPref As Integer
        Dim wTxtPref As Integer
        Dim nColTxt As Integer
        Dim nColDate As Integer
        Dim nColNum As Integer
        Dim s As String
        Dim s2 As String
        Dim objColumn As clsVirtualDgvVocColumn
        Dim wNew As Single
        Dim strNewWidth As String
        Dim strTag As String = ColTypeSequence()
        Dim blnOK As Boolean

        dgv.RowHeadersWidth = vintRowHeadersWidth_px

        nColTxt = 0
        nColNum = 0
        nColDate = 0

        ' w1 sums the fixed widths assigned to visible number and boolean columns. w2 sums the
        ' widths of all visible columns after that, with text and date columns keeping their
        ' current width.
        w2 = Pix(0)
        w1 = Pix(0)

        'test preference widths
        For i = 1 To mintNColumn
            objColumn = mColumn(i)
            dgvc = dgv.Columns(objColumn.mstrName)
            If dgvc.Visible Then
                ' Only visible columns are measured and styled here; hidden ones keep their width
                ' and alignment.
                Select Case strTag.Chars(i - 1)
                    Case mchrTAB_COL_NUM
                        nColNum += 1
                        dgvc.Visible = True
                        dgvc.Width = Pix(53)
                        w1 += Pix(53)
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case mchrTAB_COL_SHORT_NUM
                        nColNum += 1
                        dgvc.Visible = True
                        dgvc.Width = Pix(33)
                        w1 += Pix(33)
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case mchrTAB_COL_BLN
                        nColNum += 1
                        dgvc.Visible = True
                        dgvc.Width = Pix(24)
                        w1 += Pix(24)
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case mchrTAB_COL_TEXT
                        nColTxt += 1
                        If objColumn.mblnRightAlign Then
                            dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Else
                            dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        End If
                    Case mchrTAB_COL_DATE
                        nColDate += 1
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End Select
                w2 += dgvc.Width
            End If
        Next i

        ' Saved widths hold sections of the form "[tag]" followed by the ColWidthSequence string,
        ' for example "[ntb]170/50/120/".
        strNewWidth = vVFUserOpt.mstrEditColWidth

        i = InStr(strNewWidth, "[" & strTag & "]")
        If i > 0 Then

            'GPT
            i = i + Len("[" & strTag & "]")
            ' The section ends at the next "[" or at the end of the string, so several grid
            ' layouts can share one option string.
            i2 = InStr(i, strNewWidth, "[")
            If i2 = 0 Then
                i2 = Len(strNewWidth) + 1
            End If
            s = Mid(strNewWidth, i, i2 - i)
            ' The first slash-separated value is the saved total. s2 is a copy, so the sums below
            ' use their own pass and do not consume s.
            wTot1 = DataInt(NextStr(s, "/"), 0)
            s2 = s

            wFixPref = Pix(0)
            wTxtPref = Pix(0)
            For i = 1 To Len(strTag)
                Select Case LCase$(Mid$(strTag, i, 1))
                    Case mchrTAB_COL_DATE, mchrTAB_COL_NUM, mchrTAB_COL_SHORT_NUM, mchrTAB_COL_BLN
                        wFixPref += DataInt(NextStr(s2, "/"), 0)
                    Case mchrTAB_COL_TEXT
                        wTxtPref += DataInt(NextStr(s2, "/"), 0)
                End Select
            Next i
            ' Scale factor for text columns, so that fixed widths plus scaled text widths fill the
            ' free space. Example: grid 600, headers 40, scrollbar 20, wFixPref 100, wTot1 400
            ' gives 440/300, about 1.47, so a saved text width of 150 becomes 220. The factor
            ' stays 1 when no text width was saved.
            wNew = 1
            If wTot1 - wFixPref > 0 Then
                wNew = (dgv.Width - vintRowHeadersWidth_px - vintVsbWidth_px - wFixPref) / (wTot1 - wFixPref)
            End If
            blnOK = True
            ' Hidden columns take their saved width here too, because the values are read in
            ' column order.
            For i = 1 To mintNColumn
                objColumn = mColumn(i)
                dgvc = dgv.Columns(objColumn.mstrName)

                w = DataInt(NextStr(s, "/"), 0)

                Select Case strTag.Chars(i - 1)
                    Case mchrTAB_COL_DATE, mchrTAB_COL_NUM, mchrTAB_COL_SHORT_NUM, mchrTAB_COL_BLN
                        dgvc.Width = w
                    Case mchrTAB_COL_TEXT
                        dgvc.Width = wNew * w
                End Select
                ' A missing or non-positive value drops the saved layout and falls through to the
                ' computed one. Columns already resized in this loop are then sized again below.
                If w <= 0 Then
                    blnOK = False
                    Exit For
                End If
            Next i

            If blnOK Then
                Exit Sub
                'END OF GPT
            End If
        End If

        ' Remaining width per share: text columns count 1 and date columns 0.5. Example: free 540,
        ' w2 340, two text columns and one date column give 200/2.5 = 80. dw stays 0 when there
        ' are no text or date columns.
        If nColTxt > 0 Or nColDate > 0 Then
            dw = (dgv.Width - vintRowHeadersWidth_px - vintVsbWidth_px - w2) / (nColTxt + 0.5 * nColDate)
        End If

        ' Without adapting, the extra width is added to the current text and date widths, and only
        ' when there is space to gain.
        If Not vVFUserOpt.mblnAdaptColWidth Then
            If dw > 0 Then
                For j = 1 To mintNColumn
                    objColumn = mColumn(j)
                    dgvc = dgv.Columns(objColumn.mstrName)

                    If strTag.Chars(j - 1) = mchrTAB_COL_TEXT Then
                        ' Text columns gain the full share, dw.
                        dgvc.Width += dw
                    End If
                    If strTag.Chars(j - 1) = mchrTAB_COL_DATE Then
                        ' Date columns gain half a share, using integer division.
                        dgvc.Width += dw \ 2
                    End If
                Next j
            End If
        Else
            If nColTxt > 0 Or nColDate > 0 Then
                ' Adapting sets widths outright. The share is computed from w1 alone, so the
                ' current text and date widths are not counted.
                i1 = (dgv.Width - vintRowHeadersWidth_px - vintVsbWidth_px - w1) / (nColTxt + 0.5 * nColDate)
            ElseIf nColNum > 0 Then
                i1 = (dgv.Width - vintRowHeadersWidth_px - vintVsbWidth_px) / nColNum
            Else
                i1 = Pix(1)
            End If

            ' If a text share would be no wider than Pix(53), every listed column gets an equal
            ' split instead, divided by the grid's total column count.
            If i1 > Pix(53) Then
                For j = 1 To mintNColumn
                    objColumn = mColumn(j)
                    dgvc = dgv.Columns(objColumn.mstrName)
                    Select Case strTag.Chars(j - 1)
                        Case mchrTAB_COL_TEXT
                            dgvc.Width = i1
                        Case mchrTAB_COL_DATE
                            dgvc.Width = i1 \ 2
                    End Select
                Next j
            Else
                i = (dgv.Width - vintRowHeadersWidth_px - vintVsbWidth_px) \ dgv.Columns.Count
                For j = 1 To mintNColumn
                    objColumn = mColumn(j)
                    dgv.Columns(objColumn.mstrName).Width = i
                Next j
            End If
        End If
    End Sub
    ''' <summary>
    ''' An unknown column name is ignored here without any message.
    ''' </summary>
    Friend Sub DisplayReadOnlyErrorMsg(ByVal vstrColumnName As String)
        Dim objColumn As clsVirtualDgvVocColumn
        objColumn = ColumnOfName(vstrColumnName)
        If objColumn Is Nothing Then
        Else
            objColumn.DisplayReadOnlyErrorMsg()
        End If
    End Sub
End Class
