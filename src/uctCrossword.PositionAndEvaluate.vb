' Handles the cursor, highlighting, clue panes, media playback and scoring of the crossword and
' word-search puzzle control. A click, drag or direction change updates the cursor and direction
' in mState, then calls ShowPosition. ShowPosition finds every puzzle word through the cursor
' cell, highlights the words of the current direction, and repaints only cells whose status
' changed. It also fills one of four text panes per direction with the clue, through MakeHalf and
' the view objects in mVP. The mblnCalculating and mblnShowPositionBusy flags stop a handler from
' re-entering while another is working. The two Evaluate routines score the grid and write the
' results into mUnitOpt and the question records in mAbfs.
Partial Friend Class uctCrossword
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True when the click at field cell (vintX, vintY) hit a visible speaker belonging to
    ''' a written, correct word. In that case it plays that word's answer and moves the cursor to
    ''' the word's first letter. It returns False when Shift is held, there is no visible speaker
    ''' there, or no matching word qualifies.
    ''' </summary>
    Friend Function SpeakerClicked(ByVal vintX As Integer, ByVal vintY As Integer) As Boolean
        'Play the question/answer of the pressed cross mode

        Dim intI As Integer
        Dim intIDirec As Integer
        Dim intSpeakerX, intSpeakerY As Integer
        Dim intFirstX, intFirstY As Integer
        Dim objCurrentCAbf As clsCrossAbf
        Dim objSpeaker As clsCrossFieldSpeaker

        If ShiftPressed() Then Return False
        objSpeaker = mField.Speaker(vintX, vintY)
        If Not objSpeaker Is Nothing AndAlso objSpeaker.mblnSpeakerVisible Then
            'Take the clicked word
            For intIDirec = 1 To 2
                ' The outer pass decides which words are tried. Pass 1 takes only words in the
                ' current direction and pass 2 takes the others. Where two words share a speaker
                ' cell, the word in the current direction wins.
                For intI = mCAbfs.mintToEnter + 1 To mAbfs.Count
                    objCurrentCAbf = mCAbfs.mCAbf(intI)
                    With objCurrentCAbf
                        If .mblnWritten Then
                            ' mblnWritten is set by CheckWords. It only means that no solution
                            ' cell of the word is blank, so WordIsCorrect is still checked before
                            ' anything is played.
                            If (intIDirec = 1) = (.meintDirec = mState.meintCurDirec) Then
                                .GetSpeakerPos(intSpeakerX, intSpeakerY)
                                If (vintX = intSpeakerX) And (vintY = intSpeakerY) Then
                                    If .WordIsCorrect(mField, mUnitOpt.meintTrainType) Then
                                        ' When PlayCrossAn returns False, the speaker is hidden
                                        ' and its cell repainted, so it is not offered again. The
                                        ' cursor still moves to the word.
                                        If Not (PlayCrossAn(intI, True, False)) Then
                                            'Error accessing media. Remove speaker
                                            objSpeaker = mField.Speaker(intSpeakerX, intSpeakerY)
                                            If Not objSpeaker Is Nothing Then
                                                objSpeaker.mblnSpeakerVisible = False
                                                mDisplay.PaintOrInvalidateField(picCrossword, mVF.Stys, mField, intSpeakerX, intSpeakerY, False, False, mUnitOpt)
                                            End If
                                        End If
                                        ' The cursor moves to the word's first letter.
                                        Call .GetFirstPos(intFirstX, intFirstY)
                                        ' Setting the direction from the word, not from the pass,
                                        ' matters when the clicked cell lies on crossing words of
                                        ' two directions.
                                        mState.SetCur(intFirstX, intFirstY)
                                        mState.meintCurDirec = .meintDirec  'For cases where word bridges vertical and horizontal word
                                        Return True
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next intI
            Next intIDirec
        End If

        Return False

    End Function

    ''' <summary>
    ''' Rebuilds the set of lit cells around the cursor and repaints only what changed, then
    ''' refreshes the four clue panes and the words-left labels. Media of a newly shown clue is
    ''' played only when vblnAllowMediaPlay is True and the audio option for cross questions is on.
    ''' </summary>
    Private Sub ShowPosition(ByVal vblnAllowMediaPlay As Boolean)

        Dim blnInTextAbf, blnNewWordFound, blnFirstWordOfCurrentDirecFound, blnThereIsNoWordOfCurrentDirec, blnDispNewText As Boolean
        Dim intCurLenLight, intCurChar As Integer
        Dim shoI As Short
        Dim shoHalf As Short 'Index of this half
        Dim intI, intII, intCurAbfDisp As Integer
        Dim colorBk As Color
        Dim grpHalf As Graphics
        Dim intXRange, intZRange As Integer
        Dim intJCAbf As Integer
        Dim intDispText(3) As Integer
        Dim objCurrentCAbf As clsCrossAbf
        Dim shoNWordsHalf(3) As Short
        Dim strTxt As String
        Dim intJLight, intNLightBefore As Integer
        Dim blnMedVisCalcTemp As Boolean

        ' Re-entry guard: a call made while painting or media playback is still running returns at
        ' once. Leaving while the control is hidden avoids painting a surface that is not shown.
        If mblnShowPositionBusy Then Exit Sub
        If Not Me.Visible Then Exit Sub
        mblnShowPositionBusy = True

        ' grpHalf stays Nothing when CreateGraphicsProblem reports a problem. The paint calls then
        ' get Nothing instead of a Graphics object.
        If clsMonoProblem.CreateGraphicsProblem() Then
            grpHalf = Nothing
        Else
            grpHalf = Me.picCrossword.CreateGraphics
        End If
        ' Lights from the previous call stay at indexes 1 to intNLightBefore. This call appends
        ' its own lights after them, starting with the cursor at intNLightBefore + 1. Both sets
        ' are compared below before RemoveFirstLights drops the old ones.
        intNLightBefore = mState.mintNLight

        With mState

            'Show the rest of the words
            .mintNWords = 0
            Call mState.AddLight(.mintCurX, .mintCurY)
            ' In Search mode the lights are taken from AddLights and no clue words are collected.
            ' Search mode also exits before the pane code below.
            If mUnitOpt.meintTrainType = genuTT.Search Then
                mState.AddLights()
            Else
                .mintNWords = 0  'Beginning of all words which have something to do with the pressed field
                For intI = mCAbfs.mintToEnter + 1 To mAbfs.Count
                    objCurrentCAbf = mCAbfs.mCAbf(intI)
                    blnInTextAbf = False
                    ' The offsets from the word's start to the cursor decide whether the cursor
                    ' lies on the word. The step count is the absolute offset, and a nonzero Y
                    ' offset replaces the X value.
                    intXRange = .mintCurX - objCurrentCAbf.mintPosX
                    intZRange = .mintCurY - objCurrentCAbf.mintPosY
                    intCurLenLight = 0
                    If intXRange <> 0 Then intCurLenLight = System.Math.Abs(intXRange)
                    If intZRange <> 0 Then intCurLenLight = System.Math.Abs(intZRange)
                    If intCurLenLight = 0 Then
                        blnInTextAbf = True
                    End If
                    ' Example: a word starts at (3,5) with mintDx=1, mintDy=-1 and mintLen=4, and
                    ' the cursor is at (5,3). The offsets are 2 and -2, the step count is 2, and
                    ' 2*1=2 and 2*-1=-2 both match, so the cursor is on the word. A step count of
                    ' mintLen or more never matches.
                    If intCurLenLight < objCurrentCAbf.mintLen Then
                        If ((intCurLenLight * objCurrentCAbf.mintDx = intXRange) And _
                          (intCurLenLight * objCurrentCAbf.mintDy = intZRange)) Then
                            blnInTextAbf = True
                        End If
                    End If
                    If blnInTextAbf Then Call .AddWord(intI)
                Next intI

                'Write dispword in corresponding half
                For shoI = 0 To 3
                    ' intDispText holds one word index per direction 0 to 3, and 0 means no word
                    ' in that direction. When several words through the cursor share a direction,
                    ' the last one in mintWord wins.
                    intDispText(shoI) = 0
                    shoNWordsHalf(shoI) = 0
                Next shoI
                If .mintNWords > 0 Then
                    For intJCAbf = 1 To .mintNWords
                        intI = .mintWord(intJCAbf)
                        intDispText(CInt(mCAbfs.mCAbf(intI).meintDirec)) = intI
                    Next intJCAbf
                End If

                blnNewWordFound = False
                ' If the current direction has no word at the cursor, the lowest direction that
                ' has one becomes current. blnNewWordFound then triggers media playback below.
                If intDispText(CInt(mState.meintCurDirec)) = 0 Then
                    For shoI = 0 To 3
                        If intDispText(shoI) <> 0 Then
                            mState.meintCurDirec = CType(shoI, clsCrossAbf.menuDirec)
                            blnNewWordFound = True
                            Exit For
                        End If
                    Next shoI
                End If

                blnFirstWordOfCurrentDirecFound = False
                If .mintNWords > 0 Then
                    For intJCAbf = 1 To .mintNWords
                        intI = .mintWord(intJCAbf)
                        objCurrentCAbf = mCAbfs.mCAbf(intI)
                        ' Every cell of every word through the cursor in the current direction is
                        ' lit, walking from its first position with GetNextPos. BookVocID and
                        ' CorrectVocID end up holding the last such word's vocabulary ID.
                        If objCurrentCAbf.meintDirec = mState.meintCurDirec Then
                            Call objCurrentCAbf.GetFirstPos(intCurAbfDisp, intCurChar)
                            For intII = 1 To objCurrentCAbf.mintLen
                                Call .AddLight(intCurAbfDisp, intCurChar)
                                Call objCurrentCAbf.GetNextPos(intCurAbfDisp, intCurChar)
                            Next intII
                            gfrmFrame.BookVocID = objCurrentCAbf.mintVocID
                            gfrmFrame.CorrectVocID = objCurrentCAbf.mintVocID
                            blnFirstWordOfCurrentDirecFound = True
                        End If
                    Next intJCAbf
                End If

                ' With no word in the current direction, both IDs are reset to 0.
                If Not blnFirstWordOfCurrentDirecFound Then
                    gfrmFrame.BookVocID = 0
                    gfrmFrame.CorrectVocID = 0
                End If

            End If

            'Paint Cursor
            mField.FieldStatus(.mintCurX, .mintCurY) = clsCrossField.menuStatus.Cursor
            ' The cursor cell is painted first with Cursor status. The highlight loop below
            ' therefore skips it.
            mDisplay.PaintOrInvalidateField(grpHalf, Me.picCrossword, mVF.Stys, mField, .mintCurX, .mintCurY, mmuShowMistakes.Checked, .mblnDeleteBridge, mUnitOpt)

            'Paint everything normal
            For intII = intNLightBefore + 2 To .mintNLight
                ' A new light is repainted as Highlight only if it was not lit before. The
                ' previous cursor cell, the first old light, is always repainted so it loses its
                ' cursor look. The new cursor cell is never repainted here.
                intCurAbfDisp = .mintLightX(intII)
                intCurChar = .mintLightY(intII)
                blnDispNewText = False
                If intNLightBefore > 1 Then
                    For intJLight = 2 To intNLightBefore + 1
                        If (intCurAbfDisp = .mintLightX(intJLight)) And (intCurChar = .mintLightY(intJLight)) Then
                            blnDispNewText = True
                            Exit For
                        End If
                    Next intJLight
                End If
                If intCurAbfDisp = .mintLightX(1) And intCurChar = .mintLightY(1) Then
                    blnDispNewText = False
                End If
                If intCurAbfDisp = .mintCurX And intCurChar = .mintCurY Then
                    blnDispNewText = True
                End If
                If Not blnDispNewText Then
                    mField.FieldStatus(intCurAbfDisp, intCurChar) = clsCrossField.menuStatus.Highlight
                    mDisplay.PaintOrInvalidateField(grpHalf, Me.picCrossword, mVF.Stys, mField, intCurAbfDisp, intCurChar, mmuShowMistakes.Checked, .mblnDeleteBridge, mUnitOpt)
                End If
            Next intII

            'Delete old words
            For intII = 1 To intNLightBefore
                ' An old light is set back to Normal only if it is absent from this call's lights.
                ' Cells lit in both calls keep their status without a repaint.
                intCurAbfDisp = .mintLightX(intII)
                intCurChar = .mintLightY(intII)
                blnDispNewText = False
                For intJLight = intNLightBefore + 1 To .mintNLight
                    If (intCurAbfDisp = .mintLightX(intJLight)) And (intCurChar = .mintLightY(intJLight)) Then
                        blnDispNewText = True
                        Exit For
                    End If
                Next
                If Not blnDispNewText Then
                    mField.FieldStatus(intCurAbfDisp, intCurChar) = clsCrossField.menuStatus.Normal
                    mDisplay.PaintOrInvalidateField(grpHalf, Me.picCrossword, mVF.Stys, mField, intCurAbfDisp, intCurChar, mmuShowMistakes.Checked, .mblnDeleteBridge, mUnitOpt)
                End If
            Next intII

            ' Removing the old entries leaves only this call's lights, with the cursor first, for
            ' the next comparison.
            .RemoveFirstLights(intNLightBefore)

        End With

        If Not grpHalf Is Nothing Then grpHalf.Dispose()

        ' The busy flag must be cleared on this early exit too, or later calls would never paint
        ' again.
        If mUnitOpt.meintTrainType = genuTT.Search Then mblnShowPositionBusy = False : Exit Sub  'Following is not used because not visible

        colorBk = gColors(clsColors.menuType.TrainTextQU)
        ' Bit 2 of mshoStyleAbfQ selects the question background colour for the panes; when the
        ' bit is clear the system control colour is used.
        If (gOptionsOpt.mshoStyleAbfQ And 2) = 0 Then
            colorBk = gColors(clsColors.menuType.SystemControl)
        End If

        'Make all textboxes
        blnThereIsNoWordOfCurrentDirec = False
        For shoI = 0 To 3
            ' mshoHalfOfPic maps the pane index, which equals the direction, to the index used for
            ' mHalf, mVP and the border painters.
            shoHalf = mshoHalfOfPic(shoI)

            'Write OldDispText in corresponding object
            If shoI = CInt(mState.meintCurDirec) And intDispText(shoI) > 0 Then
                ' The border painter is set only on the current direction's pane, and only if that
                ' pane shows a word. Invalidate is called only when the painter actually changes,
                ' to avoid needless redraws.
                If mVPPaintBorderOfHalf(shoHalf) Is Nothing Then
                    mVPPaintBorderOfHalf(shoHalf) = mVP_PAINT_BORDER
                    picText(shoI).Invalidate()
                End If
            Else
                If Not (mVPPaintBorderOfHalf(shoHalf) Is Nothing) Then
                    mVPPaintBorderOfHalf(shoHalf) = Nothing
                    picText(shoI).Invalidate()
                End If
            End If
            ' A background change sets mintDispText to -1, which never equals a word index. The
            ' pane is then rebuilt below even if its word stayed the same.
            If Not (colorBk.Equals(picText(shoI).BackColor)) Then
                picText(shoI).BackColor = colorBk
                vsbText(shoI).Visible = False
                mState.mintDispText(shoI) = -1
            End If
            ' Only panes whose shown word changed are rebuilt. mState.mintDispText keeps the word
            ' each pane showed last time.
            If intDispText(shoI) <> mState.mintDispText(shoI) Then
                ' A pane without a word is marked as cleared, which makes picText_Layout skip it.
                ' Its half is emptied and mintNPrin is set to 0, which makes picText_MouseDown
                ' ignore clicks on it.
                If intDispText(shoI) = 0 Then
                    mblnPicTextClear(shoI) = True
                    Call picText(shoI).Invalidate()
                    vsbText(shoI).Visible = False
                    mHalf(shoHalf).Clear(genuCT.Irrelevant)
                    mVP(shoHalf).mintNPrin = 0
                Else
                    ' Rebuilding the pane of the current direction triggers the media query below.
                    If shoI = CInt(mState.meintCurDirec) Then blnThereIsNoWordOfCurrentDirec = True
                    Call MakeHalf(mHalf(shoHalf), intDispText(shoI), False)
                    mVP(shoHalf).VEntry = New clsVEntry(mHalf(shoHalf).mshoLang, mHalf(shoHalf).mstrText, True, True, True, True, mVF, gOptionsOpt.mshoDispInfoAbf, False, "")
                    mVP(shoHalf).CreateNewFillIns()
                    CalcVP(shoHalf, -1, True)
                    Call SetImageKey(shoI, mCAbfs.mCAbf(intDispText(shoI)).mblnRev)
                End If
                ' Recording the shown word keeps the next call from rebuilding an unchanged pane.
                mState.mintDispText(shoI) = intDispText(shoI)
            End If
        Next shoI

        'Initiate media query
        If blnNewWordFound Or blnThereIsNoWordOfCurrentDirec Then
            ' Media plays for the pane of the current direction. mblnCalculating is cleared during
            ' playback and then restored to its earlier value.
            shoHalf = mshoHalfOfPic(CInt(mState.meintCurDirec))
            frmMedShow.Clear()
            If vblnAllowMediaPlay And gOptionsOpt.mshoAudioPlayMode(genuAudioPlayMode.CrossQu) <> 0 Then
                blnMedVisCalcTemp = mblnCalculating
                mblnCalculating = False
                clsMedia.PlayFirstMx3(mAct, mVF, mVP(shoHalf), mHalf(shoHalf).mshoLang, genuCT.QU, mHalf(shoHalf).mstrVocMx, mHalf(shoHalf).mstrSentMx, False, False, True, mHalf(shoHalf).meintCont, True, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing, TriState.UseDefault, False, Nothing)
                mblnCalculating = blnMedVisCalcTemp
            End If
        End If

        ' The step is recomputed here because the current direction may have changed above.
        CalcDxDy()
        'Count how many words belong to each half
        For intJCAbf = mCAbfs.mintToEnter + 1 To mAbfs.Count
            ' Only words not yet written count toward each direction's words-left label.
            If Not (mCAbfs.mCAbf(intJCAbf).mblnWritten) Then
                shoNWordsHalf(CInt(mCAbfs.mCAbf(intJCAbf).meintDirec)) = CType(shoNWordsHalf(CInt(mCAbfs.mCAbf(intJCAbf).meintDirec)) + 1, Short)
            End If
        Next intJCAbf
        For shoI = 0 To 3
            ' A count of exactly 1 uses the singular text. Every other count, 0 included, uses the
            ' plural text with the count as its first value. The direction index plus 2 is always
            ' passed as the last value.
            If shoNWordsHalf(shoI) = 1 Then
                strTxt = Tx(Ty("1 Wort (F~1)§00454§"), CultStr(shoI + 2, False))
            Else
                strTxt = Tx(Ty("~1 Wörter (F~2)§00455§"), CultStr(shoNWordsHalf(shoI)), CultStr(shoI + 2, False))
            End If
            lblWordsLeft(shoI).Text = strTxt
        Next shoI

        mblnShowPositionBusy = False
    End Sub

    ''' <summary>
    ''' Chooses the arrow image of the direction button vintIDirec. A reversed word gets the
    ''' opposite arrow.
    ''' </summary>
    Private Sub SetImageKey(ByVal vintIDirec As Integer, ByVal vblnRev As Boolean)
        Dim strImageKeyNew As String

        strImageKeyNew = ""
        If vblnRev Then
            Select Case vintIDirec
                Case 0
                    strImageKeyNew = mstrIMAGE_KEY_ARROW_LEFT
                Case 1
                    ' Direction 1 shows a different arrow pair when the field's mintPolygons is 6.
                    strImageKeyNew = IIfStr(mField.mintPolygons = 6, mstrIMAGE_KEY_ARROW_RIGHT_UP, mstrIMAGE_KEY_ARROW_UP)
                Case 2
                    strImageKeyNew = mstrIMAGE_KEY_ARROW_LEFT_UP
                Case 3
                    strImageKeyNew = mstrIMAGE_KEY_ARROW_LEFT_DOWN
                Case Else
                    ' A direction outside 0 to 3 reports an unexpected case and assigns an empty
                    ' image key.
                    Call UnexpectedCase("")

            End Select
        Else
            Select Case vintIDirec
                Case 0
                    strImageKeyNew = mstrIMAGE_KEY_ARROW_RIGHT
                Case 1
                    strImageKeyNew = IIfStr(mField.mintPolygons = 6, mstrIMAGE_KEY_ARROW_LEFT_DOWN, mstrIMAGE_KEY_ARROW_DOWN)
                Case 2
                    strImageKeyNew = mstrIMAGE_KEY_ARROW_RIGHT_DOWN
                Case 3
                    strImageKeyNew = mstrIMAGE_KEY_ARROW_RIGHT_UP
                Case Else
                    Call UnexpectedCase("")

            End Select
        End If
        cmdDirec(vintIDirec).ImageKey = strImageKeyNew

    End Sub

    ''' <summary>
    ''' Fills vHalf with the clue text, language, content type and media strings of the crossword
    ''' word vintAbfIndex. vblnMakeAnswer chooses the answer side, but only for translation content;
    ''' other content always yields the question side.
    ''' </summary>
    Friend Sub MakeHalf(ByVal vHalf As clsHalf, ByVal vintAbfIndex As Integer, ByVal vblnMakeAnswer As Boolean)
        Dim objVokDR As DataRow = Nothing
        Dim objAbf As clsAbf

        'Make Question
        'Die Textpassage für die Hälfte zusammensetzen
        objAbf = mAbfs.mAbf(mCAbfs.mCAbf(vintAbfIndex).mintIAbf)

        ' The vocabulary row is looked up by primary key. If no row is found, the text becomes
        ' NoMatchText().
        objVokDR = mVF.mdtabVoc.Rows.Find(objAbf.mintVocID)

        vHalf.Clear(genuCT.Irrelevant)
        vHalf.mintAbfNum = mCAbfs.mCAbf(vintAbfIndex).mintIAbf
        vHalf.meintBlock = objAbf.meintBlock
        vHalf.meintCont = objAbf.meintCont

        ' For Lang1ToLang2, translation content uses language 1 for the question and 2 for the
        ' answer, and other content always uses 1. The reverse direction swaps both numbers.
        If objAbf.meintDirec = clsAbf.menuDirec.Lang1ToLang2 Then
            If vHalf.meintCont = clsAbf.menuCont.Translation Then
                If vblnMakeAnswer Then
                    vHalf.mshoLang = 2
                Else
                    vHalf.mshoLang = 1
                End If
            Else
                vHalf.mshoLang = 1
            End If
        Else
            If vHalf.meintCont = clsAbf.menuCont.Translation Then
                If vblnMakeAnswer Then
                    vHalf.mshoLang = 1
                Else
                    vHalf.mshoLang = 2
                End If
            Else
                vHalf.mshoLang = 2
            End If
        End If
        If objVokDR Is Nothing Then
            vHalf.mstrText = NoMatchText()
        Else
            vHalf.mstrText = mVF.VEntry(vHalf.mshoLang, objVokDR)
        End If
        ' The answer's media strings and content type AN are used only for a translation answer.
        ' Every other case uses the question's media strings with QU.
        If vblnMakeAnswer And (vHalf.meintCont = clsAbf.menuCont.Translation) Then
            vHalf.meintCT = genuCT.AN
            vHalf.mstrVocMx = objAbf.mstrAVocMx
            vHalf.mstrSentMx = objAbf.mstrASentMx
        Else
            vHalf.meintCT = genuCT.QU
            vHalf.mstrVocMx = objAbf.mstrQVocMx
            vHalf.mstrSentMx = objAbf.mstrQSentMx
        End If

        vHalf.mintShowTillSent = -1
        ' mintShowTillSent stays -1 unless this is a word block and the sentence display option is
        ' 1 or 2. In that case it starts at 0, and AddSentInMx advances it.
        If (vHalf.meintBlock = clsAbf.menuBlock.Wrd) And ((gOptionsOpt.mshoDispSentAbf = 1) Or (gOptionsOpt.mshoDispSentAbf = 2)) Then vHalf.mintShowTillSent = 0

    End Sub

