Option Strict On
Option Explicit On

Imports System.IO
Imports System.Text

Friend Module modCommonControl

  Private Const mblnUSE_FORM_CLOSE As Boolean = True

  ''' <summary>
  ''' This separator encloses every item in the strings built by StrOfLst and read by
  ''' SetLst(CheckedListBox). Both routines must use the same value.
  ''' </summary>
  Friend Const mstrSTR_OF_LST_SEP As String = vbCrLf

#Region "control property-functions (funtions with one or more parameters and return value)"

  '----------------------------------------------------------------------------------------------
  'routine:    BlnOfChk
  '
  'purpose:    returns Checked property of a CheckBox
  '
  'comment:    with CheckState-Tags, VB6-Checked-property is a 3-state function (0, 1 or 2)
  '            here, for compatibility reasons, Checked-property becomes a 2-state function
  '            (only 0 or 1) and treats 2 (grayed or suspended) like 1
  '----------------------------------------------------------------------------------------------
  '
  Friend Function BlnOfChk(ByVal chk As CheckBox) As Boolean
    ' Indeterminate counts as checked, so the result is only False for Unchecked.
    BlnOfChk = (chk.CheckState <> CheckState.Unchecked)
  End Function
  '
  '----------------------------------------------------------------------------------------------
  'routine:    BlnOfOpt
  '
  'purpose:    returns Checked property of a RadioButton
  '----------------------------------------------------------------------------------------------
  '
  Friend Function BlnOfOpt(ByVal opt As RadioButton) As Boolean
    BlnOfOpt = (opt.Checked)
  End Function

#End Region

