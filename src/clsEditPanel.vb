' Runs one panel of the database edit form that holds a vertical stack of rows, each made of a
' caption label, a separator text box and a rich text box, for one of three kinds (Wrd, Phr or
' Add). The constructor takes the first row built in the designer and wires the event handlers
' that match the kind. Move lays out the panel and clones further rows from row 1 until the height
' is filled or the per-kind cap is reached, then hides rows that no longer fit. Initialize must
' supply the current entry before the separator, Add and scroll-bar handlers do anything. The
' handlers pass focus, keys and edited text to that entry and to frmDBEdit, and each edit path
' ends in SavePartAndRefresh, which saves this part and redraws the view.
Imports System.ComponentModel

Friend Class clsEditPanel

  ''' <summary>
  ''' Kind of panel: it picks the handler set, the prefix of created control names and the row cap.
  ''' Wrd and Phr share most handlers, while Add has its own set and no caption click.
  ''' </summary>
  Friend Enum menuType
    Wrd
    Phr
    Add
  End Enum

  ''' <summary>
  ''' Part index: it goes to frmDBEdit for saving and key navigation, selects the per-part settings
  ''' in mVF and is built into the names of created controls.
  ''' </summary>
  Friend mintPart As Integer
  Friend meintType As menuType
  Friend mpnlNN As Panel
  Friend mlblTitle As Label
  Friend mlblWarning As Label
  ''' <summary>
  ''' The row arrays start with upper bound 1 so slot 1 can hold the designer row. Slot 0 stays
  ''' empty, and Move grows the arrays with ReDim Preserve as it adds rows.
  ''' </summary>
  Friend mlblCapt() As Label = New Label(1) {}
  Friend mtxtSep() As TextBox = New TextBox(1) {}
  Friend mrtfText() As RichTextBox = New RichTextBox(1) {}
  Friend mvsbNN As VScrollBar
  Friend mlblNum As Label
  Friend mhsbNN As HScrollBar
  ''' <summary>
  ''' mintNControl is the number of rows currently shown and mintMControl the number created so far.
  ''' Move only ever raises mintMControl, and keeps mintNControl at or below it.
  ''' </summary>
  Private mintNControl As Integer
  Private mintMControl As Integer
  Private mVF As clsVF
  Private mCurEntry As clsCurEntry
  Private mblnPnlVisible As Boolean
  ''' <summary>
  ''' Other code sets this while it moves the horizontal bar itself, so hsbAdd_ValueChanged can
  ''' ignore that change.
  ''' </summary>
  Friend mblnChangingHsb As Boolean
  Private mRTF As clsRTF = New clsRTF()

  ''' <summary>
  ''' Stores the designer row as row 1 and wires its handlers. The vertical bar gets the handler for
  ''' this kind. The number label and horizontal bar are optional; whether the bar is present
  ''' changes BottomGap and the layout branch at the end of Move. The panel starts with one row
  ''' created and shown.
  ''' </summary>
  Friend Sub New(ByVal veintType As menuType, ByVal vintPart As Integer,
                 ByVal vpnlNN As Panel, ByVal vlblTitle As Label,
                 ByVal vlblWarning As Label,
                 ByVal vlblCapt1 As Label, ByVal vtxtSep1 As TextBox, ByVal vrtfText1 As RichTextBox,
                 ByVal vvsbNN As VScrollBar,
                 Optional ByVal vlblNum As Label = Nothing, Optional ByVal vhsbNN As HScrollBar = Nothing)

    meintType = veintType
    mintPart = vintPart
    mpnlNN = vpnlNN
    mlblTitle = vlblTitle
    mlblWarning = vlblWarning
    mlblCapt(1) = vlblCapt1
    ' Handlers are attached through the same helpers that Move uses for cloned rows, so every row
    ' reacts alike.
    AddHandlerLblCapt(mlblCapt(1))
    mtxtSep(1) = vtxtSep1
    AddHandlerTxtSep(mtxtSep(1))
    mrtfText(1) = vrtfText1
    AddHandlerRtfText(mrtfText(1))
    mvsbNN = vvsbNN
    Select Case meintType
      Case menuType.Wrd : AddHandler mvsbNN.ValueChanged, AddressOf vsbWrd_ValueChanged
      Case menuType.Phr : AddHandler mvsbNN.ValueChanged, AddressOf vsbPhr_ValueChanged
      Case menuType.Add : AddHandler mvsbNN.ValueChanged, AddressOf vsbAdd_ValueChanged
      Case Else : UnexpectedCase("")
    End Select
    mlblNum = vlblNum
    mhsbNN = vhsbNN
    ' Only panels given a horizontal bar get hsbAdd_ValueChanged.
    If mhsbNN IsNot Nothing Then
      AddHandler mhsbNN.ValueChanged, AddressOf hsbAdd_ValueChanged
    End If
    mintNControl = 1
    mintMControl = 1

  End Sub

  ''' <summary>
  ''' Only mCurEntry decides Initialized. mVF is read by the Wrd/Phr and Add rich text handlers for
  ''' per-part IME, style and character-set settings.
  ''' </summary>
  Friend Sub Initialize(ByVal vVF As clsVF, ByVal vCurEntry As clsCurEntry)

    mVF = vVF
    mCurEntry = vCurEntry

  End Sub

  Private ReadOnly Property Initialized As Boolean
    Get
      Return mCurEntry IsNot Nothing
    End Get
  End Property

  ''' <summary>
  ''' Keeps the flag in step with the panel's own Visible; ClearFields reads the flag.
  ''' </summary>
  Friend Property PnlVisible As Boolean
    Get
      Return mblnPnlVisible
    End Get
    Set(value As Boolean)
      mblnPnlVisible = value
      mpnlNN.Visible = value
    End Set
  End Property

  Private ReadOnly Property BaseName As String
    Get
      Select Case meintType
        Case menuType.Wrd : Return "Wrd"
        Case menuType.Phr : Return "Phr"
        Case menuType.Add : Return "Add"
        Case Else : UnexpectedCase("") : Return ""
      End Select
    End Get
  End Property

  ''' <summary>
  ''' Cap on the rows Move will create: 8 for Wrd and Phr, 10 for Add. An unknown kind leaves the
  ''' property at 0.
  ''' </summary>
  Private ReadOnly Property MaxControlCount As Integer
    Get
      Select Case meintType
        Case menuType.Wrd : Return 8
        Case menuType.Phr : Return 8
        Case menuType.Add : Return 10
        Case Else : UnexpectedCase("") : Exit Property
      End Select
    End Get
  End Property

  ''' <summary>
  ''' Space kept below the last row. It is larger when the horizontal bar sits under the rows.
  ''' </summary>
  Private ReadOnly Property BottomGap As Integer
    Get
      Return IIfInt(mhsbNN Is Nothing, Pix(4), Pix(25))
    End Get
  End Property

  ''' <summary>
  ''' Row height scaled by the form's factor, rounded by adding 0.5 before CInt. For example, if
  ''' Pix(24) returned 24 and the factor were 1.3, then 31.2 + 0.5 = 31.7 becomes 32.
  ''' </summary>
  Friend Shared ReadOnly Property RTFHeight As Integer
    Get
      Return CInt(Pix(24) * frmDBEdit.msngRTFHeightFac + 0.5)
    End Get
  End Property

  ''' <summary>
  ''' vblnShowSep decides whether separator boxes are shown. When it is False, the rich text boxes
  ''' start at the separator's left edge and take its place. All row texts are cleared, so callers
  ''' must refill the rows afterwards.
  ''' </summary>
  Friend Sub Move(ByVal vintFL_Px As Integer, ByVal vintFT_Px As Integer,
                  ByVal vintFW_Px As Integer, ByVal vintFH_Px As Integer, ByVal vblnShowSep As Boolean)

    Dim blnHeightTooLarge As Boolean
    Dim intRTFHeight As Integer
    Dim intRTFHeightPlusGap As Integer
    Dim intLeftBegin As Integer
    Dim intN As Integer
    Dim i As Integer

    ' Row pitch is the row height plus the form's fixed gap; both the stacking and the fit tests
    ' below use it.
    intRTFHeight = RTFHeight
    intRTFHeightPlusGap = intRTFHeight + frmDBEdit.mintRTF_GAP_px

    mpnlNN.SetBounds(vintFL_Px, vintFT_Px, vintFW_Px, vintFH_Px)
    mlblTitle.Width = mpnlNN.Width - mlblTitle.Left - Pix(2)

    'Reposition the added controls if the RTF height has changed
    If mintMControl > 1 And
        mrtfText(1).Height <> intRTFHeight Then

      ' Row 1's height is compared before the loop further down resizes it, so the rows from 2
      ' onward are restacked only when the height really changed. Each row is placed one pitch
      ' below the one above it.
      For i = 2 To mintMControl
        mrtfText(i).Visible = True
        SetBoundsLocation(mtxtSep(i), mtxtSep(i - 1).Left, mtxtSep(i - 1).Top + intRTFHeightPlusGap)
        SetBoundsLocation(mlblCapt(i), mlblCapt(i - 1).Left, mlblCapt(i - 1).Top + intRTFHeightPlusGap)
        SetBoundsLocation(mrtfText(i), mrtfText(i - 1).Left, mrtfText(i - 1).Top + intRTFHeightPlusGap)
      Next

    End If

    'Position sep. text boxes and rtf text boxes
    If vblnShowSep Then
      ' With separators shown, the rich text starts one pixel to the right of the separator box.
      intLeftBegin = mtxtSep(1).Right + Pix(1)
    Else
      intLeftBegin = mtxtSep(1).Left
    End If

    ' The width leaves Pix(32) on the right for the vertical bar, which is placed Pix(25) from the
    ' right edge.
    For i = 1 To mintMControl
      mrtfText(i).SetBounds(intLeftBegin, mrtfText(i).Top,
                            vintFW_Px - intLeftBegin - Pix(32), intRTFHeight)
      SetTxtHeight(mtxtSep(i), intRTFHeight)
    Next
    ' The vertical bar goes at the right edge of the new width.
    mvsbNN.Left = vintFW_Px - Pix(25)

    'New Controls
    intN = mintMControl
    mintNControl = mintMControl
    Do
      blnHeightTooLarge = False

      'New Controls while there is room
      If mrtfText(intN).Bottom + intRTFHeightPlusGap + BottomGap < vintFH_Px And
         intN < MaxControlCount Then
        ' When rows beyond intN already exist, room for another means the count is settled. The
        ' loop stops instead of creating rows a second time.
        If intN < mintMControl Then Exit Do
        intN += 1
        blnHeightTooLarge = True

        'New Label (Capt) on the left
        Dim lblNew As Label = NewLbl("lbl" & BaseName & "_" & DataStr(mintPart) & "_" & DataStr(intN),
                mlblCapt(1), mpnlNN, mlblCapt(intN - 1), 0, intRTFHeightPlusGap, True)
        AddHandlerLblCapt(lblNew)
        ' The array grows to exactly intN so the new slot is valid; the arrays never shrink.
        If intN > UBound(mlblCapt) Then ReDim Preserve mlblCapt(intN)
        mlblCapt(intN) = lblNew

        'New TextBox for the separator
        Dim txtNew As TextBox = NewTxt("txt" & BaseName & "Sep_" & DataStr(mintPart) & "_" & DataStr(intN),
                mtxtSep(1), mpnlNN, mtxtSep(intN - 1), 0, intRTFHeightPlusGap, True)
        AddHandlerTxtSep(txtNew)

        ' New separators get the row height before they are stored, matching the resize done for
        ' existing rows above.
        SetTxtHeight(txtNew, intRTFHeight)
        If intN > UBound(mtxtSep) Then ReDim Preserve mtxtSep(intN)
        mtxtSep(intN) = txtNew

        'New Rich text field for the ENTRY
        Dim rtbNew As RichTextBox = NewRtf("rtf" & BaseName & "_" & DataStr(mintPart) & "_" &
                DataStr(intN), mrtfText(1), mpnlNN, mrtfText(intN - 1), 0, intRTFHeightPlusGap,
                True)
        AddHandlerRtfText(rtbNew)
        If intN > UBound(mrtfText) Then ReDim Preserve mrtfText(intN)
        mrtfText(intN) = rtbNew

        ' A freshly created row is also shown, so both counters advance together.
        mintMControl = intN : mintNControl = intN
      End If

      'Decrement Control
      If mrtfText(intN).Bottom + BottomGap > vintFH_Px And intN > 1 Then
        intN -= 1 : blnHeightTooLarge = True
        mintNControl = intN
      End If

    Loop Until Not blnHeightTooLarge

    'Clear texts and set visible
    For i = 1 To mintMControl
      ' Created rows that are now hidden are also cleared, so stale text cannot reappear when they
      ' are shown again.
      mtxtSep(i).Text = ""
      mtxtSep(i).Visible = i <= mintNControl And vblnShowSep
      mlblCapt(i).Text = ""
      mlblCapt(i).Visible = i <= mintNControl
      mrtfText(i).Visible = i <= mintNControl
      clsMonoProblem.RTF_Rtf_set(mrtfText(i), "")
    Next

    ' Without a horizontal bar, the vertical bar spans from the top of row 1 to the bottom of the
    ' last shown row, and the panel ends Pix(10) below that. With a bar, the bar goes under the
    ' last row, the number label lines up with it and the vertical bar reaches down to the bar's
    ' bottom.
    If mhsbNN Is Nothing Then
      mvsbNN.Height = mrtfText(mintNControl).Top - mrtfText(1).Top + mrtfText(1).Height
      mpnlNN.Height = mrtfText(mintNControl).Bottom + Pix(10)
    Else
      mhsbNN.Top = mrtfText(mintNControl).Bottom + Pix(6)
      mhsbNN.Width = mrtfText(1).Width
      mlblNum.Top = mhsbNN.Top
      mvsbNN.Height = mhsbNN.Bottom - mvsbNN.Top
      mpnlNN.Height = mrtfText(mintNControl).Bottom + Pix(33)
    End If

  End Sub

  ''' <summary>
  ''' Add captions get no click handler, so only Wrd and Phr captions can cycle the line type.
  ''' </summary>
  Private Sub AddHandlerLblCapt(ByVal lblNew As Label)

    Select Case meintType
      Case menuType.Wrd,
           menuType.Phr : AddHandler lblNew.Click, AddressOf LblCapt_Click
      Case menuType.Add
      Case Else : UnexpectedCase("")
    End Select

  End Sub

  ''' <summary>
  ''' Wrd and Phr differ only in the Click and Enter handlers, which tell the current entry which
  ''' kind of separator was entered.
  ''' </summary>
  Private Sub AddHandlerTxtSep(ByVal txtNew As TextBox)

    Select Case meintType
      Case menuType.Wrd
        AddHandler txtNew.Click, AddressOf TxtWrdSep_Click
        AddHandler txtNew.Enter, AddressOf TxtWrdSep_Enter
        AddHandler txtNew.KeyDown, AddressOf TxtWrdOrPhrSep_KeyDown
        AddHandler txtNew.KeyPress, AddressOf TxtWrdOrPhrSep_KeyPress
        AddHandler txtNew.KeyUp, AddressOf TxtWrdOrPhrSep_KeyUp
        AddHandler txtNew.MouseUp, AddressOf TxtWrdOrPhrSep_MouseUp
        AddHandler txtNew.Validating, AddressOf TxtWrdOrPhrSep_Validating
      Case menuType.Phr
        AddHandler txtNew.Click, AddressOf TxtPhrSep_Click
        AddHandler txtNew.Enter, AddressOf TxtPhrSep_Enter
        AddHandler txtNew.KeyDown, AddressOf TxtWrdOrPhrSep_KeyDown
        AddHandler txtNew.KeyPress, AddressOf TxtWrdOrPhrSep_KeyPress
        AddHandler txtNew.KeyUp, AddressOf TxtWrdOrPhrSep_KeyUp
        AddHandler txtNew.MouseUp, AddressOf TxtWrdOrPhrSep_MouseUp
        AddHandler txtNew.Validating, AddressOf TxtWrdOrPhrSep_Validating
      Case menuType.Add
        AddHandler txtNew.Click, AddressOf TxtAddSep_Click
        AddHandler txtNew.Enter, AddressOf TxtAddSep_Enter
        AddHandler txtNew.KeyDown, AddressOf TxtAddSep_KeyDown
        AddHandler txtNew.KeyPress, AddressOf TxtAddSep_KeyPress
        AddHandler txtNew.KeyUp, AddressOf TxtAddSep_KeyUp
        AddHandler txtNew.MouseUp, AddressOf TxtAddSep_MouseUp
        AddHandler txtNew.Validating, AddressOf TxtAddSep_Validating
      Case Else : UnexpectedCase("")
    End Select

  End Sub

  ''' <summary>
  ''' Wrd and Phr share all rich text handlers except Click and Enter; Add uses its own full set.
  ''' </summary>
  Private Sub AddHandlerRtfText(ByVal rtfNew As RichTextBox)

    Select Case meintType
      Case menuType.Wrd
        AddHandler rtfNew.Click, AddressOf RtfWrd_Click
        AddHandler rtfNew.DragDrop, AddressOf RtfWrdOrPhr_DragDrop
        AddHandler rtfNew.DragOver, AddressOf RtfWrdOrPhr_DragOver
        AddHandler rtfNew.Enter, AddressOf RtfWrd_Enter
        AddHandler rtfNew.KeyDown, AddressOf RtfWrdOrPhr_KeyDown
        AddHandler rtfNew.KeyPress, AddressOf RtfWrdOrPhr_KeyPress
        AddHandler rtfNew.KeyUp, AddressOf RtfWrdOrPhr_KeyUp
        AddHandler rtfNew.MouseUp, AddressOf RtfWrdOrPhr_MouseUp
        AddHandler rtfNew.Validating, AddressOf RtfWrdOrPhr_Validating
      Case menuType.Phr
        AddHandler rtfNew.Click, AddressOf RtfPhr_Click
        AddHandler rtfNew.DragDrop, AddressOf RtfWrdOrPhr_DragDrop
        AddHandler rtfNew.DragOver, AddressOf RtfWrdOrPhr_DragOver
        AddHandler rtfNew.Enter, AddressOf RtfPhr_Enter
        AddHandler rtfNew.KeyDown, AddressOf RtfWrdOrPhr_KeyDown
        AddHandler rtfNew.KeyPress, AddressOf RtfWrdOrPhr_KeyPress
        AddHandler rtfNew.KeyUp, AddressOf RtfWrdOrPhr_KeyUp
        AddHandler rtfNew.MouseUp, AddressOf RtfWrdOrPhr_MouseUp
        AddHandler rtfNew.Validating, AddressOf RtfWrdOrPhr_Validating
      Case menuType.Add
        AddHandler rtfNew.Click, AddressOf RtfAdd_Click
        AddHandler rtfNew.DragDrop, AddressOf RtfAdd_DragDrop
        AddHandler rtfNew.DragOver, AddressOf RtfAdd_DragOver
        AddHandler rtfNew.Enter, AddressOf RtfAdd_Enter
        AddHandler rtfNew.KeyDown, AddressOf RtfAdd_KeyDown
        AddHandler rtfNew.KeyPress, AddressOf RtfAdd_KeyPress
        AddHandler rtfNew.KeyUp, AddressOf RtfAdd_KeyUp
        AddHandler rtfNew.MouseUp, AddressOf RtfAdd_MouseUp
        AddHandler rtfNew.Validating, AddressOf RtfAdd_Validating
      Case Else : UnexpectedCase("")
    End Select

  End Sub

  ''' <summary>
  ''' Default property, so panel(n) gives the height needed for n rows: row 1's top plus n pitches
  ''' plus BottomGap. With top 20, height 30, gap 10 and BottomGap 4, panel(3) = 20 + 3*40 + 4 =
  ''' 144.
  ''' </summary>
  Friend Default ReadOnly Property RequiredHeight(ByVal vintNControl As Integer) As Integer
    Get
      Return mrtfText(1).Top + vintNControl * (RTFHeight + frmDBEdit.mintRTF_GAP_px) + BottomGap
    End Get
  End Property

  ''' <summary>
  ''' A single-line text box does not keep a set height. It is switched to multiline while the
  ''' height is set, and the minimum size holds that height once Multiline is turned off again.
  ''' Boxes that are already multiline just take the height.
  ''' </summary>
  Private Sub SetTxtHeight(ByVal txt As TextBox, ByVal vintHeight As Integer)

    If txt.Height = vintHeight Then Exit Sub
    If txt.Multiline Then txt.Height = vintHeight : Exit Sub

    txt.Multiline = True
    txt.Height = vintHeight
    txt.MinimumSize = New Size(0, vintHeight)
    txt.Multiline = False

  End Sub

  ''' <summary>
  ''' Does nothing while the panel is hidden, and only clears the rows currently shown; caption
  ''' labels keep their text.
  ''' </summary>
  Friend Sub ClearFields()

    If Not mblnPnlVisible Then Exit Sub

    For i = 1 To mintNControl
      mtxtSep(i).Text = ""
      clsMonoProblem.RTF_Rtf_set(mrtfText(i), "")
    Next

  End Sub

  Friend Sub SetTxtSepFont(ByVal vfntNew As Font)

    ' Every created row is updated, hidden ones included, so rows that Move shows later already
    ' have the font.
    For i = 1 To mintMControl
      mtxtSep(i).Font = vfntNew
    Next

  End Sub

  Friend ReadOnly Property ControlCount As Integer
    Get
      Return mintNControl
    End Get
  End Property

  ''' <summary>
  ''' Only row 1's caption is coloured here. The warning label always uses the TextWrong colour from
  ''' gColors instead of vcolFore.
  ''' </summary>
  Friend Sub SetColor(ByVal vcolBack As Color, ByVal vcolFore As Color)

    SetColor(mpnlNN, vcolBack, vcolFore)
    SetColor(mlblTitle, vcolBack, vcolFore)
    SetColor(mlblWarning, vcolBack, gColors(clsColors.menuType.TextWrong))
    SetColor(mlblCapt(1), vcolBack, vcolFore)
    If mlblNum IsNot Nothing Then SetColor(mlblNum, vcolBack, vcolFore)

  End Sub

  Private Shared Sub SetColor(ByVal vctrControl As Control, ByVal vcolBackColor As Color, ByVal vcolForeColor As Color)

    vctrControl.BackColor = vcolBackColor
    vctrControl.ForeColor = vcolForeColor

  End Sub

  ''' <summary>
  ''' Tab order runs separator then rich text for each shown row, and the caller's counter comes
  ''' back advanced. Starting at 10 with 3 rows, separators get 10, 12, 14, rich text boxes get 11,
  ''' 13, 15, and the counter returns as 16.
  ''' </summary>
  Friend Sub SetTabIndex(ByRef rintTabIndex As Integer)

    For intControl = 1 To mintNControl
      mtxtSep(intControl).TabIndex = rintTabIndex : rintTabIndex += 1
      mrtfText(intControl).TabIndex = rintTabIndex : rintTabIndex += 1
    Next

  End Sub

  ''' <summary>
  ''' Each click cycles the line type Normal, Form, Comment and back to Normal; GeneralComment also
  ''' goes to Normal and other types stay unchanged. Focus is first moved away through
  ''' frmDBEdit.FocusSetAway. Line numbers and the warning are then refreshed, focus returns to the
  ''' same line (keeping whether it was on the separator), and the part is saved.
  ''' </summary>
  Friend Sub LblCapt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    If Not Initialized Then Exit Sub

    Dim intN As Short
    Dim lblSender As Label = sender
    Dim vlinCur As clsVLin

    ' The row index comes from the label's name. Add captions never get here because they have no
    ' click handler.
    intN = IndexOfName(lblSender.Name)
    Select Case meintType
      Case menuType.Wrd : vlinCur = mCurEntry.VLinOfWrdControl(intN)
      Case menuType.Phr : vlinCur = mCurEntry.VLinOfPhrControl(intN)
      Case Else : UnexpectedCase("") : vlinCur = Nothing
    End Select
    ' Rows that show no line of the entry are ignored.
    If vlinCur Is Nothing Then Exit Sub

    frmDBEdit.FocusSetAway()
    Select Case vlinCur.meintType
      Case clsVLin.menuType.Normal : vlinCur.meintType = clsVLin.menuType.Form
      Case clsVLin.menuType.Form : vlinCur.meintType = clsVLin.menuType.Comment
      Case clsVLin.menuType.Comment,
           clsVLin.menuType.GeneralComment : vlinCur.meintType = clsVLin.menuType.Normal
    End Select
    vlinCur.ParentEntry.RefreshLinNum() : frmDBEdit.ShowVokWarning()
    ' With no previous focus, focus goes to the line's main text rather than its separator.
    If mCurEntry.Focus Is Nothing Then
      mCurEntry.SetFocus(vlinCur, False, True)
    Else
      mCurEntry.SetFocus(vlinCur, mCurEntry.Focus.IsOnSep, True)
    End If
    SavePartAndRefresh()

  End Sub

  Private Sub TxtWrdSep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    If Not Initialized Then Exit Sub
    ' A click runs the enter logic too, so clicking in a box that already has focus still updates
    ' the current entry.
    TxtWrdSep_Enter(sender, e)

  End Sub

  Private Sub TxtWrdSep_Enter(ByVal sender As Object, ByVal e As EventArgs)

    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender
    mCurEntry.EnterWrdSep(txtSender)
    TxtEnter(txtSender, Nothing)

  End Sub

  Private Sub TxtPhrSep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    If Not Initialized Then Exit Sub
    TxtPhrSep_Enter(sender, e)

  End Sub

  Private Sub TxtPhrSep_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
    'Exit when discrepanz of text and 'curlin'
    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender
    mCurEntry.EnterPhrSep(txtSender)
    TxtEnter(txtSender, Nothing)

  End Sub

  Private Sub TxtWrdOrPhrSep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender
    ' Navigation keys go to the form first; if it handles them, nothing else runs.
    Select Case e.KeyCode
      Case Keys.Enter, Keys.Down, Keys.Up, Keys.Tab
        frmDBEdit.VokMainOrSepKeyDown(mintPart, e, True)
        If e.Handled Then Exit Sub
    End Select

    Dim intDummy As Integer
    ' Function keys may map to a special character. KeyDown asks with (True, False) and KeyUp with
    ' (False, True), and Chr(0) means no character.
    Dim chCh As Char = frmDBEdit.SpecialCharOfFuncKey(e, True, False, intDummy)
    If chCh <> Chr(0) Then
      frmDBEdit.InsertSpecialChar(chCh) : e.Handled = True
    End If

  End Sub

  Private Sub TxtWrdOrPhrSep_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender
    'Delimiting char is already check in TxtEnter
    clsTXTSep.TxtSepKeyPress(txtSender, e, mCurEntry.Focus.CurLin Is Nothing, True)

  End Sub

  Private Sub TxtWrdOrPhrSep_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender
    Dim intDummy As Integer
    Dim chCh As Char = frmDBEdit.SpecialCharOfFuncKey(e, False, True, intDummy)
    If chCh <> Chr(0) Then
      frmDBEdit.InsertSpecialChar(chCh) : e.Handled = True
    Else
      ' Ordinary keys may write the separator back straight away, depending on the refresh option.
      TxtVokKeyUp(txtSender)
    End If

  End Sub

  Friend Sub TxtVokKeyUp(ByVal txt As TextBox)

    ' Only with the live-refresh option is each keystroke written to the line; otherwise the text
    ' is read when the box validates.
    If gWinOpt.mblnEditViewRefreshPerm Then TxtWrdOrPhrSepRead(txt, Nothing)

  End Sub

  ''' <summary>
  ''' Converts the box text with ToVocFormat(True), stores it as the current line's separator,
  ''' disposes the helper and then saves and refreshes. Without a current line nothing is stored.
  ''' </summary>
  Private Sub TxtWrdOrPhrSepRead(ByVal txt As TextBox, ByVal e As CancelEventArgs)

    If Not Initialized Then Exit Sub

    Dim vlinCur As clsVLin = mCurEntry.Focus.CurLin
    If vlinCur Is Nothing Then Exit Sub
    Dim txtsepCur As New clsTXTSep(txt)

    vlinCur.SetNewSepText(txtsepCur.ToVocFormat(True))
    txtsepCur.Dispose()

    SavePartAndRefresh()

  End Sub

  Private Sub TxtWrdOrPhrSep_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    If Not Initialized Then Exit Sub
    Dim txtSender As TextBox = sender

  End Sub

  Private Sub TxtWrdOrPhrSep_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender
    TxtWrdOrPhrSepRead(txtSender, e)

  End Sub

  Private Sub TxtAddSep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    If Not Initialized Then Exit Sub
    TxtAddSep_Enter(sender, e)

  End Sub

  Private Sub TxtAddSep_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
    'Exit when discrepanz of text and 'curlin'
    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender
    mCurEntry.EnterAddSep(txtSender)
    TxtEnter(txtSender, Nothing)

  End Sub

  Private Sub TxtAddSep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    'Exit when discrepanz of text and 'curlin'
    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender
    Select Case e.KeyCode
      Case Keys.Enter, Keys.Down, Keys.Up, Keys.Tab
        ' Same navigation handling as the Wrd/Phr separators, but routed to the form's Add
        ' navigation.
        frmDBEdit.AddMainOrSepKeyDown(mintPart, e, True)
        If e.Handled Then Exit Sub
    End Select

    Dim intDummy As Integer
    Dim chCh As Char = frmDBEdit.SpecialCharOfFuncKey(e, True, False, intDummy)
    If chCh <> Chr(0) Then frmDBEdit.InsertSpecialChar(chCh) : e.Handled = True

  End Sub

  Private Sub TxtAddSep_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender
    'Delimiting char is already check in TxtEnter
    clsTXTSep.TxtSepKeyPress(txtSender, e, mCurEntry.Focus.CurLin Is Nothing, True)

  End Sub

  Private Sub TxtAddSep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    'Exit when discrepanz of text and 'curlin'
    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender
    Dim intDummy As Integer
    Dim chCh As Char = frmDBEdit.SpecialCharOfFuncKey(e, False, True, intDummy)
    If chCh <> Chr(0) Then
      frmDBEdit.InsertSpecialChar(chCh) : e.Handled = True
      Exit Sub
    Else
      TxtAddKeyUp(txtSender)
    End If

  End Sub

  ''' <summary>
  ''' Add counterpart of TxtVokKeyUp, gated by the same live-refresh option.
  ''' </summary>
  Friend Sub TxtAddKeyUp(ByVal txt As TextBox)

    If gWinOpt.mblnEditViewRefreshPerm Then TxtAddSepRead(txt, Nothing)

  End Sub

  Private Sub TxtAddSep_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    'Exit when discrepanz of text and 'curlin'
    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender

  End Sub

  ''' <summary>
  ''' Like the Wrd/Phr read, but it targets the focused Add element and converts with
  ''' ToVocFormat(False).
  ''' </summary>
  Private Sub TxtAddSepRead(ByVal txt As TextBox, ByVal e As CancelEventArgs)

    If Not Initialized Then Exit Sub

    Dim vlinCur As clsVAddElem = mCurEntry.Focus.CurAddElem
    If vlinCur Is Nothing Then Exit Sub
    Dim txtSepCur As New clsTXTSep(txt)

    vlinCur.SetNewSepText(txtSepCur.ToVocFormat(False))
    txtSepCur.Dispose()

    SavePartAndRefresh()

  End Sub

  Private Sub TxtAddSep_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
    'Exit when discrepanz of text and 'curlin'
    If Not Initialized Then Exit Sub

    Dim txtSender As TextBox = sender
    TxtAddSepRead(txtSender, Nothing)

  End Sub

  Friend Sub RtfWrd_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    ' A click repeats the enter logic so the current entry and style combo follow the box the user
    ' clicked.
    RtfWrd_Enter(sender, e)

  End Sub

  Friend Sub RtfWrd_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    Dim rtbSender As RichTextBox = sender
    ' The style combo is updated only when entering the box produced a current line.
    mCurEntry.EnterWrd(rtbSender)
    If mCurEntry.Focus.CurLin IsNot Nothing Then ShowStyle(rtbSender)

  End Sub

  Friend Sub RtfPhr_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    RtfPhr_Enter(sender, e)

  End Sub

  Friend Sub RtfPhr_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    Dim rtbSender As RichTextBox = sender
    ' Phr version of the enter logic: the entry records a phrase box instead of a word box.
    mCurEntry.EnterPhr(rtbSender)
    If mCurEntry.Focus.CurLin IsNot Nothing Then ShowStyle(rtbSender)

  End Sub

  Friend Sub RtfWrdOrPhr_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)

  End Sub

  Friend Sub RtfWrdOrPhr_DragOver(ByVal sender As Object, ByVal e As DragEventArgs)

    ' In the drag key state, bit 8 is the Ctrl key. Ctrl picks Copy when the source allows it;
    ' otherwise Move is used if allowed, or None.
    If (e.KeyState And 8) = 8 And (e.AllowedEffect And DragDropEffects.Copy) = DragDropEffects.Copy Then
      e.Effect = DragDropEffects.Copy
    ElseIf (e.AllowedEffect And DragDropEffects.Move) = DragDropEffects.Move Then
      e.Effect = DragDropEffects.Move
    Else
      e.Effect = DragDropEffects.None
    End If

  End Sub

  Friend Sub RtfWrdOrPhr_KeyDown(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs)

    Dim rtfSender As RichTextBox = sender
    Select Case e.KeyCode
      Case Keys.Enter, Keys.Down, Keys.Up, Keys.Tab
        ' With IME support, key presses do not read the text, so it is read here before navigation
        ' leaves the row.
        If mVF.IMESupport(mintPart) Then RtfVokKeyPressOrUp(rtfSender)
        frmDBEdit.VokMainOrSepKeyDown(mintPart, e, False)
        If e.Handled Then Exit Sub
    End Select

    ' Pasting an image with Ctrl+V or Shift+Insert is handed to the form's paste command instead
    ' of the rich text box.
    If (e.KeyCode = Keys.V And e.Control) Or
       (e.KeyCode = Keys.Insert And e.Shift) Then
      If Clipboard.ContainsImage Then
        frmDBEdit.mmuEditPaste_Click(Nothing, Nothing) : e.Handled = True
        Exit Sub
      End If
    End If

    Dim intDummy As Integer
    Dim chCh As Char = frmDBEdit.SpecialCharOfFuncKey(e, True, False, intDummy)
    If chCh <> Chr(0) Then
      frmDBEdit.InsertSpecialChar(chCh) : e.Handled = True
    End If

  End Sub

  Friend Sub RtfWrdOrPhr_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

    Dim rtb As RichTextBox = sender

    ' Enter and Tab characters are swallowed so they never reach the text.
    Select Case e.KeyChar
      'Special handling of <TAB> while in Style versions of RTF in EditDB
      Case Chr(Keys.Enter), Chr(Keys.Tab) : e.Handled = True : Exit Sub
    End Select

    'Set style receivers, notes, ... change current lin or set to goal language text
    mRTF.RTFKeyPress(rtb, e, mCurEntry.Focus.CurLin Is Nothing, frmDBEdit.cboStyle.SelectedIndex,
                     frmDBEdit.msngDisplaySizeFac, 0, True, mVF.Stys, mCurEntry.FocusDefStyInd,
                     mVF.MainCS(mintPart), gColors)

    'Check if curlin or isnew and change text
    If Not mVF.IMESupport(mintPart) Then RtfVokKeyPressOrUp(rtb)

  End Sub

  Friend Sub RtfWrdOrPhr_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    Dim rtb As RichTextBox = sender
    Dim intDummy As Integer
    Dim chKey As Char

    Try
      Select Case e.KeyCode
        ' Navigation keys were already dealt with in KeyDown.
        Case Keys.Enter, Keys.Up, Keys.Down, Keys.Tab
          'Enter to new cell but keep NewNote here
          e.Handled = True : Exit Sub
      End Select

      If (e.KeyCode = Keys.V And e.Control) Or
         (e.KeyCode = Keys.Insert And e.Shift) Then
        ' Image pastes were passed on in KeyDown, so key-up does nothing more for them.
        If Clipboard.ContainsImage Then e.Handled = True : Exit Sub
      End If

      ' Text typed into a row that has no line is removed with an error sound.
      If mCurEntry.Focus.CurLin Is Nothing Then
        If Not String.IsNullOrEmpty(rtb.Text) Then
          clsAudio.PlayErrorSound() : clsMonoProblem.RTF_Rtf_set(rtb, "")
        End If
        Exit Sub
      End If

      chKey = frmDBEdit.SpecialCharOfFuncKey(e, False, True, intDummy)
      If chKey <> Chr(0) Then
        frmDBEdit.InsertSpecialChar(chKey) : e.Handled = True : Exit Sub
      End If

      If Not mVF.IMESupport(mintPart) Or e.KeyCode = Keys.Snapshot Then RtfVokKeyPressOrUp(rtb)

    Catch ex As Exception
      'Neglect error in the unforeseen case that SelectionColor is 
      'not the color of a valid vocabulary or sen style
    End Try

  End Sub

  ''' <summary>
  ''' Order matters: the style combo is updated, the typing format loses meta colour when nothing is
  ''' selected, the text is read if live refresh or IME needs it, and then the line check may add a
  ''' line. The last step enters the box as both word and phrase so focus matches it afterwards.
  ''' Errors from an unexpected selection colour are ignored.
  ''' </summary>
  Friend Sub RtfVokKeyPressOrUp(ByVal rtf As RichTextBox)

    Try
      ShowStyle(rtf)
      If rtf.SelectionLength = 0 Then NoMetaColor(rtf)

      'Read rtf is required if InsertCurVokLinCheck is called
      If gWinOpt.mblnEditViewRefreshPerm Or mVF.IMESupport(mintPart) Then RtfVokRead(rtf, Nothing)

      'Is in control of every class that inherits from clsEntry
      mCurEntry.InsertVokLineCheck(rtf)

      mCurEntry.EnterWrd(rtf) : mCurEntry.EnterPhr(rtf)
    Catch ex As Exception
      'Neglect error in the unforeseen case that SelectionColor is
      'not the color of a valid vocabulary or sen style
    End Try

  End Sub

  Friend Sub RtfWrdOrPhr_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    Dim rtf As RichTextBox = sender
    ShowStyle(rtf)

  End Sub

  Private Sub RtfVokRead(ByVal rtf As RichTextBox, ByVal e As CancelEventArgs)

    ' Saves and refreshes only when reading the focused box returns True.
    If mCurEntry.ReadFocusedRtf() Then SavePartAndRefresh()

  End Sub

  Friend Sub RtfWrdOrPhr_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)

    Dim rtf As RichTextBox = sender
    RtfVokRead(rtf, e)
    ' In IME mode the line check that key presses skip is done when the box is left.
    If mVF.IMESupport(mintPart) Then mCurEntry.InsertVokLineCheck(rtf)

  End Sub

  Private Sub RtfAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub
    ' Click reuses the enter logic, as for Wrd and Phr.
    RtfAdd_Enter(sender, e)

  End Sub

  Private Sub RtfAdd_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

  End Sub

  Private Sub RtfAdd_DragOver(ByVal sender As Object, ByVal e As DragEventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    ' Same Ctrl-for-Copy, else Move, else None choice as RtfWrdOrPhr_DragOver.
    If (e.KeyState And 8) = 8 And (e.AllowedEffect And DragDropEffects.Copy) = DragDropEffects.Copy Then
      e.Effect = DragDropEffects.Copy
    ElseIf (e.AllowedEffect And DragDropEffects.Move) = DragDropEffects.Move Then
      e.Effect = DragDropEffects.Move
    Else
      e.Effect = DragDropEffects.None
    End If

  End Sub

  Private Sub RtfAdd_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    Dim rtbSender As RichTextBox = sender
    mCurEntry.EnterAdd(rtbSender)
    ' The style combo is updated only when a focused Add element exists.
    If mCurEntry.Focus.CurAddElem IsNot Nothing Then ShowStyle(rtbSender)

  End Sub

  Private Sub RtfAdd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    Dim rtfSender As RichTextBox = sender
    Select Case e.KeyCode
      ' Unlike the Wrd/Phr rich text boxes and the Add separators, Tab is not among the keys
      ' passed to the form's Add navigation here.
      Case Keys.Enter, Keys.Down, Keys.Up
        If mVF.IMESupport(mintPart) Then RtfAddKeyPressOrUp(rtfSender)
        frmDBEdit.AddMainOrSepKeyDown(mintPart, e, False)
        If e.Handled Then Exit Sub
    End Select

    Dim intDummy As Integer
    Dim chCh As Char = frmDBEdit.SpecialCharOfFuncKey(e, True, False, intDummy)
    If chCh <> Chr(0) Then
      frmDBEdit.InsertSpecialChar(chCh) : e.Handled = True
    End If

  End Sub

  Private Sub RtfAdd_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    Dim rtb As RichTextBox = sender

    Select Case e.KeyChar
      Case Chr(Keys.Enter), Chr(Keys.Tab) : e.Handled = True : Exit Sub
    End Select

    ' Same styled key-press handling as Wrd/Phr, but the no-line test uses the focused Add
    ' element.
    mRTF.RTFKeyPress(rtb, e, mCurEntry.Focus.CurAddElem Is Nothing, frmDBEdit.cboStyle.SelectedIndex, frmDBEdit.msngDisplaySizeFac, 0, True, mVF.Stys, mCurEntry.FocusDefStyInd, mVF.MainCS(mintPart), gColors)

    'Check if curlin or isnew and change text
    If Not mVF.IMESupport(mintPart) Then RtfAddKeyPressOrUp(rtb)

  End Sub

  Private Sub RtfAdd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    Dim rtb As RichTextBox = sender
    Dim intDummy As Integer
    Dim chKey As Char

    Try
      Select Case e.KeyCode
        Case Keys.Enter, Keys.Up, Keys.Down, Keys.Tab
          e.Handled = True : Exit Sub
      End Select

      ' Typing where no Add element is focused clears the box with an error sound.
      If mCurEntry.Focus.CurAddElem Is Nothing Then
        If Not String.IsNullOrEmpty(rtb.Text) Then
          clsAudio.PlayErrorSound() : clsMonoProblem.RTF_Rtf_set(rtb, "")
        End If
        Exit Sub
      End If

      chKey = frmDBEdit.SpecialCharOfFuncKey(e, False, True, intDummy)
      If chKey <> Chr(0) Then
        frmDBEdit.InsertSpecialChar(chKey) : e.Handled = True : Exit Sub
      End If

      ' Without IME every key-up reads and checks; with IME only Snapshot does, the rest waiting
      ' for navigation or validation.
      If Not mVF.IMESupport(mintPart) Or e.KeyCode = Keys.Snapshot Then RtfAddKeyPressOrUp(rtb)

    Catch ex As Exception
      'Neglect error in the unforeseen case that SelectionColor is 
      'not the color of a valid vocabulary or sen style
    End Try

  End Sub

  ''' <summary>
  ''' Add counterpart of RtfVokKeyPressOrUp, with the same order: style, meta colour, optional read,
  ''' line check, re-enter.
  ''' </summary>
  Friend Sub RtfAddKeyPressOrUp(ByVal rtf As RichTextBox)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    Try
      ShowStyle(rtf)
      If rtf.SelectionLength = 0 Then NoMetaColor(rtf)

      'Read rtf is required if InsertCurVokLinCheck is called
      If gWinOpt.mblnEditViewRefreshPerm Or mVF.IMESupport(mintPart) Then RtfAddRead(rtf, Nothing)

      'Is in control of every class that inherits from clsEntry
      mCurEntry.InsertAddLineCheck(rtf)

      mCurEntry.EnterAdd(rtf)
    Catch ex As Exception
      'Neglect error in the unforeseen case that SelectionColor is
      'not the color of a valid vocabulary or sen style
    End Try

  End Sub

  Private Sub RtfAdd_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    Dim rtf As RichTextBox = sender
    ShowStyle(rtf)

  End Sub

  Private Sub RtfAddRead(ByVal rtf As RichTextBox, ByVal e As CancelEventArgs)

    If Not Initialized Then Exit Sub
    ' Saves and refreshes only when reading the focused box returns True.
    If mCurEntry.ReadFocusedRtf() Then SavePartAndRefresh()

  End Sub

  Private Sub RtfAdd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Then Exit Sub

    Dim rtf As RichTextBox = sender
    RtfAddRead(rtf, e)

    ' In IME mode the line check is likewise done when the field is left. The text just read sat
    ' in the last (blank) line, which is not saved, so it is read again once a line follows it.
    If mVF.IMESupport(mintPart) AndAlso mCurEntry.InsertAddLineCheck(rtf) Then RtfAddRead(rtf, e)

  End Sub

  'Horizontal and Vertical Scroll bar changed
  Private Sub vsbWrd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Or Not frmDBEdit.mblnInitializeDone Then Exit Sub
    ' The bar's value becomes the entry's offset for its word rows. Changes are ignored until both
    ' Initialize and the form's own start-up have run.
    mCurEntry.WrdOffset = mvsbNN.Value

  End Sub

  Private Sub vsbPhr_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Or Not frmDBEdit.mblnInitializeDone Then Exit Sub
    ' Same as vsbWrd_ValueChanged, but for the phrase offset.
    mCurEntry.PhrOffset = mvsbNN.Value

  End Sub

  Private Sub vsbAdd_ValueChanged(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs)
    'Exit when discrepanz of text and 'primary' or 'curent entry'
    If Not Initialized Or Not frmDBEdit.mblnInitializeDone Then Exit Sub
    ' Same rule for the Add offset.
    mCurEntry.AddOffset = mvsbNN.Value

  End Sub

  Private Sub NoMetaColor(ByVal rtf As RichTextBox)

    ' An empty selection colour, as with mixed colours, gives no style to restore.
    If rtf.SelectionColor.IsEmpty Then Exit Sub
    ' A negative index means no style has this colour, and the format is left as it is.
    Dim intIndex As Integer = clsRTF.StyOfCol(rtf.SelectionColor)
    If intIndex >= 0 Then _
        clsRTF.SetRTFToStyle(rtf, mVF.Stys, intIndex, mVF.MainCS(mintPart),
                             frmDBEdit.msngDisplaySizeFac, 0, gColors, False, 0, clsRTF.menuMeta.None)

  End Sub

  Private Sub SavePartAndRefresh()

    ' Every edit path ends here: this part is saved first, then the whole view is redrawn.
    frmDBEdit.SaveEntry(mintPart) : frmDBEdit.RefreshView()

  End Sub

  Private Sub hsbAdd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    'Do not change display by scroll bar 'hsbAdds'when user changes control 'cboAdds'
    If Not frmDBEdit.mblnInitializeDone Or mblnChangingHsb Then Exit Sub
    mCurEntry.SetFocusOfHsbAdds()
  End Sub

  Friend Sub ShowStyle(ByVal rtf As RichTextBox)

    Try
      ' A missing box is reported and skipped.
      If rtf Is Nothing Then UnexpectedCase("") : Exit Sub
      'Note: In the case of an empty RTF box the Font and SelectionColor are unspecified and cannot be set
      If rtf.Text = " " Then
        ' A box holding a single space gets that space selected so the selection has a defined
        ' colour.
        rtf.SelectionStart = 0 : rtf.SelectionLength = 1
      End If

      ' The flag is set around SetCbo so the combo's change handling can tell the change came from
      ' code; Finally clears it even after an error.
      frmDBEdit.mblnChangingCboStyle = True
      If rtf.SelectionColor.IsEmpty Then
        ' An empty selection colour shows no style in the combo (-1).
        SetCbo(frmDBEdit.cboStyle, -1)
      Else
        'If the style index of color rtf.SelectionColor was found, show that style in 'cboStyle'
        SetCbo(frmDBEdit.cboStyle, clsRTF.StyOfCol(rtf.SelectionColor))
      End If

    Catch ex As Exception
      'If rtf.SelectionColor.IsEmpty then neglect error
    Finally
      frmDBEdit.mblnChangingCboStyle = False
    End Try

  End Sub

End Class
