' Event handlers for a user control that runs either a crossword (genuTT.Cross) or a word-search
' puzzle (genuTT.Search); most handlers branch on mUnitOpt.meintTrainType. Key, mouse, menu and
' list events move the cursor and the fixed selection end in mState over the grid in mField, then
' call ShowPosition to redraw; layout events recompute the grid geometry through mDisplay.Calc.
' Most handlers share the mblnCalculating flag as a re-entrancy guard: they exit if it is set, set
' it while working and clear it before leaving, and the list handlers guard themselves the same
' way with mblnChanging. AddSomeTime moves stopwatch time into mUnitOpt.mintTimeSum before many
' user actions. The Cancel menu ends the session by evaluating, saving or deleting the unit,
' closing the control and returning to a frame menu.
Partial Friend Class uctCrossword

    Inherits System.Windows.Forms.UserControl

    Private Sub cmdBackToSearch_Click(sender As Object, e As EventArgs) _
        Handles cmdBackToSearch.Click
        ' Re-entrancy guard shared with the other handlers: a click that arrives while another
        ' handler holds mblnCalculating is dropped, and the flag must be cleared again at the end
        ' or all later input would be ignored.
        If mblnCalculating Then Exit Sub
        mblnCalculating = True

        ' Stopwatch time is folded into the unit's time sum before the action, so time spent so
        ' far is not lost when the search view is reset.
        AddSomeTime()
        SearchBackToSearch()

        AutoSaveCheck()

        mblnCalculating = False

        SetFocusToPic()
    End Sub

    ''' <summary>
    ''' Ends the training session: decides whether to save the unit or evaluate it, stops media and
    ''' music, hides and closes this control, then hands control back to the frame (shutdown,
    ''' vocabulary editing or a menu).
    ''' </summary>
    Friend Sub mmuCancel_Click(sender As Object, e As EventArgs) Handles mmuCancel.Click
        ' Any failing step is skipped and execution goes on, so the control is still closed and
        ' the frame menu still shown even when one step throws.
        On Error Resume Next

        ValidateControls(Me)

        AddSomeTime()

        Dim blnCorAnsGiven As Boolean = False

        ' With the grid not shown there is nothing to save or evaluate, so the learned count is
        ' set to 0 and the save and evaluation logic below is skipped.
        If Not picCrossword.Visible Then
            mUnitOpt.mintLearned = 0

        Else
            Dim blnUnitHasChanges As Boolean = False

            Select Case mUnitOpt.meintTrainType
                ' The search puzzle counts as changed only while words remain in the to-find list.
                Case genuTT.Search : blnUnitHasChanges = (lstToFind.Items.Count > 0)
                Case genuTT.Cross
                    Dim vintWR As Integer 'Wrong
                    Dim vintTS As Integer 'TotSpc 
                    ' CountSpaces returns the wrong and total counts through its ByRef arguments;
                    ' the grid counts as changed only when the total exceeds the wrong count, e.g.
                    ' 12 and 12 gives no change.
                    mField.CountSpaces(vintWR, vintTS)
                    blnUnitHasChanges = (vintTS > vintWR)
            End Select

            ' A pending CorrectEntry action in the frame forces the save path without asking, and
            ' records the save file and the tutorial flag so the frame can continue with this
            ' unit.
            If gNotify.Frame_mAction.Type = clsFrameAction.menuType.CorrectEntry Then
                blnCorAnsGiven = True

                gNotify.Frame_mAction.SetContUnit(gNotify.Train_mstrSaveUnitPathFile, _
                                                  mUnitOpt.mblnThisIsTutUnit)

            ElseIf blnUnitHasChanges Then
                ' Cancel aborts the whole close: the pending frame action and the shutdown request
                ' are dropped and the method returns with the control still open; Yes takes the
                ' save path, any other answer evaluates the puzzle.
                Select Case mUnitOpt.SaveUnitMsg()
                    Case MsgBoxResult.Cancel
                        gNotify.Frame_mAction.Clear()
                        gNotify.Frame_mblnShutDown = False
                        Exit Sub
                    Case MsgBoxResult.Yes : blnCorAnsGiven = True
                    Case Else : blnCorAnsGiven = False
                End Select
            End If

            ' Only the non-save path evaluates the puzzle, using the evaluator that matches the
            ' puzzle type.
            If Not blnCorAnsGiven Then
                MousePointerHourglass()

                If mUnitOpt.meintTrainType = genuTT.Search Then
                    EvaluateSearchPuzzle()
                Else
                    EvaluateCrossword()
                End If
            End If
        End If

        'Save----------------
        Dim blnSeReUnNoChange_TnBUu As Boolean = _
                (mUnitOpt.mintLearned > 0) And Not blnCorAnsGiven

        ' The flag computed above is True only when something was learned and the unit is not
        ' being saved; it later decides between showing the evaluation form and resetting the time
        ' sum.
        clsMedia.StopAudio()
        clsMedia.StopVideo()

        'Form Medshow-----
        If frmMedShow.Visible Then frmMedShow.HideForm()

        gMusic.Play(clsMusic.menuEvent.Session, gOptionsOpt, gUser, genuTT.None)

        ' Saving keeps the unit for later and switches the selection form to Filter; otherwise the
        ' unit's save file is deleted.
        If blnCorAnsGiven Then
            SaveUnitLocal()
            mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Filter

        Else
            SecureKill(gNotify.Train_mstrSaveUnitPathFile)
        End If

        ' Nothing happens here while the frame is shutting down; otherwise an unsaved session with
        ' a learned count above 0 gets the evaluation form, and one with none has its time sum
        ' reset.
        If gNotify.Frame_mblnShutDown Then
        Else
            If Not blnCorAnsGiven Then
                If Not blnSeReUnNoChange_TnBUu Then mUnitOpt.mintTimeSum = 0

                If blnSeReUnNoChange_TnBUu Then
                    frmEvaluate.CallShow(mAct, mUnitOpt, Nothing)
                End If
            End If
        End If

        ' Only the panel belonging to the current puzzle type is hidden.
        If mUnitOpt.meintTrainType = genuTT.Search Then
            pnlSearchPuzzle.Visible = False

        Else
            pnlCrossword.Visible = False
        End If

        ' Tear-down order: hide the grid and display, clear the view parts, show the unit's
        ' chapter panel, read back options, then hide and close this control.
        picCrossword.Visible = False

        mDisplay.Hide()

        ClearVP()

        'Show panel: This unit  
        mVF.ShowChapter(mAct, 0, mUnitOpt, gOptionsOpt, gUser)

        OptionsGet()

        FormHide(Me, genuForm.Crossword)

        FormClose(Me)

        ' A pending shutdown is carried out only after this control has been closed, and no menu
        ' is shown afterwards.
        If gNotify.Frame_mblnShutDown Then
            Call gfrmFrame.ShutDown()
            Exit Sub
        End If

        '--------------------
        If blnCorAnsGiven Then

            ' After saving, a CorrectEntry action opens vocabulary editing through the frame's
            ' menu handler; a tutorial unit outside the normal filter saves the options and shows
            ' menu 1, 2; any other case shows menu 3, 3.
            If gNotify.Frame_mAction.Type = clsFrameAction.menuType.CorrectEntry Then
                gfrmFrame.mmuEditVoc_Click(gfrmFrame.mmuEditVoc, New System.EventArgs())

            ElseIf mUnitOpt.mblnThisIsTutUnit And Not gShow.FilterNormal Then
                gfrmFrame.SaveVFOptAndDispose()
                gfrmFrame.ShowMenu(1, 2)

            Else
                gfrmFrame.ShowMenu(3, 3)
            End If

        Else
            ' When the evaluation form was shown, the frame simply returns to menu 3, 3; otherwise
            ' the options are saved first, and a tutorial unit also loads its tutorial results
            ' before that.
            If blnSeReUnNoChange_TnBUu Then
                gfrmFrame.ShowMenu(3, 3)

            Else
                If mUnitOpt.mblnThisIsTutUnit Then
                    mAct.LoadTutResultsAndTutorial()
                    mAct.SaveVFOpt(True, True)

                Else
                    mAct.SaveVFOpt(False, True)
                End If

                gfrmFrame.ShowMenu(3, 3)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all six font-size items: the index is taken from the clicked item's name
    ''' and only the matching item stays checked, like a radio group.
    ''' </summary>
    Friend Sub mmuFontSize_Click(sender As Object, e As EventArgs) _
        Handles mmuFontSize_0.Click, mmuFontSize_1.Click, mmuFontSize_2.Click, _
                mmuFontSize_3.Click, mmuFontSize_4.Click, mmuFontSize_5.Click
        Dim idx As Short = IndexOfName(DirectCast(sender, ToolStripMenuItem).Name)

        For cntIdx As Short = 0 To 5
            mmuFontSize(cntIdx).Checked = (cntIdx = idx)
        Next

        ' The new size is applied before MoveElements so that the layout is computed with it.
        SetFontSize()
        MoveElements()
    End Sub

    ''' <summary>
    ''' Timing is paused and media stopped while the options form is shown; OptionsGet runs before
    ''' the form call and OptionsSet after it, and both are skipped if the form is already visible.
    ''' </summary>
    Friend Sub mmuOptions_Click(sender As Object, e As EventArgs) Handles mmuOptions.Click
        PauseBegin()
        MousePointerHourglass()
        clsMedia.StopAudio()
        clsMedia.StopVideo()

        If Not frmOptions.Visible Then
            OptionsGet()
            frmOptions.CallShow(False)
            OptionsSet()
        End If

        PauseEnd()

        ' The layout handler is called directly, naming this control and its Bounds, to re-layout
        ' after options may have changed.
        frmCrossword_Layout(Me, New LayoutEventArgs(CType(Me, Control), "Bounds"))
    End Sub

    ''' <summary>
    ''' Setting all four displayed-text indices to -1 marks every direction's text as outdated, so
    ''' the following ShowPosition redraws all of them.
    ''' </summary>
    Friend Sub RefreshTextAndIPA()
        For cntIdx As Short = 0 To 3
            mState.mintDispText(cntIdx) = -1
        Next

        ShowPosition(True) 'This covers the missing - - - position
        picCrossword.Invalidate()
    End Sub

    ''' <summary>
    ''' Toggles mistake display: the crossword just redraws with the new setting, while the search
    ''' puzzle undoes any found word that is not correct.
    ''' </summary>
    Friend Sub mmuShowMistakes_Click(sender As Object, e As EventArgs) Handles mmuShowMistakes.Click
        If mblnCalculating Then Exit Sub
        mblnCalculating = True

        mmuShowMistakes.Checked = Not mmuShowMistakes.Checked

        MousePointerHourglass()

        Select Case mUnitOpt.meintTrainType
            Case genuTT.Cross
                mDisplay.Refresh()
                picCrossword.Invalidate()
                ShowPosition(True)
                SetFocusToPic()

            Case genuTT.Search
                If lstFound.Items.Count > 0 Then
                    ' Only the entries after mintToEnter are searched, the same range the list
                    ' handlers use to match questions.
                    For cntIdx As Integer = mCAbfs.mintToEnter + 1 To mAbfs.Count
                        Dim vCAbf As clsCrossAbf = mCAbfs.mCAbf(cntIdx)

                        ' A word counts as placed only when both its grid coordinates are
                        ' positive.
                        If (vCAbf.mintCPosX > 0) And (vCAbf.mintCPosY > 0) Then
                            If Not vCAbf.WordIsCorrect(mField, mUnitOpt.meintTrainType) Then
                                'Remove found word if wrong
                                For cntIdx2 As Integer = 0 To lstFound.Items.Count - 1

                                    ' The found-list entry whose text equals the wrong word's
                                    ' question is passed to SetLst, and the search view is reset
                                    ' through SearchBackToSearch.
                                    If ObjStr(lstFound.Items(cntIdx2), "", "") = vCAbf.mstrQuestion Then
                                        SetLst(lstFound, cntIdx2)

                                        SearchBackToSearch()
                                    End If
                                Next

                                'No found words left: Skip all other words
                                If lstFound.Items.Count = 0 Then Exit For

                            End If
                        End If
                    Next
                End If
        End Select

        MousePointerDefault()

        mblnCalculating = False
    End Sub

    ''' <summary>
    ''' Shared handler for the four text-position items: the item index comes from its name, only
    ''' that item is checked, and a layout pass is forced to apply it.
    ''' </summary>
    Friend Sub mmuTextPos_Click(sender As Object, e As EventArgs) _
        Handles mmuTextPos_0.Click, mmuTextPos_1.Click, mmuTextPos_2.Click, mmuTextPos_3.Click
        Dim vintIndex As Integer = IndexOfName(DirectCast(sender, ToolStripMenuItem).Name)

        'Out: aud, pic, vid, - 0 - 1 - 2 - 3
        For cntInd As Integer = 0 To 3
            mmuTextPos(cntInd).Checked = (vintIndex = cntInd)
        Next

        frmCrossword_Layout(Me, New LayoutEventArgs(CType(Me, Control), "Bounds"))
    End Sub

    Friend Sub mmuTextSize_Click(sender As Object, e As EventArgs) _
        Handles mmuTextSize_0.Click, mmuTextSize_1.Click, mmuTextSize_2.Click, _
                mmuTextSize_3.Click, mmuTextSize_4.Click
        ' Same radio-style pattern as the other size menus, with five items, followed by a forced
        ' layout.
        Dim intIndex As Integer = IndexOfName(DirectCast(sender, ToolStripMenuItem).Name)

        For intInd As Integer = 0 To 4
            mmuTextSize(intInd).Checked = (intIndex = intInd)
        Next

        frmCrossword_Layout(Me, New LayoutEventArgs(CType(Me, Control), "Bounds"))
    End Sub

    ''' <summary>
    ''' Sets the title and the mistakes-menu caption for the puzzle type; any type other than Cross
    ''' or Search leaves both unchanged.
    ''' </summary>
    Friend WriteOnly Property TrainType() As genuTT
        Set(intTrainType As genuTT)
            Select Case intTrainType
                Case genuTT.Cross : mUctInfo.Title = Ty("Kreuzworträtsel§00458§")
                    mmuShowMistakes.Text = Ty("&Anzeigen§00459§")

                Case genuTT.Search : mUctInfo.Title = Ty("Suchrätsel§00460§")
                    mmuShowMistakes.Text = Ty("&Verhindern§00461§")

            End Select
        End Set
    End Property

    ''' <summary>
    ''' Keyboard navigation: arrows (and Backspace in the crossword) move the cursor or, with Shift
    ''' in search mode, the fixed end of the selection; in the crossword, function keys, F2 to F5,
    ''' Home and End are handled as well.
    ''' </summary>
    Friend Sub frmCrossword_KeyDown(sender As Object, _
                          e As KeyEventArgs) Handles Me.KeyDown

        If mblnCalculating Then Exit Sub
        mblnCalculating = True

        AddSomeTime()

        ' Enter in the visible, focused IME box replays each typed character through KeyPress2
        ' with the IME flag set, which turns off skipping of filled cells, then empties the box;
        ' the guard is released before the early exit.
        If True = txtIMEField.Visible AndAlso txtIMEField.Focused AndAlso e.KeyCode = Keys.Enter Then
            Dim strTxt As String = txtIMEField.Text

            If Not String.IsNullOrEmpty(strTxt) Then
                For Each ch As Char In strTxt
                    frmCrossword_KeyPress2(Nothing, New KeyPressEventArgs(ch), True)
                Next
            End If

            txtIMEField.Text = ""
            e.Handled = True
            mblnCalculating = False

            Exit Sub
        End If

        ' Backspace counts as a navigation key only in the crossword.
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or _
           e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or _
           ((mUnitOpt.meintTrainType = genuTT.Cross) And e.KeyCode = Keys.Back) Then

            ' In search mode any navigation key drops the current found-word selection and hides
            ' both buttons.
            If mUnitOpt.meintTrainType = genuTT.Search Then
                'Remove last found word in lstFound and Puzzle 
                SetLst(lstFound, -1)
                cmdBackToSearch.Visible = False
                cmdAutoFind.Visible = False
            End If

            ' A plain arrow in search mode drops the fixed end, so only Shift+arrow extends a
            ' selection.
            If mUnitOpt.meintTrainType = genuTT.Search And _
               e.Shift = False And e.Control = False And e.Alt = False Then

                mState.ClearFix()
            End If

            Dim vintX As Integer = 0
            Dim vintY As Integer = 0

            ' Backspace steps against the current word direction, e.g. CurDx 1, CurDy 0 gives a
            ' step of (-1, 0).
            Select Case e.KeyCode
                Case Keys.Down : vintY = 1
                Case Keys.Up : vintY = -1
                Case Keys.Left : vintX = -1
                Case Keys.Right : vintX = 1

                Case Keys.Back
                    vintX = -mState.mintCurDx
                    vintY = -mState.mintCurDy
            End Select

            'Shift moves the fixed end of the selection
            If (mUnitOpt.meintTrainType = genuTT.Search) And _
               e.Shift = True And e.Control = False And e.Alt = False Then

                ' With no fixed end yet, shown as (0, 0), the fixed end is first anchored at the
                ' cursor so Shift+arrow starts the selection there.
                If mState.mintFixX = 0 And mState.mintFixY = 0 Then _
                    mState.SetFix(mState.mintCurX, mState.mintCurY)

                ' A target is accepted if its cell is not the empty-field character or its
                ' position is valid; otherwise the error sound plays and nothing moves.
                If Not (mField.FieldText(mState.mintFixX + vintX, mState.mintFixY + vintY) = clsCrossField.FieldCharEmpty) _
                Or mField.PositionIsValid(mState.mintFixX + vintX, mState.mintFixY + vintY) Then

                    'Don't Del Block, but allow del char
                    If (e.KeyCode <> Keys.Back) Or (mField.FieldText(mState.mintFixX + vintX, mState.mintFixY + vintY) <> clsCrossField.FieldCharBlock) Then
                        ' Backspace never moves onto a block cell, while arrow keys may.
                        mState.mintFixX += vintX
                        mState.mintFixY += vintY

                        ShowPosition(True)
                    End If

                Else
                    clsAudio.PlayErrorSound()
                End If

            Else
                ' When MoveBackward says the word runs backward, the Backspace step is reversed
                ' again, e.g. CurDx 1 gives -1 and then +1. AndAlso keeps MoveBackward from being
                ' called for arrow keys.
                If (e.KeyCode = Keys.Back) AndAlso MoveBackward(mState) Then
                    vintX = -vintX
                    vintY = -vintY
                End If

                ' Same acceptance test as for the fixed end, applied to the cursor.
                If Not (mField.FieldText(mState.mintCurX + vintX, mState.mintCurY + vintY) = clsCrossField.FieldCharEmpty) _
                    Or mField.PositionIsValid(mState.mintCurX + vintX, mState.mintCurY + vintY) Then

                    'Don't Del Block, but allow del char
                    If (e.KeyCode <> Keys.Back) Or (mField.FieldText(mState.mintCurX + vintX, mState.mintCurY + vintY) <> clsCrossField.FieldCharBlock) Then
                        mState.mintCurX += vintX
                        mState.mintCurY += vintY

                        ShowPosition(True)
                    End If

                Else
                    clsAudio.PlayErrorSound()
                End If
            End If

            e.Handled = True
        End If

        ' The search puzzle uses none of the keys handled below.
        If mUnitOpt.meintTrainType = genuTT.Search Then
            mblnCalculating = False
            Exit Sub
        End If

        Dim chrChar As Char = Nothing

        ' A function key mapped to a special character is handled by SpecialCharClicked; the guard
        ' is cleared first because this method returns straight after.
        If Not (mSpecialChar Is Nothing) Then chrChar = mSpecialChar.CharOfFuncKey(e, True, False, 0)

        If chrChar <> Nothing Then
            mblnCalculating = False
            SpecialCharClicked(chrChar)
            e.Handled = True
            Exit Sub
        End If

        ' Key codes 113 to 116 are F2 to F5 and map to direction indices 0 to 3, e.g. F3 gives 114
        ' - 113 = 1.
        If (CInt(e.KeyCode) > 112) AndAlso (CInt(e.KeyCode) < 117) Then
            'NOT shift or control or alt
            If (Not e.Shift) AndAlso (Not e.Control) AndAlso (Not e.Alt) AndAlso _
                mState.meintCurDirec <> (CInt(e.KeyCode) - 113) AndAlso _
                mState.mintDispText(CInt(e.KeyCode) - 113) > 0 Then

                ' A plain F-key for another direction that has displayed text switches to that
                ' text via picText_Click; otherwise lblWordsLeft_Click moves on to the next word
                ' in that direction. Both are entered with the guard cleared, since
                ' lblWordsLeft_Click exits at once when it is set.
                mblnCalculating = False
                picText_Click(picText(CInt(e.KeyCode) - 113), New EventArgs())

            Else
                mblnCalculating = False
                lblWordsLeft_Click(lblWordsLeft(CInt(e.KeyCode) - 113), New EventArgs())
            End If

            e.Handled = True
        End If

        ' Home needs a word shown for the current direction (index not 0) and jumps to the word's
        ' start, which is its last position when the word runs backward; End does the reverse.
        If e.KeyCode = Keys.Home And (mState.DispTextOfCurDirec() <> 0) Then
            Dim intInd As Integer = mState.DispTextOfCurDirec()

            If MoveBackward(mCAbfs.mCAbf(intInd)) Then
                mCAbfs.mCAbf(intInd).GetLastPos(mState.mintCurX, mState.mintCurY)
            Else
                mCAbfs.mCAbf(intInd).GetFirstPos(mState.mintCurX, mState.mintCurY)
            End If

            ShowPosition(True)
            e.Handled = True
        End If

        If e.KeyCode = Keys.End And (mState.DispTextOfCurDirec() <> 0) Then
            Dim vintInd As Integer = mState.DispTextOfCurDirec()

            If MoveBackward(mCAbfs.mCAbf(vintInd)) Then
                mCAbfs.mCAbf(vintInd).GetFirstPos(mState.mintCurX, mState.mintCurY)
            Else
                mCAbfs.mCAbf(vintInd).GetLastPos(mState.mintCurX, mState.mintCurY)
            End If

            ShowPosition(True)
            e.Handled = True
        End If

        mblnCalculating = False
    End Sub

    ''' <summary>
    ''' Entry point for typed characters: forwards the key to the frame, runs KeyPress2 under the
    ''' guard, plays the answer for printable keys and then checks auto-save.
    ''' </summary>
    Friend Sub frmCrossword_KeyPress(sender As Object, _
                          e As KeyPressEventArgs) _
                                Handles Me.KeyPress
        ' Static, so its value survives between calls; it is True only while PlayCrossAn runs, so
        ' a KeyPress raised during playback returns early.
        Static blnKeyPressCalled As Boolean
        'If the Changer OR the function key compenent of IME field calls the 
        'frmCrossword_KeyPress, only the first call should execute

        If Not Visible Then Exit Sub

        If (True = txtIMEField.Visible) AndAlso (True = txtIMEField.Focused) Then
            'VB IME triggers 2 x KeyPress
            Exit Sub
        End If

        ' The frame sees every key that gets this far, even ones the guard below then drops.
        gfrmFrame.GenKeyPress(e, False)

        If mblnCalculating Or blnKeyPressCalled Then Exit Sub

        mblnCalculating = True

        frmCrossword_KeyPress2(sender, e, False)

        mblnCalculating = False

        blnKeyPressCalled = True

        ' Only printable keys (space and above) trigger playback.
        If e.KeyChar >= " "c Then PlayCrossAn()

        blnKeyPressCalled = False

        ' Auto-save runs under the guard so that no other handler runs during it.
        mblnCalculating = True
        AutoSaveCheck()
        mblnCalculating = False
    End Sub

    ''' <summary>
    ''' Applies one typed character; called from KeyPress and, with vblnFromIMEField True, from the
    ''' IME Enter path in KeyDown.
    ''' </summary>
    Friend Sub frmCrossword_KeyPress2(sender As Object, e As KeyPressEventArgs, vblnFromIMEField As Boolean)
        ' In search mode a character jumps the cursor to the next cell holding it, as FindNextChar
        ' finds; if the cursor would stay put, nothing changes and the key is not marked handled.
        If mUnitOpt.meintTrainType = genuTT.Search Then
            Dim vintNewX As Integer
            Dim vintNewY As Integer

            mField.FindNextChar(e.KeyChar, mState.mintCurX, mState.mintCurY, _
                                vintNewX, vintNewY)

            If Not mState.CurEquals(vintNewX, vintNewY) Then
                mState.SetCur(vintNewX, vintNewY)
                mState.ClearFix()
                ShowPosition(True)
                e.Handled = True
            End If

            mblnCalculating = False
            Exit Sub
        End If

        ' Control characters below space enter nothing, but the words are still checked and the
        ' position redrawn below.
        If e.KeyChar >= " "c Then

            'SPACE: Stop checking further
            If (e.KeyChar = (" "c)) AndAlso SpeakerClicked(mState.mintCurX, mState.mintCurY) Then

                e.Handled = True
                ShowPosition(False)
                mblnCalculating = False
                Exit Sub
            End If

            ' In style-sensitive grids the character must be allowed for the cell's style; a
            ' refused character marks the key handled, which plays the error sound below instead
            ' of entering it.
            If mField.mblnStyleSens Then
                Dim intStyleInd As Integer = _
                                mVF.Stys.ValidStyInd(mField.FieldStyle(mState.mintCurX, mState.mintCurY))

                If Not gPuzzleChars.AllowChar(mVF.Stys, e.KeyChar, intStyleInd) Then _
                    e.Handled = True
            End If

            If e.Handled Then
                clsAudio.PlayErrorSound()
            Else
                Dim chrNew As Char = e.KeyChar

                ' In capitals mode the character is upper-cased before it is stored.
                If mField.mblnCapitals Then chrNew = UCase(chrNew)

                'Enter char into cur pos -------------------------------------------
                If mField.FieldText(mState.mintCurX, mState.mintCurY) <> clsCrossField.FieldCharBlock Then _
                    mField.FieldText(mState.mintCurX, mState.mintCurY) = chrNew

                ' The cursor advances in the word's direction, reversed when MoveBackward reports
                ' that the word runs backward.
                Dim vintGoX As Integer
                Dim vintGoY As Integer

                If MoveBackward(mState) Then
                    vintGoX = -mState.mintCurDx
                    vintGoY = -mState.mintCurDy
                Else
                    vintGoX = mState.mintCurDx
                    vintGoY = mState.mintCurDy
                End If

                'SKIP filled fields
                If gOptionsOpt.mblnCrossSkipChars And (Not vblnFromIMEField) Then

                    ' Skip mode steps at least once and keeps stepping until it lands on a
                    ' space-character cell, stopping early at the grid edge, before a block, or on
                    ' a wrong character while mistakes are shown; e.g. with the next two cells
                    ' filled and the third blank, the cursor ends on the blank one.
                    Do
                        If Not mField.PositionIsValid(mState.mintCurX + vintGoX, mState.mintCurY + vintGoY) Then Exit Do

                        If mField.FieldText(mState.mintCurX + vintGoX, mState.mintCurY + vintGoY) = clsCrossField.FieldCharBlock Then Exit Do

                        mState.mintCurX += vintGoX
                        mState.mintCurY += vintGoY

                        If mmuShowMistakes.Checked Then
                            If mField.FieldText(mState.mintCurX, mState.mintCurY) <> mField(mState.mintCurX, mState.mintCurY) Then
                                'Stop at a wrong char
                                Exit Do
                            End If
                        End If
                    Loop While (mField.FieldText(mState.mintCurX, mState.mintCurY) <> clsCrossField.FieldCharSpace)
                Else
                    ' Without skipping, the cursor takes one step, or stays on the current cell at
                    ' the edge or in front of a block.
                    If Not mField.PositionIsValid(mState.mintCurX + vintGoX, mState.mintCurY + vintGoY) OrElse _
                        (mField.FieldText(mState.mintCurX + vintGoX, mState.mintCurY + vintGoY) = clsCrossField.FieldCharBlock) Then
                    Else
                        mState.mintCurX += vintGoX
                        mState.mintCurY += vintGoY
                    End If
                End If

                e.Handled = True
            End If
        End If

        ' Word checking runs after every crossword key, including control characters.
        CheckWords()

        ShowPosition(True)
    End Sub

    ''' <summary>
    ''' Handles key-up events: special characters whose function-key mapping fires on release, and
    ''' the release of Shift in search mode.
    ''' </summary>
    Friend Sub frmCrossword_KeyUp(sender As Object, _
                          e As KeyEventArgs) Handles Me.KeyUp
        Dim chrChar As Char = Nothing

        If mSpecialChar IsNot Nothing Then chrChar = mSpecialChar.CharOfFuncKey(e, False, True, 0)

        If chrChar <> Nothing Then
            SpecialCharClicked(chrChar)
            e.Handled = True
        End If

        ' Releasing Shift alone in search mode, after Shift+arrow selection, plays the answer for
        ' the selection.
        If e.KeyCode = Keys.ShiftKey AndAlso Not e.Shift AndAlso Not e.Control AndAlso Not e.Alt AndAlso _
           mUnitOpt.meintTrainType = genuTT.Search Then

            SearchPlayAnswer()
            e.Handled = True
        End If
    End Sub

    Private Sub frmCrossword_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' SWTime(60) is scaled by 100 and rounded into the time sum, e.g. 2.5 adds 250; the stopwatch
    ''' is then reset to 0 so the same time is not counted twice.
    ''' </summary>
    Private Sub AddSomeTime()
        mUnitOpt.mintTimeSum += CInt(mStopWatchQA.SWTime(60) * 100)
        mStopWatchQA.SWSet(0)
    End Sub

    ''' <summary>
    ''' Re-layout runs only after initialization, while visible, for layout changes that concern
    ''' this control, and when the client area is at least Pix(33) in both dimensions.
    ''' </summary>
    Private Sub frmCrossword_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        If Not mblnInitializeDone Then Exit Sub

        If Not Visible Then Exit Sub

        If Not LayoutAffectsControl(e, Me) Then Exit Sub

        If ClientRectangle.Width < Pix(33) Or ClientRectangle.Height < Pix(33) Then Exit Sub

        MoveElements()
    End Sub

    ''' <summary>
    ''' Recomputes the grid display for the picture box's current client size and repaints it;
    ''' skipped while another handler holds the guard.
    ''' </summary>
    Private Sub picCrossword_Layout(sender As Object, e As LayoutEventArgs) Handles picCrossword.Layout
        If Not mblnInitializeDone Then Exit Sub

        If Not Visible Then Exit Sub

        If Not LayoutAffectsControl(e, picCrossword) Then Exit Sub

        If picCrossword.Visible And (Not mblnCalculating) Then
            mblnCalculating = True

            MousePointerHourglass()

            mDisplay.Calc(mVF.Stys, mField, picCrossword.ClientRectangle.Width, picCrossword.ClientRectangle.Height)

            picCrossword.Invalidate()

            mblnCalculating = False
            MousePointerDefault()
        End If
    End Sub

    ''' <summary>
    ''' The direction index comes from the button name and is cast to clsCrossAbf.menuDirec;
    ''' ShowNextWord then moves to the next word in that direction.
    ''' </summary>
    Private Sub cmdDirec_Click(sender As Object, e As EventArgs) _
        Handles cmdDirec_0.Click, cmdDirec_1.Click, cmdDirec_2.Click, cmdDirec_3.Click
        Dim shoInd As Short = IndexOfName(DirectCast(sender, Button).Name)

        If mblnCalculating Then Exit Sub
        mblnCalculating = True

        AddSomeTime()

        SetFocusToPic()

        ShowNextWord(CType(shoInd, clsCrossAbf.menuDirec))

        mblnCalculating = False
    End Sub

    ''' <summary>
    ''' Same as the direction buttons, but without adding stopwatch time; F2 to F5 in KeyDown also
    ''' route here.
    ''' </summary>
    Private Sub lblWordsLeft_Click(sender As Object, e As EventArgs) _
        Handles lblWordsLeft_0.Click, lblWordsLeft_1.Click, lblWordsLeft_2.Click, lblWordsLeft_3.Click
        Dim shoInd As Short = IndexOfName(DirectCast(sender, Label).Name)

        If mblnCalculating Then Exit Sub
        mblnCalculating = True

        SetFocusToPic()

        ShowNextWord(CType(shoInd, clsCrossAbf.menuDirec))

        mblnCalculating = False
    End Sub

    ''' <summary>
    ''' Selecting a found word highlights it in the grid, with the cursor on its first and the fixed
    ''' end on its last position, plays it, and sets the frame's bookmark and correction IDs; any
    ''' exit without a match sets both IDs to 0.
    ''' </summary>
    Private Sub lstFound_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles lstFound.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub

        If mblnChanging Then Exit Sub

        If Not (lstFound.SelectedItem Is Nothing) Then
            ToolTip1.SetToolTip(lstFound, ObjStr(lstFound.SelectedItem, "", ""))
        End If

        If lstFound.SelectedIndex < 0 Then
            gfrmFrame.BookVocID = 0
            gfrmFrame.CorrectVocID = 0
            Exit Sub
        End If

        Dim blnBookMarkFound As Boolean = False

        ' mblnChanging keeps the SetLst call below from re-entering the list handlers.
        mblnChanging = True

        'Remove last found word in Puzzle
        SetLst(lstToFind, -1)
        cmdAutoFind.Visible = False

        'Find word in abfs and set common cur
        Dim blnFound As Boolean = False
        Dim cntWrd As Integer

        ' cntWrd is declared outside the loop so that after Exit For it still points at the
        ' matching entry.
        For cntWrd = mCAbfs.mintToEnter + 1 To mAbfs.Count
            If mCAbfs.mCAbf(cntWrd).mstrQuestion = lstFound.Text Then
                blnFound = True
                Exit For
            End If
        Next cntWrd

        If blnFound Then
            With mCAbfs.mCAbf(cntWrd)
                .GetFirstCPos(mState.mintCurX, mState.mintCurY)
                .GetLastCPos(mState.mintFixX, mState.mintFixY)

                ShowPosition(True)
                ' The change guard is lowered only while SearchPlayAnswer runs; the fixed end is
                ' cleared after playback, so the highlight is used just for it.
                mblnChanging = False
                SearchPlayAnswer()
                mblnChanging = True
                mState.ClearFix()

                cmdBackToSearch.Visible = True

                blnBookMarkFound = True

                gfrmFrame.BookVocID = .mintVocID
                gfrmFrame.CorrectVocID = .mintVocID
            End With
        End If

        If Not blnBookMarkFound Then
            gfrmFrame.BookVocID = 0
            gfrmFrame.CorrectVocID = 0
        End If

        mblnChanging = False
    End Sub

    Private Sub lstToFind_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles lstToFind.SelectedIndexChanged

        If Not mblnInitializeDone Then Exit Sub

        LstToFindSelectedIndexChanged(False)
    End Sub

    ''' <summary>
    ''' Handles a to-find selection: if the grid holds a marked straight run, the selected word is
    ''' placed there and moved to the found list; otherwise the word is only bookmarked and its
    ''' media played, unless vblnSuppresPlayMed is set.
    ''' </summary>
    Private Sub LstToFindSelectedIndexChanged(vblnSuppresPlayMed As Boolean)
        Dim blnBookMarkFound As Boolean = False
        Dim intWrd As Integer
        Dim intWorM As Integer   'Word Misp
        Dim intYWorM As Integer  'YWord Misp
        Dim intXWorM As Integer  'XWord Misp
        Dim intJkX As Integer    'Just to determine the dir in X
        Dim intJkY As Integer    'Just to determine the dir in Y
        Dim intPlayInd As Integer
        Dim shoHIndex As Short   'H as HalfIndex
        Dim vCAbf As clsCrossAbf = Nothing

        If mblnChanging Then Exit Sub

        blnBookMarkFound = False

        If lstToFind.SelectedIndex >= 0 Then
            ToolTip1.SetToolTip(lstToFind, ObjStr(lstToFind.Items(lstToFind.SelectedIndex), "", ""))
        End If

        If lstToFind.SelectedIndex < 0 Then
            gfrmFrame.BookVocID = 0
            gfrmFrame.CorrectVocID = 0
            Exit Sub
        End If
        '-------------------------------------------------

        intPlayInd = 0

        mblnChanging = True

        'Remove last found word in Puzzle
        SetLst(lstFound, -1)
        cmdBackToSearch.Visible = False

        ' A marked run needs a fixed end that is set (positive coordinates) and differs from the
        ' cursor.
        If (mState.mintFixX > 0) And (mState.mintFixY > 0) And _
         ((mState.mintFixX <> mState.mintCurX) Or (mState.mintFixY <> mState.mintCurY)) Then

            intXWorM = mState.mintFixX - mState.mintCurX
            intYWorM = mState.mintFixY - mState.mintCurY

            ' The run length minus one is taken from X unless X is equal, and each step is -1, 0
            ' or +1, e.g. cursor (2,3) and fixed end (5,6) give 3 with steps (1,1), a diagonal of
            ' four cells.
            intWorM = IIfInt((intXWorM <> 0), Math.Abs(intXWorM), Math.Abs(intYWorM))

            intJkX = 0
            If intXWorM <> 0 Then intJkX = IIfSho(intXWorM < 0, -1, 1)

            intJkY = 0
            If intYWorM <> 0 Then intJkY = IIfSho(intYWorM < 0, -1, 1)

            'NEW POS-----------------------------------------------------------
            If (mState.mintFixX = mState.mintCurX + intWorM * intJkX) And _
                (mState.mintFixY = mState.mintCurY + intWorM * intJkY) Then

                '=============== Search word in abfs and set common cur=========================================
                Dim blnFound As Boolean = False

                ' A run that is not horizontal, vertical or exactly diagonal fails the test above
                ' and is ignored silently, e.g. (2,3) to (5,4) needs Y = 6; a straight run is
                ' matched by question text against the selected item.
                For intWrd = mCAbfs.mintToEnter + 1 To mAbfs.Count()
                    vCAbf = mCAbfs.mCAbf(intWrd)

                    If vCAbf.mstrQuestion = lstToFind.Text Then
                        blnFound = True
                        Exit For
                    End If
                Next

                ' With mistakes shown, a run that is not the word's actual position is refused
                ' with the error sound.
                If mmuShowMistakes.Checked AndAlso Not vCAbf.PosEquals(mState.mintCurX, mState.mintCurY, _
                                   intJkX, intJkY, intWorM + 1) Then
                    clsAudio.PlayErrorSound()
                    blnFound = False
                End If

                If blnFound Then
                    ' Placement records the run on the entry, moves the question from the to-find
                    ' list to the found list, updates the statistics and writes the word's cells
                    ' into the grid.
                    vCAbf.SetCPos(mState.mintCurX, mState.mintCurY, intJkX, _
                                  intJkY, intWorM + 1)

                    lstFound.Items.Add(vCAbf.mstrQuestion)

                    lstToFind.Items.RemoveAt(lstToFind.SelectedIndex)

                    ' Both lists are deselected with mblnChanging still set, so neither selection
                    ' handler reacts.
                    SetLst(lstFound, -1) 'Necessary otherwise lstToFindMoves
                    SetLst(lstToFind, -1)

                    SearchShowStat()

                    mField.WriteBridge(mState.mintCurX, mState.mintCurY, intJkX, _
                                       intJkY, intWorM + 1)

                    mState.mintNLight = 0
                    ShowPosition(True)
                    mState.ClearFix()

                    ' Audio mode 8 decides playback after placement: 1 always plays, 2 plays only
                    ' if the placed word is correct.
                    If (gOptionsOpt.mshoAudioPlayMode(8) = 1) Or _
                       ((gOptionsOpt.mshoAudioPlayMode(8) = 2) And _
                       vCAbf.WordIsCorrect(mField, mUnitOpt.meintTrainType)) Then

                        intPlayInd = intWrd
                    End If
                End If
            End If

        Else
            ' Without a marked run the auto-find button is offered and the selected word becomes
            ' the bookmark and the item to play.
            cmdAutoFind.Visible = True

            '=============== Search word in abfs and set common cur
            For cntIndx As Integer = mCAbfs.mintToEnter + 1 To mAbfs.Count()
                If mCAbfs.mCAbf(cntIndx).mstrQuestion = lstToFind.Text Then
                    blnBookMarkFound = True

                    gfrmFrame.BookVocID = mCAbfs.mCAbf(cntIndx).mintVocID
                    gfrmFrame.CorrectVocID = mCAbfs.mCAbf(cntIndx).mintVocID

                    intPlayInd = cntIndx

                    Exit For
                End If
            Next cntIndx
        End If

        'NOT DONE ABOVE--------
        If Not blnBookMarkFound Then
            gfrmFrame.BookVocID = 0
            gfrmFrame.CorrectVocID = 0
        End If

        ' Playback builds view half 1 for the chosen entry, gives it a new entry with fill-ins,
        ' and plays its first media through clsMedia.PlayFirstMx3 after clearing the media form.
        If (intPlayInd > 0) And Not vblnSuppresPlayMed Then
            shoHIndex = 1

            MakeHalf(mHalf(shoHIndex), intPlayInd, False)

            mVP(shoHIndex).VEntry = New clsVEntry(
                mHalf(shoHIndex).mshoLang, mHalf(shoHIndex).mstrText,
                       True, True, True, True, mVF,
                       gOptionsOpt.mshoDispInfoAbf, False, "")

            mVP(shoHIndex).CreateNewFillIns()
            CallPPP(shoHIndex, True)

            frmMedShow.Clear()

            clsMedia.PlayFirstMx3(mAct, mVF, mVP(shoHIndex), mHalf(shoHIndex).mshoLang, genuCT.QU,
                         mHalf(shoHIndex).mstrVocMx, mHalf(shoHIndex).mstrSentMx,
                         True, False, True, mHalf(shoHIndex).meintCont,
                         True, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing,
                         TriState.UseDefault, False, Nothing)
        End If

        AutoSaveCheck()
        mblnChanging = False
    End Sub

    ''' <summary>
    ''' A click is mapped from pixels to a grid cell; in search mode Shift+click moves the fixed end
    ''' and a plain click moves the cursor and drops the fixed end, while in the crossword a click
    ''' on a speaker cell plays it instead of moving.
    ''' </summary>
    Private Sub picCrossword_MouseDown(sender As Object, e As MouseEventArgs) Handles picCrossword.MouseDown
        Dim vintClickedX As Integer
        Dim vintClickedY As Integer
        Dim blnShowPosition As Boolean

        If mblnCalculating Then Exit Sub
        mblnCalculating = True

        AddSomeTime()

        SetFocusToPic()

        If mUnitOpt.meintTrainType = genuTT.Search Then
            'Remove last found word in lstFound and Puzzle 
            SetLst(lstFound, -1)
            cmdBackToSearch.Visible = False
            cmdAutoFind.Visible = False
        End If

        mDisplay.GetFieldPosition(mField, e.X, e.Y, vintClickedX, vintClickedY)

        ' Clicks outside a valid cell only play the error sound, but auto-save is still checked
        ' below.
        If Not mField.PositionIsValid(vintClickedX, vintClickedY) Then
            clsAudio.PlayErrorSound()

        Else
            blnShowPosition = True

            If mUnitOpt.meintTrainType = genuTT.Search Then
                If ShiftPressed() Then
                    mState.SetFix(vintClickedX, vintClickedY)
                Else
                    mState.ClearFix()
                    mState.SetCur(vintClickedX, vintClickedY)
                End If
            Else
                If SpeakerClicked(vintClickedX, vintClickedY) Then
                    blnShowPosition = False
                Else
                    mState.SetCur(vintClickedX, vintClickedY)
                End If
            End If

            ShowPosition(blnShowPosition)
        End If

        AutoSaveCheck()
        mblnCalculating = False
    End Sub

End Class