#Region "control set-routines (routines with at least 2 parameters and no return value)"
  '
  '----------------------------------------------------------------------------------------------
  'routine:    CboFill
  '
  'purpose:    fills a combobox from list sum of texts
  '
  'arguments:  cbo = reference to combobox control to be filled
  '            vstrTextSum = sum of texts to be added to combo, separated by "#" and
  '                          terminated by "#" (nulls, i.e. "##", are ignored)
  '                          example: "" will not add anything
  '                                   "one#two#three#" will add three items to combo
  '            vintListInd = Listindex of new active list item (without it, none is selected)
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub CboFill(ByVal cbo As ComboBox, _
                     ByVal vstrTextSum As String, _
                     Optional ByVal vintListInd As Integer = -2)

    Dim strNextText As String
    Dim strSum As String

    strSum = vstrTextSum

    ' A terminating "#" is added when missing, so the last text is delimited like all others.
    ' Empty entries such as "##" are skipped.
    If Not StrEndsWith(strSum, "#", True) Then
      strSum = strSum & "#"
    End If

    ' Old items are removed even when the text sum adds nothing, so the combo ends up empty in
    ' that case.
    cbo.Items.Clear()

    ' The loop ends only when strSum becomes empty, so NextStr has to shorten strSum on every
    ' call.
    Do
      strNextText = NextStr(strSum, "#")
      If strNextText <> "" Then
        cbo.Items.Add(strNextText)
      End If
    Loop Until strSum = ""

    ' vintListInd = -1 is passed on to clear the selection. Values below -1 leave SelectedIndex as
    ' it was after Clear.
    If vintListInd >= -1 Then
      SetCbo(cbo, vintListInd)
    End If

  End Sub
  '
  Friend Function CmOfCin(ByVal vsngCin As Single) As Single
    ' Example: CmOfCin(100) gives 2.54, and CinOfCm(2.54) gives 100 again, apart from Single
    ' rounding.
    CmOfCin = CSng(vsngCin * 0.0254)
  End Function

  Friend Function CinOfCm(ByVal vsngCm As Single) As Single
    CinOfCm = CSng(vsngCm / 0.0254)
  End Function
  '
  '---------------------------------------------------------------------------------------------
  'function:    DgvValidColIndex
  '
  'purpose:     returns a valid Col.Index of the smallest visible column in the Datagridview dgv
  '
  'comment:     s. sub DgvMove
  '---------------------------------------------------------------------------------------------
  '
  Friend Function DgvValidColIndex(ByVal dgv As DataGridView, _
                                   Optional ByVal vintSuggestedColIndex As Integer = -1) As Integer

    Dim i As Integer
    Dim intColIndex As Integer
    Dim intSmallestDisplayIndex As Integer

    If vintSuggestedColIndex >= 0 And vintSuggestedColIndex < dgv.ColumnCount Then
      If dgv.Columns(vintSuggestedColIndex).Visible Then
        DgvValidColIndex = vintSuggestedColIndex
        Exit Function
      End If
    End If

    intColIndex = -1

    For i = 0 To dgv.ColumnCount - 1

      If dgv.Columns(i).Visible Then
        ' The OrElse short-circuit means intSmallestDisplayIndex is read only after the first
        ' visible column has set it. The comparison uses DisplayIndex, so the leftmost displayed
        ' column wins even when its Columns index is larger.
        If intColIndex < 0 OrElse _
        dgv.Columns(i).DisplayIndex < intSmallestDisplayIndex Then
          intColIndex = i
          intSmallestDisplayIndex = dgv.Columns(i).DisplayIndex
        End If
      End If

    Next

    ' The result is -1 when the grid has no visible column. Callers treat -1 as "no cell can be
    ' made current".
    DgvValidColIndex = intColIndex

  End Function
  '
  '---------------------------------------------------------------------------------------------
  'function:    DgvMove
  '
  'purpose:     moves the current cell vintSteps steps (positive or negative number) down or up
  '             in the Datagridview dgv
  '
  'comment:     while AllowUserToAddRows-option may set, last item is no data-item and is
  '             therefore not considered here.
  '             if no current cell, no move occurs
  '             if vblnPreventOverflow is set, a move beyond the first or last row stops
  '             at the first or last row
  '             returns new rowindex of the current cell or -1 if no move occurs
  '---------------------------------------------------------------------------------------------
  '
  Friend Function DgvMove(ByVal dgv As DataGridView, _
                          ByVal vintSteps As Integer,
                          Optional ByVal vblnPreventOverflow As Boolean = True) As Integer

    Dim intRowCount As Integer
    Dim intNewRowIndex As Integer
    Dim intCheckedNewRowIndex As Integer

    intRowCount = dgv.Rows.Count

    ' With AllowUserToAddRows, the last row is the new-row placeholder. It is excluded from every
    ' count and target here, so it never becomes the current cell through these routines.
    If dgv.AllowUserToAddRows Then
      intRowCount -= 1
    End If

    ' With no data row or no current cell, there is neither a start row nor a column to move in.
    If intRowCount = 0 OrElse dgv.CurrentCell Is Nothing Then
      Return -1
    End If

    intNewRowIndex = dgv.CurrentCell.RowIndex + vintSteps
    ' Rows() needs an index from 0 to intRowCount - 1, and MinMaxInt gets exactly these bounds.
    ' Without PreventOverflow, a move is done only when the unclamped target already lies in that
    ' range.
    intCheckedNewRowIndex = MinMaxInt(intNewRowIndex, 0, intRowCount - 1)
    If vblnPreventOverflow Or intNewRowIndex = intCheckedNewRowIndex Then
      dgv.CurrentCell = dgv.Rows(intCheckedNewRowIndex).Cells(dgv.CurrentCell.ColumnIndex)
      Return dgv.CurrentCell.RowIndex
    Else
      Return -1
    End If

  End Function
  '
  '---------------------------------------------------------------------------------------------
  'function:    DgvSet
  '
  'purpose:     sets the current cell of the Datagridview dgv to the cell identified by the 
  '             parameters values vintNewRowIndex and vintNewColIndex
  '
  'parameters:  dgv = Datagridview object to be handled here
  '             vintNewRowIndex, vintNewColIndex = new row/columnindex of the new current cell
  '             vblnPreventOverflow = if true (default value), out of range values are fixed;
  '               if false, method returns -1 if newRowIndex and/or newColIndex were out of
  '               allowed range
  '
  'comment:     when AllowUserToAddRows-option is set, last item is no data-item and is
  '             therefore not considered here.
  '             
  '             returns new rowindex of the current cell or -1 if 
  '             there is no dgv-row or no dgv-Col
  '---------------------------------------------------------------------------------------------
  '
  Friend Function DgvSet(ByVal dgv As DataGridView, _
                         ByVal vintNewRowIndex As Integer, _
                         ByVal vintNewColIndex As Integer,
                         Optional ByVal vblnPreventOverflow As Boolean = True) As Integer

    Dim intRowCount As Integer
    Dim intChkRowIndex As Integer
    Dim intChkColIndex As Integer

    intRowCount = dgv.Rows.Count

    If dgv.AllowUserToAddRows Then
      intRowCount -= 1
    End If

    If intRowCount = 0 Then
      Return -1
    End If

    intChkRowIndex = MinMaxInt(vintNewRowIndex, 0, intRowCount - 1)
    ' An invisible or out-of-range column index is replaced by the visible column with the
    ' smallest DisplayIndex. The result is -1 only when no column is visible.
    intChkColIndex = DgvValidColIndex(dgv, vintNewColIndex)
    If intChkColIndex < 0 Then
      Return -1
    End If
    ' And binds tighter than Or, so this reads PreventOverflow Or (row unchanged And column
    ' unchanged). Without PreventOverflow, any corrected index makes the result -1. That includes
    ' a hidden or out-of-range column that DgvValidColIndex replaced.
    If vblnPreventOverflow Or vintNewRowIndex = intChkRowIndex And vintNewColIndex = intChkColIndex Then
      dgv.CurrentCell = dgv.Rows(intChkRowIndex).Cells(intChkColIndex)
      Return dgv.CurrentCell.RowIndex
    Else
      Return -1
    End If

  End Function
  '
  '---------------------------------------------------------------------------------------------
  'function:    DgvMoveFirst
  '
  'purpose:     sets the current cell of the Datagridview dgv to its very first visible cell
  '
  'comment:     while AllowUserToAddRows-option is set, last item is no data-item and is
  '             therefore not considered here.
  '             
  '             returns new rowindex of the current cell or -1 if 
  '             there is no dgv-row or no dgv-Col
  '---------------------------------------------------------------------------------------------
  '
  Friend Function DgvMoveFirst(ByVal dgv As DataGridView) As Integer

    Dim intRowCount As Integer
    Dim intColIndex As Integer

    intRowCount = dgv.Rows.Count

    If dgv.AllowUserToAddRows Then
      intRowCount -= 1
    End If

    ' An existing current cell keeps its column; only the row changes to the first data row. The
    ' visible column is searched only when there is no current cell.
    If intRowCount > 0 AndAlso Not dgv.CurrentCell Is Nothing Then
      dgv.CurrentCell = dgv.Rows(0).Cells(dgv.CurrentCell.ColumnIndex)
      Return dgv.CurrentCell.RowIndex
    End If

    If intRowCount <= 0 Then
      Return -1
    End If

    intColIndex = DgvValidColIndex(dgv)
    If intColIndex >= 0 Then
      dgv.CurrentCell = dgv.Rows(0).Cells(intColIndex)
      Return dgv.CurrentCell.RowIndex
    End If

    Return -1

  End Function
  '
  '---------------------------------------------------------------------------------------------
  'function:    DgvMoveLast
  '
  'purpose:     sets the current cell of the Datagridview dgv to its very last visible cell
  '
  'comment:     while AllowUserToAddRows-option is set, last item is no data-item and is
  '             therefore not considered here.
  '             
  '             returns new rowindex of the current cell or -1 if 
  '             there is no dgv-row or no dgv-Col
  '---------------------------------------------------------------------------------------------
  '
  Friend Function DgvMoveLast(ByVal dgv As DataGridView) As Integer

    Dim intRowCount As Integer
    Dim intColIndex As Integer

    intRowCount = dgv.Rows.Count

    If dgv.AllowUserToAddRows Then
      intRowCount -= 1
    End If

    ' An existing current cell keeps its column and moves to the last data row.
    If intRowCount > 0 AndAlso Not dgv.CurrentCell Is Nothing Then
      dgv.CurrentCell = dgv.Rows(intRowCount - 1).Cells(dgv.CurrentCell.ColumnIndex)
      Return dgv.CurrentCell.RowIndex
    End If

    If intRowCount <= 0 Then
      Return -1
    End If

    intColIndex = DgvValidColIndex(dgv)
    If intColIndex >= 0 Then
      dgv.CurrentCell = dgv.Rows(intRowCount - 1).Cells(intColIndex)
      Return dgv.CurrentCell.RowIndex
    End If

    Return -1

  End Function
  '
  '---------------------------------------------------------------------------------------------
  'function:    DgvMoveNext
  '
  'purpose:     moves the current cell of the Datagridview dgv to the next item down
  '
  'comment:     while AllowUserToAddRows-option is set, last item is no data-item and is
  '             therefore not considered here.
  '             if no current cell, a new current cell becomes set on the first item if 
  '             vblnMoveFirstIfNoCurrentCell = True and no current cell-move occurs if
  '             vblnMoveFirstIfNoCurrentCell = False
  '             at the last row, the current row index is returned if
  '             vblnDontMoveIfAtEnd = True, otherwise -1
  '---------------------------------------------------------------------------------------------
  '
  Friend Function DgvMoveNext(ByVal dgv As DataGridView, _
                              Optional ByVal vblnMoveFirstIfNoCurrentCell As Boolean = True, _
                              Optional ByVal vblnDontMoveIfAtEnd As Boolean = True) As Integer

    Dim intRowCount As Integer
    Dim intColIndex As Integer

    intRowCount = dgv.Rows.Count

    If dgv.AllowUserToAddRows Then
      intRowCount -= 1
    End If

    ' With no current cell, the first data row in the leftmost visible column becomes current, if
    ' allowed. Otherwise nothing moves and -1 is returned.
    If dgv.CurrentCell Is Nothing Then
      If vblnMoveFirstIfNoCurrentCell AndAlso intRowCount > 0 Then
        intColIndex = DgvValidColIndex(dgv)
        If intColIndex >= 0 Then
          dgv.CurrentCell = dgv.Rows(0).Cells(intColIndex)
          Return dgv.CurrentCell.RowIndex
        Else
          Return -1
        End If
      Else
        Return -1
      End If
    End If

    ' At the last data row there is no move. The unchanged row index, or -1, tells the caller
    ' whether the end was reached.
    If dgv.CurrentCell.RowIndex + 1 < intRowCount Then
      dgv.CurrentCell = dgv.Rows(dgv.CurrentCell.RowIndex + 1).Cells(dgv.CurrentCell.ColumnIndex)
      Return dgv.CurrentCell.RowIndex
    ElseIf vblnDontMoveIfAtEnd Then
      Return dgv.CurrentCell.RowIndex
    End If

    Return -1

  End Function
  '
  '---------------------------------------------------------------------------------------------
  'function:    DgvMovePrev
  '
  'purpose:     moves the current cell of the Datagridview dgv to the previous item up
  '
  'comment:     while AllowUserToAddRows-option is set, last item is no data-item and is
  '             therefore not considered here.
  '             if no current cell, a new current cell becomes set on the last item if 
  '             vblnMoveLastIfNoCurrentCell = True and no current cell-move occurs if
  '             vblnMoveLastIfNoCurrentCell = False
  '             at the first row, the current row index is returned if
  '             vblnDontMoveIfAtBeginning = True, otherwise -1
  '---------------------------------------------------------------------------------------------
  '
  Friend Function DgvMovePrev(ByVal dgv As DataGridView, _
                                   Optional ByVal vblnMoveLastIfNoCurrentCell As Boolean = True, _
                                   Optional ByVal vblnDontMoveIfAtBeginning As Boolean = True) As Integer

    Dim intRowCount As Integer
    Dim intColIndex As Integer

    intRowCount = dgv.Rows.Count

    If dgv.AllowUserToAddRows Then
      intRowCount -= 1
    End If

    If dgv.CurrentCell Is Nothing Then
      ' With no current cell, the last data row in the leftmost visible column becomes current, if
      ' allowed.
      If vblnMoveLastIfNoCurrentCell AndAlso intRowCount > 0 Then
        intColIndex = DgvValidColIndex(dgv)
        If intColIndex >= 0 Then
          dgv.CurrentCell = dgv.Rows(intRowCount - 1).Cells(intColIndex)
          Return dgv.CurrentCell.RowIndex
        Else
          Return -1
        End If
      Else
        Return -1
      End If
    End If

    ' At row 0 there is no move. vblnDontMoveIfAtBeginning decides between returning 0 and -1.
    If dgv.CurrentCell.RowIndex > 0 Then
      dgv.CurrentCell = dgv.Rows(dgv.CurrentCell.RowIndex - 1).Cells(dgv.CurrentCell.ColumnIndex)
      Return dgv.CurrentCell.RowIndex
    ElseIf vblnDontMoveIfAtBeginning Then
      Return dgv.CurrentCell.RowIndex
    End If

    Return -1

  End Function
  '
  '----------------------------------------------------------------------------------------------
  'routine:   GetBorder (=get control border tags)
  '
  'purpose:   returns tag-content-derived left, top, width and height of any control box in pixels
  '
  'arguments: vstrTagStr = control tag content with border data
  '           rintBL_Px      = returns left position       (left-x) in pixels
  '           rintBT_Px      = returns top position        (top-y)  in pixels
  '           rintBW_Px      = returns width               (x-len)  in pixels
  '           rintBH_Px      = returns height              (y-len)  in pixels
  '
  'comment:   the values (left, top, width and height) are expected in pixels,
  '           separated with ","
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub GetBorder(ByVal vstrTagStr As String, _
                       ByRef rintBL_Px As Integer, ByRef rintBT_Px As Integer, _
                       ByRef rintBW_Px As Integer, ByRef rintBH_Px As Integer)

    Dim intPos As Integer

    ' A comma is appended before searching, so the last field, or a missing one, is still found. A
    ' missing field gives an empty substring, passed to DataInt with default 0. The expected
    ' format is the one BordersToString writes, e.g. "10,20,300,40".
    intPos = InStr(vstrTagStr & ",", ",")         'find position of first comma
    rintBL_Px = DataInt(Left(vstrTagStr, intPos - 1), 0)     'extract left value
    vstrTagStr = Mid(vstrTagStr, intPos + 1)  'remove left value from string

    intPos = InStr(vstrTagStr & ",", ",")         'find position of 2nd comma
    rintBT_Px = DataInt(Left(vstrTagStr, intPos - 1), 0)     'extract top value
    vstrTagStr = Mid(vstrTagStr, intPos + 1)  'remove top value from string

    intPos = InStr(vstrTagStr & ",", ",")         'find position of 3rd comma
    rintBW_Px = DataInt(Left(vstrTagStr, intPos - 1), 0)     'extract width value
    vstrTagStr = Mid(vstrTagStr, intPos + 1)  'remove width value from string

    intPos = InStr(vstrTagStr & ",", ",")
    rintBH_Px = DataInt(Left(vstrTagStr, intPos - 1), 0)     'extract height value

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:   GetBounds
  '
  'purpose:   returns left, top, width and height in pixels of a rectangle
  '
  'arguments: vrecBounds     = Rectangle object with position and size property
  '           rintBL_Px      = returns left position       (left-x) in pixels
  '           rintBT_Px      = returns top position        (top-y)  in pixels
  '           rintBW_Px      = returns width               (x-len)  in pixels
  '           rintBH_Px      = returns height              (y-len)  in pixels
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub GetBounds(ByVal vrecBounds As Rectangle, _
                       ByRef rintBL_Px As Integer, ByRef rintBT_Px As Integer, _
                       ByRef rintBW_Px As Integer, ByRef rintBH_Px As Integer)
    rintBL_Px = vrecBounds.Left
    rintBT_Px = vrecBounds.Top
    rintBW_Px = vrecBounds.Width
    rintBH_Px = vrecBounds.Height
  End Sub
  '
  '---------------------------------------------------------------------------------------------
  'function:   BordersToString_OLD
  '
  'purpose:    converts control border-values from ints to String
  '
  'comment:    This is the old version of converting control borders of Forms or Controls
  '            into one string. It is advisable not to use this method.
  '            The result string contains the coordinates
  '            in the sequence ctl.Left,ctl.Top,ctl.Width,ctl.Height
  '---------------------------------------------------------------------------------------------
  '
  Friend Function BordersToString_OLD(ByVal ctl As Control) As String
    BordersToString_OLD = DataStr(ctl.Left) & "," & _
                          DataStr(ctl.Top) & "," & _
                          DataStr(ctl.Width) & "," & _
                          DataStr(ctl.Height)
  End Function
  '
  '---------------------------------------------------------------------------------------------
  'function:   BordersToString
  '
  'purpose:    converts border-values from ints to String
  '
  'comment:    The result string contains the coordinates
  '            in the sequence Left,Top,Width,Height
  '---------------------------------------------------------------------------------------------
  '
  Friend Function BordersToString(ByVal vintLeft As Integer, _
                                  ByVal vintTop As Integer, _
                                  ByVal vintWidth As Integer, _
                                  ByVal vintHeight As Integer) As String
    ' The order Left,Top,Width,Height matches what GetBorder reads back.
    BordersToString = DataStr(vintLeft) & "," & _
                      DataStr(vintTop) & "," & _
                      DataStr(vintWidth) & "," & _
                      DataStr(vintHeight)
  End Function