#Region "Cross-specific"

    ''' <summary>
    ''' Dragging with the left button outside Cross mode keeps moving the fixed cell to the cell
    ''' under the mouse, redrawing as it goes.
    ''' </summary>
    Private Sub picCrossword_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCrossword.MouseMove

        Dim intX, intY As Integer

        Try
            ' These early exits happen before the flag is set, so they need no reset.
            If mblnCalculating Then Exit Sub
            If mUnitOpt.meintTrainType = genuTT.Cross Then Exit Sub
            mblnCalculating = True

            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Pixel positions are turned into field cells. Cells that fail PositionIsValid are
                ' ignored.
                mDisplay.GetFieldPosition(mField, e.X, e.Y, intX, intY)
                If mField.PositionIsValid(intX, intY) Then
                    mState.SetFix(intX, intY)
                    ShowPosition(True)
                End If
            End If

        Catch exc As Exception
            'Nothing happens because pic is too small
        End Try

        ' The flag is cleared after the Try block, so an exception caught there does not leave it
        ' set.
        mblnCalculating = False

    End Sub

    ''' <summary>
    ''' In Search mode, releasing the mouse without Shift plays the answer.
    ''' </summary>
    Private Sub picCrossword_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCrossword.MouseUp

        If mUnitOpt.meintTrainType = genuTT.Search Then
            If Not (ShiftPressed()) Then
                SearchPlayAnswer()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Feeds a special character into the crossword's key press handler as if it had been typed.
    ''' </summary>
    Private Sub SpecialCharClicked(ByVal vchrIText As Char)

        If vchrIText <> "" Then
            ' Input is forwarded only while both the control and the crossword picture are
            ' visible.
            If Me.Visible And picCrossword.Visible Then
                frmCrossword_KeyPress(Me, New System.Windows.Forms.KeyPressEventArgs(vchrIText))
            End If
        End If

    End Sub

    Private Sub picSpecialChar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSpecialChar.MouseDown

        Dim chrPressed As Char = ControlChars.NullChar
        Dim intI As Integer

        If Not (mSpecialChar Is Nothing) Then _
          chrPressed = mSpecialChar.CharOfMouseDown(e, intI)

        ' chrPressed stays NullChar when there is no special character object or no character
        ' under the mouse, and then nothing is sent.
        If chrPressed <> ControlChars.NullChar Then Call SpecialCharClicked(chrPressed)

    End Sub

