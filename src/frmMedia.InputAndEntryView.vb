' Edits the form's audio: it cuts a marked span out of a WAV file, copies files or converts them
' to MP3 with tags, and reports failures in message boxes. It also keeps the rich-text toolbar
' buttons, font combo and style combo in step with the current text selection, and paints the
' phonetic preview and the oscillograph. The marked span is held in mdblOscSelMin/mdblOscSelMax as
' fractions of the oscillograph width, and both the cutting and the painting code read it. Flags
' such as mblnChangingChkMark, mblnChangingCboStyle and mblnChangingVsbNum are set while code
' changes a control, so the handlers can tell that change from user input. Entry navigation runs
' from vsbNum through MoveToEntry and FinishVMeds to SetCurEntry, and a click in either view panel
' goes through FinishVMeds before BeginVMeds starts editing the clicked field's media.
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmMedia
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the path of a WAV copy with the marked span cut out, or "" when nothing is marked or
    ''' the source cannot be loaded. The selection is a fraction of the width, so it is scaled by
    ''' the file's Duration: a selection of 0.25 to 0.5 on an 8-unit file gives RemoveMid(2, 2).
    ''' </summary>
    Private Function AudioFileRemoveMid(Optional ByVal vstrDestPathFile As String = "") As String
        Dim uWavRemove As clsWavFile
        Dim intMediaFile As Integer
        Dim sngDuration As Single
        Dim sngSelMin, sngSelMax As Single
        Dim strSourcePathFile As String
        Dim strDestPathFile As String

        ' Both ends must be set; either one still at mdblNO_SELECTION aborts before the hourglass
        ' is shown, so no cursor reset is needed here.
        If mdblOscSelMin = mdblNO_SELECTION Or mdblOscSelMax = mdblNO_SELECTION Then
            MsgBoxWithProgramTitle(Ty("Bitte markieren Sie zunächst einen Ausschnitt, indem Sie mit der linken und der rechten Maustaste auf die Grafik klicken!§02287§"), MsgBoxStyle.OkOnly)
            Return ""
        End If

        ' The two ends can be marked in either order, so they are sorted to give a non-negative
        ' length.
        If mdblOscSelMin < mdblOscSelMax Then
            sngSelMin = CSng(mdblOscSelMin)
            sngSelMax = CSng(mdblOscSelMax)
        Else
            sngSelMin = CSng(mdblOscSelMax)
            sngSelMax = CSng(mdblOscSelMin)
        End If
        sngDuration = sngSelMax - sngSelMin

        MousePointerHourglass()

        'Take any audio file to show oscillograph
        intMediaFile = 0 'show oscillograph of first media file

        ' The source is always the first media reference, whatever field is current.
        strSourcePathFile = mMedRef(intMediaFile).DisplayPathFile

        If String.IsNullOrEmpty(vstrDestPathFile) Then
            strDestPathFile = PathAndFile(gUser.TempPath, "_MediaTemp_Frame.wav")
        Else
            strDestPathFile = vstrDestPathFile
        End If
        ' Any old destination file is deleted first; the result of the delete is not checked here.
        If FileExists(strDestPathFile) Then
            SecureKill(strDestPathFile)
        End If

        uWavRemove = GetWavFile(strSourcePathFile)
        ' The hourglass was set above, so it must be reset on this early exit too.
        If uWavRemove Is Nothing Then
            MousePointerDefault()
            Return ""
        End If

        uWavRemove.RemoveMid(sngSelMin * uWavRemove.Duration, sngDuration * uWavRemove.Duration)
        uWavRemove.Save(strDestPathFile, Nothing, False)
        ' The WAV object is used only for this one cut, so it is disposed right after saving.
        uWavRemove.Dispose(True)

        MousePointerDefault()

        Return strDestPathFile
    End Function

    Private Shared Sub KillFile(ByVal vstrFile As String)
        ' A negative result from SecureKill means failure; the user gets a message and nothing is
        ' thrown.
        If SecureKill(vstrFile) < 0 Then
            MsgBoxWithProgramTitle(Tx(Ty("Die Datei ~1 konnte nicht gelöscht werden!§02288§"), vstrFile), MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub CopyOrCompressFile(ByVal vstrSourcePathFile As String, ByVal vstrDestPathFile As String, ByVal vblnCompressToMP3 As Boolean)
        ' Compression runs only when it is asked for and the source is not already MP3, so MP3
        ' sources are copied byte for byte even when compression is requested.
        If vblnCompressToMP3 And Not clsMedType.FileHasMP3Suffix(vstrSourcePathFile) Then
            CompressFile(vstrSourcePathFile, vstrDestPathFile)
        Else
            If SecureFileCopy(vstrSourcePathFile, vstrDestPathFile) < 0 Then
                MsgBoxWithProgramTitle(Tx(Ty("Die Datei ~1 konnte nicht kopiert werden!§02290§"), vstrSourcePathFile), MsgBoxStyle.OkOnly)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts a file to MP3 and returns the path written, or "" on error or cancel. With no
    ''' destination given, a new temporary .mp3 path is made for the user.
    ''' </summary>
    Private Function CompressFile(ByVal vstrSourcePathFile As String, Optional ByVal vstrDestPathFile As String = "") As String
        Dim strDestPathFile As String
        Dim strTitle As String
        Dim strArtist As String
        Dim strAlbum As String
        Dim ishoYear As Integer
        Dim strTrackNo As String

        If String.IsNullOrEmpty(vstrDestPathFile) Then
            strDestPathFile = gUser.NewTempPathFile(".mp3")
        Else
            strDestPathFile = vstrDestPathFile
        End If

        ' The title tag comes from the current language's ISO code and the first media reference's
        ' suggested key text.
        strTitle = clsMP3.CodeToMP3Title(mVF.Lang(mintCurLang).ISOLang, mMedRef(0).SuggestedKeyText, "")

        ' Format 1 writes only the title tag. Any other format also writes the user name as
        ' artist, "folder - file name without suffix" as album and the current year; the track
        ' number is always empty.
        If gWinOpt.mintMediRecordingFormat = 1 Then  ' 1: MP3 with title tag only (frmMediaOpt.cboRecordingFormat)
            strArtist = ""
            strAlbum = ""
            ishoYear = 0
            strTrackNo = ""
        Else
            strArtist = gUser.mstrName
            strAlbum = Tx(Ty("~1 - ~2"), mAct.mstrFolder, mAct.FileWithoutSuffix())
            ishoYear = Now.Year
            strTrackNo = ""
        End If

        MousePointerHourglass()
        If gMP3.CodeToMP3ForUser(vstrSourcePathFile, strDestPathFile, gUser, strTitle, strArtist, strAlbum, ishoYear, strTrackNo) < 0 Then
            'Either an error or Cancel
            MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Umwandeln der Datei ~1 ins MP3-Format!§02289§"), vstrSourcePathFile), MsgBoxStyle.OkOnly)
            ' Clearing the path tells the caller that no MP3 was made.
            strDestPathFile = ""
        End If
        MousePointerDefault()

        Return strDestPathFile
    End Function

    Private Sub OptionsSet()
        ' While this flag is set, chkMARK_CheckedChanged ignores the check-box changes that
        ' SetToFrm makes, so the viewer is not rebuilt once per box.
        mblnChangingChkMark = True

        ' Global window options are written first, then the options of the current file.
        gWinOpt.SetToFrm(Me)
        mAct.mOpt.SetToFrm(Me, mAct, mVF, gUser, mintCall_Part)

        Me.SetMediaOpt()

        mblnChangingChkMark = False
        ' The viewer is set up once, after the flag is cleared, so it reads the final check-mark
        ' values.
        Me.InitializeEntryViewer()
    End Sub

    ''' <summary>
    ''' Reads the form back into the same two option objects that OptionsSet writes to the form.
    ''' </summary>
    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
        mAct.mOpt.GetFromFrm(Me)
    End Sub

    ''' <summary>
    ''' Shows a toggle button as on (highlight color) or off (control color), and mirrors that state
    ''' into the ByRef flag that the caller keeps for the button.
    ''' </summary>
    Private Shared Sub SetRTFCmd(ByVal vblnNewValue As Boolean, ByVal cmd As System.Windows.Forms.Button, ByRef rblnTag As Boolean)
        If vblnNewValue Then
            cmd.BackColor = gColors.ColCmd(clsColors.menuType.SystemHighlight)
            rblnTag = True
        Else
            cmd.BackColor = gColors.ColCmd(clsColors.menuType.SystemControl)
            rblnTag = False
        End If
    End Sub


    Private Sub rtfInput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfInput.Click
        ShowCurStyle(True)
    End Sub
    Private Sub rtfInput_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfInput.Enter
        ' Lets code move focus into the input box without refreshing the toolbar.
        If vblnSuppressRtfInputEnter Then
            Exit Sub
        End If
        ShowCurStyle(True)
    End Sub

    Private Sub rtfInput_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles rtfInput.KeyPress
        RtfInputChanged()
    End Sub

    Private Sub rtfInput_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles rtfInput.KeyUp
        ' KeyUp runs after the key has moved the caret or changed the text, so the toolbar shows
        ' the new selection's format.
        ShowCurStyle(True)
    End Sub


    ''' <summary>
    ''' Syncs the toolbar with rtfInput's current selection. Style matching runs only when
    ''' vblnSetCboStyle is True.
    ''' </summary>
    Private Sub ShowCurStyle(ByVal vblnSetCboStyle As Boolean)
        Dim fnt As System.Drawing.Font
        Dim intI As Integer
        Dim intStyIDP_Found As Integer
        Dim uSty As clsSty
        Dim blnNoSelection As Boolean

        ' RichTextBox returns Nothing here when the selection has more than one font, so in that
        ' case every toggle button is shown as off.
        fnt = rtfInput.SelectionFont
        If Not fnt Is Nothing Then
            SetRTFCmd(fnt.Bold, Me.cmdBold, mblnBold)
            SetRTFCmd(fnt.Italic, Me.cmdItalic, mblnItalic)
            SetRTFCmd(fnt.Underline, Me.cmdUnderline, mblnUnderline)
            SetRTFCmd(fnt.Strikeout, Me.cmdStrikethru, mblnStrikeOut)
            SetRTFCmd(rtfInput.SelectionBullet, Me.cmdBullet, mblnBullet)
        Else
            SetRTFCmd(False, Me.cmdBold, mblnBold)
            SetRTFCmd(False, Me.cmdItalic, mblnItalic)
            SetRTFCmd(False, Me.cmdUnderline, mblnUnderline)
            SetRTFCmd(False, Me.cmdStrikethru, mblnStrikeOut)
            SetRTFCmd(False, Me.cmdBullet, mblnBullet)
        End If

        If fnt Is Nothing OrElse IsDBNull(rtfInput.SelectionFont.Size) Then
            txtSize.Text = ""
        Else
            txtSize.Text = CultStr(rtfInput.SelectionFont.Size)
        End If

        If IsDBNull(rtfInput.SelectionColor) Then
            lblColor.BackColor = gColors(clsColors.menuType.SystemControl)
        Else
            lblColor.BackColor = rtfInput.SelectionColor
        End If

        If IsDBNull(rtfInput.SelectionAlignment) Then
            ' In the HorizontalAlignment enum Left is 0, Right is 1 and Center is 2, so
            ' CmdAlign(i) is lit when i equals the selection's alignment value.
            For intI = 0 To 2
                CmdAlign(intI).BackColor = gColors.ColCmd(clsColors.menuType.SystemControl)
            Next
        Else
            For intI = 0 To 2
                SetRTFCmd(intI = CInt(rtfInput.SelectionAlignment), CmdAlign(intI), mblnAlign(intI))
            Next
        End If

        blnNoSelection = IsDBNull(rtfInput.SelectionBullet)

        If blnNoSelection OrElse fnt Is Nothing Then
            SetCbo(Me.cboFont, -1)
        Else
            'Search for the obeject in the list
            If cboFont.Text <> rtfInput.SelectionFont.Name Then
                If cboFont.Items.Count > 0 Then
                    For intI = 0 To cboFont.Items.Count - 1
                        If ObjStr(cboFont.Items(intI)) = rtfInput.SelectionFont.Name Then
                            SetCbo(Me.cboFont, intI)
                            Exit For
                        End If
                    Next
                End If
            End If
        End If

        If vblnSetCboStyle Then

            intStyIDP_Found = -1

            If cboStyle.Items.Count > 0 And Not fnt Is Nothing And Not blnNoSelection And Not IsDBNull(rtfInput.SelectionColor) Then
                ' Takes the first style whose bold, italic, underline, strikeout, font name, size
                ' and color all match the selection. If none matches, the index stays -1 and the
                ' style combo is cleared.
                For intI = 0 To mVF.Stys.mintStyAdd1 - 1
                    uSty = mVF.Stys.mSty(intI)

                    If rtfInput.SelectionFont.Bold = uSty.mblnBold And
                           rtfInput.SelectionFont.Italic = uSty.mblnItalic And
                           rtfInput.SelectionFont.Underline = uSty.mblnUnderline And
                           rtfInput.SelectionFont.Strikeout = uSty.mblnStrikeOut And
                           rtfInput.SelectionFont.Name = uSty.mstrName And
                           rtfInput.SelectionFont.Size = mVF.Stys.StyToFontSize(intI, 0, True) And
                           System.Drawing.ColorTranslator.ToOle(rtfInput.SelectionColor) = System.Drawing.ColorTranslator.ToOle(uSty(gColors)) Then
                        intStyIDP_Found = intI
                        Exit For
                    End If
                Next intI
            End If

            ' The flag marks this SetCbo as a change made by code, not a style chosen by the user.
            mblnChangingCboStyle = True
            SetCbo(cboStyle, intStyIDP_Found)
            mblnChangingCboStyle = False
        End If

        ' Once the input holds text while media reference 3 has no visible reference option and a
        ' disabled old option, its "new" option is selected.
        If Not mMedRef(3).optRef.Visible And Not mMedRef(3).optOld.Enabled And Len(rtfInput.Text) > 0 And Len(rtfInput.Text) > 0 Then
            SetOpt(mMedRef(3).optNew, True)
        End If
    End Sub

    Private Sub txtPho_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPho_0.Click, txtPho_1.Click
        Dim Index As Short = IndexOfName(CType(eventSender, TextBox).Name)
        picPhonEx.Invalidate()
    End Sub
    Private Sub txtPho_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPho_0.Enter, txtPho_1.Enter
        Dim Index As Short = IndexOfName(CType(eventSender, TextBox).Name)

        ' Selects the whole field on entry and records which phonetic box is current, so picPhonEx
        ' paints that box's text and selection.
        txtPho(Index).SelectionStart = 0
        txtPho(Index).SelectionLength = MaxInt(Len(txtPho(Index).Text), 0)
        mshoLastRTFPho = Index
        picPhonEx.Invalidate()
    End Sub
    Private Sub txtPho_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPho_0.KeyUp, txtPho_1.KeyUp
        Dim Index As Short = IndexOfName(CType(eventSender, TextBox).Name)
        Dim strPhoEx As String

        picPhonEx.Invalidate()

        ' Both phonetic fields are merged. Media reference 4 is marked new or replaced only when
        ' the merged text differs from the text it already shows.
        strPhoEx = PhoMerge()
        If strPhoEx <> mMedRef(4).OldPathFileForDisplay Then
            mMedRef(4).SetOptNewOrReplace(strPhoEx, False)
        End If
    End Sub

    Private Sub picPhonEx_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picPhonEx.Paint
        ' Text starting with "HAPI:" gets a notice instead of the IPA preview.
        If StrBeginsWith(txtPho(0).Text, "HAPI:", True) Then
            Dim strOut As String    'Outputstring

            strOut = Ty("Veraltetes Lautschrift-Format!§02291§")
            strOut = strOut & vbCrLf & vbCrLf & Ty("Diese Spracherkenner-spezifische Umschrift sollte bei neuen V+einträgen nicht mehr verwendet werden.§02292§")
            strOut = strOut & vbCrLf & Ty("Bitte entfernen Sie die 'HAPI'-Kennzeichnung und geben Sie stattdessen IPA-Lautschrift ein.§02293§")

            mTextRendererML.Text = strOut
            ' The notice is centered by halving the free space with integer division: a
            ' 300-pixel-wide box and a 200-pixel extent give x = 50.
            mTextRendererML.DrawText(eventArgs.Graphics, strOut, (picPhonEx.ClientRectangle.Width - mTextRendererML.RealXMaxExtent()) \ 2, (picPhonEx.ClientRectangle.Height - mTextRendererML.RealYMaxExtent()) \ 2, gColors(clsColors.menuType.SystemWindowText))
            Exit Sub
        End If

        ' The preview follows the box that last got focus, using that box's IPA language, text and
        ' selection.
        gIPA.PaintPhonEx(eventArgs.Graphics, picPhonEx, meintRtfPhoIPALang(mshoLastRTFPho), txtPho(mshoLastRTFPho).Text, txtPho(mshoLastRTFPho).SelectionStart, txtPho(mshoLastRTFPho).SelectionLength)
    End Sub

    Private Sub picOscillation_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picOscillation.Paint
        Dim blnDrawRectangle As Boolean
        Dim blnShowTimeAxis As Boolean
        Dim intSelMin As Integer = -1
        Dim intSelMax As Integer = -1

        ' The recording states are checked in this order, and each paints its own screen and
        ' returns before the waveform is drawn.
        If RecordingInProgress() Then
            mWavRecording.PaintProgress(picOscillation, eventArgs.Graphics)
            Exit Sub
        End If

        If RecordingOverflow() Then
            mWavRecording.PaintOverflow(picOscillation, eventArgs.Graphics)
            Exit Sub
        End If

        If RecordingFreqMidTooLow() Then
            mWavRecording.PaintFreqMidTooLow(picOscillation, eventArgs.Graphics)
            Exit Sub
        End If

        ' With no WAV loaded there is nothing to draw, so the background is simply cleared.
        If mWavFile Is Nothing Then
            eventArgs.Graphics.Clear(picOscillation.BackColor)
            Exit Sub
        End If

        blnDrawRectangle = False

        If mdblOscSelMin <> mdblNO_SELECTION And mdblOscSelMax <> mdblNO_SELECTION Then
            ' Maps the selection fractions to pixels: on a 400-pixel box, 0.75 and 0.25 give 300
            ' and 100. These are swapped to 100 and 300, and the end becomes 299, so the black
            ' band is 200 pixels wide.
            intSelMin = MaxInt(CInt(mdblOscSelMin * picOscillation.ClientRectangle.Width), 0)
            intSelMax = MaxInt(CInt(mdblOscSelMax * picOscillation.ClientRectangle.Width), 0)
            If intSelMin > intSelMax Then
                SwapInt(intSelMin, intSelMax)
            End If
            intSelMax = intSelMax - 1
            blnDrawRectangle = True
        End If

        If blnDrawRectangle Then
            'Clear area outside the rectangle
            eventArgs.Graphics.Clear(picOscillation.BackColor)
            ' The black band is drawn before the waveform, so the waveform is painted over it.
            eventArgs.Graphics.FillRectangle(Brushes.Black, intSelMin, 0, intSelMax - intSelMin + 1, picOscillation.ClientRectangle.Height)
        End If

        blnShowTimeAxis = gWinOpt.mblnMediShowDuration

        Dim ePaint As New clsWavPaintArgs(picOscillation, False, 0, 0, mWavFile, -1, -1)
        ' Option "line" (0) paints style 1 (a line), option "fill" paints bars.
        mWavFile.PaintOscillation(eventArgs.Graphics, ePaint, IIfSho(gWinOpt.mshoMediOscStyle = 0, 1, 2), gWinOpt.mblnMediShowXAxis, False, blnShowTimeAxis, True, Not blnDrawRectangle, intSelMin, intSelMax, Nothing, Nothing, Nothing, 1, Nothing, Nothing, True)
        ' The paint-argument object is disposed after each paint.
        ePaint.Dispose()
    End Sub

    Private Sub spcMedia_Layout(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles spcMedia.Layout
        Dim lngLeft As Integer

        ' The width between picView_1's left edge and vsbView_2, less the 8-pixel gap and
        ' vsbView_1's width, is split evenly between the two panels, but each is at least Pix(8)
        ' wide. Example: left 0, vsbView_2 at 420 and a 20-pixel scroll bar give 196.
        picView_1.Width = MaxInt((vsbView_2.Left - picView_1.Left - 8 - vsbView_1.Width) \ 2, Pix(8)) 'Div 2 because both PictureBoxes have same size and should be centered
        vsbView_1.Left = picView_1.Right

        lngLeft = vsbView_1.Right + 8
        ' picView_2 starts 8 pixels right of vsbView_1 and fills the space up to vsbView_2.
        SetBoundsXAndWidth(picView_2, lngLeft, MaxInt(vsbView_2.Left - lngLeft, Pix(8)))
    End Sub

    ''' <summary>
    ''' Selection indices start at 1; 0 or a value past mSelection.Count clears the viewer instead
    ''' of showing an entry.
    ''' </summary>
    Private Sub SetCurEntry(ByVal vintISelection As Integer)
        mintISelItem = vintISelection

        ShowSelection(mintISelItem, False)

        If mintISelItem <= 0 Or mintISelItem > mSelection.Count Then
            mEntryViewer.ClearView()
        Else
            ' The entry is split and then laid out, in that order, before the viewer is painted.
            mEntryViewer.CallSplit(mVF, mSelection.mItem(mintISelItem).mintVocID, True, False, True, True, True)
            mEntryViewer.CalcLayout(mVF)

            ' vsbNum is set under the flag, so its Scroll and ValueChanged handlers do not start
            ' another move or preview.
            mblnChangingVsbNum = True
            vsbNum.Value = mintISelItem
            mblnChangingVsbNum = False
        End If
    End Sub

    Private Sub InitializeEntryViewer()
        ' Before form setup is done, the option and check-box state is not ready, so the call does
        ' nothing.
        If Not mblnInitializeDone Then Exit Sub

        ' Right, wrong and info lines are shown when either the global option or the matching
        ' check mark is on. Puzzle lines depend only on the global option, and both languages use
        ' the same settings.
        Dim blnL1Rig As Boolean = gWinOpt.mblnEditViewWithRigWro Or ChkMarkRigValue()
        Dim blnL1Wro As Boolean = gWinOpt.mblnEditViewWithRigWro Or ChkMarkWroValue()
        Dim blnL1Inf As Boolean = gWinOpt.mblnEditViewWithInf Or ChkMarkInfValue()
        Dim blnL1Puz As Boolean = gWinOpt.mblnEditViewWithPuz

        Dim blnL2Rig As Boolean = gWinOpt.mblnEditViewWithRigWro Or ChkMarkRigValue()
        Dim blnL2Wro As Boolean = gWinOpt.mblnEditViewWithRigWro Or ChkMarkWroValue()
        Dim blnL2Inf As Boolean = gWinOpt.mblnEditViewWithInf Or ChkMarkInfValue()
        Dim blnL2Puz As Boolean = gWinOpt.mblnEditViewWithPuz

        mEntryViewer.Initialize(mVF, Nothing, gOptionsOpt, gSpellWrong)
        mEntryViewer.SetVisibility(True, True, True, blnL1Rig, blnL1Wro, blnL1Inf, blnL1Puz, True, True, True, blnL2Rig, blnL2Wro, blnL2Inf, blnL2Puz)
        mEntryViewer.CalcExp(mVF, gOptionsOpt)
    End Sub

    Private Sub chkMARK_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMarkInf.CheckedChanged, chkMarkLang1.CheckedChanged, chkMarkLang2.CheckedChanged, chkMarkPhr.CheckedChanged, chkMarkRig.CheckedChanged, chkMarkGap.CheckedChanged, chkMarkWro.CheckedChanged, chkMarkWrd.CheckedChanged
        ' This skips changes made by OptionsSet and changes made before setup is done; only a
        ' user's click rebuilds the viewer.
        If mblnChangingChkMark Or Not mblnInitializeDone Then
            Exit Sub
        End If
        Me.InitializeEntryViewer()
        mEntryViewer.RefreshLayout(mVF)
    End Sub

    Private Sub picVIEW_Layout(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles picView_1.Layout, picView_2.Layout
        If Not mblnInitializeDone Then Exit Sub
        mEntryViewer.RefreshLayout(mVF)
    End Sub

    Private Sub picView_1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picView_1.MouseDown
        PicViewMouseDown(1, eventArgs.X, eventArgs.Y)
    End Sub
    Private Sub picView_1_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picView_1.Paint
        If Not mblnInitializeDone Then Exit Sub
        mEntryViewer.Paint(1, eventArgs.Graphics, mCurVMeds)
    End Sub
    Private Sub picView_2_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picView_2.MouseDown
        PicViewMouseDown(2, eventArgs.X, eventArgs.Y)
    End Sub
    Private Sub picView_2_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picView_2.Paint
        If Not mblnInitializeDone Then Exit Sub
        mEntryViewer.Paint(2, eventArgs.Graphics, mCurVMeds)
    End Sub

    Private Sub vsbView_1_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsbView_1.ValueChanged
        If Not mblnInitializeDone Then Exit Sub
        picView_1.Invalidate()
    End Sub
    Private Sub vsbView_2_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsbView_2.ValueChanged
        If Not mblnInitializeDone Then Exit Sub
        picView_2.Invalidate()
    End Sub


    ''' <summary>
    ''' Switches media editing to the text field under the click in view panel vintIPart. Any other
    ''' content or field plays the error sound and changes nothing.
    ''' </summary>
    Private Sub PicViewMouseDown(ByVal vintIPart As Integer, ByVal vintX As Integer, ByVal vintY As Integer)
        Dim Vpr As clsPrin

        Vpr = mEntryViewer.PrinOfMouseDownPos(vintIPart, vintX, vintY)

        If Vpr Is Nothing OrElse Vpr.meintCont <> clsVP.menuCont.Text Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If

        ' The media being edited must be finished first; if FinishVMeds returns False, the click
        ' is dropped and the current field stays active.
        If Not FinishVMeds() Then
            Exit Sub
        End If

        If Vpr.meintCont <> clsVP.menuCont.Text Then Exit Sub

        Select Case Vpr.meintField
            Case clsVP.menuField.Main
                mCurVMeds = Vpr.mVLin.mVMeds
            Case clsVP.menuField.Gap
                mCurVMeds = Vpr.mVGap.mVMeds
            Case clsVP.menuField.Add
                mCurVMeds = Vpr.mVAddElem.mVMeds
            Case Else
                clsAudio.PlayErrorSound()
                Exit Sub
        End Select

        ' The clicked panel number (1 or 2) becomes the current language. Editing of the new field
        ' starts only after the view is repainted.
        mintCurLang = vintIPart
        RefreshPicView()

        BeginVMeds()
    End Sub

    Private Sub vsbNum_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles vsbNum.Scroll
        If mblnChangingVsbNum Or Not mblnInitializeDone Then
            Exit Sub
        End If
        ' While the thumb is dragged, ValueChanged only previews the selection; the entry actually
        ' changes only when the scroll ends.
        If eventArgs.Type = System.Windows.Forms.ScrollEventType.EndScroll Then
            MoveToEntry(vsbNum.Value)
        End If
    End Sub

    Private Sub vsbNum_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsbNum.ValueChanged
        If mblnChangingVsbNum Or Not mblnInitializeDone Then
            Exit Sub
        End If

        ShowSelection(vsbNum.Value, True)
    End Sub

    Private Sub MoveToEntry(ByVal vintISelItem As Integer)
        ' This static guard stops reentry, because FinishVMeds can change vsbNum's value and so
        ' raise its events again during the move.
        Static vblnMoving As Boolean

        If vblnMoving Then
            Exit Sub
        End If

        Try
            vblnMoving = True

            If Not FinishVMeds() Then 'This will change .Value if differs
                Exit Sub
            End If

            If vintISelItem < 1 Or vintISelItem > mSelection.Count Then
                Exit Sub
            End If

            ' After the move no field's media is active, until a click in a view panel picks one.
            mintCurLang = 0
            mCurVMeds = Nothing

            SetCurEntry(vintISelItem)

            MoveMark(False, False, False)

        Catch ex As Exception
            'Just protect
        Finally
            ' The guard is cleared in Finally, so an early Exit Sub or a caught exception cannot
            ' leave navigation blocked.
            vblnMoving = False
        End Try
    End Sub

End Class
