' Lays out and drives a crossword and word-search user control: it sizes the puzzle picture, the
' text panels, the special-character strip and the IME input row, writes solutions into the grid,
' computes progress, autosaves, and handles the search lists and answer audio. Layout starts in
' MoveElements, which reads the checked menu items for panel size and position and hands the input
' row to MoveSpecialCharAndIMEFieldX or MoveSpecialCharAndIMEFieldY, both of which place the IME
' field through MoveIMEField. The routines share state through mField (grid text and solution),
' mCAbfs (word start, step, length and counters), mState (cursor and fix positions) and mUnitOpt
' (train type and progress). Search words are the indices from mCAbfs.mintToEnter + 1 to
' mAbfs.Count and are matched to list entries by question text. SaveUnitLocal calls CalcProgress
' before saving, so the stored progress is current.
Option Strict On
Option Explicit On

Partial Friend Class uctCrossword
  Inherits System.Windows.Forms.UserControl

#Region "Solve"
  ''' <summary>
  ''' Copies the solution of word vintIAbf into the grid text cell by cell; an index of 0 does
  ''' nothing. For each cell whose text actually changes, every word whose path crosses that cell,
  ''' including this one, has mintMis raised by one. Cells that already match are skipped, so
  ''' solving an already solved word leaves all counters unchanged. The word is marked written even
  ''' when its position is not positive.
  ''' </summary>
  Private Sub SolveWord(ByVal vintIAbf As Integer)
    Dim strChar As Char
    Dim j As Integer
    Dim intCX As Integer, intCY As Integer
    Dim intX As Integer
    Dim i As Integer
    Dim intOtherCX As Integer, intOtherCY As Integer
    Dim VCAbf As clsCrossAbf
    Dim VOtherCAbf As clsCrossAbf

    If vintIAbf = 0 Then Exit Sub

    VCAbf = mCAbfs.mCAbf(vintIAbf)
    intCX = VCAbf.mintPosX : intCY = VCAbf.mintPosY

    ' Both start coordinates must be positive for the cells to be visited; otherwise only the
    ' written flag is set.
    If intCX > 0 And intCY > 0 Then
      For j = 1 To VCAbf.mintLen
        strChar = mField.FieldSolution(intCX, intCY)
        If strChar <> mField.FieldText(intCX, intCY) Then
          mField.FieldText(intCX, intCY) = strChar
          ' Walks every word's path from its start by its step to find the ones covering (intCX,
          ' intCY). Example: a word at (3,5) with Dx 1, Dy 0 and length 4 covers (3,5) to (6,5),
          ' so a change at (5,5) raises its mintMis once.
          For i = 1 To mAbfs.Count
            VOtherCAbf = mCAbfs.mCAbf(i)
            intOtherCX = VOtherCAbf.mintPosX : intOtherCY = VOtherCAbf.mintPosY
            If intOtherCX > 0 And intOtherCY > 0 Then
              For intX = 1 To VOtherCAbf.mintLen
                If intOtherCX = intCX And intOtherCY = intCY Then
                  VOtherCAbf.mintMis += 1
                End If
                ' The step comes after the comparison so the word's first cell is tested too.
                intOtherCX += VOtherCAbf.mintDx : intOtherCY += VOtherCAbf.mintDy
              Next intX
            End If
          Next i
        End If
        ' Advances on every cell, changed or not, so j stays in step with the grid position.
        intCX += VCAbf.mintDx : intCY += VCAbf.mintDy
      Next j
    End If
    VCAbf.mblnWritten = True
  End Sub

  ''' <summary>
  ''' Places all child controls from the client size and the checked menu items. In cross mode the
  ''' panel holds one text column or row per direction, plus the special-character and IME inputs;
  ''' in search mode it holds the two search lists. Controls are only resized when the computed size
  ''' exceeds a small minimum, so very small windows keep earlier bounds.
  ''' </summary>
  Private Sub MoveElements()

    Dim i As Integer
    Dim sngFontSizePercent As Single, intScrenWidth As Integer
    Dim intSingleWidth As Integer, intSingleHeight As Integer, sngMinHPerW As Single
    Dim j As Integer, intToDisplay As Integer
    Dim intWidth As Integer
    Dim intX As Integer, intY As Integer
    Dim blnShowIMEField As Boolean
    Dim intShowSCHeight As Integer
    Dim blnShowSC As Boolean

    ' Share of the client width (left/right) or height (top/bottom) given to the side panel, in
    ' percent; e.g. an 800-wide client at 20 gives a 160-wide panel. It stays 15 when nothing is
    ' checked, and a later checked item overrides an earlier one.
    sngFontSizePercent = 15.0!
    For i = 0 To 4
      If mmuTextSize(i).Checked Then
        Select Case i
          Case 0 : sngFontSizePercent = 10.0!
          Case 1 : sngFontSizePercent = 15.0!
          Case 2 : sngFontSizePercent = 20.0!
          Case 3 : sngFontSizePercent = 25.0!
          Case 4 : sngFontSizePercent = 40.0!
          Case Else : UnexpectedCase("")
        End Select
      End If
    Next i

    ' Panel position: 0 left, 1 right, 2 top, 3 bottom; 3 is used when no item is checked.
    intToDisplay = 3
    For i = 0 To 3
      If mmuTextPos(i).Checked Then intToDisplay = i
    Next i

    ' The special-character strip is shown when either of the first two special-character strings
    ' is non-empty.
    blnShowSC = (Len(mVF.mstrSpecialChar(1)) > 0 Or Len(mVF.mstrSpecialChar(2)) > 0)

    Select Case mUnitOpt.meintTrainType
      Case genuTT.Cross
        '--- ggf. alle Buchstaben als Asiaten behandeln
        Dim blnInputWithIME As Boolean
        '--- plattformunabhängig:
        blnInputWithIME = mField.ContainsEastAsianChars

        ' sngMinHPerW is the number of text panels, one per direction: 2 for 4 polygons, 3 for 6,
        ' 4 for 8, and 2 otherwise. It serves as a divisor and as the loop count, so indices 0 to
        ' 3 of cmdDirec, lblWordsLeft, picText and vsbText are used.
        Select Case mField.mintPolygons
          Case 4 : sngMinHPerW = 2.0! '--- Viereck
          Case 6 : sngMinHPerW = 3.0! '--- Sechseck
          Case 8 : sngMinHPerW = 4.0! '--- Achteck
          Case Else : sngMinHPerW = 2.0!
        End Select

        Select Case intToDisplay
          Case 0, 1
            '--- links bzw. rechts
            intScrenWidth = CInt(ClientRectangle.Width / 100 * sngFontSizePercent)

            If intToDisplay = 0 Then
              ' The puzzle picture starts one unit inside the panel's right edge so the two
              ' overlap slightly; the right-hand branch mirrors this against the panel's left
              ' edge.
              pnlCrossword.SetBounds(Pix(0), Pix(0), intScrenWidth, ClientRectangle.Height)
              picCrossword.SetBounds(pnlCrossword.Right - Pix(1), Pix(8), _
                                     ClientRectangle.Width - _
                                          (pnlCrossword.Left + pnlCrossword.Width - Pix(1)) - Pix(8), _
                                     ClientRectangle.Height - Pix(16))
            Else
              pnlCrossword.SetBounds(ClientRectangle.Width - intScrenWidth, Pix(0), _
                                     intScrenWidth, ClientRectangle.Height)
              picCrossword.SetBounds(Pix(8), Pix(8), _
                                     pnlCrossword.Left - Pix(16), _
                                     ClientRectangle.Height - Pix(16))
            End If

            '--- Bereich für Text berechnen
            '--- Spezialzeichenleiste und IME darzustellen?
            If blnShowSC Or blnInputWithIME Then
              ' Inputs stacked vertically: the heights add up, plus 4 between them when both are
              ' shown. E.g. a strip of 30 and an IME field of 24 give 58.
              intShowSCHeight = IIfInt(blnShowSC, picSpecialChar.Height, 0) + _
                                IIfInt(blnInputWithIME, txtIMEField.Height, 0) + _
                                IIfInt(blnShowSC And blnInputWithIME, 4, 0)
              MoveSpecialCharAndIMEFieldY(Pix(8), pnlCrossword.Height - intShowSCHeight - Pix(2), _
                                          intScrenWidth - Pix(16), intShowSCHeight, _
                                          blnShowSC, blnInputWithIME)
              ' The height left after the inputs is split evenly among the stacked panels; with 6
              ' polygons it is divided by 3 using integer division.
              intSingleHeight = (pnlCrossword.Height - intShowSCHeight - Pix(8) - Pix(2)) \ CInt(sngMinHPerW)
            Else
              intSingleHeight = (pnlCrossword.Height - Pix(8) - Pix(2)) \ CInt(sngMinHPerW)
            End If
            intSingleWidth = pnlCrossword.Width - Pix(16)

            ' CShort(sngMinHPerW - 1) gives 1, 2 or 3, so there are 2 to 4 passes.
            For j = 0 To CShort(sngMinHPerW - 1)
              intX = Pix(8)
              intY = Pix(8) + j * intSingleHeight
              SetBoundsLocation(cmdDirec(j), intX + Pix(2), intY - Pix(3))

              ' The label is resized only when enough width remains after the Pix(32) taken by the
              ' direction button; otherwise it keeps its previous bounds.
              If intSingleWidth - Pix(32) > Pix(2) Then
                lblWordsLeft(j).SetBounds(intX + Pix(32), intY + Pix(4), _
                                          intSingleWidth - Pix(32), lblWordsLeft(j).Height)
              End If

              If intSingleHeight - Pix(24) - Pix(6) > Pix(2) And intSingleWidth > Pix(2) Then
                picText(j).SetBounds(intX + Pix(1), intY + Pix(24) + Pix(1), _
                                     intSingleWidth - Pix(2), _
                                     intSingleHeight - Pix(24) - Pix(6) - Pix(2))
                ' The scrollbar sits inside the right edge of its text picture at full height and
                ' is brought to the front so it is drawn over the picture.
                vsbText(j).SetBounds(picText(j).Right - vsbText(j).Width, picText(j).Top, _
                        vsbText(j).Width, picText(j).Height)
                vsbText(j).BringToFront()
              End If
            Next j

          ' Top or bottom panel: the text panels sit side by side, each a share of the panel
          ' width.
          Case 2, 3
            '--- oben bzw. unten
            intScrenWidth = CInt(ClientRectangle.Height / 100 * sngFontSizePercent)
            If intToDisplay = 2 Then
              pnlCrossword.SetBounds(Pix(0), Pix(0), ClientRectangle.Width, intScrenWidth)
              picCrossword.SetBounds(Pix(8), pnlCrossword.Bottom - Pix(1), _
                                      ClientRectangle.Width - Pix(16), _
                                      ClientRectangle.Height - _
                                         (pnlCrossword.Top + pnlCrossword.Height - Pix(1)) - _
                                         Pix(8))
            Else
              pnlCrossword.SetBounds(Pix(0), ClientRectangle.Height - intScrenWidth, _
                                     ClientRectangle.Width, intScrenWidth)
              picCrossword.SetBounds(Pix(8), Pix(8), _
                                     ClientRectangle.Width - Pix(16), _
                                     pnlCrossword.Top - Pix(8) + Pix(1))
            End If

            '--- Bereich für Text berechnen:

            intSingleWidth = (pnlCrossword.Width - Pix(8) - Pix(2)) \ CInt(sngMinHPerW)
            intSingleHeight = pnlCrossword.Height - Pix(8)

            If blnShowSC Or blnInputWithIME Then
              intShowSCHeight = MaxInt(IIfInt(blnShowSC, picSpecialChar.Height, 0), _
                                       IIfInt(blnInputWithIME, txtIMEField.Height, 0))
              '--- Feld zu breit? Dann um das letzte Textfeld kürzen, Spezialzeichenleiste
              '--- quer nach unten.
              blnShowIMEField = False
              ' Decides whether the inputs go into a full-width strip under the text panels. This
              ' needs positive remaining height and a width-to-height ratio under 8. AndAlso keeps
              ' the division from running when the height is not positive. E.g. a width of 400
              ' (after Pix(6)) over a height of 40 gives 10, so the inputs get their own extra
              ' column instead.
              If intSingleHeight - intShowSCHeight - Pix(8) - Pix(24) - Pix(1) > Pix(0) AndAlso _
                 (intSingleWidth - Pix(6)) / (intSingleHeight - intShowSCHeight - Pix(8) - _
                                              Pix(24) - Pix(1)) < 8 Then
                blnShowIMEField = True
              End If

              If blnShowIMEField Then
                MoveSpecialCharAndIMEFieldX(Pix(8), pnlCrossword.Height - intShowSCHeight - Pix(2), _
                                            pnlCrossword.Width - Pix(16), intShowSCHeight, _
                                            blnShowSC, blnInputWithIME)
                ' The strip takes its height off every text panel.
                intSingleHeight = pnlCrossword.Height - intShowSCHeight - Pix(8) - Pix(8)
              Else
                ' In the extra column the inputs stack vertically, so their heights add up again
                ' instead of taking the larger one.
                intShowSCHeight = IIfInt(blnShowSC, picSpecialChar.Height, 0) + _
                              IIfInt(blnInputWithIME, txtIMEField.Height, 0) + _
                              IIfInt(blnShowSC And blnInputWithIME, 4, 0)

                ' One more slot than there are panels; the last slot, at Pix(8) + n × width, holds
                ' the inputs. E.g. with 3 panels the width is divided by 4.
                intSingleWidth = (pnlCrossword.Width - Pix(8) - Pix(2)) \ (CInt(sngMinHPerW) + 1)
                ' With the panel at the top, the inputs are aligned to its bottom; with the panel
                ' at the bottom they start Pix(32) from its top.
                If intToDisplay = 2 Then
                  MoveSpecialCharAndIMEFieldY(Pix(8) + CInt(sngMinHPerW) * intSingleWidth, _
                                              pnlCrossword.Height - intShowSCHeight - Pix(2), _
                                              intSingleWidth - Pix(6), intShowSCHeight, _
                                              blnShowSC, blnInputWithIME)
                Else
                  MoveSpecialCharAndIMEFieldY(Pix(8) + CInt(sngMinHPerW) * intSingleWidth, _
                                              Pix(32), _
                                              intSingleWidth - Pix(6), intShowSCHeight, _
                                              blnShowSC, blnInputWithIME)
                End If
              End If
            End If

            For j = 0 To CShort(sngMinHPerW - 1)
              intX = Pix(8) + j * intSingleWidth
              intY = Pix(8)
              SetBoundsLocation(cmdDirec(j), intX + Pix(2), intY - Pix(3))

              If intSingleWidth - Pix(32) - Pix(6) > Pix(2) Then
                lblWordsLeft(j).SetBounds(intX + Pix(32), intY + Pix(4), _
                                          intSingleWidth - Pix(32) - Pix(6), lblWordsLeft(j).Height)
              End If

              If intSingleWidth - Pix(6) > Pix(2) And _
                 intSingleHeight - Pix(24) - Pix(1) > Pix(2) Then
                picText(j).SetBounds(intX + Pix(1), intY + Pix(24) + Pix(1), _
                          intSingleWidth - Pix(6) - Pix(2), intSingleHeight - Pix(24) - Pix(1) - Pix(2))
                vsbText(j).SetBounds(picText(j).Right - vsbText(j).Width, picText(j).Top, _
                                     vsbText(j).Width, picText(j).Height)
                vsbText(j).BringToFront()
              End If
            Next j

        End Select
        ' Visibility is set after layout for both train types' cross controls; mSpecialChar is
        ' re-initialised only while the strip is shown and the object exists.
        txtIMEField.Visible = blnInputWithIME
        chkIMEField.Visible = blnInputWithIME

        picSpecialChar.Visible = blnShowSC
        If blnShowSC And Not mSpecialChar Is Nothing Then mSpecialChar.Initialize(mVF)

      ' Search mode uses only the left position for index 0; every other position puts the search
      ' panel on the right.
      Case genuTT.Search
        intScrenWidth = CInt(ClientRectangle.Width / 100 * sngFontSizePercent)
        intWidth = ClientRectangle.Height - pnlSearchPuzzle.Top
        If intToDisplay = 0 Then
          pnlSearchPuzzle.SetBounds(Pix(0), Pix(0), intScrenWidth, ClientRectangle.Height)
          picCrossword.SetBounds(pnlSearchPuzzle.Right - Pix(1), Pix(8), _
                                 ClientRectangle.Width - _
                                      (pnlSearchPuzzle.Left + pnlSearchPuzzle.Width - Pix(1)) - Pix(8), _
                                 ClientRectangle.Height - Pix(8))
        Else
          pnlSearchPuzzle.SetBounds(ClientRectangle.Width - intScrenWidth, Pix(0), _
                                    intScrenWidth, ClientRectangle.Height)
          picCrossword.SetBounds(Pix(8), Pix(8), _
                                 pnlSearchPuzzle.Left - Pix(8) + Pix(1), _
                                 ClientRectangle.Height - Pix(8))
        End If

        intSingleWidth = pnlSearchPuzzle.Width - Pix(16)
        ' The space below lstToFind, less Pix(70) for the label and buttons, is split between the
        ' two lists. lstFound is anchored to the panel bottom with lblFound just above it.
        intSingleHeight = (pnlSearchPuzzle.Height - lstToFind.Top - Pix(70)) \ 2
        ' Skips the resize unless each list would be taller than Pix(16).
        If intSingleHeight > Pix(16) Then
          lstToFind.SetBounds(lstToFind.Left, lstToFind.Top, _
                              intSingleWidth, intSingleHeight)
          lstFound.Height = intSingleHeight
          lstFound.SetBounds(lstFound.Left, pnlSearchPuzzle.Height - lstFound.Height - Pix(1), _
                              intSingleWidth, lstFound.Height)
          lblFound.SetBounds(lblFound.Left, lstFound.Top - Pix(18), _
                             intSingleWidth, lblFound.Height)
          ' The auto-find button is centred vertically between the lower edge of lstToFind and the
          ' label; cmdBackToSearch gets the same top and size.
          cmdAutoFind.SetBounds(cmdAutoFind.Left, (lstToFind.Bottom + lblFound.Top - cmdAutoFind.Height) \ 2, _
                                intSingleWidth, cmdAutoFind.Height)
          cmdBackToSearch.SetBounds(cmdBackToSearch.Left, cmdAutoFind.Top, _
                                    intSingleWidth, cmdAutoFind.Height)
        End If
    End Select
  End Sub

  ''' <summary>
  ''' Lays out the inputs in one horizontal row: the IME field at the left, then the
  ''' special-character strip filling the rest. IMEFieldRight_px is an offset from vintLeft_px. With
  ''' both shown, the IME field gets half the width minus the gap, capped at idealWidth_px; e.g.
  ''' width 600 and gap 4 give 298 before the cap. The strip width never drops below Pix(2).
  ''' </summary>
  Private Sub MoveSpecialCharAndIMEFieldX(ByVal vintLeft_px As Integer, ByVal vintTop_px As Integer, ByVal vintWidth_px As Integer, ByVal vintHeight_px As Integer, ByVal vblnShowSpecialChar As Boolean, ByVal vblnShowIMEField As Boolean)
    Const conGap_pt As Integer = 4
    Const conIMEFieldIdeal_pt As Integer = 200
    Dim Gap_px As Integer, idealWidth_px As Integer
    Dim IMEFieldRight_px As Integer

    Gap_px = Pix(conGap_pt)
    idealWidth_px = Pix(conIMEFieldIdeal_pt)

    IMEFieldRight_px = Pix(0)
    If vblnShowIMEField Then
      If vblnShowSpecialChar Then
        IMEFieldRight_px = MinInt((vintWidth_px - Gap_px) \ 2, idealWidth_px)
      Else
        IMEFieldRight_px = vintWidth_px
      End If
      MoveIMEField(vintLeft_px, vintTop_px, IMEFieldRight_px)
      ' The gap is added only when the IME field was placed, so a lone strip starts exactly at
      ' vintLeft_px.
      IMEFieldRight_px += Gap_px
    End If

    If vblnShowSpecialChar Then
      picSpecialChar.SetBounds(vintLeft_px + IMEFieldRight_px, vintTop_px, _
                               MaxInt(vintWidth_px - IMEFieldRight_px, _
                                      Pix(2)), picSpecialChar.Height)
      picSpecialChar.Invalidate()
    End If
  End Sub

  ''' <summary>
  ''' Stacks the inputs in a column of the given width: the IME field at the top, the
  ''' special-character strip bottom-aligned within vintHeight_px at its own height.
  ''' </summary>
  Private Sub MoveSpecialCharAndIMEFieldY(ByVal vintLeft_px As Integer, ByVal vintTop_px As Integer, ByVal vintWidth_px As Integer, ByVal vintHeight_px As Integer, ByVal vblnShowSpecialChar As Boolean, ByVal vblnShowIMEField As Boolean)
    Dim intSCHeight_px As Integer

    If vblnShowIMEField Then
      MoveIMEField(vintLeft_px, vintTop_px, vintWidth_px)
    End If
    If vblnShowSpecialChar Then
      intSCHeight_px = picSpecialChar.Height
      picSpecialChar.SetBounds(vintLeft_px, vintTop_px + vintHeight_px - intSCHeight_px, _
                               vintWidth_px, intSCHeight_px)
    End If
  End Sub

  ''' <summary>
  ''' Puts the check box at the left, centred vertically on the text field, and the text field right
  ''' after it. The check box must be placed first, because the text field's left edge is read from
  ''' chkIMEField.Right. The text field width is the given width minus the check box width, but at
  ''' least Pix(2).
  ''' </summary>
  Private Sub MoveIMEField(ByVal vintLeft_px As Integer, ByVal vintTop_px As Integer, ByVal vintWidth_px As Integer)
    SetBoundsLocation(chkIMEField, vintLeft_px, vintTop_px + (txtIMEField.Height - chkIMEField.Height) \ 2)
    txtIMEField.SetBounds(chkIMEField.Right, vintTop_px, _
                          MaxInt(vintWidth_px - chkIMEField.Width, _
                                 Pix(2)), txtIMEField.Height)
  End Sub

  ''' <summary>
  ''' Maps the checked font-size menu item (0 to 5) to 8, 10, 12, 14, 16 or 20 points; a later
  ''' checked item overrides an earlier one. The size goes to both search lists, and each list keeps
  ''' its font name, style and character set.
  ''' </summary>
  Private Sub SetFontSize()
    Dim sngNewSize_pt As Single

    For i As Int16 = 0 To 5
      If mmuFontSize(i).Checked Then
        Select Case i
          Case 0 : sngNewSize_pt = 8
          Case 1 : sngNewSize_pt = 10
          Case 2 : sngNewSize_pt = 12
          Case 3 : sngNewSize_pt = 14
          Case 4 : sngNewSize_pt = 16
          Case 5 : sngNewSize_pt = 20
          Case Else : UnexpectedCase("")
        End Select
      End If
    Next i

    lstToFind.Font = NewSecureFont(lstToFind.Font.Name, sngNewSize_pt, lstToFind.Font.Style, _
                                   GraphicsUnit.Point, lstToFind.Font.GdiCharSet)
    lstFound.Font = NewSecureFont(lstFound.Font.Name, sngNewSize_pt, lstFound.Font.Style, _
                                  GraphicsUnit.Point, lstFound.Font.GdiCharSet)
  End Sub