#End Region

#Region "control set-routines (routines with at least 2 parameters and no return value)"

  Friend Function IsClickable(ByVal cmd As Button) As Boolean
    ' Visible reads False while any parent is hidden, so a button on a hidden container is never
    ' clickable.
    IsClickable = (cmd.Visible And cmd.Enabled)
  End Function
  '
  '----------------------------------------------------------------------------------------------
  'function:    MousePointerDefault/Hourglass
  '
  'purpose:     changes the cursor type to Cursors.Default
  '             or Cursors.WaitCursor
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub MousePointerDefault()
    MousePointerCurrent = Cursors.Default
  End Sub
  '
  Friend Sub MousePointerHourglass()
    MousePointerCurrent = Cursors.WaitCursor
  End Sub
  '
  Friend Property MousePointerCurrent() As Cursor
    Get
      MousePointerCurrent = clsMonoProblem.MousePointerCurrent
    End Get
    Set(ByVal vcurValue As Cursor)
      clsMonoProblem.MousePointerCurrent = vcurValue
    End Set
  End Property
  '
  '--------------------------------------------------------------------------------
  'sub:       PanelPosCenter
  '
  'purpose:   positions a panel centered within the client area of its form
  '
  'comment:   Left/Top position is computed from client area width and height
  '--------------------------------------------------------------------------------
  '
  Friend Sub PanelPosCenter(ByVal frm As Form, ByVal pan As Panel)
    'set bounds left,top
    'remarks: these lines move the control
    SetBoundsLocation(pan, _
                      (frm.ClientRectangle.Width - pan.Width) \ 2, _
                      (frm.ClientRectangle.Height - pan.Height) \ 2)
  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'function:    Pix
  '
  'purpose:     returns number of pixels, given by vintNPixels parameter
  '----------------------------------------------------------------------------------------------
  '
  Friend Function Pix(ByVal vintNPixels As Integer) As Integer
    Pix = vintNPixels
  End Function

  Friend Function DpiPixX(ByVal g As Graphics, ByVal vintPixIn96Dpi As Integer) As Integer
    If g.DpiX = 96.0! Then
      DpiPixX = vintPixIn96Dpi
    Else
      ' The result is scaled by the device DPI over 96. Example: 10 pixels at 144 DPI gives 15. At
      ' exactly 96 DPI, the value is returned without rounding.
      DpiPixX = CInt(CSng(vintPixIn96Dpi * g.DpiX / 96.0!))
    End If
  End Function
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SecureSetFocus
  '
  'purpose:    set focus to a control, if the control is visible and enabled
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SecureSetFocus(ByVal vctrControl As Control)
    'errors while setting the focus are ignored
    Try
      ' Focus is requested only for a control that is visible and enabled. Exceptions from Focus
      ' are ignored.
      If vctrControl.Visible And vctrControl.Enabled Then vctrControl.Focus()
    Catch ex As Exception
      'ignore
    End Try
  End Sub

  Friend Sub SecureUnload(ByVal frm As Form)
    Try
      ' A Nothing form is skipped. An exception from Close goes to UnexpectedCase instead of
      ' reaching the caller.
      If Not frm Is Nothing Then
        frm.Close()
      End If
    Catch ex As Exception
      Call UnexpectedCase("")
    End Try
  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetCbo
  '
  'purpose:    sets the listindex of a combobox to a default value, if the proposed value
  '            is too high or too low
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetCbo(ByVal cbo As ComboBox, _
                    ByVal vintInd As Integer)
    ' -1 is allowed as lower bound, so any index below it clears the selection instead of raising
    ' an exception.
    cbo.SelectedIndex = MinMaxInt(vintInd, -1, cbo.Items.Count - 1)
  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetCbo
  '
  'purpose:    selects a combobox-item with given string
  '
  'comment:    this is a more universal version of the setting CBO-routine
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetCbo(ByVal cbo As ComboBox, _
                    ByVal vstrSelectedItem As String, _
                    Optional ByVal vblnCaseSensitive As Boolean = True)
    If cbo.Items.Count <= 0 Then
      Exit Sub
    End If

    If vstrSelectedItem Is Nothing Then
      Exit Sub
    End If

    ' A text that is not found gives -1, which clears the current selection. An empty combo or a
    ' Nothing text leaves the selection untouched.
    cbo.SelectedIndex = CboIndexOf(cbo, vstrSelectedItem, vblnCaseSensitive)
  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'function:    CboIndexOf
  '
  'purpose:    returns the index of a combobox-item with a given string
  '            if the string was not found, -1 will be returned
  '
  'comment:    it is guaranteed that the value returned is valid
  '----------------------------------------------------------------------------------------------
  '
  Friend Function CboIndexOf(ByVal cbo As ComboBox, _
                             ByVal vstrItem As String, _
                             Optional ByVal vblnCaseSensitive As Boolean = True) As Integer
    Dim i As Integer
    Dim intIndex As Integer

    intIndex = -1

    ' For a case-insensitive search, both sides are uppercased with UCase before comparing. The
    ' first matching item wins.
    If Not vblnCaseSensitive Then
      vstrItem = UCase(vstrItem)            'to be compared with uppercase items
    End If

    'search items case sensitive
    If vblnCaseSensitive Then
      For i = 0 To cbo.Items.Count - 1
        If cbo.Items(i).ToString = vstrItem Then
          intIndex = i
          Exit For
        End If
      Next i
    Else
      For i = 0 To cbo.Items.Count - 1
        If UCase(cbo.Items(i).ToString) = vstrItem Then
          intIndex = i
          Exit For
        End If
      Next i
    End If

    If intIndex < 0 Or intIndex >= cbo.Items.Count Then
      CboIndexOf = -1
    Else
      CboIndexOf = intIndex
    End If

  End Function
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetChk
  '
  'purpose:    sets the Checkstate property of a Checkbox with input value from type boolean
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetChk(ByVal chk As CheckBox, ByVal vblnBool As Boolean)
    chk.CheckState = If(vblnBool, CheckState.Checked, CheckState.Unchecked)
  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetHsb
  '
  'purpose:    sets a horizontal scollbar-control with a given value
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetHsb(ByVal hsb As HScrollBar, ByVal vintValue As Integer)
    ' The upper bound is the highest value a user can scroll to, not Maximum. Example: Maximum 109
    ' with LargeChange 10 limits the value to 100.
    hsb.Value = MinMaxInt(vintValue, hsb.Minimum, hsb.Maximum - hsb.LargeChange + 1)
  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetVsb
  '
  'purpose:    sets a vertical scroll bar-control with a given value
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetVsb(ByVal vsb As VScrollBar, ByVal vintValue As Integer)
    vsb.Value = MinMaxInt(vintValue, vsb.Minimum, vsb.Maximum - vsb.LargeChange + 1)
  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetLst
  '
  'purpose:    sets the SelectedIndex property of a Listbox with input value from type integer
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetLst(ByVal lst As ListBox, ByVal vintInd As Integer)
    ' An index of -1 or below clears the selection.
    lst.SelectedIndex = MinMaxInt(vintInd, -1, lst.Items.Count - 1)
  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetLvw
  '
  'purpose:    selects the item with the given index of a listview-control
  '            and unselects all other items, so that only one item is selected
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetLvw(ByVal lvw As ListView, ByVal vintInd As Integer)

    Dim blnSel As Boolean
    Dim intIndexOut As Integer
    Dim i As Integer

    ' Every item except intIndexOut is deselected. An index of -1 or below therefore deselects all
    ' items. Only items whose state differs are written.
    intIndexOut = MinMaxInt(vintInd, -1, lvw.Items.Count - 1)

    For i = 0 To lvw.Items.Count - 1
      blnSel = (i = intIndexOut)
      If lvw.Items(i).Selected <> blnSel Then
        lvw.Items(i).Selected = blnSel
      End If
    Next

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetOpt
  '
  'purpose:    sets the Checked property of a Radio button with input value from type boolean
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetOpt(ByVal opt As RadioButton, ByVal vblnBool As Boolean)
    opt.Checked = vblnBool
  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetPosition_OLD
  '
  'purpose:    set position of a control within its original borders,
  '            keeping the given ratio of width and height
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetPosition_OLD(ByVal vctrControl As Control, _
                             ByVal vstrControlBorders As String, _
                             ByVal vintWide As Integer, _
                             ByVal vintHigh As Integer)
    'arguments: vstrControlBorders = description of original Control dimension
    '           vintWide           = desired width of control in container unit
    '           vintHigh           = desired height of control in container unit
    'comment: - set original bounds, if some variable is zero
    '         - otherwise shrink width or height to keep the desired ratio

    Dim intBT_Px As Integer, intBL_Px As Integer
    Dim intBH_Px As Integer, intBW_Px As Integer
    Dim snglSRatio As Single
    Dim snglDRatio As Single
    Dim intNewHigh As Integer, intNewWide As Integer

    Call GetBorder(vstrControlBorders, intBL_Px, intBT_Px, intBW_Px, intBH_Px)

    ' A zero in either desired dimension gives no ratio, so the bounds read from the tag string
    ' are applied unchanged.
    If vintWide = 0 Or vintHigh = 0 Then
      vctrControl.SetBounds(intBL_Px, intBT_Px, intBW_Px, intBH_Px)
      Exit Sub
    End If

    ' Both ratios are height/width. A larger source ratio means the box is too tall for the
    ' desired shape, so its height shrinks. A larger desired ratio means it is too wide, so its
    ' width shrinks. When both ratios are equal, neither branch runs and the control keeps its
    ' current bounds.
    snglSRatio = CSng(intBH_Px / intBW_Px)
    snglDRatio = CSng(vintHigh / vintWide)

    If snglSRatio > snglDRatio Then
      intNewHigh = CInt(intBW_Px * vintHigh / vintWide)
      vctrControl.SetBounds(intBL_Px, intBT_Px + (intBH_Px - intNewHigh) \ 2, intBW_Px, intNewHigh)
    End If

    If snglDRatio > snglSRatio Then
      intNewWide = CInt(intBH_Px * vintWide / vintHigh)
      vctrControl.SetBounds(intBL_Px + (intBW_Px - intNewWide) \ 2, intBT_Px, intNewWide, intBH_Px)
    End If

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetPosition
  '
  'purpose:   set position of a control within its original bounds,
  '           keeping the given ratio of width and height
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetPosition(ByVal vctrControl As Control, _
                         ByVal vrecControlBounds As Rectangle, _
                         ByVal vintWide As Integer, _
                         ByVal vintHigh As Integer)

    Dim intBT_Px As Integer, intBL_Px As Integer
    Dim intBH_Px As Integer, intBW_Px As Integer
    Dim snglSRatio As Single
    Dim snglDRatio As Single
    Dim intNWide As Integer, intNHigh As Integer

    ' A zero in either desired dimension gives no ratio, so the original bounds are restored
    ' unchanged.
    If vintWide = 0 Or vintHigh = 0 Then
      vctrControl.Bounds = vrecControlBounds
      Exit Sub
    End If

    Call GetBounds(vrecControlBounds, intBL_Px, intBT_Px, intBW_Px, intBH_Px)

    'define new position with respect to a control with original width
    'and height at default position

    snglSRatio = CSng(intBH_Px / intBW_Px)
    ' Example: bounds 200x100 give S-ratio 0.5, and desired 400x400 gives D-ratio 1.0. The width
    ' becomes 100*400/400 = 100, and the left edge moves by (200-100)\2 = 50, centering the box
    ' inside the original bounds.
    snglDRatio = CSng(vintHigh / vintWide)

    'option 1            : case S-ratio > D-ratio: reduce the height of the control
    '                      and center it vertically

    If snglSRatio > snglDRatio Then
      intNHigh = CInt(intBW_Px * vintHigh / vintWide)

      vctrControl.SetBounds(intBL_Px, _
                            intBT_Px + (intBH_Px - intNHigh) \ 2, _
                            intBW_Px, _
                            intNHigh)
    End If

    'option 2            : case S-ratio < D-ratio: reduce the width of the control
    '                      and center it horizontally

    If snglDRatio > snglSRatio Then
      intNWide = CInt(intBH_Px * vintWide / vintHigh)

      'set new control bounds

      vctrControl.SetBounds(intBL_Px + (intBW_Px - intNWide) \ 2, _
                            intBT_Px, _
                            intNWide, _
                            intBH_Px)
    End If

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetSelection
  '
  'purpose:    if new setting is different to property-values of the selection,
  '            sets new values to propertys SelectionStart and SelectionLength of a RTFbox
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetSelection(ByVal rtf As RichTextBox, _
                          ByVal vintSelectionStart As Integer, _
                          ByVal vintSelectionLength As Integer)

    ' Each property is written only when it differs. SelectionStart is set before SelectionLength,
    ' because setting the start first resets the length.
    If rtf.SelectionStart <> vintSelectionStart Then
      rtf.SelectionStart = vintSelectionStart
    End If

    If rtf.SelectionLength <> vintSelectionLength Then
      rtf.SelectionLength = vintSelectionLength
    End If

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'routine:    SetTab
  '
  'purpose:    selects a tab page by index
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetTab(ByVal tabb As TabControl, ByVal vintNewTab As Integer)

    ' An out-of-range index is ignored and leaves the selected tab unchanged.
    If vintNewTab >= 0 And vintNewTab < tabb.TabPages.Count Then
      tabb.SelectedIndex = vintNewTab
    End If

  End Sub
  '
  '######################################################
  'Sub:       SetTab (Overload 1)
  'Purpose:   Selects the given Tab of the given TabControl
  '######################################################
  '
  Friend Sub SetTab(ByVal tabb As TabControl, ByVal tpg As TabPage)

    ' A page that belongs to another TabControl, or Nothing, is ignored.
    If tabb.TabPages.Contains(tpg) Then
      tabb.SelectedTab = tpg
    End If

  End Sub

