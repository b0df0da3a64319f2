' Event handlers for the options form, which move settings between the shared option objects and
' the form's controls and keep dependent controls consistent. OptionsSet fills the controls from
' gOptionsOpt and gWinOpt, and OptionsGet copies them back. OK reads the form and saves it;
' Cancel, Escape and the close box all reload gOptionsOpt and hide the form. Almost every change
' handler returns at once until mblnInitializeDone is set, so filling the form does not set off
' cascades. The mintChanging counter also stops the two position combos from re-triggering each
' other, and other handlers import or delete music files, run the HAPI test and record noise.
#Region "Imports"

Imports VB = Microsoft.VisualBasic         '-> By default, Visual Studio uses Namespace.Classname when referring to VB's classes. To use the much shorter VB.Classname
Imports System.Math
Imports System.Drawing.Text

#End Region

Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

#Region "Form Event Methods"

    ''' <summary>
    ''' A user close is turned into the same path as the Cancel button, and the close is then
    ''' cancelled so the form instance is not disposed.
    ''' </summary>
    Private Sub frmOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If UserIsClosing(Me, e) = True Then
            cmdCancel_Click(cmdCancel, New EventArgs)
            ' Without this the form would close after cmdCancel_Click had already hidden it, and
            ' the instance could not be shown again.
            e.Cancel = True
        End If

    End Sub


    ''' <summary>
    ''' Cancel never calls OptionsGet: it reloads gOptionsOpt from gInstallInfo, gUser and gColors,
    ''' while cmdOK_Click copies the form into the objects and saves them. The Escape key and the
    ''' close box also end up here.
    ''' </summary>
    Friend Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click

        ValidateControls(Me)
        ' Reloading the option object here means the next OptionsSet call fills the form from the
        ' loaded settings, not from edits made in this session.
        gOptionsOpt.Load(gInstallInfo, gUser, gColors)
        FormHide(Me, genuForm.Options)

    End Sub


    ''' <summary>
    ''' Shows the program's own hint and cancels the event, so WinForms does not switch to its
    ''' help-cursor mode.
    ''' </summary>
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked

        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True

    End Sub


    '------------------------------------------------------------------------------------------------------
    '   Retrieve Form Values
    '       - updates Option object and related objects
    '       IN: -
    '       OUT: -
    '       REMARKS: splitting up the load functions helps for safely unloading the form
    '       ADAPTED: 08.05.07
    '
#End Region

#Region "Form Methods"

    ''' <summary>
    ''' The order matters: gOptionsOpt takes the form values first, so that gMusic.PlayAgain works
    ''' with the updated options, and gWinOpt reads its own values last.
    ''' </summary>
    Private Sub OptionsGet()

        '// Existing objects
        gOptionsOpt.GetFromFrm(Me, gMusic)
        gMusic.PlayAgain(gOptionsOpt, gUser)
        gWinOpt.GetFromFrm(Me)

    End Sub


    '------------------------------------------------------------------------------------------------------
    '   Write Form Values
    '       IN: -
    '       OUT: -
    '       REMARKS: splitting up the load functions helps for safely unloading the form
    '       ADAPTED: 22.07.09

#Region "Form Methods: Basic"

    ''' <summary>
    ''' Fills every control from the option objects, and is called again by cmdPrefs_Click after a
    ''' reset. gOptionsOpt is written first and gWinOpt last, with the combo, list and enabled
    ''' states built in between.
    ''' </summary>
    Private Sub OptionsSet()

        Dim btmp As Boolean
        Dim intCbo As Integer
        Dim intLang As Integer
        Dim strTmp As String

        '// Existing objects
        gOptionsOpt.SetToFrm(Me)

        '// Fill combo box
        cboHAPILangEdit.Items.Clear()
        ' meintHAPILangOfCboLI maps a combo list index to a language. Each pass first resets slot
        ' intLang to None, then writes the mapping for the new item at Items.Count - 1. That index
        ' is never above intLang, so it never lands on a slot a later pass will reset. Example: if
        ' only languages 1 and 4 are available, the map ends as [1, 4, None, None, None, None].
        For intLang = 0 To 5
            meintHAPILangOfCboLI(intLang) = clsHAPI.menuLang.None
            Select Case intLang
                Case 0 : strTmp = Ty("Deutsch§02635§")
                Case 1 : strTmp = Ty("Englisch (UK)§02636§")
                Case 2 : strTmp = Ty("Englisch (USA)§02637§")
                Case 3 : strTmp = Ty("Französisch§02638§")
                Case 4 : strTmp = Ty("Italienisch§02639§")
                Case 5 : strTmp = Ty("Spanisch§02640§")
                Case Else : strTmp = ""
            End Select
            ' Only languages for which gHAPI reports True get an entry, so combo positions and
            ' language numbers differ whenever one is missing.
            If gHAPI(CType(intLang, clsHAPI.menuLang)) = True Then
                cboHAPILangEdit.Items.Add(strTmp)
                meintHAPILangOfCboLI(cboHAPILangEdit.Items.Count - 1) = CType(intLang, clsHAPI.menuLang)
            End If
        Next intLang

        '// Other calls
        TrazShowSpeed()

        ' btmp is False for lstMusic(0) and True for lstMusic(1). The second list is the one that
        ' cmdMusicAdd_Click adds imported files to and lstMusic_1_KeyDown deletes from.
        For intCbo = 0 To 1
            btmp = (intCbo = 1)         '//  converts to Boolean
            '   Support current list of available tunes
            lstMusic(intCbo).Items.Clear()
            gMusic.LstFill(lstMusic(intCbo), btmp)
            SetLst(lstMusic(intCbo), -1)
        Next intCbo

        '// Must reset _because_ relation to control values
        btmp = BlnOfChk(chkInputOn)
        ' chkInputOn_CheckStateChanged returns early until mblnInitializeDone is set, so the
        ' dependent enabled states are set here as well. This list must be kept in step with the
        ' list in that handler.
        chkInputMarkPerm.Enabled = btmp
        chkInputMarkShEnter.Enabled = btmp
        chkShowSpecialChar.Enabled = btmp
        chkAnswerLinesShow.Enabled = btmp
        cboRateStyle.Enabled = btmp
        chkRateCapitals.Enabled = btmp
        chkRateAccents.Enabled = btmp
        chkRateLimitUse.Enabled = btmp
        txtRateLimit.Enabled = btmp
        chkRatePart.Enabled = btmp
        chkRateTwins.Enabled = btmp
        cboAbfMisMode.Enabled = btmp

        '// Main objects
        gWinOpt.SetToFrm(Me)

    End Sub