#End Region

#Region "Search"
  ''' <summary>
  ''' Locates the search word whose question equals the selected lstToFind text; the first match
  ''' wins. It sets mintMis to the word length, puts the cursor on its first cell and the fix on its
  ''' last, and shows it. It then optionally plays the answer, reports the selection change and
  ''' clears the fix. Returns False when nothing is selected or no question matches.
  ''' </summary>
  Private Function AutoFindCurWord(ByVal vblnPlayAnswer As Boolean) As Boolean
    Dim i As Integer, blnOld As Boolean
    Dim blnFound As Boolean
    Dim VCAbf As clsCrossAbf

    '--- Aufruf aus Code und/oder Ereignisprozedur

    If lstToFind.SelectedIndex <> -1 Then
      blnFound = False
      For i = mCAbfs.mintToEnter + 1 To mAbfs.Count
        If mCAbfs.mCAbf(i).mstrQuestion = lstToFind.Text Then
          blnFound = True
          Exit For
        End If
      Next
      If blnFound Then
        VCAbf = mCAbfs.mCAbf(i)
        VCAbf.mintMis = VCAbf.mintLen
        VCAbf.GetFirstPos(mState.mintCurX, mState.mintCurY)
        VCAbf.GetLastPos(mState.mintFixX, mState.mintFixY)
        ShowPosition(vblnPlayAnswer)
        If vblnPlayAnswer Then
          ' SearchPlayAnswer exits while mblnCalculating is set, so the flag is cleared just for
          ' the call and then restored.
          blnOld = mblnCalculating
          mblnCalculating = False
          SearchPlayAnswer()
          mblnCalculating = blnOld
        End If
        LstToFindSelectedIndexChanged(Not vblnPlayAnswer)
        mState.ClearFix()
      End If
    End If
    AutoFindCurWord = blnFound
  End Function

  ''' <summary>
  ''' Stores progress in percent in mUnitOpt.msngProgress. Search mode counts the search words with
  ''' a positive mintCPosX; e.g. 3 of 12 gives 25. Cross mode uses the tested and found character
  ''' counts from mField, clamped to 0 to 100. With no words or no tested characters the result is
  ''' 0.
  ''' </summary>
  Private Sub CalcProgress()
    Dim i As Integer
    Dim intTest As Integer, intFound As Integer

    Select Case mUnitOpt.meintTrainType
      Case genuTT.Search
        intFound = 0
        For i = mCAbfs.mintToEnter + 1 To mAbfs.Count
          If mCAbfs.mCAbf(i).mintCPosX > 0 Then
            intFound += 1
          End If
        Next i
        If mAbfs.Count - mCAbfs.mintToEnter > 0 Then
          mUnitOpt.msngProgress = CSng(intFound / CDbl(mAbfs.Count - mCAbfs.mintToEnter) * 100)
        Else
          mUnitOpt.msngProgress = 0.0!
        End If
      Case genuTT.Cross
        mField.CountChars(intTest, intFound)
        If intTest > 0 Then
          mUnitOpt.msngProgress = MinMaxSng(CSng(intFound / intTest * 100), 0, 100)
        Else
          mUnitOpt.msngProgress = 0.0!
        End If
    End Select
  End Sub

  ''' <summary>
  ''' Saves once the time since the last save reaches the configured minutes × 60, but never sooner
  ''' than 30 seconds; e.g. a setting of 0 gives 30 s and a setting of 5 gives 300 s.
  ''' </summary>
  Private Sub AutoSaveCheck()
    If gOptionsOpt.mblnAutoSaveUnit Then
      If (Now.Subtract(gNotify.Train_mdtmSaveUnitDate)).TotalSeconds >= _
         MaxSng(60 * gOptionsOpt.mshoAutoSaveUnitMin, 30) Then
        SaveUnitLocal()
      End If
    End If
  End Sub

  ''' <summary>
  ''' The stopwatch is paused and the start time recorded before the pause dialog opens; when the
  ''' dialog returns, the elapsed seconds are added to the exam offset and the stopwatch resumes.
  ''' </summary>
  Friend Sub Pause()
    PauseBegin()
    frmPause.CallShow()
    PauseEnd()
  End Sub

  Private Sub PauseBegin()
    mStopWatchQA.SWPause()
    mdtmPauseBeginDate = Now
  End Sub

  Private Sub PauseEnd()
    Dim ts As TimeSpan

    ts = Now.Subtract(mdtmPauseBeginDate)
    ' CInt rounds the elapsed seconds to the nearest whole number, with halves going to the even
    ' neighbour.
    mUnitOpt.ExamOffsetAdd(CInt(ts.TotalSeconds))
    mStopWatchQA.SWResume()
  End Sub

  ''' <summary>
  ''' Overload that tests the cursor cell and direction from the state.
  ''' </summary>
  Private Function MoveBackward(ByVal vState As clsCrossState) As Boolean
    Return MoveBackward(vState.mintCurX, vState.mintCurY, vState.mintCurDx, vState.mintCurDy)
  End Function

  ''' <summary>
  ''' Overload that tests a word's start cell and step.
  ''' </summary>
  Private Function MoveBackward(ByVal vCAbf As clsCrossAbf) As Boolean
    Return MoveBackward(vCAbf.mintPosX, vCAbf.mintPosY, vCAbf.mintDx, vCAbf.mintDy)
  End Function

  ''' <summary>
  ''' Returns whether the run through the given cell reads right to left. The flag starts from the
  ''' cell style's right-to-left setting when the field is style-sensitive. It is flipped when the
  ''' solution character of the run's first cell is a right-to-left character. The coordinates are
  ''' ByVal, so the backward walk does not move the caller's values. If anything in the walk or the
  ''' lookups throws, the flag computed so far is returned.
  ''' </summary>
  Private Function MoveBackward(ByVal vintIX As Integer, ByVal vintIY As Integer, ByVal vintDx As Integer, ByVal vintDy As Integer) As Boolean
    Dim blnLeftWasRight As Boolean
    Dim intStyle As Integer

    blnLeftWasRight = False
    If mField.mblnStyleSens Then
      intStyle = mField.FieldStyle(vintIX, vintIY)
      If mVF.Stys.mSty(intStyle).mblnRightToLeft Then
        blnLeftWasRight = True
      End If
    End If

    Try
      ' Steps back against the direction until a block cell is reached, then one step forward to
      ' land on the first cell of the run.
      While mField.FieldText(vintIX, vintIY) <> clsCrossField.FieldCharBlock
        vintIX -= vintDx
        vintIY -= vintDy
      End While
      vintIX += vintDx
      vintIY += vintDy

      If CharIsRightToLeft(mField.FieldSolution(vintIX, vintIY)) Then
        blnLeftWasRight = Not blnLeftWasRight
      End If
    Catch exc As Exception

    End Try

    Return blnLeftWasRight
  End Function

  ''' <summary>
  ''' Progress is computed first so the saved unit holds the current value. The tutorial flag picks
  ''' the first argument of SaveVFOpt, and the save time is reset, which restarts the AutoSaveCheck
  ''' interval.
  ''' </summary>
  Private Sub SaveUnitLocal()
    CalcProgress()
    mUnitOpt.Save(gNotify.Train_mstrSaveUnitPathFile, mAct.mTutorial, True)
    If mUnitOpt.mblnThisIsTutUnit Then
      mAct.SaveVFOpt(True, True)
    Else
      mAct.SaveVFOpt(False, True)
    End If
    gNotify.Train_mdtmSaveUnitDate = Now
  End Sub

  ''' <summary>
  ''' Plays the answer of each word in mState.mintWord(1 to mintNWords) that is written and runs in
  ''' the current direction. Unless audio play mode 11 is 1, only correctly entered words play. The
  ''' call passes mState.DispTextOfCurDirec(), and a True result reveals the speaker of intAbf.
  ''' </summary>
  Friend Sub PlayCrossAn()
    Dim intAbf As Integer
    Dim VCAbf As clsCrossAbf

    If mState.mintNWords = 0 Then Exit Sub

    For i As Integer = 1 To mState.mintNWords
      intAbf = mState.mintWord(i)
      VCAbf = mCAbfs.mCAbf(intAbf)
      If VCAbf.mblnWritten And VCAbf.meintDirec = mState.meintCurDirec Then
        If gOptionsOpt.mshoAudioPlayMode(11) <> 1 Then
          If Not VCAbf.WordIsCorrect(mField, mUnitOpt.meintTrainType) Then
            Continue For
          End If
        End If
        If PlayCrossAn(mState.DispTextOfCurDirec(), False, False) Then
          ShowSpeaker(intAbf, True)
        End If
      End If
    Next i
  End Sub

  ''' <summary>
  ''' Builds the answer half for vintAbfIndex, a view entry with fill-ins and the processed text,
  ''' then clears the media window. With vblnTestOnly it only reports whether playable first audio
  ''' exists; otherwise it plays it. Either way the Boolean is returned to the caller.
  ''' </summary>
  Friend Function PlayCrossAn(ByVal vintAbfIndex As Integer, _
      ByVal vblnSpeakerClicked As Boolean, _
      Optional ByVal vblnTestOnly As Boolean = False) As Boolean
    MakeHalf(mHalfAnswer, vintAbfIndex, True)
    mVPAnswer.VEntry = New clsVEntry(CInt(mHalfAnswer.mshoLang), mHalfAnswer.mstrText, _
                                     True, True, True, True, mVF, _
                                     CInt(gOptionsOpt.mshoDispInfoAbf), _
                                     False, "")
    mVPAnswer.CreateNewFillIns()
    CallPPP(mHalfAnswer, mVPAnswer, True)

    frmMedShow.Clear()

    If vblnTestOnly Then
      Return clsMedia.HasFirstMx3Audio(mAct, mVF, mVPAnswer, _
                  mHalfAnswer.mshoLang, genuCT.AN, _
                  mHalfAnswer.mstrVocMx, mHalfAnswer.mstrSentMx, _
                  mHalfAnswer.meintCont, mUnitOpt, _
                  gOptionsOpt)
    Else
      Return clsMedia.PlayFirstMx3(mAct, mVF, mVPAnswer, _
                     mHalfAnswer.mshoLang, genuCT.AN, _
                     mHalfAnswer.mstrVocMx, mHalfAnswer.mstrSentMx, _
                     True, vblnSpeakerClicked, True, _
                     mHalfAnswer.meintCont, True, _
                     mUnitOpt, gOptionsOpt, _
                     genuCT.Irrelevant, Nothing, TriState.UseDefault, False, Nothing)
    End If
  End Function

  ''' <summary>
  ''' Takes the speaker cell from the word and marks the speaker there visible when one exists. The
  ''' cell is repainted when requested, even if it has no speaker.
  ''' </summary>
  Friend Sub ShowSpeaker(ByVal vintAbfIndex As Integer, _
                           Optional ByVal vblnPaintImmediately As Boolean = True)
    Dim intPosX As Integer, intPosY As Integer
    Dim VSpeaker As clsCrossFieldSpeaker

    mCAbfs.mCAbf(vintAbfIndex).GetSpeakerPos(intPosX, intPosY)
    VSpeaker = mField.Speaker(intPosX, intPosY)
    If Not VSpeaker Is Nothing Then
      VSpeaker.mblnSpeakerVisible = True
    End If
    If vblnPaintImmediately Then
      mDisplay.PaintOrInvalidateField(picCrossword, mVF.Stys, mField, intPosX, intPosY, _
                                      False, False, _
                                      mUnitOpt)
    End If
  End Sub

  ''' <summary>
  ''' Shows the localized labels followed by the current item counts of both lists.
  ''' </summary>
  Friend Sub SearchShowStat()
    lblToFind.Text = Ty("Gesucht:§00456§") & CultStr(lstToFind.Items.Count, True)
    lblFound.Text = Ty("Gefunden:§00457§") & CultStr(lstFound.Items.Count, True)
  End Sub

  ''' <summary>
  ''' Undoes a find: the selected lstFound entry is matched by question to a search word and moved
  ''' back to lstToFind. The word's found cells become the cursor and fix, and its found position is
  ''' zeroed so CalcProgress no longer counts it. Bridges are rebuilt from the words still found,
  ''' and the view is repainted with mblnDeleteBridge set only for the duration of ShowPosition.
  ''' </summary>
  Friend Sub SearchBackToSearch()
    Dim i As Integer
    Dim blnFound As Boolean
    Dim VCAbf As clsCrossAbf

    '--- Aufruf aus Code und/oder Ereignisprozedur

    If lstFound.SelectedIndex <> -1 Then
      blnFound = False
      For i = mCAbfs.mintToEnter + 1 To mAbfs.Count
        If mCAbfs.mCAbf(i).mstrQuestion = lstFound.Text Then
          blnFound = True
          Exit For
        End If
      Next
      If blnFound Then
        VCAbf = mCAbfs.mCAbf(i)
        ' The entry is removed through the still-valid SelectedIndex before the question is added
        ' to the other list.
        lstFound.Items.RemoveAt(lstFound.SelectedIndex)
        lstToFind.Items.Add(VCAbf.mstrQuestion)
        SearchShowStat()

        ' The found positions are read before they are zeroed on the next line.
        VCAbf.GetFirstCPos(mState.mintCurX, mState.mintCurY)
        VCAbf.GetLastCPos(mState.mintFixX, mState.mintFixY)
        VCAbf.mintCPosX = 0 : VCAbf.mintCPosY = 0
        mField.ClearBridges()
        ' The loop variable i is reused here; the matched word is already held in VCAbf.
        For i = mCAbfs.mintToEnter + 1 To mAbfs.Count
          ' Only words with both found coordinates nonzero get a bridge drawn again.
          If Not mCAbfs.mCAbf(i).mintCPosX = 0 And Not mCAbfs.mCAbf(i).mintCPosY = 0 Then
            mField.WriteBridge(mCAbfs.mCAbf(i), True)
          End If
        Next i

        mState.mblnDeleteBridge = True
        mState.mintNLight = 0
        ShowPosition(True)
        mState.mblnDeleteBridge = False
        mState.ClearFix()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Plays the question audio of the search word spanning cursor to fix. It does nothing while
  ''' mblnCalculating is set or unless audio play mode 9 is 1. Half slot 1 holds the entry being
  ''' played. If any step throws, playback stops without further action.
  ''' </summary>
  Private Sub SearchPlayAnswer()
    Dim i As Integer
    Dim intAbf As Integer
    Dim VCAbf As clsCrossAbf
    Dim VP2 As Int16

    If mblnCalculating Then Exit Sub

    Try
      If gOptionsOpt.mshoAudioPlayMode(9) = 1 Then
        '--- Nur wenn die Antwort auch spielbar ist
        intAbf = 0
        For i = mCAbfs.mintToEnter + 1 To mAbfs.Count
          VCAbf = mCAbfs.mCAbf(i)
          ' A word matches only if its first cell is the cursor and its last cell is the fix, so a
          ' selection made in the reverse direction finds nothing.
          If VCAbf.IsFirstPos(mState.mintCurX, mState.mintCurY) AndAlso _
             VCAbf.IsLastPos(mState.mintFixX, mState.mintFixY) Then
            intAbf = i
            Exit For
          End If
        Next i
        If intAbf > 0 Then
          VP2 = 1
          MakeHalf(mHalf(VP2), intAbf, True)
          mVP(VP2).VEntry = New clsVEntry(CInt(mHalf(VP2).mshoLang), mHalf(VP2).mstrText, _
                                          True, True, True, True, mVF, _
                                          CInt(gOptionsOpt.mshoDispInfoAbf), _
                                          False, "")
          mVP(VP2).CreateNewFillIns()
          CallPPP(VP2, True)

          frmMedShow.Clear()

          clsMedia.PlayFirstMx3(mAct, mVF, mVP(VP2), mHalf(VP2).mshoLang, genuCT.QU, _
                       mHalf(VP2).mstrVocMx, mHalf(VP2).mstrSentMx, _
                       True, False, True, mHalf(VP2).meintCont, _
                       True, mUnitOpt, gOptionsOpt, _
                       genuCT.Irrelevant, Nothing, TriState.UseDefault, False, Nothing)
        End If
      End If
    Catch exc As Exception

    End Try
  End Sub