#End Region

#Region "returning keyboard status (shift, control, alt)"

  Friend Function ShiftPressed() As Boolean
    ' Control.ModifierKeys reports the current keyboard state, not the state when a queued event
    ' was raised.
    ShiftPressed = ((Control.ModifierKeys And Keys.Shift) = Keys.Shift)
  End Function

  Friend Function ControlPressed() As Boolean
    ControlPressed = ((Control.ModifierKeys And Keys.Control) = Keys.Control)
  End Function

#End Region

#Region "Miscellaneous"

  'Sub:        TxtEnter
  'Task:       Select the whole text of the textbox
  'Remark:     Called from a Textbox-eventhandler
  'Arguments:  sender: the textbox which has the focus now.
  Friend Sub TxtEnter(ByVal sender As Object, Optional ByVal e As EventArgs = Nothing)

    Dim txtXSender As TextBox

    Try
      ' A sender that is not a TextBox ends the routine silently. A Nothing sender passes the
      ' cast, but the selection calls below then fail and the second Try ignores that.
      txtXSender = DirectCast(sender, TextBox)
    Catch exCast As Exception
      Exit Sub
    End Try
    'actions with the sender-control
    Try
      txtXSender.SelectionStart = 0
      txtXSender.SelectionLength = txtXSender.Text.Length
    Catch ex As Exception
      'ignore
    End Try

  End Sub