#End Region

#Region "View"

    ''' <summary>
    ''' Applies the same colouring to a fixed set of labels and check boxes, chosen by the state of
    ''' chkHighlight. It runs when that check box changes after initialization.
    ''' </summary>
    Private Sub ShowHighlight()

        Dim btmp As Boolean

        '// Toggle highlighting
        btmp = BlnOfChk(chkHighlight)

        ShowHighlight(CType(chkRateTwins, Control), btmp)
        ShowHighlight(CType(lblPosControl, Control), btmp)
        ShowHighlight(CType(lblPosQ, Control), btmp)
        ShowHighlight(CType(lblColChangeInfo, Control), btmp)
        ShowHighlight(CType(lblExpMin, Control), btmp)

        ShowHighlight(CType(lblDispSent, Control), btmp)
        ShowHighlight(CType(lblDeskSize, Control), btmp)
        ShowHighlight(CType(lblEqualizeScale, Control), btmp)
        ShowHighlight(CType(chkSolveShowsInfo, Control), btmp)
        ShowHighlight(CType(chkSolveShowsSent, Control), btmp)

        ShowHighlight(CType(chkInputOn, Control), btmp)
        ShowHighlight(CType(lblInputTypes, Control), btmp)
        ShowHighlight(CType(lblRateStyle, Control), btmp)

        ShowHighlight(CType(lblMedia, Control), btmp)
        ShowHighlight(CType(chkBreakOn, Control), btmp)
        ShowHighlight(CType(chkMisThrowBack, Control), btmp)
        ShowHighlight(CType(chkMusicTrain, Control), btmp)

    End Sub

    ''' <summary>
    ''' Checked gives the control the SystemControl and SystemControlText colours from gColors, and
    ''' unchecked gives it the SystemHighlight pair.
    ''' </summary>
    Private Sub ShowHighlight(ByVal vctrControl As Control, ByVal vblnHighlight As Boolean)

        If vblnHighlight = True Then
            vctrControl.BackColor = gColors(clsColors.menuType.SystemControl)
            vctrControl.ForeColor = gColors(clsColors.menuType.SystemControlText)
        Else
            vctrControl.BackColor = gColors(clsColors.menuType.SystemHighlight)
            vctrControl.ForeColor = gColors(clsColors.menuType.SystemHighlightText)
        End If

    End Sub

    '------------------------------------------------------------------------------------------------------
    '   Show Trazzy Speed
    'ADAPTED: 27.01.09
#End Region