#End Region

#Region "Events"

  ''' <summary>
  ''' The whole grid is repainted on every Paint event, honouring the delete-bridge state and the
  ''' show-mistakes menu.
  ''' </summary>
  Private Sub picCrossword_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picCrossword.Paint
    mDisplay.PaintAll(e.Graphics, mVF.Stys, mField, mState.mblnDeleteBridge, mmuShowMistakes.Checked, mUnitOpt)
  End Sub

  ''' <summary>
  ''' Shared by the four text pictures; the index comes from the control name. A picture flagged for
  ''' clearing is filled with its back colour. Otherwise, when its display text is set, the half
  ''' mapped to it by mshoHalfOfPic is painted, scrolled by the matching scrollbar and drawn as a
  ''' translation when its content says so.
  ''' </summary>
  Private Sub picText_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
                picText_0.Paint, picText_1.Paint, picText_2.Paint, picText_3.Paint
    Dim VP2 As Int16
    Dim intShowHalf As Int16
    Dim intX As Int32, intY As Int32
    Dim blnTranslate As Boolean
    Dim intCI As Int16
    Dim meintCT As genuCT

    intCI = CType(IndexOfName(CType(sender, System.Windows.Forms.PictureBox).Name), Int16)

    If mblnPicTextClear(intCI) Then
      e.Graphics.Clear(picText(intCI).BackColor)
    Else
      If mState.mintDispText(intCI) > 0 Then
        intShowHalf = mshoHalfOfPic(intCI)
        meintCT = mHalf(intShowHalf).meintCT
        VP2 = intShowHalf
        blnTranslate = mHalf(VP2).meintCont = clsAbf.menuCont.Translation
        mVP(VP2).Paint(meintCT, _
                  False, e.Graphics, vsbText(intCI), intX, intY, mVPLayoutArgs, _
                  clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible, _
                  picText(intCI).ClientRectangle.Width, picText(intCI).ClientRectangle.Height, _
                  blnTranslate, mHalf(VP2).mstrTransMx, "", False, False, True, True, _
                  1.0!, picText(intCI).BackColor, Nothing, _
                  -1, mVPPaintBorderOfHalf(VP2), 0, 1.0!, 1.0!, Nothing)
      End If
    End If
  End Sub

  Private Sub picSpecialChar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picSpecialChar.Paint
    If Not mSpecialChar Is Nothing Then
      mSpecialChar.Paint(e.Graphics, mVF.Stys)
    End If
  End Sub

  ''' <summary>
  ''' Returning False without calling the base implementation turns off the default dialog-key
  ''' handling, such as Tab and arrow navigation, for this control and its parent chain, so those
  ''' keys reach the normal key events.
  ''' </summary>
  Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
    ProcessDialogKey = False
    Exit Function
  End Function

  Private Sub vsbText_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbText_3.ValueChanged, _
                                                                                                vsbText_2.ValueChanged, _
                                                                                                vsbText_1.ValueChanged, _
                                                                                                vsbText_0.ValueChanged
    Dim intI As Int16

    ' Scroll changes are ignored before initialisation and while any of the three change flags is
    ' set; otherwise only the matching text picture is invalidated.
    If Not mblnInitializeDone Then Exit Sub
    If mblnChangingVsb Or gNotify.All_mblnChangingVsb Or mblnChanging Then Exit Sub
    intI = CType(IndexOfName(CType(sender, System.Windows.Forms.VScrollBar).Name), Int16)
    picText(intI).Invalidate()
  End Sub
#End Region

#Region "FocusHandling"
  Private Sub SetFocusToPic()
    '--- PURPOSE: Nutzt die saubere mdiChild-Funktion SecureSetFocus(),
    '             um mit wenig Programmieraufwand bei Aktivierung einer
    '             mdiChild-Form diesen Focus auf picCrossword setzen zu können.
    '             (Hier genügt:
    '             SetFocusToPic() 
    '             in frm...Form_Activated
    '             Dann wird picCrossword indirekt über ActivateNextControl
    '             das aktive Steuerelement.)
    If Me.Visible And Me.Enabled Then
      ' Focus goes to the IME input when it is visible, otherwise to the puzzle picture.
      If txtIMEField.Visible Then
        SecureSetFocus(txtIMEField)
      Else
        SecureSetFocus(picCrossword)
      End If
    End If
  End Sub

#End Region

End Class
