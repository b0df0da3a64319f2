' Wraps a panel of five media text boxes with their icon labels, a vertical and a horizontal
' scroll bar, a number label and a button, and attaches shared handlers to all of them in the
' constructor. Initialize must be called before the handlers do anything, because every handler
' except CmdMed_Click exits until mCurEntry is set. An edit flows from a text box through
' TxtMedRead into mCurEntry, after which frmDBEdit saves the part and refreshes the view. Scroll
' bar changes are forwarded to mCurEntry, while Move and SetColor only adjust the layout and
' colors.
Option Explicit On

Friend Class clsEditPanelMed
  ' simple fields
  Friend mintPart As Integer
  Friend mpnlNN As Panel
  Friend mlblCapt As Label
  ''' <summary>
  ''' Icon label i belongs to text box i; LblIcon_Click turns the clicked label's name into an index
  ''' into mtxtMed with IndexOfName, so the names must carry matching indexes.
  ''' </summary>
  Friend mlblIcon(4) As Label
  Friend mtxtMed(4) As TextBox
  Friend mvsbNN As VScrollBar
  Friend mhsbNN As HScrollBar
  Friend mlblNum As Label
  Friend mcmdMed As Button
  ''' <summary>
  ''' Fixed at 5 to match the five text boxes and icons, and reported through ControlCount.
  ''' </summary>
  Friend mintNControl As Integer = 5
  ' complex fields
  Private mVF As clsVF
  Private mCurEntry As clsCurEntry
  ' dynamic fields
  Private mblnPnlVisible As Boolean
  ''' <summary>
  ''' While True, HsbMed_ValueChanged ignores value changes, so code can move mhsbNN without the
  ''' change being forwarded to mCurEntry.
  ''' </summary>
  Friend mblnChangingHsb As Boolean

  ''' <summary>
  ''' Stores the controls and gives all five icons and all five text boxes the same handlers; each
  ''' handler finds the control that raised the event through sender.
  ''' </summary>
  Friend Sub New(ByVal vintPart As Integer, ByVal vpnlNN As Panel, ByVal vlblTitle As Label,
                 ByVal vlblWarning As Label, ByVal vlblIcon0 As Label, ByVal vlblIcon1 As Label, ByVal vlblIcon2 As Label, ByVal vlblIcon3 As Label, ByVal vlblIcon4 As Label,
                 ByVal vtxtMed0 As TextBox, ByVal vtxtMed1 As TextBox, ByVal vtxtMed2 As TextBox, ByVal vtxtMed3 As TextBox, ByVal vtxtMed4 As TextBox,
                 ByVal vvsbNN As VScrollBar, ByVal vlblNum As Label, ByVal vhsbNN As HScrollBar, ByVal vcmdNN As Button)
    Dim i As Integer

    mintPart = vintPart
    mpnlNN = vpnlNN
    mlblCapt = vlblTitle

    mlblIcon(0) = vlblIcon0 : mlblIcon(1) = vlblIcon1 : mlblIcon(2) = vlblIcon2 : mlblIcon(3) = vlblIcon3 : mlblIcon(4) = vlblIcon4
    For i = 0 To 4
      AddHandler mlblIcon(i).Click, AddressOf LblIcon_Click
    Next

    mtxtMed(0) = vtxtMed0 : mtxtMed(1) = vtxtMed1 : mtxtMed(2) = vtxtMed2 : mtxtMed(3) = vtxtMed3 : mtxtMed(4) = vtxtMed4
    For i = 0 To 4
      AddHandler mtxtMed(i).Enter, AddressOf TxtMed_Enter
      AddHandler mtxtMed(i).KeyDown, AddressOf TxtMed_KeyDown
      AddHandler mtxtMed(i).KeyUp, AddressOf TxtMed_KeyUp
      AddHandler mtxtMed(i).Validating, AddressOf TxtMed_Validating
    Next

    mvsbNN = vvsbNN
    AddHandler mvsbNN.ValueChanged, AddressOf VsbMed_ValueChanged

    mlblNum = vlblNum

    mhsbNN = vhsbNN
    AddHandler mhsbNN.ValueChanged, AddressOf HsbMed_ValueChanged

    mcmdMed = vcmdNN
    AddHandler mcmdMed.Click, AddressOf CmdMed_Click
  End Sub

  ''' <summary>
  ''' Initialized depends only on mCurEntry, so the handlers start working once this call has run.
  ''' </summary>
  Friend Sub Initialize(ByVal vVF As clsVF, ByVal vCurEntry As clsCurEntry)
    mVF = vVF
    mCurEntry = vCurEntry
  End Sub

  Private ReadOnly Property Initialized() As Boolean
    Get
      Return Not mCurEntry Is Nothing
    End Get
  End Property

  ''' <summary>
  ''' The flag is kept apart from the panel's own Visible, and ClearFields checks the flag rather
  ''' than the panel.
  ''' </summary>
  Friend Property PnlVisible() As Boolean
    Get
      Return mblnPnlVisible
    End Get
    Set(ByVal Value As Boolean)
      mblnPnlVisible = Value
      mpnlNN.Visible = Value
    End Set
  End Property

  Friend ReadOnly Property ControlCount() As Integer
    Get
      ControlCount = mintNControl
    End Get
  End Property

  ''' <summary>
  ''' The icon labels only get the back color; the text boxes, scroll bars and button keep their
  ''' colors.
  ''' </summary>
  Friend Sub SetColor(ByVal vcolBack As Color, ByVal vcolFore As Color)
    Dim i As Integer

    SetColor(mpnlNN, vcolBack, vcolFore)
    SetColor(mlblCapt, vcolBack, vcolFore)
    For i = 0 To 4
      mlblIcon(i).BackColor = vcolBack
    Next
    SetColor(mlblNum, vcolBack, vcolFore)
  End Sub

  Private Shared Sub SetColor(ByVal vctrControl As Control, ByVal vcolBackColor As Color, ByVal vcolForeColor As Color)
    vctrControl.BackColor = vcolBackColor
    vctrControl.ForeColor = vcolForeColor
  End Sub

  Friend Sub ClearFields()
    Dim i As Integer

    ' While the panel is flagged hidden, the boxes keep their text.
    If Not mblnPnlVisible Then Exit Sub
    For i = 0 To 4
      mtxtMed(i).Text = ""
    Next
  End Sub

  ''' <summary>
  ''' Only the left, top and width of the panel change; its height stays as it is.
  ''' </summary>
  Friend Sub Move(ByVal vintFL_Px As Integer, ByVal vintFT_Px As Integer, ByVal vintFW_Px As Integer, ByVal vintFH_Px As Integer)
    Dim lngHalfW_Px As Integer, i As Integer

    mpnlNN.SetBounds(vintFL_Px, vintFT_Px, vintFW_Px, mpnlNN.Height)

    mlblCapt.Width = mpnlNN.Width - mlblCapt.Left - Pix(2)
    ' Integer division splits the width into two columns. If Pix(n) returned n, a width of 430
    ' gives (430-30)\2 = 200, so boxes 0 to 3 become 170 wide, boxes 2 and 3 sit at 228, and box 4
    ' spans both columns at 370.
    lngHalfW_Px = (vintFW_Px - Pix(30)) \ 2
    mlblIcon(2).Left = Pix(4) + lngHalfW_Px
    mlblIcon(3).Left = Pix(4) + lngHalfW_Px
    mtxtMed(2).Left = Pix(28) + lngHalfW_Px
    mtxtMed(3).Left = Pix(28) + lngHalfW_Px
    For i = 0 To 3
      mtxtMed(i).Width = lngHalfW_Px - Pix(30)
    Next
    mtxtMed(4).Width = 2 * lngHalfW_Px - Pix(30)
    mhsbNN.Width = vintFW_Px - Pix(156)
    mvsbNN.Left = vintFW_Px - Pix(21)
  End Sub

  Private Sub LblIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    If Not Initialized Then Exit Sub
    Try
      ' Any exception, such as a label name that does not map to a box, is swallowed and nothing
      ' is played.
      Dim txt As TextBox = mtxtMed(IndexOfName(CType(sender, Label).Name))
      frmDBEdit.FocusSetAway()
      SecureSetFocus(txt)
      frmDBEdit.MediaPlay()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub TxtMed_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
    If Not Initialized Then Exit Sub
    Dim tx As TextBox, sp As Integer, po As Integer

    tx = CType(sender, TextBox)
    mCurEntry.EnterMed(tx)

    ' Cursor im Textfeld an das Ende des Dateinamens vor dem Punkt der Dateinamenserweiterung setzen
    If Not String.IsNullOrEmpty(tx.Text) Then
      ' Selects the base file name. For "C:\a\song.mp3" with a backslash separator, sp is 5 and po
      ' is 10, so the selection starts at 0-based 5 and is 10-1-5 = 4 characters long, which
      ' selects "song".
      sp = InStrRev(tx.Text, CStr(DirSep))
      po = InStrRev(tx.Text, ".")

      ' With no dot, or with a dot only in a folder name, the selection runs to the end of the
      ' text; with no separator, sp is 0 and it starts at the beginning.
      If po = 0 Or po < sp Then po = (tx.Text.Length + 1)

      tx.SelectionStart = sp
      tx.SelectionLength = MaxInt(po - 1 - sp, 0)
    End If
  End Sub

  Private Sub TxtMed_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    If Not Initialized Then Exit Sub
    Dim txt As TextBox = CType(sender, TextBox)

    ' Returntaste für Sprung ins nächste Textfeld
    Select Case e.KeyCode
      Case Keys.Return
        If Not e.Shift And Not e.Control And Not e.Alt Then
          ' With no current media element, Return only puts the focus back on the same box.
          If mCurEntry.Focus.CurMedElem Is Nothing Then
            frmDBEdit.FocusSetAway()
            SecureSetFocus(txt)
          ElseIf (mhsbNN.Value > 0 Or txt.Text = "") And mhsbNN.Value < mhsbNN.Maximum - mhsbNN.LargeChange + 1 Then
            frmDBEdit.FocusSetAway()
            SetHsb(mhsbNN, mhsbNN.Value + 1)
            SecureSetFocus(txt)
          End If
          ' A plain Return is always marked handled, even when nothing moved.
          e.Handled = True
        ElseIf e.Shift And Not e.Control And Not e.Alt Then
          ' Shift+Return steps back only while Value is above 1, so it never goes back to 0, and
          ' the key is marked handled only when it moved.
          If mhsbNN.Value > 1 Then
            frmDBEdit.FocusSetAway()
            SetHsb(mhsbNN, mhsbNN.Value - 1)
            SecureSetFocus(txt)
            e.Handled = True
          End If
        Else
          ' Other modifier combinations are left unhandled.
          Exit Sub
        End If
    End Select
  End Sub

  Private Sub TxtMed_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
    If Not Initialized Then Exit Sub
    ' Reads the box on every key release only when the option is on; otherwise reading waits for
    ' Validating.
    If gWinOpt.mblnEditViewRefreshPerm Then TxtMedRead(CType(sender, TextBox), Nothing)
  End Sub

  Private Sub TxtMed_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    If Not Initialized Then Exit Sub
    TxtMedRead(CType(sender, TextBox), e)
  End Sub

  Private Sub TxtMedRead(ByVal txt As TextBox, ByVal e As System.ComponentModel.CancelEventArgs)
    Dim shoIndex As Short

    If Not Initialized Then Exit Sub

    shoIndex = IndexOfName(txt.Name)
    ' Stores the box's text in the entry, rebuilds the media list and then saves the part, in that
    ' order.
    mCurEntry.ReadFocusedTxtMed(txt, shoIndex)
    mCurEntry.CreateMedsList(True)
    SavePartAndRefresh()
  End Sub

  Private Sub HsbMed_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Ignored while the form is still initializing, before Initialize and while mblnChangingHsb is
    ' set.
    If Not frmDBEdit.mblnInitializeDone Or Not Initialized Or mblnChangingHsb Then Exit Sub
    mCurEntry.SetFocusOfHsbMeds()
  End Sub

  Private Sub SavePartAndRefresh()
    frmDBEdit.SaveEntry(mintPart)
    frmDBEdit.RefreshView()
  End Sub

  Private Sub VsbMed_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If Not frmDBEdit.mblnInitializeDone Or Not Initialized Then Exit Sub
    ' The scroll bar value is used directly as the media level.
    mCurEntry.MedLevel = mvsbNN.Value
  End Sub

  ''' <summary>
  ''' Unlike the other handlers, this one runs without the Initialized check.
  ''' </summary>
  Friend Sub CmdMed_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    frmDBEdit.MediaImport(1)
  End Sub
End Class
