' Keeps this control's visible layout, folder-name template and content presets in step with what
' the user picks, and turns the current settings into an export. ShowControls is the central
' layout routine: most check-box, option, combo and text handlers just call it, and it reads
' CurFormatType, the picture check boxes and gShow to decide which tabs, panels and per-picture
' rows are visible. The folder-name text holds tag strings that FolderNameTranslatable maps to and
' from numbered placeholders "<1>" to "<7>", and that FolderNameResolved fills in for the example
' shown by ShowFolderNameExample. The content master combo writes presets into the four cboCont
' combos and mOpt.mOutSimple, while per-picture changes flow back through SetCboContMaster. The
' flags mblnChangingCboCont and mblnChangingCboContMaster keep those two directions from
' re-triggering each other, and most handlers do nothing until mblnInitializeDone is set.
Partial Friend Class uctSmartMobile
    Inherits UserControl

    Private Sub ShowControls()
        Dim blnConProgress As Boolean
        Dim blnVideo As Boolean
        Dim blnAudio As Boolean
        Dim blnShow As Boolean
        Dim intDisplay As Integer
        Dim intLastCont As Integer
        Dim intLastCboCont As Integer
        Dim ocolCont As clsOutSimpleOpt

        ' Layout waits until initialization has finished and a current mAct exists, so change
        ' events raised while the control is being filled return here without touching any
        ' control.
        If Not mblnInitializeDone Or mAct Is Nothing Then
            Exit Sub
        End If

        ' Without gAccess.SmartMobileAvi every format is treated as picture-only, whatever
        ' CurFormatType says, so the timing tab, the audio panel and the duration fields all stay
        ' hidden.
        If gAccess.SmartMobileAvi Then
            blnVideo = clsSmartMobileFormat.IsVideo(CurFormatType)
            blnAudio = clsSmartMobileFormat.UsesAudio(CurFormatType)
        Else
            blnVideo = False
            blnAudio = False
        End If

        If blnAudio Then
            tpgTiming.Text = Ty("Zeitablauf und Audio§09371§")
        Else
            tpgTiming.Text = Ty("Zeitablauf§09372§")
        End If
        ' The timing page is inserted at position 3 only in complex mode with a video format,
        ' which assumes the tab control already holds at least three pages. It is removed whenever
        ' the format is not video, and the Contains checks stop a second insert or the removal of
        ' a page that is not there.
        If (gShow.SmartMobileComplex And blnVideo) And Not (tabSmartMobile.Contains(tpgTiming)) Then
            tabSmartMobile.TabPages.Insert(3, tpgTiming)
        ElseIf (Not blnVideo) And (tabSmartMobile.Contains(tpgTiming)) Then
            tabSmartMobile.TabPages.Remove(tpgTiming)
        End If

        pnlAudio.Visible = blnAudio

        pnlSplitFolders.Visible = Not blnVideo
        pnlSplitVideos.Visible = blnVideo

        ' Picks which audio-format combo is offered: the stream combo for audio inside the video,
        ' the file combo for separate audio, and neither for pictures or silent video.
        Select Case CurFormatType

            Case clsSmartMobileFormat.menuType.VideoAndAudio
                ' 1. Video und Audio in einer AVI-Datei
                lblAudioFormat.Visible = True
                cboAudioFormatAsStream.Visible = True
                cboAudioFormatAsFile.Visible = False

            Case clsSmartMobileFormat.menuType.VideoPlusAudio
                ' 1. Audio: separate WAV oder MP3-Datei
                lblAudioFormat.Visible = True
                cboAudioFormatAsStream.Visible = False
                cboAudioFormatAsFile.Visible = True

            Case clsSmartMobileFormat.menuType.Pics, clsSmartMobileFormat.menuType.VideoOnly
                ' 1. Kein Audio unterstützt (bzw., kein Audio übertragen, wenn kein Streaming)
                lblAudioFormat.Visible = False
                cboAudioFormatAsStream.Visible = False
                cboAudioFormatAsFile.Visible = False

            ' Any other format type is reported and leaves the audio-format controls as they were.
            Case Else
                UnexpectedCase("")

        End Select

        ' Only partial control (in order to have the right amount of TAB stops):

        intLastCont = 0
        ' Each of the four picture rows is shown only while its check box is ticked, and the
        ' duration fields also need a video format. intLastCont ends as the highest ticked row, or
        ' 0 if none is ticked.
        For intDisplay = 1 To 4
            blnShow = BlnOfChk(chkPic(intDisplay))
            cboCont(intDisplay).Visible = blnShow
            lblOutSimpleCapt(intDisplay).Visible = blnShow
            lblOutSimple(intDisplay).Visible = blnShow
            cmdOutSimple(intDisplay).Visible = blnShow
            lblDurationCapt(intDisplay).Visible = blnShow And blnVideo
            txtDuration(intDisplay).Visible = blnShow And blnVideo
            lblDurationUnit(intDisplay).Visible = blnShow And blnVideo
            If blnShow Then
                intLastCont = intDisplay
            End If
        Next intDisplay
        ' Places pnlDuration one row below the last visible duration field, using the spacing
        ' between rows 1 and 2. Example: rows at Top 40 and 70 with row 3 last at Top 100 give 100
        ' + 30 = 130. With no row ticked the panel keeps its old position.
        If intLastCont > 0 Then
            pnlDuration.Top = txtDuration(intLastCont).Top + (txtDuration(2).Top - txtDuration(1).Top)
        End If
        pnlDuration.Visible = blnVideo

        chkBackgroundMusic.Visible = blnAudio And gShow.SmartMobile_BackgroundMusic
        ' The volume fields need audio, the background-music feature being offered, and its box
        ' being ticked.
        blnShow = blnAudio And gShow.SmartMobile_BackgroundMusic And BlnOfChk(chkBackgroundMusic)
        txtBackgroundMusicVolume.Visible = blnShow
        lblBackgroundMusicVolumeUnit.Visible = blnShow

        ' Ticking chkMixAbf hides the sort panel even while optUseSort is selected.
        pnlSort.Visible = BlnOfOpt(optUseSort) And Not BlnOfChk(chkMixAbf)
        pnlSys.Visible = BlnOfOpt(optUseSys)

        ' Unlike blnVideo, this ignores gAccess and asks only whether the selected type is video,
        ' so it alone decides whether the video or the picture output path is offered.
        blnConProgress = clsSmartMobileFormat.IsVideo(CurFormatType)

        txtPathPIC.Visible = Not blnConProgress
        cmdPathPIC.Visible = Not blnConProgress
        txtPathVID.Visible = blnConProgress
        cmdPathVID.Visible = blnConProgress

        If gShow.SmartMobileComplex Then
            gfrmOutputFrame.ShowCmdGenSmartMobile(True)
        Else
            gfrmOutputFrame.ShowCmdGenSmartMobile(True)
        End If
        ' Refreshed here because the example's file extension comes from CurFormat, which may just
        ' have changed.
        ShowFolderNameExample()

        ' Sets each ticked row's duration caption from its row number, its cboCont text and a
        ' short caption of its mOutSimple options. ShortCaption gets True when the previous ticked
        ' row used the same cboCont index, had empty gap content and shares the same Block.
        ' Example: rows 1 and 2 both at index 0, with row 1 set by SetGapContEmpty and both in one
        ' block, give row 2 the fallback caption. Unticked rows are skipped without resetting
        ' ocolCont, so each row is compared with the last ticked one.
        ocolCont = Nothing
        For intDisplay = 1 To 4
            If BlnOfChk(chkPic(intDisplay)) Then
                Dim blnFallBack As Boolean
                blnFallBack = False
                Dim objOptOutSimple As clsOutSimpleOpt
                Dim intCurCboCont As Integer
                objOptOutSimple = mOpt.mOutSimple(intDisplay)
                intCurCboCont = cboCont(intDisplay).SelectedIndex
                If ocolCont IsNot Nothing Then
                    If (intLastCboCont = intCurCboCont) And ocolCont.HasGapContEmpty And (ocolCont.Block = objOptOutSimple.Block) Then
                        blnFallBack = True
                    End If
                End If

                lblDurationCapt(intDisplay).Text = Tx(Ty("Bild ~1: ~2 ~3§09373§"), CultStr(intDisplay, True), cboCont(intDisplay).Text, objOptOutSimple.ShortCaption(blnFallBack))
                ocolCont = objOptOutSimple
                intLastCboCont = intCurCboCont
            End If
        Next

    End Sub

    ''' <summary>
    ''' The folder and sort option handlers only re-run the layout.
    ''' </summary>
    Private Sub chkMixAbf_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkMixAbf.CheckedChanged

        ShowControls()

    End Sub

    Private Sub optUseSort_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optUseSort.CheckedChanged

        ShowControls()

    End Sub

    Private Sub optUseSys_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optUseSys.CheckedChanged

        ShowControls()

    End Sub

    Private Sub optOneFolder_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optOneFolder.CheckedChanged

        ShowControls()

    End Sub

    Private Sub optFolderSize_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optFolderSize.CheckedChanged

        ShowControls()

    End Sub

    ''' <summary>
    ''' Lets outside code redraw the learn-system graph after the selection count changes, by
    ''' reusing the combo handler, which ignores its sender and event arguments.
    ''' </summary>
    Friend Sub SelectionCountChanged()

        cboLearnSys_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    Private Sub chkPicMULT_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPic_1.CheckedChanged, chkPic_2.CheckedChanged, chkPic_3.CheckedChanged, chkPic_4.CheckedChanged

        If Not mblnInitializeDone Then
            Exit Sub
        End If

        ShowControls()

    End Sub

    Private Sub chkBackgroundMusic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBackgroundMusic.CheckedChanged

        If Not mblnInitializeDone Then
            Exit Sub
        End If

        ShowControls()

    End Sub

    Private Sub cboLearnSys_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboLearnSys.SelectedIndexChanged

        Dim objSys As clsSys
        Dim intProgressTo As Integer

        If Not mblnInitializeDone Then
            Exit Sub
        End If

        ' Rebuilds the graph for the selected system and returns when none is selected. The graph
        ' is hidden while its data and estimate are recalculated, then shown again before the
        ' selection count is applied and the picture box is invalidated so that picLearnSys_Paint
        ' draws it.
        objSys = gLearnSystems.CboSelectedSys(cboLearnSys, False, True)
        If objSys Is Nothing Then
            Exit Sub
        End If

        mGraphState.mblnVisible = False

        ' The graph data is recalculated, sized to the picture box's client area, only when the
        ' number of boxes changes. Resizing the picture box alone does not recalculate it here.
        If objSys.mintNBox <> mGraphData.mintNBox Then
            mGraphData.Calc(gGraphStyleLearn, objSys.mintNBox, False, False, picLearnSys.ClientRectangle.Width, picLearnSys.ClientRectangle.Height, picLearnSys.BackColor, 3)
        End If
        ' The values 25 and 24 are also passed to ToolTipText below, so the estimate and the
        ' tooltip use the same figures.
        mGraphState.Estimate(objSys, clsSystems.menuType.Learn, False, False, 25, 24, intProgressTo)

        With mGraphState
            .mintHighlightBox = -1

            .DisposeJump()

            .mblnVisible = True
        End With

        mGraphState.SetSupplyAndLearned(gfrmOutputFrame.SelectionCount(), mGraphData, 0.4F)

        picLearnSys.Invalidate()
        ToolTip1.SetToolTip(picLearnSys, mGraphState.ToolTipText(clsSystems.menuType.Learn, 25, 24))

    End Sub

    Private Sub cboLearnSys_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLearnSys.KeyDown

        gLearnSystems.CboKeyDown(cboLearnSys, e)

    End Sub

    Private Sub picLearnSys_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles picLearnSys.Paint
        Dim objSys As clsSys

        ' The selected system is looked up again on every paint, with different flags than the
        ' change handler uses, instead of being cached.
        objSys = gLearnSystems.CboSelectedSys(cboLearnSys, True, False)

        mGraphState.Paint(e.Graphics, mGraphData, gGraphStyleLearn, objSys, True, False)

    End Sub

    ''' <summary>
    ''' Turns the tag strings in the folder-name box into the numbered placeholders "&lt;1&gt;" to
    ''' "&lt;7&gt;", and the setter turns them back. Example: setting "&lt;2&gt;_&lt;1&gt;" writes
    ''' the date tag followed by "_" and the number tag into txtFolderName.
    ''' </summary>
    Friend Property FolderNameTranslatable() As String
        Get
            Dim strName As String
            strName = txtFolderName.Text
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_NUM, "<1>", False)
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_DATE, "<2>", False)
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_TIME, "<3>", False)
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_VF_FOLDER, "<4>", False)
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_VF_NAME, "<5>", False)
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_VF_SHORT, "<6>", False)
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_TUT_UNIT, "<7>", False)

            Return strName

        End Get

        Set(ByVal Value As String)

            Value = SReplace(Value, "<1>", mstrFOLDER_NAME_TAG_NUM, False)
            Value = SReplace(Value, "<2>", mstrFOLDER_NAME_TAG_DATE, False)
            Value = SReplace(Value, "<3>", mstrFOLDER_NAME_TAG_TIME, False)
            Value = SReplace(Value, "<4>", mstrFOLDER_NAME_TAG_VF_FOLDER, False)
            Value = SReplace(Value, "<5>", mstrFOLDER_NAME_TAG_VF_NAME, False)
            Value = SReplace(Value, "<6>", mstrFOLDER_NAME_TAG_VF_SHORT, False)
            Value = SReplace(Value, "<7>", mstrFOLDER_NAME_TAG_TUT_UNIT, False)

            txtFolderName.Text = Value

        End Set
    End Property

    Friend ReadOnly Property FolderNameResolved() As String
        Get
            Dim dtmNow As Date
            Dim intNumPos As Integer
            Dim strName As String

            ' With no mAct there is nothing to fill in, and the empty result makes
            ' ShowFolderNameExample show its prompt instead of an example.
            If mAct Is Nothing Then
                Return ""
            End If

            ' A single Now value is used so that the date and time tags come from the same moment.
            dtmNow = Now

            strName = txtFolderName.Text
            ' Slashes become directory separators before the tags are filled in, so the template
            ' can describe subfolders.
            strName = SReplace(strName, "/", DirSep)
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_DATE, CultStr(dtmNow))
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_TIME, CultStrOfTime(dtmNow))
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_VF_FOLDER, mAct.mstrFolder)
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_VF_NAME, mAct.FileWithoutSuffix)
            ' The short tag joins the first three characters of the folder and of the file name,
            ' each trimmed, with a hyphen. Example: folder "Englisch" and file "Unit 5" give
            ' "Eng-Uni".
            strName = SReplace(strName, mstrFOLDER_NAME_TAG_VF_SHORT, Trim$(Strings.Left(mAct.mstrFolder, 3)) & "-" & Trim$(Strings.Left(mAct.FileWithoutSuffix, 3)))
            If mAct.mTutorial IsNot Nothing Then
                strName = SReplace(strName, mstrFOLDER_NAME_TAG_TUT_UNIT, CultStr(mAct.mTutorial.TutUnit))
            Else
                strName = SReplace(strName, mstrFOLDER_NAME_TAG_TUT_UNIT, "")
            End If

            ' Only the first number tag is handled here. The text before and after it goes through
            ' FileNameOfStr separately and is joined again around "<1>", so the numbering marker
            ' survives that call and can be replaced later, as ShowFolderNameExample does. Any
            ' later number tag stays inside the second part.
            intNumPos = InStr(strName, mstrFOLDER_NAME_TAG_NUM)
            If intNumPos = 0 Then
                strName = FileNameOfStr(strName)
            Else
                strName = Trim$(FileNameOfStr(Strings.Left(strName, intNumPos - 1)) & "<1>" & FileNameOfStr(Mid$(strName, intNumPos + mstrFOLDER_NAME_TAG_NUM.Length)))
            End If

            Return strName

        End Get
    End Property

    Private Sub cboFolderElement_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboFolderElement.SelectedIndexChanged
        Dim strKey As String
        Dim intNewSelStart As Integer

        ' A negative index means nothing is selected, which also happens while the items are being
        ' changed.
        If cboFolderElement.SelectedIndex < 0 Then
            Exit Sub
        End If

        strKey = ObjStr(cboFolderElement.SelectedItem, "", "")

        ' The separator and header entries insert nothing; any other item's text is inserted at
        ' the caret and replaces the current selection.
        If strKey <> mstrFOLDER_NAME_TAG_SEP And Not strKey = mstrFOLDER_NAME_TAG_HEADER Then

            ' The new caret position is taken before Text is assigned, because assigning Text
            ' moves the caret. Example: caret at 2 in "abcd" with a 5-character tag gives "ab" +
            ' tag + "cd" and caret 7. Mid$ is 1-based, hence the +1.
            intNewSelStart = txtFolderName.SelectionStart + strKey.Length
            txtFolderName.Text = Strings.Left(txtFolderName.Text, txtFolderName.SelectionStart) & strKey & Mid$(txtFolderName.Text, txtFolderName.SelectionStart + txtFolderName.SelectionLength + 1)
            txtFolderName.SelectionStart = intNewSelStart
            txtFolderName.SelectionLength = 0
            SecureSetFocus(txtFolderName)

        End If
        ' Going back to index 0 lets the same element be picked again. It also re-enters this
        ' handler for the item at index 0, which is inserted unless it is the separator or header
        ' key.
        cboFolderElement.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Uses the frame's shared folder dialog, preset to the current path. The text box changes only
    ''' when the dialog returns OK.
    ''' </summary>
    Private Sub cmdPathPIC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPathPIC.Click

        With gfrmFrame.dlgFolder

            .SelectedPath = txtPathPIC.Text
            .ShowNewFolderButton = True

        End With

        If gfrmFrame.dlgFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtPathPIC.Text = gfrmFrame.dlgFolder.SelectedPath
        End If

    End Sub

    Private Sub cmdPathVID_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPathVID.Click

        With gfrmFrame.dlgFolder

            .SelectedPath = txtPathVID.Text
            .ShowNewFolderButton = True

        End With

        If gfrmFrame.dlgFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtPathVID.Text = gfrmFrame.dlgFolder.SelectedPath
        End If

    End Sub

    Private Sub txtFolderName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFolderName.TextChanged

        ShowFolderNameExample()

    End Sub

    Private Sub txtFolderNum_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFolderNum.TextChanged

        ShowFolderNameExample()

    End Sub

    ''' <summary>
    ''' The example joins the resolved name with "&lt;1&gt;" replaced by the mTxtFolderNum value run
    ''' through DataStrDigits with 4. It then adds the clsSmartMobile file-name parts for a
    ''' separator, entry 1 of 3 and picture 1, and ends with the lower-cased CurFormat as the
    ''' extension.
    ''' </summary>
    Private Sub ShowFolderNameExample()
        Dim strFolderName As String
        Dim strFileName As String

        strFolderName = FolderNameResolved
        If String.IsNullOrEmpty(strFolderName) Then
            lblFolderNameExample.Text = Ty("Beispielergebnis: (bitte fügen Sie oben Text oder Platzhalter ein)§08736§")
        Else
            strFileName = SReplace(strFolderName, "<1>", DataStrDigits(mTxtFolderNum.ToInt, 4, True), False)
            strFileName = strFileName + clsSmartMobile.FileNameBit1Sep(strFileName)
            strFileName = strFileName + clsSmartMobile.FileNameBit2Num(1, 3)
            strFileName = strFileName + clsSmartMobile.FileNameBit3Pic(1) + "." + LCase(CurFormat)
            lblFolderNameExample.Text = Ty("Beispielergebnis:§08737§") + " """ + strFileName + """"
        End If

    End Sub

    ''' <summary>
    ''' Order matters: mOpt and the window options are read from the form before the clsSmartMobile
    ''' is built from the form. Only a valid configuration opens the info dialog. The folder number
    ''' is then advanced to mintNewFolderNum and the options are read again so the new number is
    ''' kept. The object is disposed whether or not it was valid.
    ''' </summary>
    Friend Sub StartExport(ByVal vSelection As clsSelection)
        Dim objSmartMobile As clsSmartMobile

        mOpt.GetFromFrm(Me) 'Wird bei Click auf 'Erzeugung starten-Schaltfläche ausgelöst...
        OptionsGet()

        objSmartMobile = New clsSmartMobile
        objSmartMobile.Initialize(mAct, gOptionsOpt, gColors, gUser)
        objSmartMobile.GetFromFrm(Me, gLearnSystems, mVF)

        If objSmartMobile.IsValid(Me, False) Then

            frmSmartMobileInfo.CallShow(mAct, vSelection, objSmartMobile)
            mTxtFolderNum.FromInt(objSmartMobile.mintNewFolderNum, True)

            OptionsGet()

        End If

        objSmartMobile.Dispose()

    End Sub

    Private Sub txtFolderSize_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFolderSize.TextChanged

        ShowControls()

    End Sub

    ''' <summary>
    ''' OptionsSet writes the stored window options into this control, and OptionsGet reads them
    ''' back.
    ''' </summary>
    Friend Sub OptionsSet()

        gWinOpt.SetToFrm(Me)

    End Sub

    Friend Sub OptionsGet()

        gWinOpt.GetFromFrm(Me)

    End Sub

    ''' <summary>
    ''' Builds a temporary clsSmartMobile from the form, as StartExport does but without refreshing
    ''' mOpt or the options first, just to open its folder.
    ''' </summary>
    Private Sub cmdSimpleOpenFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSimpleOpenFolder.Click

        Dim objSmartMobile As clsSmartMobile
        objSmartMobile = New clsSmartMobile
        objSmartMobile.Initialize(mAct, gOptionsOpt, gColors, gUser)
        objSmartMobile.GetFromFrm(Me, gLearnSystems, mVF)
        objSmartMobile.OpenFolder()
        objSmartMobile.Dispose()

    End Sub

    ''' <summary>
    ''' Video entries come first, each with the recommended format, and only with
    ''' gAccess.SmartMobileAvi; then one picture entry per mstrFORMAT string. So index 0, which
    ''' SetCurFormat falls back to, is VideoAndAudio with that access and the first picture format
    ''' without it.
    ''' </summary>
    Private Sub FormatsToCbo(ByVal vcbo As ComboBox)
        Dim strPicFormat As String

        vcbo.Items.Clear()

        If gAccess.SmartMobileAvi Then
            vcbo.Items.Add(New clsSmartMobileFormat(clsSmartMobileFormat.menuType.VideoAndAudio, mstrRECOMMENDED_FORMAT))
            vcbo.Items.Add(New clsSmartMobileFormat(clsSmartMobileFormat.menuType.VideoPlusAudio, mstrRECOMMENDED_FORMAT))
            vcbo.Items.Add(New clsSmartMobileFormat(clsSmartMobileFormat.menuType.VideoOnly, mstrRECOMMENDED_FORMAT))
        End If

        For Each strPicFormat In mstrFORMAT
            vcbo.Items.Add(New clsSmartMobileFormat(clsSmartMobileFormat.menuType.Pics, strPicFormat))
        Next strPicFormat

    End Sub

    ''' <summary>
    ''' Reads the combo that matches the current mode, complex or simple. With nothing selected it
    ''' gives the recommended format.
    ''' </summary>
    Friend ReadOnly Property CurFormat As String
        Get
            Dim cbo As ComboBox

            If gShow.SmartMobileComplex Then
                cbo = cboFormat
            Else
                cbo = cboSimpleFormat
            End If
            If cbo.SelectedItem Is Nothing Then
                Return mstrRECOMMENDED_FORMAT
            Else
                Return CType(cbo.SelectedItem, clsSmartMobileFormat).mstrPicFormat
            End If

        End Get
    End Property

    Friend ReadOnly Property CurFormatType() As clsSmartMobileFormat.menuType
        Get
            Dim cbo As ComboBox

            ' With nothing selected the fallback matches the first item FormatsToCbo would add:
            ' VideoAndAudio with gAccess.SmartMobileAvi, otherwise Pics.
            If gShow.SmartMobileComplex Then
                cbo = cboFormat
            Else
                cbo = cboSimpleFormat
            End If

            If cbo.SelectedItem IsNot Nothing Then
                Return CType(cbo.SelectedItem, clsSmartMobileFormat).meintType
            ElseIf gAccess.SmartMobileAvi Then
                Return clsSmartMobileFormat.menuType.VideoAndAudio
            Else
                Return clsSmartMobileFormat.menuType.Pics
            End If

        End Get
    End Property

    ''' <summary>
    ''' Both combos are set, so switching between simple and complex mode keeps the same format.
    ''' </summary>
    Friend Sub SetCurFormat(ByVal veintType As clsSmartMobileFormat.menuType, ByVal vstrPicFormat As String)

        SetCurFormat(cboSimpleFormat, veintType, vstrPicFormat)
        SetCurFormat(cboFormat, veintType, vstrPicFormat)

    End Sub

    Private Sub SetCurFormat(ByVal vcbo As ComboBox, ByVal veintType As clsSmartMobileFormat.menuType, ByVal vstrPicFormat As String)
        Dim blnFound As Boolean
        Dim intIndex As Integer
        Dim objFormat As clsSmartMobileFormat

        ' The first item whose Matches accepts the type and format is selected; when none does,
        ' index 0 is selected instead.
        blnFound = False
        For intIndex = 0 To vcbo.Items.Count - 1
            objFormat = CType(vcbo.Items(intIndex), clsSmartMobileFormat)

            If objFormat.Matches(veintType, vstrPicFormat) Then
                SetCbo(vcbo, intIndex)
                blnFound = True
                Exit For
            End If

        Next intIndex

        If Not blnFound Then
            SetCbo(vcbo, 0)
        End If

    End Sub

    Friend Property CurAudioFormatAsStream() As clsSmartMobileAudioFormat.menuType
        Get
            ' The combo is read only in complex mode; in simple mode or with nothing selected
            ' PCM_44100_16 is returned. The setter updates the combo in either mode.
            If gShow.SmartMobileComplex And Not cboAudioFormatAsStream.SelectedItem Is Nothing Then
                Return CType(cboAudioFormatAsStream.SelectedItem, clsSmartMobileAudioFormat).meintType
            Else
                Return clsSmartMobileAudioFormat.menuType.PCM_44100_16
            End If
        End Get
        Set(ByVal value As clsSmartMobileAudioFormat.menuType)

            SetCurAudioFormat(cboAudioFormatAsStream, value)

        End Set
    End Property


    Friend Property CurAudioFormatAsFile() As clsSmartMobileAudioFormat.menuType
        Get
            ' Same rule as the stream getter: the combo counts only in complex mode, otherwise
            ' PCM_44100_16 is returned.
            If gShow.SmartMobileComplex And Not cboAudioFormatAsFile.SelectedItem Is Nothing Then
                Return CType(cboAudioFormatAsFile.SelectedItem, clsSmartMobileAudioFormat).meintType
            Else
                Return clsSmartMobileAudioFormat.menuType.PCM_44100_16
            End If

        End Get
        Set(ByVal value As clsSmartMobileAudioFormat.menuType)

            SetCurAudioFormat(cboAudioFormatAsFile, value)

        End Set
    End Property

    Private Sub SetCurAudioFormat(ByVal vcbo As ComboBox, ByVal veintType As clsSmartMobileAudioFormat.menuType)
        Dim blnFound As Boolean
        Dim intIndex As Integer
        Dim objFormat As clsSmartMobileAudioFormat

        ' Same search as the format version: the first item Matches accepts is selected, otherwise
        ' index 0.
        blnFound = False
        For intIndex = 0 To vcbo.Items.Count - 1
            objFormat = CType(vcbo.Items(intIndex), clsSmartMobileAudioFormat)

            If objFormat.Matches(veintType) Then
                SetCbo(vcbo, intIndex)
                blnFound = True
                Exit For
            End If

        Next intIndex

        If Not blnFound Then
            SetCbo(vcbo, 0)
        End If

    End Sub

    Friend ReadOnly Property CurImageFormat() As Imaging.ImageFormat
        ' Struktur siehe auch bei clsSmartMobile: GenerateSmartMobileContFolder und clsVokabelAct: CreateSmartMobileMeta

        Get
            ' The recommended format is tested first and maps to PNG. An unknown format string is
            ' reported and also falls back to PNG.
            Select Case CurFormat

                Case mstrRECOMMENDED_FORMAT
                    Return Drawing.Imaging.ImageFormat.Png

                Case "JPG", "JPEG"
                    Return Drawing.Imaging.ImageFormat.Jpeg

                Case "GIF"
                    Return Drawing.Imaging.ImageFormat.Gif

                Case "TIF", "TIFF"
                    Return Drawing.Imaging.ImageFormat.Tiff

                Case "EMF"
                    Return Drawing.Imaging.ImageFormat.Emf

                Case "WMF"
                    Return Drawing.Imaging.ImageFormat.Wmf

                Case "BMP"
                    Return Drawing.Imaging.ImageFormat.Bmp

                Case Else
                    UnexpectedCase("")
                    Return Drawing.Imaging.ImageFormat.Png

            End Select

        End Get
    End Property

    Friend ReadOnly Property CurSimpleCont() As clsSmartMobileCont
        Get
            ' Each call without a selection builds a new empty content object, so callers always
            ' receive a non-null value.
            If cboSimpleContMaster.SelectedItem Is Nothing Then
                'Sollte gar nicht vorkommen können! Wird aber als Fallback gebraucht, wenn z.B. kein Audio zur Verfügung steht und alle cticAudio-Felder daher disabled sind.

                Return New clsSmartMobileCont(frmUnit.menuContBlock.None, frmUnit.menuDirecSel.None, "", False)
            Else
                Return CType(cboSimpleContMaster.SelectedItem, clsSmartMobileCont)
            End If

        End Get
    End Property


    Private Sub cboContMaster_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboContMaster.SelectedIndexChanged
        Dim intDisplay As Integer
        Dim ocolCont As clsSmartMobileCont
        Dim blnWordOrForm As Boolean
        Dim blnPhraseOrGap As Boolean
        Dim blnScndPicBild3 As Boolean
        Dim blnWrdAndPhrase As Boolean

        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingCboContMaster Then
            ' Das Consequence-Event wird aufgrund einer Fehlzuweisung von .SelectedIndex in einem InBetween-Stadium aufgerufen.
            Exit Sub
        End If

        ' Index 0, which SetCboContMaster selects when pictures 1 and 2 are not both ticked,
        ' applies no preset, and neither does an empty selection.
        If cboContMaster.SelectedIndex <= 0 Then
            Exit Sub
        End If

        ocolCont = CType(cboContMaster.SelectedItem, clsSmartMobileCont)

        ' A four-picture preset ticks all four pictures; any other preset ticks 1 and 2 and clears
        ' 3 and 4. Each SetChk can raise chkPicMULT_CheckedChanged and so run ShowControls.
        For intDisplay = 1 To 4
            If ocolCont.mblnFourPics Then
                SetChk(chkPic(intDisplay), intDisplay <= 4)
            Else
                SetChk(chkPic(intDisplay), intDisplay <= 2)
            End If
        Next intDisplay

        ' Combined blocks set both flags. An unexpected block is reported and leaves both flags
        ' False.
        Select Case (ocolCont.meintCont)

            Case frmUnit.menuContBlock.Wrd, frmUnit.menuContBlock.Form
                blnWordOrForm = True
                blnPhraseOrGap = False
            Case frmUnit.menuContBlock.Phr, frmUnit.menuContBlock.Gap
                blnWordOrForm = False
                blnPhraseOrGap = True
            Case frmUnit.menuContBlock.WrdAndPhr, frmUnit.menuContBlock.FormAndGap
                blnWordOrForm = True
                blnPhraseOrGap = True

            Case Else
                UnexpectedCase("")
        End Select

        ' Pictures 1 and 2 always show the block the preset names; what 3 and 4 show is set below.
        For intDisplay = 1 To 2

            mOpt.mOutSimple(intDisplay).SetShowWrdAndPhr(blnWordOrForm, blnPhraseOrGap)

        Next intDisplay

        blnScndPicBild3 = False

        ' Lang1ToLang2 puts cboCont index 0 on picture 1. Example: a word preset in that direction
        ' sets pictures 1 to 4 to 0, 1, 0, 1; the other direction gives 1, 0, 1, 0.
        blnWrdAndPhrase = ocolCont.meintDirec = frmUnit.menuDirecSel.Lang1ToLang2
        ' While this flag is set, cboContMULT_SelectedIndexChanged returns early instead of
        ' recomputing the master from half-applied values.
        mblnChangingCboCont = True
        Select Case ocolCont.meintCont
            Case frmUnit.menuContBlock.Wrd, frmUnit.menuContBlock.Phr, frmUnit.menuContBlock.WrdAndPhr

                SetCbo(cboCont(1), IIfInt(blnWrdAndPhrase, 0, 1))
                SetCbo(cboCont(2), IIfInt(blnWrdAndPhrase, 1, 0))
                mOpt.mOutSimple(1).SetGapContSolutionNoMark()
                mOpt.mOutSimple(2).SetGapContSolutionNoMark()

                SetCbo(cboCont(3), IIfInt(blnWrdAndPhrase, 0, 1))
                SetCbo(cboCont(4), IIfInt(blnWrdAndPhrase, 1, 0))

                ' For a single block, pictures 3 and 4 show the other one; for example, words on 1
                ' and 2 give phrases on 3 and 4. That is the Wrd plus Phr pattern SetCboContMaster
                ' later recognises as four-picture.
                If blnWordOrForm And blnPhraseOrGap Then
                    mOpt.mOutSimple(3).SetShowWrdAndPhr(blnWordOrForm, blnPhraseOrGap)
                    mOpt.mOutSimple(4).SetShowWrdAndPhr(blnWordOrForm, blnPhraseOrGap)
                Else
                    mOpt.mOutSimple(3).SetShowWrdAndPhr(Not blnWordOrForm, Not blnPhraseOrGap)
                    mOpt.mOutSimple(4).SetShowWrdAndPhr(Not blnWordOrForm, Not blnPhraseOrGap)
                End If

            Case frmUnit.menuContBlock.Form, frmUnit.menuContBlock.Gap, frmUnit.menuContBlock.FormAndGap

                ' Form and gap presets put the same index on pictures 1 and 2, with picture 1
                ' showing empty gap content and picture 2 the solution. SetCboContMaster checks
                ' for exactly this when both indexes are equal.
                SetCbo(cboCont(1), IIfInt(blnWrdAndPhrase, 0, 1))
                SetCbo(cboCont(2), IIfInt(blnWrdAndPhrase, 0, 1))
                mOpt.mOutSimple(1).SetGapContEmpty()
                mOpt.mOutSimple(2).SetGapContSolutionInBlock()


                ' Four pictures repeat the empty and solution pair on 3 and 4 with the other
                ' block. Otherwise only picture 3 is prepared, in the other language, and stays
                ' unticked, which triggers the hint in the message below.
                If ocolCont.mblnFourPics Then

                    SetCbo(cboCont(3), IIfInt(blnWrdAndPhrase, 0, 1))
                    SetCbo(cboCont(4), IIfInt(blnWrdAndPhrase, 0, 1))

                    mOpt.mOutSimple(3).SetShowWrdAndPhr(Not blnWordOrForm, Not blnPhraseOrGap)
                    mOpt.mOutSimple(4).SetShowWrdAndPhr(Not blnWordOrForm, Not blnPhraseOrGap)

                    mOpt.mOutSimple(3).SetGapContEmpty()
                    mOpt.mOutSimple(4).SetGapContSolutionInBlock()

                Else
                    SetCbo(cboCont(3), IIfInt(blnWrdAndPhrase, 1, 0))

                    mOpt.mOutSimple(3).SetShowWrdAndPhr(blnWordOrForm, blnPhraseOrGap)
                    blnScndPicBild3 = True

                End If

            Case Else
                UnexpectedCase("")

        End Select
        mblnChangingCboCont = False

        ' Captions are recalculated for all four pictures, because the calls above changed their
        ' options without updating the labels.
        For intDisplay = 1 To 4
            mOpt.mOutSimple(intDisplay).CalcCapt()
            lblOutSimple(intDisplay).Text = mOpt.mOutSimple(intDisplay).Caption
        Next intDisplay

        ShowControls()

        Dim strMsg As String
        strMsg = Tx(Ty("Die Grundeinstellungen für den Lerninhalt '~1' wurden gesetzt.§08739§"), ocolCont.mstrCaption)
        strMsg += vbNewLine & vbNewLine & Ty("Falls Sie diese Einstellungen abwandeln oder verfeinern möchten, klicken Sie auf die 'Format ändern'-Schaltflächen.§08740§")
        If blnScndPicBild3 Then
            ' The translation named in the hint is the language not shown on picture 1: Lang(2)
            ' for Lang1ToLang2, otherwise Lang(1).
            strMsg += vbNewLine & vbNewLine & Tx(Ty("Aktivieren Sie die Option '3. Bild', wenn Sie möchten, dass auch die Übersetzung (~1) mit angezeigt wird.§08741§"), IIfStr(blnWrdAndPhrase, mVF.Lang(2).Caption, mVF.Lang(1).Caption))
        End If
        MsgBoxNormal(strMsg, MsgBoxStyle.OkOnly, mUctInfo.Title)

    End Sub

    Private Sub cmdOutSimple_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOutSimple_1.Click, cmdOutSimple_2.Click, cmdOutSimple_3.Click, cmdOutSimple_4.Click
        Dim intIndex As Short
        Dim objNewSettings As clsOutSimpleOpt

        ' The row number comes from the button's name, so these four buttons share one handler.
        intIndex = IndexOfName(CType(sender, Button).Name)

        ' The dialog's result is copied into the existing mOutSimple entry rather than replacing
        ' it. The master combo is then resynced, since the edit may no longer match its preset.
        objNewSettings = frmOutSimple.CallShow(mOpt.mOutSimple(intIndex))
        mOpt.mOutSimple(intIndex).CopyFrom(objNewSettings)

        lblOutSimple(intIndex).Text = mOpt.mOutSimple(intIndex).Caption

        SetCboContMaster()
        ShowControls()

    End Sub

    Private Sub cboContMULT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCont_1.SelectedIndexChanged, cboCont_2.SelectedIndexChanged, cboCont_3.SelectedIndexChanged, cboCont_4.SelectedIndexChanged

        If Not mblnInitializeDone Then
            Exit Sub
        End If

        ' Changes made by cboContMaster_SelectedIndexChanged are skipped here, so the preset being
        ' applied is not overwritten by SetCboContMaster halfway through.
        If mblnChangingCboCont Then

            Exit Sub
        End If
        SetCboContMaster()

        ShowControls()

    End Sub

    ''' <summary>Gleicht den Master-Setting mit Bild 1 und 2 ab.</summary>
    ''' <remarks>Wenn die Darstellung von Bild 1 und 2 ändert, soll das Master-Setting entsprechend geändert werden.</remarks>
    Friend Sub SetCboContMaster()
        Dim blnIdenticalCont As Boolean
        Dim intContBlockA As frmUnit.menuContBlock
        Dim eintContDirecA As frmUnit.menuDirecSel
        Dim blnContFourPic As Boolean

        intContBlockA = frmUnit.menuContBlock.None
        eintContDirecA = frmUnit.menuDirecSel.None

        blnContFourPic = False

        ' With at most one item, the master combo has not been filled yet, so there is nothing to
        ' match.
        If cboContMaster.Items.Count <= 1 Then
            'UCT nicht initialisiert.
            Exit Sub
        End If

        ' A preset can match only while pictures 1 and 2 are both ticked. Picture 1's cboCont
        ' index gives the direction: 0 means Lang1ToLang2.
        If BlnOfChk(chkPic(1)) And BlnOfChk(chkPic(2)) Then

            If cboCont(1).SelectedIndex = 0 Then

                eintContDirecA = frmUnit.menuDirecSel.Lang1ToLang2
            Else
                eintContDirecA = frmUnit.menuDirecSel.Lang2ToLang1
            End If
            ' Both pictures must report the same block, asked with the same identical-content
            ' flag, or no preset matches.
            blnIdenticalCont = cboCont(2).SelectedIndex = cboCont(1).SelectedIndex

            intContBlockA = mOpt.mOutSimple(1).GetContBlock(blnIdenticalCont)

            If intContBlockA <> mOpt.mOutSimple(2).GetContBlock(blnIdenticalCont) Then

                intContBlockA = frmUnit.menuContBlock.None
            End If

            ' With identical content, only picture 1 empty and picture 2 not empty keeps the
            ' block, which mirrors the form and gap preset.
            If blnIdenticalCont And (Not mOpt.mOutSimple(1).HasGapContEmpty Or mOpt.mOutSimple(2).HasGapContEmpty) Then

                intContBlockA = frmUnit.menuContBlock.None
            End If

            ' Four-picture presets are recognised only as Wrd with phrases on 3 and 4, or Form
            ' with gaps on 3 and 4. Every other block leaves blnContFourPic False.
            If BlnOfChk(chkPic(3)) And BlnOfChk(chkPic(4)) Then

                Select Case intContBlockA

                    Case frmUnit.menuContBlock.Wrd
                        If mOpt.mOutSimple(3).GetContBlock(False) = frmUnit.menuContBlock.Phr And mOpt.mOutSimple(4).GetContBlock(False) = frmUnit.menuContBlock.Phr Then

                            blnContFourPic = True
                        End If

                    Case frmUnit.menuContBlock.Form
                        If mOpt.mOutSimple(3).GetContBlock(True) = frmUnit.menuContBlock.Gap And mOpt.mOutSimple(4).GetContBlock(True) = frmUnit.menuContBlock.Gap Then

                            blnContFourPic = True
                        End If
                End Select
            End If
        Else
            ' Without pictures 1 and 2 both ticked, the master goes back to index 0, which the
            ' change handler ignores.
            SetCbo(cboContMaster, 0)
            Exit Sub
        End If

        ' The flag makes the SelectedIndexChanged raised by this update return early, so no preset
        ' is reapplied and no message box appears.
        mblnChangingCboContMaster = True
        SetCboContMaster(cboContMaster, intContBlockA, eintContDirecA, blnContFourPic)
        mblnChangingCboContMaster = False

    End Sub

End Class