#Region "View: Horizontal Scrollbet"

    ''' <summary>
    ''' Copies both scroll bar values into their labels. It is called from OptionsSet and from both
    ''' the Scroll and ValueChanged handlers of the scroll bars, so the labels follow drags as well
    ''' as values set in code.
    ''' </summary>
    Private Sub TrazShowSpeed()

        lblTrazBallSpeed.Text = CultStr(hsbTrazBallSpeed.Value, True)
        lblTrazBatSpeed.Text = CultStr(hsbTrazBatSpeed.Value, True)

    End Sub


#End Region

#Region "View: Combobox"

    ''' <summary>
    ''' Shows the stored HAPI values of the chosen language in two column pairs of text boxes. The
    ''' Abf validating handlers write column 0 and the Conn handlers write column 1.
    ''' </summary>
    Private Sub cboHAPILangEdit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHAPILangEdit.SelectedIndexChanged

        Dim intCol As Integer

        If mblnInitializeDone = False Then Exit Sub

        ' A stored garbage value s is shown as 50 + Int(s / 2), the inverse of the 2 * x - 100
        ' used when saving. For example, s = 20 shows 60, and typing 60 stores 20 again. An odd s
        ' is floored, so s = 21 also shows 60.
        For intCol = 0 To CShort(1)
            If cboHAPILangEdit.SelectedIndex >= 0 Then
                txtHAPIGarbage(intCol).Text = CultStr(50 + Int(mshoTmpHAPIGarbage(intCol, meintHAPILangOfCboLI(cboHAPILangEdit.SelectedIndex)) / 2))
                txtHAPILimit(intCol).Text = CultStr(mshoTmpHAPILimit(intCol, meintHAPILangOfCboLI(cboHAPILangEdit.SelectedIndex)))
            Else
                ' With no language selected, both boxes are blanked. The validating handlers then
                ' skip storing, because they test the same SelectedIndex condition.
                txtHAPIGarbage(intCol).Text = ""
                txtHAPILimit(intCol).Text = ""
            End If
        Next intCol

    End Sub


    Private Sub cboPlayMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlayMode_3.SelectedIndexChanged, cboPlayMode_2.SelectedIndexChanged, cboPlayMode_1.SelectedIndexChanged

        Dim intCol As Short

        If mblnInitializeDone = False Then Exit Sub

        intCol = IndexOfName(CType(sender, ComboBox).Name)

    End Sub


    ''' <summary>
    ''' cboPosBox and cboPosStat constrain each other. While one handler adjusts the other combo,
    ''' mintChanging is above zero, so any event raised by that combo exits at the guard and the
    ''' pair cannot ping-pong.
    ''' </summary>
    Private Sub cboPosBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPosBox.SelectedIndexChanged

        If mblnInitializeDone = False Then Exit Sub
        If mintChanging > 0 Then Exit Sub

        mintChanging += 1

        ' The key is 10 * stat index + box index. For example, stat 1 with box 2 gives 12, which
        ' moves cboPosStat to 2. The key only stays unambiguous while cboPosBox has fewer than ten
        ' entries, and any key not listed changes nothing.
        Select Case 10 * cboPosStat.SelectedIndex + cboPosBox.SelectedIndex
            Case 0 : SetCbo(cboPosStat, 1)
            Case 1 : SetCbo(cboPosStat, 1)
            Case 12 : SetCbo(cboPosStat, 2)
            Case 23 : SetCbo(cboPosStat, 1)
            Case 24 : SetCbo(cboPosStat, 1)
        End Select

        mintChanging -= 1

        ' LoadCboPos runs only in the outer handler, after the counter is back to zero and both
        ' combos hold their final values.
        LoadCboPos()

    End Sub

    Private Sub cboPosControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPosControl.SelectedIndexChanged

        If mblnInitializeDone = False Then Exit Sub

        LoadCboPos()

    End Sub

    Private Sub cboPosMC_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPosMC.SelectedIndexChanged

        If mblnInitializeDone = False Then Exit Sub

        ' Indices 0 and 1 show only the horizontal size box, and 2 and 3 only the vertical one.
        ' Any other index leaves both as they were.
        Select Case cboPosMC.SelectedIndex
            Case 0, 1
                txtMCSizeH.Visible = True
                txtMCSizeV.Visible = False
            Case 2, 3
                txtMCSizeH.Visible = False
                txtMCSizeV.Visible = True
        End Select

    End Sub

    Private Sub cboPosQA_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPosQA.SelectedIndexChanged

        If mblnInitializeDone = False Then Exit Sub

        LoadCboPosRTF()

    End Sub

    ''' <summary>
    ''' Mirror of cboPosBox_SelectedIndexChanged with the same key and guard, but here the other
    ''' combo, cboPosBox, is the one moved.
    ''' </summary>
    Private Sub cboPosStat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPosStat.SelectedIndexChanged

        If mblnInitializeDone = False Then Exit Sub
        If mintChanging > 0 Then Exit Sub

        mintChanging += 1

        Select Case 10 * cboPosStat.SelectedIndex + cboPosBox.SelectedIndex
            Case 0 : SetCbo(cboPosBox, 2)
            Case 1 : SetCbo(cboPosBox, 4)
            Case 12 : SetCbo(cboPosBox, 0)
            Case 23 : SetCbo(cboPosBox, 2)
            Case 24 : SetCbo(cboPosBox, 1)
        End Select

        mintChanging -= 1

        LoadCboPos()

    End Sub

    ''' <summary>
    ''' All five style combos share one action: ShowColLabels rebuilds the colour labels from the
    ''' current style choices.
    ''' </summary>
    Private Sub cboStyleBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStyleBox.SelectedIndexChanged

        If mblnInitializeDone = False Then Exit Sub

        Call ShowColLabels()

    End Sub

    Private Sub cboStyleMC_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStyleMC.SelectedIndexChanged

        If mblnInitializeDone = False Then Exit Sub

        Call ShowColLabels()

    End Sub

    Private Sub cboStyleQA_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStyleQA.SelectedIndexChanged

        If mblnInitializeDone = False Then Exit Sub

        Call ShowColLabels()

    End Sub

    Private Sub cboStyleRTF_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStyleRTF.SelectedIndexChanged

        If mblnInitializeDone = False Then Exit Sub

        Call ShowColLabels()
    End Sub

    Private Sub cboStyleStat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStyleStat.SelectedIndexChanged

        If mblnInitializeDone = False Then Exit Sub

        Call ShowColLabels()
    End Sub