#End Region

  Friend Sub WaitFor(ByVal vdblSeconds As Double)
    ' The calling thread is blocked for the whole wait, so a form on that thread does not repaint
    ' meanwhile. Example: 0.5 seconds gives Sleep(500).
    System.Threading.Thread.Sleep(CInt(1000.0 * vdblSeconds))
  End Sub

  Friend Sub CmdEnabledAndImage(ByVal cmd As Button, _
                                ByVal vblnEnabled As Boolean, _
                                ByVal vstrImageKeyOn As String, _
                                ByVal vstrImageKeyOff As String)
    cmd.Enabled = vblnEnabled
    ' The image key follows the enabled state, so a disabled button shows its "off" image.
    cmd.ImageKey = IIfStr(vblnEnabled, vstrImageKeyOn, vstrImageKeyOff)
  End Sub

  Friend Sub ValidateControls(ByVal frm As ContainerControl)
    Try
      ' Validate(True) also checks controls whose validation is otherwise only triggered on focus
      ' change. Exceptions from the validating handlers are ignored here.
      frm.Validate(True)
    Catch ex As Exception
    End Try
  End Sub
  '-------------------------------------------------------------------------------------------
  'sub         ScrollBarLarge
  '
  '-------------------------------------------------------------------------------------------
  Friend Sub ScrollBarLarge(ByVal xsb As ScrollBar,
                            ByVal vintLargeChange As Integer)

    Dim intNewMaximum As Integer

    ' This keeps the currently reachable top value, Maximum - LargeChange + 1, while LargeChange
    ' changes. Maximum is recomputed from that value. Example: Maximum 109 with LargeChange 10 has
    ' reachable top 100. Switching to LargeChange 20 gives Maximum 119.
    intNewMaximum = MinInt(xsb.Maximum - xsb.LargeChange + 1, _
                           Integer.MaxValue - vintLargeChange - 1)
    If xsb.Maximum <> intNewMaximum + vintLargeChange - 1 OrElse _
    xsb.LargeChange <> vintLargeChange Then
      xsb.Minimum = xsb.Minimum
      xsb.Maximum = intNewMaximum + vintLargeChange - 1
      xsb.LargeChange = vintLargeChange
    End If

  End Sub
  '
  '-------------------------------------------------------------------------------------------
  'sub         ScrollBarMinMaxLarge
  '
  '-------------------------------------------------------------------------------------------
  '
  Friend Sub ScrollBarMinMaxLarge(ByVal xsb As ScrollBar, _
                                  ByVal vintMinimum As Integer, _
                                  ByVal vintMaximum As Integer, _
                                  ByVal vintLargeChange As Integer)

    ' Maximum is set to vintMaximum + vintLargeChange - 1. Capping vintMaximum first keeps that
    ' sum below Integer.MaxValue. A user can only scroll up to Maximum - LargeChange + 1, so the
    ' reachable top value becomes vintMaximum. Example: minimum 0, maximum 100, large change 10
    ' gives Maximum 109, and the user can reach 100.
    vintMaximum = MinInt(vintMaximum, Integer.MaxValue - vintLargeChange - 1)
    ' An inverted range is collapsed to vintMinimum, so Maximum is never set below Minimum.
    vintMaximum = MaxInt(vintMaximum, vintMinimum)

    ' The properties are written only when one of them differs, so an unchanged scrollbar is not
    ' reassigned. Minimum is written before Maximum.
    If xsb.Minimum <> vintMinimum OrElse _
    xsb.Maximum <> vintMaximum + vintLargeChange - 1 OrElse _
    xsb.LargeChange <> vintLargeChange Then
      xsb.Minimum = vintMinimum
      xsb.Maximum = vintMaximum + vintLargeChange - 1
      xsb.LargeChange = vintLargeChange
    End If

  End Sub
  '
  '---------------------------------------------------------------------------------------------
  'routine:    DoNothingWith
  '
  'purpose:    dummy routine to bypass compiler warnings for unused variables
  '---------------------------------------------------------------------------------------------
  '
  Friend Sub DoNothingWith(ByVal frm As ContainerControl)
  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'sub:       LstMoveItemUp
  'task:      move selected item of listbox one step up
  'comments:  the 2nd version of the routine is used for Checked Listboxes
  '           ASSUMPTION: listbox has property DrawMode = Normal
  '--------------------------------------------------------------------------------
  '
  Friend Sub LstMoveItemUp(ByVal lst As ListBox)

    Dim strMoving As String
    Dim intSelIndex As Integer
    Dim xlst As ListBox

    intSelIndex = lst.SelectedIndex
    If intSelIndex < 0 Then
      MsgBoxWithProgramTitle(Ty("Bitte markieren Sie zuerst einen Eintrag in der Liste!§05852§"), MsgBoxStyle.OkOnly)
      Exit Sub
    End If

    ' Item 0 cannot move up. The selection stays where it is and only an error sound is played.
    If intSelIndex < 1 Then
      Call clsAudio.PlayErrorSound()
      Exit Sub
    End If

    strMoving = lst.Text
    xlst = lst
    ' The selected index is read before removal. After RemoveAt the selection is gone, so it is
    ' set again on the new position.
    xlst.Items.RemoveAt(intSelIndex)                      'take selected item out of list
    xlst.Items.Insert(intSelIndex - 1, strMoving)         'insert it one step up
    xlst.SelectedIndex = intSelIndex - 1

  End Sub
  '
  Friend Sub LstMoveItemUp(ByVal lst As CheckedListBox)

    Dim objMoving As Object
    Dim blnChecked As Boolean
    Dim intSelIndex As Integer
    Dim xlst As CheckedListBox

    intSelIndex = lst.SelectedIndex
    If intSelIndex < 0 Then
      MsgBoxWithProgramTitle(Ty("Bitte markieren Sie zuerst einen Eintrag in der Liste!§05853§"), MsgBoxStyle.OkOnly)
      Exit Sub
    End If

    If intSelIndex < 1 Then
      Call clsAudio.PlayErrorSound()
      Exit Sub
    End If

    ' The item object itself is moved, not its text, so non-string items keep their type.
    objMoving = lst.SelectedItem
    blnChecked = lst.GetItemChecked(intSelIndex)
    xlst = lst
    xlst.Items.RemoveAt(intSelIndex)                      'take selected item out of list
    xlst.Items.Insert(intSelIndex - 1, objMoving)         'insert it one step up
    ' Items.Insert adds the item unchecked, so the saved check state is restored at its new index.
    ' The state must be read before RemoveAt, while the item is still at intSelIndex.
    xlst.SetItemChecked(intSelIndex - 1, blnChecked)
    xlst.SelectedIndex = intSelIndex - 1

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'sub:       LstMoveItemDown
  'task:      move selected item of listbox one step down
  'comments:  the 2nd version of the routine is used for Checked Listboxes
  '           ASSUMPTION: listbox has property DrawMode = Normal
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub LstMoveItemDown(ByVal lst As ListBox)

    Dim intSelIndex As Integer
    Dim objMoving As Object
    Dim xlst As ListBox

    intSelIndex = lst.SelectedIndex
    If intSelIndex < 0 Then
      MsgBoxWithProgramTitle(Ty("Bitte markieren Sie zuerst einen Eintrag in der Liste!§05854§"), MsgBoxStyle.OkOnly)
      Exit Sub
    End If

    ' The last item cannot move down. An error sound is played instead of a message, since an item
    ' is selected.
    If intSelIndex + 1 >= lst.Items.Count Then
      Call clsAudio.PlayErrorSound()
      Exit Sub
    End If

    objMoving = lst.SelectedItem
    xlst = lst
    xlst.Items.RemoveAt(intSelIndex)                      'take selected item out of list
    xlst.Items.Insert(intSelIndex + 1, objMoving)         'insert it one step down
    xlst.SelectedIndex = intSelIndex + 1

  End Sub
  '
  Friend Sub LstMoveItemDown(ByVal lst As CheckedListBox)

    Dim intSelIndex As Integer
    Dim objMoving As String
    Dim blnChecked As Boolean
    Dim xlst As CheckedListBox

    intSelIndex = lst.SelectedIndex
    If intSelIndex < 0 Then
      MsgBoxWithProgramTitle(Ty("Bitte markieren Sie zuerst einen Eintrag in der Liste!§05855§"), MsgBoxStyle.OkOnly)
      Exit Sub
    End If

    If intSelIndex + 1 >= lst.Items.Count Then
      Call clsAudio.PlayErrorSound()
      Exit Sub
    End If

    objMoving = lst.Text

    blnChecked = lst.GetItemChecked(intSelIndex)
    xlst = lst
    xlst.Items.RemoveAt(intSelIndex)                      'take selected item out of list
    xlst.Items.Insert(intSelIndex + 1, objMoving)         'insert it one step down
    xlst.SelectedIndex = intSelIndex + 1
    ' The check state read before RemoveAt is put back on the reinserted item, which Insert added
    ' unchecked.
    xlst.SetItemChecked(intSelIndex + 1, blnChecked)

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'function:  LstCheckedCount
  'task:      returns number of checked items in listbox
  '----------------------------------------------------------------------------------------------
  '
  Friend Function LstCheckedCount(ByVal lst As CheckedListBox) As Integer
    Dim intCount As Integer
    Dim i As Integer

    intCount = 0
    If lst.Items.Count > 0 Then

      For i = 0 To lst.Items.Count - 1
        If lst.GetItemChecked(i) Then
          intCount += 1
        End If
      Next

    End If

    LstCheckedCount = intCount

  End Function
  '
  '----------------------------------------------------------------------------------------------
  'function:  LstCheckedCount
  'task:      (overload) returns number of checked items in listbox
  '           if given, take the item check state from ItemCheckEventArgs parameter
  '----------------------------------------------------------------------------------------------
  '
  Friend Function LstCheckedCount(ByVal lst As CheckedListBox, _
                                  ByVal vLstItemCheckArgs As ItemCheckEventArgs) As Integer
    Dim intCount As Integer
    Dim i As Integer

    intCount = 0
    If lst.Items.Count > 0 Then

      For i = 0 To lst.Items.Count - 1
        ' The ItemCheck event is raised before the check state changes, so GetItemChecked still
        ' reports the old state for the item being clicked. For that one index the count uses
        ' NewValue instead. Only Checked counts; an Indeterminate NewValue is not counted.
        If Not vLstItemCheckArgs Is Nothing AndAlso i = vLstItemCheckArgs.Index Then
          If vLstItemCheckArgs.NewValue = CheckState.Checked Then
            intCount += 1
          End If
        ElseIf lst.GetItemChecked(i) Then
          intCount += 1
        End If
      Next

    End If

    LstCheckedCount = intCount

  End Function

  '----------------------------------------------------------------------------------------------
  'sub:       LstCheck
  'task:      Check all items in listbox or uncheck all items
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub LstCheck(ByVal lst As CheckedListBox, ByVal vblnChecked As Boolean)
    Dim i As Integer

    If lst.Items.Count > 0 Then

      lst.SuspendLayout()
      ' SuspendLayout holds layout while every item is set, and ResumeLayout applies it once
      ' afterwards.
      For i = 0 To lst.Items.Count - 1
        lst.SetItemChecked(i, vblnChecked)
      Next

      lst.ResumeLayout()

    End If

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'function:  IndexOfName
  'task:      Extract Index from Control-Name
  '           Ex.: ComboBox_1 -> 1
  '----------------------------------------------------------------------------------------------
  '
  Friend Function IndexOfName(ByVal vstrName As String) As Short
    Dim intPos As Integer

    intPos = InStrRev(vstrName, "_")
    IndexOfName = -1
    If intPos = 0 Then Exit Function
    ' Only the text after the last underscore is read, so "a_b_3" gives 3. A name without an
    ' underscore gives -1.
    IndexOfName = DataSho(Mid(vstrName, intPos + 1), 0)

  End Function
  '
  '----------------------------------------------------------------------------------------------
  'function:  NameWithoutIndex
  'task:      Extracts the name without index
  '           Ex.: ComboBox_1 -> ComboBox
  '----------------------------------------------------------------------------------------------
  '
  Friend Function NameWithoutIndex(ByVal vstrName As String) As String
    Dim intPos As Integer

    intPos = InStrRev(vstrName, "_")
    If intPos = 0 Then
      NameWithoutIndex = vstrName
      Exit Function
    End If

    ' Everything before the last underscore is kept, so "a_b_3" gives "a_b".
    NameWithoutIndex = Left(vstrName, intPos - 1)

  End Function

  '----------------------------------------------------------------------------------------------
  'sub:       FormClose
  'task:      no action
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub FormClose(ByVal frm As ContainerControl)
  End Sub
  '

  '----------------------------------------------------------------------------------------------
  'sub:       UserIsClosing
  '
  'task:      Return true, if the user is closing the Form
  '           Else, return false
  '----------------------------------------------------------------------------------------------
  '
  Friend Function UserIsClosing(ByVal frm As Form,
                                ByVal e As System.Windows.Forms.FormClosingEventArgs) As Boolean
    ' Only UserClosing counts. Closing by code, by the owner form or at Windows shutdown returns
    ' False. Mono reports UserClosing also when a hidden modal form ends its ShowDialog.
    UserIsClosing = e.CloseReason = CloseReason.UserClosing And frm.Visible
  End Function
  '
  '----------------------------------------------------------------------------------------------
  'sub:       LayoutAffectsControl
  '
  'task:      Return true, if the given control is the affected control of a LayoutEventArgs
  '           or if this can't be determined
  '----------------------------------------------------------------------------------------------
  '
  Friend Function LayoutAffectsControl(ByVal e As LayoutEventArgs,
                                       ByVal ctl As Control) As Boolean
    ' When the affected control cannot be determined, True is returned so the caller still
    ' performs its layout.
    If e Is Nothing Then Return True
    If e.AffectedControl Is Nothing Or ctl Is Nothing Then
      'should never happen
      Return True
    End If

    If e.AffectedControl Is ctl Then
      LayoutAffectsControl = True
    Else
      LayoutAffectsControl = False
    End If
  End Function

  '----------------------------------------------------------------------------------------------
  'function:  StrOfLst\Cbo (overload 1)
  'task:      Returns the text of the selected item or "" if no item is selected
  '----------------------------------------------------------------------------------------------
  '
  Friend Function StrOfLst(ByVal lst As ListBox) As String
    ' No selection gives "" rather than Nothing, so callers can compare strings directly.
    If lst.SelectedItem Is Nothing Then
      StrOfLst = ""
    Else
      StrOfLst = lst.SelectedItem.ToString()
    End If
  End Function

  Friend Function StrOfCbo(ByVal cbo As ComboBox) As String
    If cbo.SelectedItem Is Nothing Then
      StrOfCbo = ""
    Else
      StrOfCbo = cbo.SelectedItem.ToString()
    End If

  End Function
  '
  '----------------------------------------------------------------------------------------------
  'function:  StrOfLst (overload 2)
  'task:      Makes and returns a String with the checked items of lst,
  '           where the items are separated by mstrSTR_OF_LST_SEP
  '
  'arguments: vstrOldValue = old string. All items of the list are removed from it;
  '           what remains (values not contained in the list) is appended to the result
  '----------------------------------------------------------------------------------------------
  '
  Friend Function StrOfLst(ByVal lst As CheckedListBox, _
                           ByVal vstrOldValue As String) As String

    If lst.Items.Count <= 0 Then
      Return vstrOldValue
    End If

    Dim stbOut As New StringBuilder
    Dim i As Integer
    Dim strBuildValue As String


    For i = 0 To lst.Items.Count - 1
      If Not String.IsNullOrEmpty(vstrOldValue) Then
        ' Each list item is removed from the old value, together with its enclosing separators,
        ' whether or not it is checked. Only values that are not list items remain to be appended.
        ' A single separator is put back so the neighbouring entries stay enclosed.
        vstrOldValue = SReplace(vstrOldValue, _
                                mstrSTR_OF_LST_SEP & lst.Items(i).ToString & mstrSTR_OF_LST_SEP, _
                                mstrSTR_OF_LST_SEP, False)
      End If

      If lst.GetItemChecked(i) Then
        stbOut.Append(lst.Items(i).ToString & mstrSTR_OF_LST_SEP)
      End If
    Next i  'next item

    If stbOut.Length = 0 Then
      strBuildValue = ""
    Else
      strBuildValue = stbOut.ToString
    End If

    If String.IsNullOrEmpty(vstrOldValue) Then
      vstrOldValue = ""
    Else
      ' The leftover old value starts with a separator. That separator is cut here because
      ' strBuildValue already ends with one, and keeping both would produce an empty entry.
      If StrBeginsWith(vstrOldValue, mstrSTR_OF_LST_SEP, True) Then
        vstrOldValue = Mid(vstrOldValue, mstrSTR_OF_LST_SEP.Length + 1)
      End If
    End If

    If String.IsNullOrEmpty(strBuildValue) And String.IsNullOrEmpty(vstrOldValue) Then
      Return ""
    Else
      ' The result starts with the separator and every item ends with one, so each item is
      ' enclosed as SEP item SEP. This is the form SetLst(CheckedListBox) searches for. Example:
      ' items A, B, C with A and C checked, and old value SEP A SEP X SEP. After A is removed the
      ' old value is SEP X SEP, the leading SEP is cut, and the result is SEP A SEP C SEP X SEP. X
      ' is kept because it is not a list item.
      Return mstrSTR_OF_LST_SEP & strBuildValue & vstrOldValue
    End If
  End Function
  '
  '----------------------------------------------------------------------------------------------
  'Routine:   SetLst (overload 1)
  'Task:      Selects the item identified by vstrSelectedItem;
  '           if it is not found, no item is selected
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetLst(ByVal lst As ListBox, ByVal vstrSelectedItem As String)

    Dim intIndex As Integer

    If lst.Items.Count <= 0 Then
      Exit Sub
    End If

    ' IndexOf compares with Equals, so only items equal to the given string are found. Not found
    ' clears the selection.
    intIndex = lst.Items.IndexOf(DirectCast(vstrSelectedItem, Object))
    If intIndex < 0 Or intIndex >= lst.Items.Count Then
      lst.SelectedIndex = -1
    Else
      lst.SelectedIndex = intIndex
    End If

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'Routine:   SetLst (of a CheckedListbox)
  '
  'Purpose:   (Overload 2) Sets the checked states of a CheckedListbox
  '
  'Remark:    vstrCheckedItemsSum: lines up the Items, which shall be checked,
  '           each one enclosed by mstrSTR_OF_LST_SEP, just like in StrOfLst.
  '           If vstrCheckedItemsSum is empty, all items become unchecked.
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetLst(ByVal lst As CheckedListBox, _
                    ByVal vstrCheckedItemsSum As String)

    Dim i As Integer
    Dim blnStateValue As Boolean


    If lst.Items.Count <= 0 Then
      Exit Sub
    End If

    ' An empty sum unchecks every item. The loop below would also find no item in it.
    If String.IsNullOrEmpty(vstrCheckedItemsSum) Then
      For i = 0 To lst.Items.Count - 1
        If lst.GetItemChecked(i) Then
          lst.SetItemChecked(i, False)
        End If
      Next i
    End If

    'examine all list items
    For i = 0 To lst.Items.Count - 1
      'the item is checked, if it is found in the string
      blnStateValue = InStr(vstrCheckedItemsSum, mstrSTR_OF_LST_SEP & lst.Items(i).ToString & mstrSTR_OF_LST_SEP) > 0

      'set the new check state, if it differs
      If lst.GetItemChecked(i) <> blnStateValue Then
        lst.SetItemChecked(i, blnStateValue)
      End If
    Next i

  End Sub