#End Region

    Private Sub picText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picText_0.Click, picText_1.Click, picText_2.Click, picText_3.Click

        'Problem: Current control amd mshoHalf differ from each other
        'Solution: In this case because the meintCurDirec name is saved to Current control
        '(0 -> Right; 1 -> Down; 2 -> RightDown; 3 -> RightUp)

        Dim shoIDirec As Short

        ' The pane index, which equals the direction, is taken from the clicked control's name.
        shoIDirec = CType(IndexOfName(CType(sender, System.Windows.Forms.PictureBox).Name), Short)

        ' A click arriving while another handler holds mblnCalculating is dropped.
        If mblnCalculating Then Exit Sub
        mblnCalculating = True
        mState.meintCurDirec = CType(shoIDirec, clsCrossAbf.menuDirec)
        CalcDxDy()

        ShowPosition(True)
        Call SetFocusToPic()
        mblnCalculating = False
    End Sub

    ''' <summary>
    ''' Sets the cursor step for the current direction: Right (1,0), Down (0,1), RightDown (1,1),
    ''' RightUp (1,-1). Other values leave the step unchanged.
    ''' </summary>
    Private Sub CalcDxDy()
        'Calculate a new difference for every field directed in the word we pressed
        With mState
            Select Case .meintCurDirec
                Case clsCrossAbf.menuDirec.Right
                    .SetDiff(1, 0)
                Case clsCrossAbf.menuDirec.Down
                    .SetDiff(0, 1)
                Case clsCrossAbf.menuDirec.RightDown
                    .SetDiff(1, 1)
                Case clsCrossAbf.menuDirec.RightUp
                    .SetDiff(1, -1)
            End Select
            If (.DispTextOfCurDirec) <> 0 Then  'This condition was added only in the plain pic version 970424. Maybe this condition was only there because I was not sure if CalcDxDy() and MoveBackward() do not put the RightUp word in truble, if the RightUp word is read in the opposide direction. I see now that this cannot happen because RightUp words are not allowed! (meaning word with direction RightUp not crossing others besides cursor, which cannot be read in opposide direction, since it would be the cursor then!) (Btw: I never used the condition here, not even in the plain pic version)
                ' When the word shown for the current direction is reversed, the step is negated.
                ' For example, a reversed RightUp word steps (-1,1).
                If mCAbfs.mCAbf(.DispTextOfCurDirec).mblnRev Then
                    Call .SetDiff(-.mintCurDx, -.mintCurDy)
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Sets mblnWritten for each word through the cursor. A word counts as written when no cell is
    ''' blank where the solution has a letter; wrong letters still count as written.
    ''' </summary>
    Private Sub CheckWords()
        Dim blnIsCorrect As Boolean
        Dim intIAbf, intJ, intIWord, intCurX, intCurY As Integer

        If mState.mintNWords = 0 Then Exit Sub

        With mState
            For intIWord = 1 To .mintNWords
                blnIsCorrect = True
                intIAbf = .mintWord(intIWord)
                With mCAbfs.mCAbf(intIAbf)
                    Call .GetFirstPos(intCurX, intCurY)
                    For intJ = 1 To .mintLen
                        ' FieldText holds what was entered, and the default indexer holds the
                        ' solution character.
                        If (mField.FieldText(intCurX, intCurY) = clsCrossField.FieldCharSpace) And (mField(intCurX, intCurY) <> clsCrossField.FieldCharSpace) Then
                            blnIsCorrect = False
                            Exit For
                        End If
                        Call .GetNextPos(intCurX, intCurY)
                    Next
                    .mblnWritten = blnIsCorrect
                End With
            Next intIWord
        End With

    End Sub

    ''' <summary>
    ''' Moves the cursor to the next unwritten word of direction veintIDirec. The search starts
    ''' after the word that pane shows and wraps round the word list.
    ''' </summary>
    Private Sub ShowNextWord(ByVal veintIDirec As clsCrossAbf.menuDirec)

        'Show the next word of the current control
        Dim intIAbfDispTextOfCurDirec As Integer
        Dim intI As Integer
        Dim intNewLastPosX As Integer
        Dim intNewLastPosY As Integer

        With mState
            intIAbfDispTextOfCurDirec = .mintDispText(CInt(veintIDirec))
            ' With no word shown, the search starts at the first crossword word. That word is then
            ' checked last, after the list wraps back to it.
            If intIAbfDispTextOfCurDirec = 0 Then intIAbfDispTextOfCurDirec = mCAbfs.mintToEnter + 1
            intI = intIAbfDispTextOfCurDirec
            Do
                intI = intI + 1
                ' Indexes past mAbfs.Count wrap to mintToEnter + 1. The loop ends after one full
                ' round with no match, and the cursor then stays where it was.
                If intI > mAbfs.Count Then intI = mCAbfs.mintToEnter + 1
                With mCAbfs.mCAbf(intI)
                    If .meintDirec = veintIDirec And Not .mblnWritten Then
                        mState.meintCurDirec = veintIDirec
                        Call .GetFirstPos(mState.mintCurX, mState.mintCurY)
                        Call .GetLastPos(intNewLastPosX, intNewLastPosY)
                        ' When MoveBackward reports True, the cursor is placed on the word's last
                        ' letter instead of its first.
                        If MoveBackward(mState) Then mState.SetCur(intNewLastPosX, intNewLastPosY)  'Because here it does not matter if CurX went off data limits
                        Call ShowPosition(True)
                        Call CalcDxDy()
                        Exit Do
                    End If
                End With
            Loop While Not (intI = intIAbfDispTextOfCurDirec)
        End With

    End Sub

    ''' <summary>
    ''' Scores each entry of lstFound against the word whose question text matches it, and entries
    ''' without a match add nothing. Errors start at the word's mintMis and grow by the length
    ''' difference and by mismatched letters. Each word then gives CInt(25*(len - errors)/len)
    ''' points, with errors limited to 0 to len. For example, answer "HOUSE" found as "HORSE" gives
    ''' 1 error and 20 points.
    ''' </summary>
    Private Sub EvaluateSearchPuzzle()

        Dim buffer As String
        Dim buffer1 As String
        Dim blnFound As Boolean
        Dim intI As Integer
        Dim intII As Integer
        Dim intIAbf As Integer
        Dim intDifferentCharNum As Integer
        Dim intCPosX As Integer
        Dim intCPosZ As Integer
        Dim objCAbf As clsCrossAbf = Nothing

        ' mintAsked counts every crossword word, even when fewer words were found.
        mUnitOpt.mintAsked = mAbfs.Count - mCAbfs.mintToEnter
        mUnitOpt.mintLearned = 0
        mUnitOpt.mintPoints = 0

        ' With an empty found list, the totals stay at zero for asked words.
        If lstFound.Items.Count = 0 Then Exit Sub
        For intI = 0 To lstFound.Items.Count - 1
            blnFound = False
            For intIAbf = mCAbfs.mintToEnter + 1 To mAbfs.Count
                objCAbf = mCAbfs.mCAbf(intIAbf)
                ' Only the first word whose question equals the list entry is used. An entry that
                ' appears twice is scored twice.
                If objCAbf.mstrQuestion = ObjStr(lstFound.Items(intI), "", "") Then
                    blnFound = True
                    Exit For
                End If
            Next
            If Not (blnFound) Then
                'Not found, too many words selected
            Else
                ' buffer collects the grid characters along the word's C positions, which is what
                ' the player marked.
                buffer1 = objCAbf.mstrText
                buffer = ""
                Call objCAbf.GetFirstCPos(intCPosX, intCPosZ)
                For intII = 1 To objCAbf.mintCLen
                    buffer = buffer & mField(intCPosX, intCPosZ)
                    Call objCAbf.GetNextCPos(intCPosX, intCPosZ)
                Next intII

                intDifferentCharNum = objCAbf.mintMis
                ' When one string contains the other, only the length difference is added. For
                ' example, "HOUS" for "HOUSE" adds 1.
                If buffer <> buffer1 Then 'The pupil found not exactly the same as the answer
                    'Add missing / too many characters
                    If InStr(buffer1, buffer) > 0 Then
                        'Search of a part of the word (to learn certain suffixes)
                        intDifferentCharNum = intDifferentCharNum + (Len(buffer1) - Len(buffer))
                    ElseIf InStr(buffer, buffer1) > 0 Then
                        'Search of a word of which only part is correct (to learn prefixes)
                        intDifferentCharNum = intDifferentCharNum + (Len(buffer) - Len(buffer1))
                    Else
                        'Calculate number of missing / too many characters
                        intDifferentCharNum = intDifferentCharNum + System.Math.Abs(Len(buffer) - Len(buffer1))

                        'Calculate how many characters differ
                        buffer = Strings.Left(buffer, Len(buffer1))
                        ' Both strings are cut to the shorter length so that the mismatch count
                        ' below runs over common positions only.
                        buffer1 = Strings.Left(buffer1, Len(buffer))
                        For intCPosZ = 1 To Len(buffer)
                            If Not (Mid(buffer, intCPosZ, 1) = Mid(buffer1, intCPosZ, 1)) Then intDifferentCharNum = intDifferentCharNum + 1
                        Next intCPosZ
                    End If
                End If

                'Calculate the points:
                mUnitOpt.mintPoints = CInt(mUnitOpt.mintPoints + (25 * (Len(objCAbf.mstrText) - MinMaxInt(intDifferentCharNum, 0, Len(objCAbf.mstrText)))) / Len(objCAbf.mstrText))

                With mAbfs.mAbf(objCAbf.mintIAbf)
                    .mintBox = 4
                    ' The stored mistake count is capped at the word length and scaled by 100. The
                    ' word is put in box 4.
                    .mintMis = MinInt(intDifferentCharNum, objCAbf.mintLen) * 100
                    .mintTry = objCAbf.mintLen
                    .mintTime = 0
                End With
                mUnitOpt.mintLearned = mUnitOpt.mintLearned + 1
            End If
        Next intI

    End Sub

    ''' <summary>
    ''' Scores the crossword cell by cell. Each word starts at minus its mintMis, gains a point for
    ''' each letter matching the solution, and counts each wrong letter as an error. The total is
    ''' floored at 0 and multiplied by 3.
    ''' </summary>
    Private Sub EvaluateCrossword()

        Dim chrCharCorrect, chrCharInField As Char
        Dim intDifferentCharNum, intI As Integer
        Dim intCPosX, intCPosZ As Integer
        Dim blnThisWordCorrect As Boolean
        Dim objCAbf As clsCrossAbf
        Dim intIAbf As Integer

        mUnitOpt.mintAsked = mAbfs.Count - mCAbfs.mintToEnter
        mUnitOpt.mintLearned = 0
        mUnitOpt.mintPoints = 0

        For intIAbf = mCAbfs.mintToEnter + 1 To mAbfs.Count
            objCAbf = mCAbfs.mCAbf(intIAbf)
            blnThisWordCorrect = True
            Call objCAbf.GetFirstPos(intCPosX, intCPosZ)
            ' Example: a 4-letter word with mintMis 1 and one wrong letter adds -1+3=2 points and
            ' stores 200 as mistakes.
            mUnitOpt.mintPoints = mUnitOpt.mintPoints - objCAbf.mintMis
            intDifferentCharNum = objCAbf.mintMis
            For intI = 1 To objCAbf.mintLen
                chrCharInField = mField.FieldText(intCPosX, intCPosZ)
                chrCharCorrect = mField(intCPosX, intCPosZ)

                ' A blank cell where the solution has a letter marks the word incomplete and stops
                ' its scan. Points already earned for earlier letters are kept.
                If chrCharInField = clsCrossField.FieldCharSpace And chrCharCorrect <> clsCrossField.FieldCharSpace Then
                    blnThisWordCorrect = False
                    Exit For
                ElseIf chrCharInField <> chrCharCorrect Then
                    intDifferentCharNum = intDifferentCharNum + 1
                Else
                    mUnitOpt.mintPoints = mUnitOpt.mintPoints + 1
                End If
                Call objCAbf.GetNextPos(intCPosX, intCPosZ)
            Next
            ' A complete word goes to box 4, with mistakes times 100 and its length as tries.
            If blnThisWordCorrect Then
                With mAbfs.mAbf(objCAbf.mintIAbf)
                    .mintBox = 4
                    .mintMis = intDifferentCharNum * 100
                    .mintTry = objCAbf.mintLen
                    .mintTime = 0
                End With
                mUnitOpt.mintLearned = mUnitOpt.mintLearned + 1
            Else
                ' An incomplete word is put back into box 0.
                mAbfs.mAbf(objCAbf.mintIAbf).mintBox = 0
            End If
        Next intIAbf
        mUnitOpt.mintPoints = MaxInt(mUnitOpt.mintPoints, 0)
        mUnitOpt.mintPoints = mUnitOpt.mintPoints * 3
    End Sub

    ''' <summary>
    ''' Recomputes a clue pane's view after a layout change. This happens only once the control is
    ''' initialized, visible and actually affected, and the pane has not been cleared.
    ''' </summary>
    Private Sub picText_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles picText_0.Layout, picText_1.Layout, picText_2.Layout, picText_3.Layout

        'Neceassary to monitor frmVok change because some layouts were ignored while
        'change is not finish yet

        Dim shoIDirec, shoIHalf As Short

        If Not mblnInitializeDone Then Exit Sub
        If Not Me.Visible Then Exit Sub
        If Not LayoutAffectsControl(e, CType(sender, System.Windows.Forms.PictureBox)) Then Exit Sub
        shoIDirec = CType(IndexOfName(CType(sender, System.Windows.Forms.PictureBox).Name), Short)

        If mblnPicTextClear(shoIDirec) Then Exit Sub
        shoIHalf = mshoHalfOfPic(shoIDirec)

        ' The second argument is -1 here, as on every recalculation in this file except after a
        ' sentence is revealed.
        CalcVP(shoIHalf, -1, False)

    End Sub

    ''' <summary>
    ''' Turns a click on a clue pane into view coordinates and plays the media or information found
    ''' there. Symbols are checked before text.
    ''' </summary>
    Private Sub picText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picText_0.MouseDown, picText_1.MouseDown, picText_2.MouseDown, picText_3.MouseDown

        Dim shoIDirec, shoIHalf As Short
        Dim intXC, intYC As Integer
        Dim intI As Integer
        Dim intResult As Integer
        Dim objMediaPlayed As clsMedia.menuCheckFor

        shoIDirec = CType(IndexOfName(CType(sender, System.Windows.Forms.PictureBox).Name), Short)
        shoIHalf = mshoHalfOfPic(shoIDirec)
        ' The pane inset is subtracted and the view's scroll offset mintCurTop added, so the
        ' position refers to the whole text and not just the visible part.
        intXC = e.X - mVPLayoutArgs.mintInsetX_Px
        intYC = e.Y + mVP(shoIHalf).mintCurTop - mVPLayoutArgs.mintInsetY_Px
        ' A pane with nothing printed, such as one cleared by ShowPosition, ignores clicks.
        If mVP(shoIHalf).mintNPrin = 0 Then Exit Sub

        For intI = 1 To 2 'to ensure that Symbol (intI=1) is checked for first if under cursor. clsVP.PlayMedia start checking for last if a media is found
            Select Case intI
                Case 1
                    objMediaPlayed = clsMedia.menuCheckFor.Symbol
                Case 2
                    objMediaPlayed = clsMedia.menuCheckFor.Text
            End Select
            intResult = clsMedia.PlayMediaOrInfo(mAct, mVF, mVP(shoIHalf), mHalf(shoIHalf).mshoLang, intXC, intYC, e.Button, objMediaPlayed, frmMedShow, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing)
            Select Case intResult
                Case clsMedia.menuResult.MediaPlayed
                    Exit For
                Case clsMedia.menuResult.SymbolInf
                    CalcVP(shoIHalf, -1, False)
                    Exit For
                ' A phrase symbol reveals the next sentence, recalculates the view, and plays the
                ' media at the shown sentence position.
                Case clsMedia.menuResult.SymbolPhr
                    Call AddSentInMx(shoIHalf)
                    CalcVP(shoIHalf, 1, False)
                    Call clsMedia.PlayMxPos(mAct, mVF, mVP(shoIHalf), mHalf(shoIHalf).mshoLang, genuCT.QU, False, True, mHalf(shoIHalf).mintShowTillSent, mHalf(shoIHalf).mintShowTillSent, False, False, True, True, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing, False, Nothing)
                    Exit For
            End Select
        Next intI

    End Sub

    ''' <summary>
    ''' Advances mintShowTillSent to the next position in the sentence media string that
    ''' StrContainsAt does not report as "0". If there is none, it stays unchanged.
    ''' </summary>
    Private Sub AddSentInMx(ByVal vshoIHalf As Short)

        Dim intI As Integer
        Dim strMx As String

        With mHalf(vshoIHalf)
            strMx = .mstrSentMx
            ' Only word blocks with a position from 0 to one below the string length are advanced;
            ' -1 means sentences are off.
            If (.meintBlock = clsAbf.menuBlock.Wrd) And (.mintShowTillSent >= 0) And (.mintShowTillSent < Len(strMx)) Then
                For intI = .mintShowTillSent + 1 To Len(strMx)
                    If Not (StrContainsAt(strMx, intI, "0", True, 0)) Then
                        .mintShowTillSent = intI
                        Exit For
                    End If
                Next intI
            End If
        End With

    End Sub

    ''' <summary>
    ''' Forwards mouse movement on a clue pane to the view of its mapped half.
    ''' </summary>
    Private Sub picText_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picText_0.MouseMove, picText_1.MouseMove, picText_2.MouseMove, picText_3.MouseMove

        Dim shoIDirec As Short

        shoIDirec = CType(IndexOfName(CType(sender, System.Windows.Forms.PictureBox).Name), Short)
        mVP(mshoHalfOfPic(shoIDirec)).Pic_MouseMove(picText(shoIDirec), e, mVPLayoutArgs, True, mUnitOpt.mblnHapiUse)

    End Sub

    ''' <summary>
    ''' Applies the window settings saved for the current training type and the alignment for the
    ''' cross style. It then rebuilds the views and shows chapter 0.
    ''' </summary>
    Private Sub OptionsSet()

        gWinOpt.SetToFrm(Me, mUnitOpt.meintTrainType)
        mVPLayoutArgs.SetAlignmentAbf(gOptionsOpt, mVF.Stys(clsStys.menuParaFactType.MemoCross))

        Call InitializeVP()
        Call mVF.ShowChapter(mAct, 0, mUnitOpt, gOptionsOpt, gUser)

    End Sub

    ''' <summary>
    ''' Saves the control's current window settings under the current training type.
    ''' </summary>
    Private Sub OptionsGet()
        Call gWinOpt.GetFromFrm(Me, mUnitOpt.meintTrainType)

    End Sub

End Class