#End Region
#Region "View: Basic Control"

    ''' <summary>
    ''' chkBoxAnim and chkSysChangeShow exclude each other, since checking one clears the other.
    ''' Clearing does not loop back, because each handler only acts when its own box is checked.
    ''' </summary>
    Private Sub chkBoxAnim_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBoxAnim.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub

        If BlnOfChk(chkBoxAnim) = True Then SetChk(chkSysChangeShow, False)

    End Sub

    Private Sub chkBreakOn_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBreakOn.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub

        '// Use BlnOfChk() _only_ if form shall detect checkboxes in other status than Checked/Not Checked
        chkBreakGong.Enabled = BlnOfChk(chkBreakOn)

    End Sub


    Private Sub chkHighlight_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHighlight.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub

        Call ShowHighlight()

    End Sub

    Private Sub chkMixMain_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMixMain.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub

    End Sub

    ''' <summary>
    ''' One handler for all four music check boxes, so each of them refreshes the music controls in
    ''' the same way.
    ''' </summary>
    Private Sub chkMusicMISC_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMusicBreak.CheckStateChanged, chkMusicTrain.CheckStateChanged, chkMusicSession.CheckStateChanged, chkMusicHAPI.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub

        ShowMusicControls()

    End Sub

#End Region

#Region "View: Input"

    ''' <summary>
    ''' Unchecking chkSysChange disables its three dependents and also clears chkSysChangeSave.
    ''' chkSysChangeShow keeps its value but is disabled.
    ''' </summary>
    Private Sub chkSysChange_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSysChange.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub

        chkSysChangeShow.Enabled = BlnOfChk(chkSysChange)
        chkSysChangeSave.Enabled = BlnOfChk(chkSysChange)
        txtSysChangeGoal.Enabled = BlnOfChk(chkSysChange)

        If BlnOfChk(chkSysChange) = False Then SetChk(chkSysChangeSave, False)

    End Sub

    ''' <summary>
    ''' Same enable list as the block in OptionsSet. A control added to one list must be added to
    ''' the other.
    ''' </summary>
    Private Sub chkInputOn_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInputOn.CheckStateChanged

        Dim btmp As Boolean

        If mblnInitializeDone = False Then Exit Sub

        btmp = BlnOfChk(chkInputOn)
        chkInputMarkPerm.Enabled = btmp
        chkInputMarkShEnter.Enabled = btmp
        chkShowSpecialChar.Enabled = btmp
        chkAnswerLinesShow.Enabled = btmp
        cboRateStyle.Enabled = btmp
        chkRateCapitals.Enabled = btmp
        chkRateAccents.Enabled = btmp
        chkRateLimitUse.Enabled = btmp
        txtRateLimit.Enabled = btmp
        chkRatePart.Enabled = btmp
        chkRateTwins.Enabled = btmp
        cboAbfMisMode.Enabled = btmp

    End Sub


    ''' <summary>
    ''' The animation check box, its length box and its label are only usable while chkShowBox is
    ''' checked.
    ''' </summary>
    Private Sub chkShowBox_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowBox.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub

        chkBoxAnim.Enabled = BlnOfChk(chkShowBox)
        txtBoxAnimLen.Enabled = BlnOfChk(chkShowBox)
        lblAnimation.Enabled = BlnOfChk(chkShowBox)

    End Sub


    Private Sub chkSysChangeShow_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSysChangeShow.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub

        If BlnOfChk(chkSysChangeShow) = True Then SetChk(chkBoxAnim, False)

    End Sub