#Region "Copy of certain CDev routines"
  Friend Enum genuDoEventsReason
    RefreshScreen = 1            ' screen redraws
    FormHide = 2                 ' finish form processing before hiding it
    LongLoopGetCancel = 4        ' give access to Cancel button
    LongLoopInCDev = 5           ' give access to Cancel button in CDev
    BackgroundTask = 6           ' processing in the background, e.g. progress bar
    CancelRunningProgress = 7    ' cancel currently running background process
    SetFocus = 8                 ' set focus during background processing
    SendKeys = 9                 ' Sendkeys command

  End Enum
  '
  Friend Sub DoEvents(ByVal veintReason As genuDoEventsReason)
    Select Case veintReason
      ' Application.DoEvents processes pending window messages, including clicks on other
      ' controls. Calling code can therefore be re-entered while its own loop is still running.
      Case genuDoEventsReason.LongLoopGetCancel, _
          genuDoEventsReason.CancelRunningProgress, _
            genuDoEventsReason.BackgroundTask, _
            genuDoEventsReason.SetFocus, _
            genuDoEventsReason.SendKeys, _
            genuDoEventsReason.LongLoopInCDev, _
            genuDoEventsReason.RefreshScreen
        ' FormHide is not listed, so for that reason no message processing takes place.
        Application.DoEvents()
    End Select
  End Sub 'DoEvents
  '
  '----------------------------------------------------------------------------------------------
  'functions:  NewCbo, NewCmd, NewLbl, NewPic, NewRtf, NewTxt, NewVsb
  'task:       create a new control with properties copied from a model control,
  '            add it to the parent and move it relative to a move model control
  '            no TabIndex-setting, because this has to be done control by control
  '----------------------------------------------------------------------------------------------
  '
  Friend Function NewCbo(ByVal vstrName As String, _
                         ByVal vcboModel As ComboBox, _
                         ByVal vctrParent As Control, _
                         ByVal vcboMoveModel As ComboBox, _
                         ByVal vintMoveX_px As Integer, _
                         ByVal vintMoveY_px As Integer, _
                         Optional ByVal vblnTextBlank As Boolean = False) As ComboBox

    Dim cboNew As New ComboBox

    With cboNew
      .Name = vstrName
    End With

    ' AutoComplete mode and source are copied through clsMonoProblem rather than set directly.
    Call clsMonoProblem.CBO_AutoCompleteMode_set(cboNew, clsMonoProblem.CBO_AutoCompleteMode_get(vcboModel))
    Call clsMonoProblem.CBO_AutoCompleteSource_set(cboNew, clsMonoProblem.CBO_AutoCompleteSource_get(vcboModel))

    With cboNew
      .BackColor = vcboModel.BackColor
      .Cursor = vcboModel.Cursor
      .DropDownStyle = vcboModel.DropDownStyle
      .Font = vcboModel.Font
      .ForeColor = vcboModel.ForeColor
      .Size = vcboModel.Size
      .Text = IIfStr(vblnTextBlank, "", vcboModel.Text)
    End With

    ' The control is added to the parent before it is moved. Its position is taken from the move
    ' model plus the offset, not from the size model.
    vctrParent.Controls.Add(cboNew)

    Call SetBoundsLocation(cboNew, _
                           vcboMoveModel.Left + vintMoveX_px, _
                           vcboMoveModel.Top + vintMoveY_px)

    NewCbo = cboNew

  End Function
  '
  Friend Function NewCmd(ByVal vstrName As String, _
                         ByVal vcmdModel As Button, _
                         ByVal vctrParent As Control, _
                         ByVal vcmdMoveModel As Button, _
                         ByVal vintMoveX_px As Integer, _
                         ByVal vintMoveY_px As Integer, _
                         Optional ByVal vblnTextBlank As Boolean = False) As Button
    Dim cmdNew As New Button

    With cmdNew
      .Name = vstrName
      .AutoSize = vcmdModel.AutoSize
      .BackColor = vcmdModel.BackColor
      .Cursor = vcmdModel.Cursor
      .Enabled = vcmdModel.Enabled
      .FlatStyle = vcmdModel.FlatStyle
      .Font = vcmdModel.Font
      .ForeColor = vcmdModel.ForeColor
      .Size = vcmdModel.Size
      .Text = IIfStr(vblnTextBlank, "", vcmdModel.Text)
      .TextAlign = vcmdModel.TextAlign
      .UseVisualStyleBackColor = vcmdModel.UseVisualStyleBackColor
    End With

    vctrParent.Controls.Add(cmdNew)

    Call SetBoundsLocation(cmdNew, _
                           vcmdMoveModel.Left + vintMoveX_px, _
                           vcmdMoveModel.Top + vintMoveY_px)

    NewCmd = cmdNew

  End Function
  '
  Friend Function NewLbl(ByVal vstrName As String, _
                         ByVal vlblModel As Label, _
                         ByVal vctrParent As Control, _
                         ByVal vlblMoveModel As Label, _
                         ByVal vintMoveX_px As Integer, _
                         ByVal vintMoveY_px As Integer, _
                         Optional ByVal vblnTextBlank As Boolean = False) As Label

    Dim lblNew As New Label

    With lblNew
      .Name = vstrName
      .AutoSize = vlblModel.AutoSize
      .BackColor = vlblModel.BackColor
      .BorderStyle = vlblModel.BorderStyle
      .Enabled = vlblModel.Enabled
      .FlatStyle = vlblModel.FlatStyle
      .Font = vlblModel.Font
      .ForeColor = vlblModel.ForeColor
      .Size = vlblModel.Size
      .Text = IIfStr(vblnTextBlank, "", vlblModel.Text)
      .TextAlign = vlblModel.TextAlign
    End With

    vctrParent.Controls.Add(lblNew)

    Call SetBoundsLocation(lblNew, _
                           vlblMoveModel.Left + vintMoveX_px, _
                           vlblMoveModel.Top + vintMoveY_px)

    NewLbl = lblNew

  End Function
  '
  Friend Function NewPic(ByVal vstrName As String, _
                         ByVal vpicModel As PictureBox, _
                         ByVal vctrParent As Control, _
                         ByVal vpicMoveModel As PictureBox, _
                         ByVal vintMoveX_px As Integer, _
                         ByVal vintMoveY_px As Integer) As PictureBox
    Dim picNew As New PictureBox

    With picNew
      .Name = vstrName
      .Anchor = vpicModel.Anchor
      .BackColor = vpicModel.BackColor
      .BorderStyle = vpicModel.BorderStyle
      .Enabled = vpicModel.Enabled
      .Size = vpicModel.Size
    End With

    vctrParent.Controls.Add(picNew)

    Call SetBoundsLocation(picNew, _
                           vpicMoveModel.Left + vintMoveX_px, _
                           vpicMoveModel.Top + vintMoveY_px)

    NewPic = picNew

  End Function
  '
  Friend Function NewRtf(ByVal vstrName As String, _
                         ByVal vrtfModel As RichTextBox, _
                         ByVal vctrParent As Control, _
                         ByVal vrtfMoveModel As RichTextBox, _
                         ByVal vintMoveX_px As Integer, _
                         ByVal vintMoveY_px As Integer, _
                         Optional ByVal vblnTextBlank As Boolean = False) As RichTextBox
    Dim rtfNew As New RichTextBox

    With rtfNew
      .Name = vstrName
      .AllowDrop = vrtfModel.AllowDrop
      .BackColor = vrtfModel.BackColor
      .BorderStyle = vrtfModel.BorderStyle
      .DetectUrls = vrtfModel.DetectUrls
    End With

    Call clsMonoProblem.RTF_EnableAutoDragDrop_set(rtfNew, clsMonoProblem.RTF_EnableAutoDragDrop_get(vrtfModel))

    With rtfNew
      .Font = vrtfModel.Font
      .ForeColor = vrtfModel.ForeColor
      ' HideSelection is always False here, whatever the model has, so the selection stays visible
      ' without focus.
      .HideSelection = False
      .Multiline = vrtfModel.Multiline
      .ScrollBars = vrtfModel.ScrollBars
      .Size = vrtfModel.Size
      .Text = IIfStr(vblnTextBlank, "", vrtfModel.Text)
    End With

    vctrParent.Controls.Add(rtfNew)

    Call SetBoundsLocation(rtfNew, _
                           vrtfMoveModel.Left + vintMoveX_px, _
                           vrtfMoveModel.Top + vintMoveY_px)

    NewRtf = rtfNew

  End Function
  '
  Friend Function NewTxt(ByVal vstrName As String, _
                         ByVal vtxtModel As TextBox, _
                         ByVal vctrParent As Control, _
                         ByVal vtxtMoveModel As TextBox, _
                         ByVal vintMoveX_px As Integer, _
                         ByVal vintMoveY_px As Integer, _
                         Optional ByVal vblnTextBlank As Boolean = False) As TextBox

    Dim txtNew As New TextBox

    With txtNew
      .Name = vstrName
      .AcceptsReturn = vtxtModel.AcceptsReturn
      .AllowDrop = vtxtModel.AllowDrop
      .BackColor = vtxtModel.BackColor
      .BorderStyle = vtxtModel.BorderStyle
      .Font = vtxtModel.Font
      .ForeColor = vtxtModel.ForeColor
      .Multiline = vtxtModel.Multiline
      .ScrollBars = vtxtModel.ScrollBars
      .Size = vtxtModel.Size
      .Text = IIfStr(vblnTextBlank, "", vtxtModel.Text)
    End With

    vctrParent.Controls.Add(txtNew)

    Call SetBoundsLocation(txtNew, _
                           vtxtMoveModel.Left + vintMoveX_px, _
                           vtxtMoveModel.Top + vintMoveY_px)

    NewTxt = txtNew

  End Function
  '
  Friend Function NewVsb(ByVal vstrName As String, _
                         ByVal vvsbModel As VScrollBar, _
                         ByVal vctrParent As Control, _
                         ByVal vvsbMoveModel As VScrollBar, _
                         ByVal vintMoveX_px As Integer, _
                         ByVal vintMoveY_px As Integer) As VScrollBar

    Dim vsbNew As New VScrollBar

    With vsbNew
      .Name = vstrName
      .Anchor = vvsbModel.Anchor
      .Enabled = vvsbModel.Enabled
      .Minimum = vvsbModel.Minimum
      .Maximum = vvsbModel.Maximum
      .Size = vvsbModel.Size
      ' Minimum and Maximum are copied before Value. Assigning a Value outside the current range
      ' raises ArgumentOutOfRangeException.
      .Value = vvsbModel.Value
    End With

    vctrParent.Controls.Add(vsbNew)

    Call SetBoundsLocation(vsbNew, _
                           vvsbMoveModel.Left + vintMoveX_px, _
                           vvsbMoveModel.Top + vintMoveY_px)

    NewVsb = vsbNew

  End Function
  '
  '----------------------------------------------------------------------------------------------
  'Sub:       FillLstWithFiles
  'task:      Fills the Listbox with the sorted file names of a given directory
  '           matching a search pattern
  'Parameters: vstrPath = Path
  '            vstrPattern: Filter Options, Separate Patterns by ";"
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub FillLstWithFiles(ByVal lst As ListBox, _
                              ByVal vstrPath As String, _
                              ByVal vstrPattern As String)

    Dim strRetFile As String
    Dim strSearchPattern As String
    Dim astrSearchPatterns() As String
    Dim astrSortedFiles() As String
    Dim astrWork() As String
    Dim intIndex As Integer
    Dim ex As Exception


    lst.Items.Clear()

    'Do the search for all file options and get them into our list
    If InStr(vstrPattern, ";") > 0 Then
      astrSortedFiles = Nothing
      astrSearchPatterns = Split(vstrPattern, ";")
      For Each strSearchPattern In astrSearchPatterns
        Try
          astrWork = SecureGetFiles(vstrPath, strSearchPattern, SearchOption.TopDirectoryOnly)
          If Not astrWork Is Nothing AndAlso astrWork.Length <> 0 Then
            ' The array grows by the size of each non-empty result, and intIndex marks where the
            ' next block is copied. intIndex starts at 0 for the first pattern.
            ReDim Preserve astrSortedFiles(0 To intIndex + astrWork.Length - 1)
            Array.Copy(astrWork, 0, astrSortedFiles, intIndex, astrWork.Length)
            intIndex += astrWork.Length
          End If
        Catch ex
          ' An exception on any pattern leaves the routine before anything is added. The list,
          ' already cleared, stays empty.
          Exit Sub
        End Try
      Next strSearchPattern

      'Sort the array
      If astrSortedFiles Is Nothing Then Exit Sub
      ' The sort is on the full paths, all from the same directory, so the order equals the order
      ' of the file names.
      Array.Sort(astrSortedFiles)
      For Each strRetFile In astrSortedFiles
        lst.Items.Add(FileOf(strRetFile))
      Next

    Else

      ' With a single pattern, an exception is swallowed. Names added before it stay in the list.
      Try
        'search for file names matching the search pattern
        astrSortedFiles = SecureGetFiles(vstrPath, vstrPattern, SearchOption.TopDirectoryOnly)
        If astrSortedFiles Is Nothing Then Exit Sub
        Array.Sort(astrSortedFiles)
        For Each strRetFile In astrSortedFiles
          lst.Items.Add(FileOf(strRetFile))
        Next strRetFile

      Catch ex
      End Try
    End If

  End Sub

  '----------------------------------------------------------------------------------------------
  'sub:        DrawBackgroundImage
  '
  'task:       Paint the part of the background image of the given panel, which lies behind
  '            the given PictureBox, into the given Graphics area.
  '            If no image on the container control is existing, the given color
  '            vcolBackgroundIfNoImage is used
  'arguments:  g = Graphics object (Given as e.graphics in paint-handler of Form or control)
  '            vctrContainer = Panel, where the image should be taken from
  '            vpicFore = PictureBox-Control with the bounds (left, top, width, height)
  '                    which must fit the destination rectangle
  '                    the Graphic-content of this PictureBox is not drawn, the control
  '                    is only a bounds information source.
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub DrawBackgroundImage(ByVal g As Graphics, _
                                 ByVal vctrContainer As Panel, _
                                 ByVal vpicFore As PictureBox, _
                                 ByVal vcolBackgroundIfNoImage As Color)

    Dim dblFactorX As Double
    Dim dblFactorY As Double
    Dim recPartOfBackImage As Rectangle
    Dim recForeground As Rectangle

    If vctrContainer.BackgroundImage Is Nothing Then
      g.Clear(vcolBackgroundIfNoImage)
      Exit Sub
    ElseIf vctrContainer.BackgroundImageLayout <> ImageLayout.Stretch Then
      Call UnexpectedCase("")
      g.Clear(vcolBackgroundIfNoImage)
      Exit Sub
    End If

    'compute factor between panel background image size and size at runtime
    dblFactorX = CDbl(vctrContainer.BackgroundImage.Width) / CDbl(vctrContainer.Width)
    dblFactorY = CDbl(vctrContainer.BackgroundImage.Height) / CDbl(vctrContainer.Height)
    'determine the area to copy from the background image to the new foreground buffer
    recPartOfBackImage = New Rectangle(CInt(vpicFore.Left * dblFactorX), _
                                       CInt(vpicFore.Top * dblFactorY), _
                                       CInt(vpicFore.Width * dblFactorX), _
                                       CInt(vpicFore.Height * dblFactorY))
    'target to be copied to the foreground buffer is the whole drawing area of the buffer (=0,0)
    recForeground = New Rectangle(0, 0, vpicFore.Width, vpicFore.Height)
    'copy background image subimage to the foreground buffer
    g.DrawImage(vctrContainer.BackgroundImage, recForeground, _
                                               recPartOfBackImage, _
                                               GraphicsUnit.Pixel)

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'sub:        SetCtrVisible
  '
  'task:       Sets the Visible property of a Control or a Menu Item
  '
  'parameters: vctrControl = control to be set visible or invisible
  '            vblnVisible = desired visibility value
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetCtrVisible(ByVal vctrControl As Control, _
                           ByVal vblnVisible As Boolean)
    ' False is always written. True is written only when Visible reads False, which also happens
    ' while a parent is hidden.
    If Not vblnVisible Then
      vctrControl.Visible = False
    ElseIf Not vctrControl.Visible Then
      vctrControl.Visible = True
    End If
  End Sub
  '
  Friend Sub SetCtrVisible(ByVal vmmuMenu As ToolStripMenuItem, _
                           ByVal vblnVisible As Boolean)
    If Not vblnVisible Then
      vmmuMenu.Visible = False
    ElseIf Not vmmuMenu.Visible Then
      vmmuMenu.Visible = True
    End If
  End Sub
  '
  Friend Sub SetCtrVisible(ByVal vmmuSep As ToolStripSeparator, _
                           ByVal vblnVisible As Boolean)
    If Not vblnVisible Then
      vmmuSep.Visible = False
    ElseIf Not vmmuSep.Visible Then
      vmmuSep.Visible = True
    End If
  End Sub

  '
  '----------------------------------------------------------------------------
  'Function:   LvwSelectedIndex
  '
  'Purpose:    Return the first index of the selected Items of a Listview
  '            If none is selected returns -1
  '
  'Parameters: vlvwListView = Listview component to be handled
  '----------------------------------------------------------------------------
  '
  Friend Function LvwSelectedIndex(ByVal vlvwListView As ListView) As Integer

    Dim vliSIC As ListView.SelectedIndexCollection

    vliSIC = vlvwListView.SelectedIndices
    ' No selection gives -1. Otherwise the first entry of SelectedIndices is returned.
    If vliSIC Is Nothing OrElse vliSIC.Count = 0 Then
      LvwSelectedIndex = -1
    Else
      LvwSelectedIndex = vliSIC.Item(0)
    End If

  End Function
  '
  '----------------------------------------------------------------------------------------------
  'sub:        SetBoundsLocation
  '
  'task:       Moves the control to another position without changing its size
  '
  'arguments:  vctrControl = control to be moved
  '            vintX, vintY: new position coordinates
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetBoundsLocation(ByVal vctrControl As Control, _
                               ByVal vintX As Integer, _
                               ByVal vintY As Integer)
    ' BoundsSpecified.Location applies only X and Y. The zero width and height are ignored and the
    ' size is kept.
    vctrControl.SetBounds(vintX, vintY, 0, 0, BoundsSpecified.Location)
  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'sub:        SetBoundsSize
  '
  'task:       Resizes the control without changing its location
  '
  'arguments:  vctrControl = control to be resized
  '            vintWidth, vintHeight: new width and height
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetBoundsSize(ByVal vctrControl As Control, _
                           ByVal vintWidth As Integer, _
                           ByVal vintHeight As Integer)
    ' BoundsSpecified.Size applies only width and height. The zero position arguments are ignored.
    vctrControl.SetBounds(0, 0, vintWidth, vintHeight, BoundsSpecified.Size)
  End Sub
  '
  Friend Sub SetBoundsYAndHeight(ByVal vctrControl As Control, _
                                 ByVal vintY As Integer, _
                                 ByVal vintHeight As Integer)
    ' Only Y and Height are applied; X and Width are kept.
    vctrControl.SetBounds(0, vintY, 0, vintHeight, BoundsSpecified.Y Or BoundsSpecified.Height)
  End Sub
  '
  Friend Sub SetBoundsXAndWidth(ByVal vctrControl As Control, _
                                ByVal vintX As Integer, _
                                ByVal vintWidth As Integer)
    ' Only X and Width are applied; Y and Height are kept.
    vctrControl.SetBounds(vintX, 0, vintWidth, 0, BoundsSpecified.X Or BoundsSpecified.Width)
  End Sub

  '----------------------------------------------------------------------------------------------
  'sub:        LstLayout
  '
  'task        Places the two CommandButtons side by side, each half as wide as the list
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub LstLayout(ByVal vctrList As Control, _
                       ByVal vcmdAll As Button, _
                       ByVal vcmdNone As Button)

    Dim intCmdWidthAll As Integer

    ' Integer division halves the list width. With an odd width, e.g. 201, each button gets 100
    ' and one pixel stays unused.
    intCmdWidthAll = (vctrList.Width - 0) \ 2
    vcmdAll.Width = intCmdWidthAll
    ' vcmdNone starts at vcmdAll.Right, so vcmdAll's width must be set first.
    SetBoundsXAndWidth(vcmdNone, (vcmdAll.Right + 0), intCmdWidthAll)

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'sub:        SetCtrBackAndForeColor
  '
  'task:       sets the BackColor and ForeColor properties of a control
  '----------------------------------------------------------------------------------------------
  '
  Friend Sub SetCtrBackAndForeColor(ByVal vctrControl As Control, _
                                    ByVal vcolBackColor As Color, _
                                    ByVal vcolForeColor As Color)

    ' Colors are assigned only when they differ, so an unchanged color is not set again.
    If vctrControl.BackColor <> vcolBackColor Then vctrControl.BackColor = vcolBackColor
    If vctrControl.ForeColor <> vcolForeColor Then vctrControl.ForeColor = vcolForeColor

  End Sub
  '
  '----------------------------------------------------------------------------------------------
  'function:    CtrContains
  '
  'purpose:     returns true, if the bounds of a control contain a given point
  '
  'arguments:   vctrControl = control
  '             vintX, vintY = coordinates of the point in the coordinates of the
  '             control's container
  '----------------------------------------------------------------------------------------------
  '
  Friend Function CtrContains(ByVal vctrControl As Control, _
                              ByVal vintX As Integer, _
                              ByVal vintY As Integer) As Boolean

    If vintX < vctrControl.Left Then
      CtrContains = False
      Exit Function
    ElseIf vintX >= vctrControl.Right Then
      CtrContains = False
      Exit Function
    ElseIf vintY < vctrControl.Top Then
      CtrContains = False
      Exit Function
    ElseIf vintY >= vctrControl.Bottom Then
      CtrContains = False
      Exit Function
    Else
      CtrContains = True
    End If

  End Function
  '
  '----------------------------------------------------------------------------------------------
  'function:    NoMnemonic
  'task:        Return the textstring without mnemonic characters (&)
  '             "&&" becomes "&"
  '----------------------------------------------------------------------------------------------
  '
  Friend Function NoMnemonic(ByVal vstrText As String) As String
    ' The Chr(1) placeholder protects "&&" while single "&" characters are removed, and is then
    ' turned back into "&". Example: "Save && &Exit" becomes "Save & Exit". Any Chr(1) already in
    ' the input also ends up as "&".
    vstrText = SReplace(vstrText, "&&", Chr(1), False)
    vstrText = SReplace(vstrText, "&", "", False)
    vstrText = SReplace(vstrText, Chr(1), "&", False)
    Return vstrText
  End Function
  '
  Friend Function NoMnemonic(ByVal vlbl As Label) As String
    ' With UseMnemonic off, a Label shows "&" literally, so its text is returned unchanged.
    If vlbl.UseMnemonic Then
      Return NoMnemonic(vlbl.Text)
    Else
      Return vlbl.Text
    End If
  End Function
  '
  Friend Function NoMnemonic(ByVal vmmu As ToolStripMenuItem) As String
    Return NoMnemonic(vmmu.Text)
  End Function

#End Region

End Module