#End Region
#Region "Controls"

    ''' <summary>
    ''' Imports a tune by copying the chosen file into the user's Data_Mid folder and adding it to
    ''' lstMusic(1). A cancelled dialog or an empty file name does nothing, and a missing file only
    ''' shows a message.
    ''' </summary>
    Private Sub cmdMusicAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMusicAdd.Click

        Dim basename As String
        Dim dirname As String
        Dim strCaption As String
        Dim dirnameFull As String

        strCaption = ""
        dirname = ""
        basename = ""

        Try

            ' The open dialog is shared through gfrmFrame, so every property is set again here
            ' instead of relying on values left by another caller.
            With gfrmFrame.dlgOpen

                '// Set values
                .DefaultExt = ".mid"
                .Title = Ty("Musikstück importieren§02625§")
                .FileName = ""
                .Filter = Tx("~1 (*.mid; *.wav; *.mp3)|*.mid;*.wav;*.mp3|~2 (*.*)|*.*", Ty("Unterstützte Formate {{anzeigen}}§02626§"), Ty("Alle Dateien {{anzeigen}}§02627§"))
                .FilterIndex = 0

            End With

            '// get action
            If gWinOpt.mstrOptsMusicImportPath <> "" Then
                ' The remembered import folder is used as the start folder only while it still
                ' exists.
                If PathExists(gWinOpt.mstrOptsMusicImportPath) = True Then gfrmFrame.dlgOpen.InitialDirectory = gWinOpt.mstrOptsMusicImportPath
            End If
            If gfrmFrame.dlgOpen.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

            strCaption = gfrmFrame.dlgOpen.FileName
            ' strCaption keeps the full chosen path, so the catch block can report which file
            ' failed.
            SplitPathFile(strCaption, dirname, basename)

            If String.IsNullOrEmpty(basename) = True Then

                '// _No_ file

            ElseIf FileExists(PathAndFile(dirname, basename)) = False Then

                MsgBoxWithProgramTitle(Ty("Datei konnte nicht gefunden werden!§02628§"), MsgBoxStyle.OkOnly)

            Else

                ' The source folder is remembered before copying, so the next import starts there
                ' even if the copy then fails.
                gWinOpt.mstrOptsMusicImportPath = dirname

                '// Determine dirs
                dirnameFull = gUser.Path(clsFile.menuFolder.Data_Mid)
                ' The target folder is created if needed before the copy, so a first import into a
                ' fresh profile can succeed.
                CreateDirTree(dirnameFull, False)


                '// Copy files
                If SecureFileCopy(PathAndFile(dirname, basename), PathAndFile(dirnameFull, basename)) < 0 Then Throw New ApplicationException()

                '// Add to list of music
                gMusic.AddPrivateFile(dirnameFull, basename, True, lstMusic(1))

            End If

        Catch exAny As Exception
            ' A negative result from SecureFileCopy is turned into an exception so it is reported
            ' here with the file name, the same way as any other error in the block.
            ErrorMsg(genuErrorLevel.High, exAny, strCaption, "")
        End Try

    End Sub

    '------------------------------------------------------------------------------------------------------
    '   Exit Click
    '       IN: sender
    '           e (args)
    '       OUT: -
    '       ADAPTED: 25.05.2015
    '
    Friend Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click

        ' Controls are validated before OptionsGet copies the form values into the option objects,
        ' and Save writes to the personal location only after that copy.
        ValidateControls(Me)
        OptionsGet()
        gOptionsOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
        FormHide(Me, genuForm.Options)

    End Sub

    '------------------------------------------------------------------------------------------------------
    '   Initialize form
    '       IN: -
    '       OUT: -
    '       REMARKS: Set by default
    '       ADAPTED: 19.04.07
    '
    Private Sub cmdPrefs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrefs.Click

        Dim strError As String

        ' The warning text is assembled from three translated sentences joined with spaces.
        strError = Ty("Diese Funktion setzt alle Optionen auf ihren Grundzustand zurück.§02629§") & " "
        strError = strError & Ty("Alle eventuellen Änderungen, die Sie eingestellt haben, gehen dabei verloren.§02630§") & " "
        strError = strError & Ty("Möchten Sie die Funktion wirklich ausführen?§02631§")

        ' DefaultButton3 makes Cancel the default of Yes/No/Cancel, and any answer other than Yes
        ' leaves everything unchanged.
        If MsgBoxNormal(strError, MsgBoxStyle.DefaultButton3 Or MsgBoxStyle.YesNoCancel, Ty("Warnung§02632§")) <> Microsoft.VisualBasic.MsgBoxResult.Yes Then Exit Sub

        ' Passing Nothing in place of gUser reloads the options without the user's data, and
        ' OptionsSet then redraws every control. Nothing is written to disk here: OK saves the
        ' reset values, and Cancel reloads the user's options again.
        gOptionsOpt.Load(gInstallInfo, Nothing, gColors)
        OptionsSet()

    End Sub

    Private Sub frmOptions_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress

        ' The Escape character code equals the numeric value of Keys.Escape, so this comparison
        ' catches Esc and routes it through Cancel. Handled stops further processing of the key.
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Escape Then
            cmdCancel_Click(cmdCancel, New EventArgs)
            e.Handled = True
        End If

    End Sub

#End Region
#Region "Color Controls"

    Private Sub lblColBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblColBox.Click

        GetColor(lblColBox)

    End Sub

    Private Sub lblColMC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblColMC.Click

        GetColor(lblColMC)

    End Sub

    Private Sub lblColQA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblColQA.Click

        GetColor(lblColQA)

    End Sub

    Private Sub lblColRTF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblColRTF.Click

        GetColor(lblColRTF)

    End Sub

    Private Sub lblColStat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblColStat.Click

        GetColor(lblColStat)

    End Sub

#End Region

#Region "View: TextBox Specials"

    ''' <summary>
    ''' The unit label takes the singular form only when the entered value is exactly 1. txtBreakMin
    ''' below applies the same rule.
    ''' </summary>
    Private Sub txtAutoSaveUnitMin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAutoSaveUnitMin.TextChanged

        If mblnInitializeDone = False Then Exit Sub

        If mTxtAutoSaveUnitMin.ToInt = 1 Then
            lblAutoSaveUnitMin.Text = Ty("Minute§02633§")
        Else
            lblAutoSaveUnitMin.Text = Ty("Minuten§02634§")
        End If

    End Sub

    Private Sub txtBreakMin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBreakMin.TextChanged

        If mblnInitializeDone = False Then Exit Sub

        If mTxtBreakMin.ToInt = 1 Then
            lblBreakMin.Text = Ty("{{Lernpausen vorschlagen nach 1}} Minute für {{Y Sekunden}}§02641§")
        Else
            lblBreakMin.Text = Ty("{{Lernpausen vorschlagen nach X}} Minuten für {{Y Sekunden}}§02642§")
        End If

    End Sub

    ''' <summary>
    ''' The four HAPI validating handlers have no initialization guard. Each one first lets its text
    ''' box helper validate, then stores the value for the selected language, and garbage values are
    ''' stored as 2 * shown - 100: for example, 75 becomes 50.
    ''' </summary>
    Private Sub txtHAPIGarbageAbf_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHAPIGarbageAbf.Validating

        mTxtHAPIGarbageAbf.Validating(sender, e)
        If cboHAPILangEdit.SelectedIndex >= 0 Then mshoTmpHAPIGarbage(0, meintHAPILangOfCboLI(cboHAPILangEdit.SelectedIndex)) = CShort((2 * mTxtHAPIGarbageAbf.ToSng()) - 100)

    End Sub

    Private Sub txtHAPIGarbageConn_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHAPIGarbageConn.Validating

        mTxtHAPIGarbageConn.Validating(sender, e)
        If cboHAPILangEdit.SelectedIndex >= 0 Then mshoTmpHAPIGarbage(1, meintHAPILangOfCboLI(cboHAPILangEdit.SelectedIndex)) = CShort((2 * mTxtHAPIGarbageConn.ToSng()) - 100)

    End Sub

    ''' <summary>
    ''' Limit values are stored unchanged as Short, with no scaling, unlike the garbage values.
    ''' </summary>
    Private Sub txtHAPILimitAbf_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHAPILimitAbf.Validating

        mTxtHAPILimitAbf.Validating(sender, e)
        If cboHAPILangEdit.SelectedIndex >= 0 Then mshoTmpHAPILimit(0, meintHAPILangOfCboLI(cboHAPILangEdit.SelectedIndex)) = mTxtHAPILimitAbf.ToSho()

    End Sub

    Private Sub txtHAPILimitConn_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHAPILimitConn.Validating

        mTxtHAPILimitConn.Validating(sender, e)
        If cboHAPILangEdit.SelectedIndex >= 0 Then mshoTmpHAPILimit(1, meintHAPILangOfCboLI(cboHAPILangEdit.SelectedIndex)) = mTxtHAPILimitConn.ToSho()

    End Sub

    ''' <summary>
    ''' The label takes the singular or plural word depending on the number of seconds entered.
    ''' </summary>
    Private Sub txtBreakSec_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBreakSec.TextChanged

        If mblnInitializeDone = False Then Exit Sub

        lblBreakSec.Text = SingOrPl(Ty("Sekunde§02643§"), Ty("Sekunden§02644§"), mTxtBreakSec.ToSng())

    End Sub


#End Region
#Region "Helpers"

    ''' <summary>
    ''' Shared helper for the five colour labels: the label's back colour is both the dialog's
    ''' starting colour and where the picked colour is written.
    ''' </summary>
    Private Shared Sub GetColor(ByVal lbl As Label)

        Try

            gfrmFrame.dlgColor.Color = lbl.BackColor

            '// get user input and set if ok pressed
            gfrmFrame.dlgColor.ShowDialog()

            ' The dialog result is not checked, so the label always takes whatever colour the
            ' dialog holds afterwards.
            lbl.BackColor = gfrmFrame.dlgColor.Color

        Catch exAny As Exception
            '// closing an application without changing data will result in this error... -> _NO_ errormessage can be shown as form is unloading...
        End Try

    End Sub


#End Region


#End Region

#Region "Music Controls"

    ''' <summary>
    ''' The four select buttons call LstCheck on a fixed list index, 0 or 1, passing True to check
    ''' all entries or False to clear them.
    ''' </summary>
    Private Sub cmdMusicSelAll0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMusicSelAll0.Click

        LstCheck(lstMusic(0), True)

    End Sub


    Private Sub cmdMusicSelNone0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMusicSelNone0.Click

        LstCheck(lstMusic(0), False)

    End Sub


    Private Sub cmdMusicSelAll1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMusicSelAll1.Click

        LstCheck(lstMusic(1), True)

    End Sub


    Private Sub cmdMusicSelNone1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMusicSelNone1.Click

        LstCheck(lstMusic(1), False)

    End Sub


    ''' <summary>
    ''' Only the Delete key acts, and only on lstMusic(1). The user must confirm, the file must be
    ''' deleted, and only then is the list entry removed.
    ''' </summary>
    Private Sub lstMusic_1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstMusic_1.KeyDown

        Dim intIndex As Integer
        Dim strName As String
        Dim dirnameFull As String

        ' Handle Delete key.
        If e.KeyCode = Keys.Delete Then

            '// Confirm action
            intIndex = lstMusic(1).SelectedIndex
            If intIndex >= 0 Then

                '  Confirm delete operation.
                strName = lstMusic(1).SelectedItem.ToString
                ' The selected item's text doubles as the file name passed to DeletePrivateFile.
                If MsgBoxNormal(Tx(Ty("Sind Sie sicher, dass Sie den Titel '~1' {{aus der Liste der Musikstücke}} löschen möchten?§02655§"), strName), MsgBoxStyle.YesNoCancel, Ty("Persönlichen Musiktitel löschen§02656§")) <> Microsoft.VisualBasic.MsgBoxResult.Yes Then Exit Sub

                '// Delete file
                dirnameFull = gUser.Path(clsFile.menuFolder.Data_Mid)
                ' A non-zero result leaves the list entry in place, so the list never loses an
                ' entry whose file still exists.
                If gMusic.DeletePrivateFile(dirnameFull, strName) <> 0 Then Exit Sub

                '// Delete list entry
                lstMusic(1).Items.Remove(lstMusic(1).SelectedItem)

                '// Set new index and cursor
                SetLst(lstMusic(1), intIndex)
                ' intIndex was taken before the removal, so SetLst gets the old position of the
                ' deleted entry as the new selection.
                SecureSetFocus(lstMusic(1))

            End If
        End If

    End Sub

#End Region
#Region "Speech Recognition Controls"

    ''' <summary>
    ''' Runs the HAPI test with the settings currently on the form. It shows elapsed time on the
    ''' button through timHapiTest, then offers to copy the report to the clipboard and open a mail
    ''' to clsURL.TestResultEMail.
    ''' </summary>
    Private Sub cmdHapiTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHapiTest.Click

        Dim objOptionsOpt As clsOptionsOpt
        Dim strErrorMsg As String
        Dim strTestFile As String
        Dim fs As IO.FileStream
        Dim sr As IO.StreamReader
        Dim strResult As String

        strTestFile = gUser.HapiTestPathFile(True)

        strErrorMsg = Ty("Falls es auf Ihrem System im Zusammenhang mit der Spracherkennung zu Abstürzen kommt, können Sie mit dieser Funktion einen Spracherkenner-Test durchführen.§07990§") & _
                        vbCrLf & vbCrLf & _
                        Tx(Ty("Die Testergebnisse werden dabei in der Datei '~1' zusammengestellt.§07991§"), strTestFile)
        strErrorMsg = strErrorMsg & vbCrLf & vbCrLf & Ty("Möchten Sie den Test jetzt durchführen?§07992§")

        If MsgBoxNormal(strErrorMsg, MsgBoxStyle.DefaultButton3 Or MsgBoxStyle.YesNoCancel, Ty("Spracherkenner testen?§07993§")) <> Microsoft.VisualBasic.MsgBoxResult.Yes Then Exit Sub

        ' The button is disabled for the test, and the timer uses mdtmHapiTestStart to show
        ' elapsed time in its caption.
        cmdHapiTest.Enabled = False
        mdtmHapiTestStart = Now
        timHapiTest.Enabled = True

        ' A separate clsOptionsOpt is filled from the form, so the test uses unsaved edits without
        ' touching gOptionsOpt. It is disposed right after the test.
        objOptionsOpt = New clsOptionsOpt()
        objOptionsOpt.GetFromFrm(Me, gMusic)

        gHAPI.Test(strTestFile, gInstallInfo, gUser, objOptionsOpt, Me)

        objOptionsOpt.Dispose()

        ' The timer is stopped after the test returns, so no further tick overwrites the caption
        ' reset below.
        timHapiTest.Enabled = False
        strErrorMsg = Tx(Ty("Test beendet. Der Testbericht wurde in die Datei '~1' gespeichert.§07994§"), strTestFile, clsURL.TestResultEMail)
        strErrorMsg = strErrorMsg & vbCrLf & vbCrLf & Tx(Ty("Soll der Testbericht in die Zwischenablage kopiert und eine E-Mail an '~1' geöffnet werden?§07995§"), clsURL.TestResultEMail)
        strErrorMsg = strErrorMsg & vbCrLf & vbCrLf & Ty("(Sie können den Testbericht dann mit dem Menü 'Bearbeiten / Einfügen' (= Tastenkombination Strg + V) in die E-Mail übertragen.)§07996§")

        If MsgBoxNormal(strErrorMsg, MsgBoxStyle.YesNoCancel, Ty("E-Mail erstellen§07997§")) = Microsoft.VisualBasic.MsgBoxResult.Yes Then

            '// Read test result file
            fs = New IO.FileStream(strTestFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            ' The report is read as UTF-8 with read sharing, and SecureClose releases both reader
            ' and stream before the text goes to the clipboard.
            sr = New IO.StreamReader(fs, System.Text.Encoding.UTF8)
            strResult = sr.ReadToEnd()
            SecureClose(sr, fs)

            '// Put content to clipboard
            Clipboard.SetText(strResult)

            '// Open e-Mail client with empty mail,ready for use
            clsURL.Show("mailto:" & clsURL.TestResultEMail)

        End If

        ' The caption is set back explicitly, because the timer ticks replaced it with the running
        ' time.
        cmdHapiTest.Text = Ty("Spracherkennung: Testbericht erstellen§07998§")
        cmdHapiTest.Enabled = True

    End Sub

    ''' <summary>
    ''' Each tick shows the seconds since mdtmHapiTestStart with one decimal. Refresh repaints the
    ''' button immediately rather than waiting for the next paint cycle.
    ''' </summary>
    Private Sub timHapiTest_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timHapiTest.Tick

        Dim dblSeconds As Double

        dblSeconds = Now.Subtract(mdtmHapiTestStart).TotalSeconds
        cmdHapiTest.Text = Tx(Ty("Test läuft: ~1 Sek. {{Statusanzeige}}§07999§"), CultStr(dblSeconds, 1, True))
        cmdHapiTest.Refresh()

    End Sub

#End Region
#Region "Audio Controls"

    ''' <summary>
    ''' The current noise value and the microphone named in cboMicrophone are passed in. A negative
    ''' result leaves both the text box and mdtmNoiseRecorded unchanged.
    ''' </summary>
    Private Sub cmdRecordNoise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecordNoise.Click

        Dim sngNoise As Single

        sngNoise = clsWavRecording.RecordNoise(gUser, gMusic, mTxtNoise.ToSng(), cboMicrophone.Text, False)

        If sngNoise >= 0 Then
            mTxtNoise.FromDbl(sngNoise, True)
            mdtmNoiseRecorded = Now
        End If

    End Sub


    ''' <summary>
    ''' Both scroll bars share these handlers. Scroll updates the labels during a drag, and
    ''' ValueChanged also covers changes made in code.
    ''' </summary>
    Private Sub hsbTrazMISCSpeed_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbTrazBatSpeed.Scroll, hsbTrazBallSpeed.Scroll

        TrazShowSpeed()

    End Sub

    Private Sub hsbTrazMISCSpeed_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbTrazBatSpeed.ValueChanged, hsbTrazBallSpeed.ValueChanged

        TrazShowSpeed()

    End Sub

#End Region

End Class
