' Handles the settings dialog's training-suggestion run, moves auto-text settings between two
' clsAutoTexts objects and the paired side 1 and side 2 controls, and reacts to language,
' location, folder, name, tab and key events. Most handlers return early until mblnInitializeDone
' is set, and many also return while mblnChanging is True, which cboLang_TextChanged sets around
' its own automatic charset changes. Language 1 and 2 controls are indexed 1 and 2, and
' IndexOfName turns the sender's control name into that index. Changing a language fills many
' other controls from the matching clsLangInfo, and then ShowAddInfSymbolAndAncientWarning
' recomputes which hints are visible.
Partial Friend Class frmFileInfo
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Shows the progress bar and stop button, passes both entries of every vocabulary row to
  ''' objTrainCont.Calc, and finally copies objTrainCont.SelectIndex(0..7) into the eight
  ''' cboTrainCont combos. All exits go through EndOfSub, which restores the buttons and the cursor.
  ''' </summary>
  Private Sub cmdSuggestion_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdSuggestion.Click

    Dim lngCount As Integer
    Dim drwVoc As DataRow
    Dim objTrainCont As New clsTrainCont
    Dim shoInd As Short
    Dim intLoop As Integer
    Dim intRecordCount As Integer

    cmdSuggestion.Visible = False
    mProgress.Value = 0
    picStatus.Visible = True
    cmdStopSuggestion.Visible = True
    mblnStopSuggestion = False
    MousePointerHourglass()

    ' The row count is both the empty-table guard and the divisor for the progress percentage.
    intRecordCount = mVF.mdtabVoc.Rows.Count

    If intRecordCount = 0 Then
      'Sie können diese Funktion erst verwenden, wenn Sie V+einträge in die Datei eingegeben haben!§01405§
      MsgBoxWithProgramTitle(Ty("Sie können diese Funktion erst verwenden, wenn Sie V+einträge in die Datei eingegeben haben!§01405§"), MsgBoxStyle.OkOnly)
      GoTo EndOfSub
    End If

    lngCount = 0
    ' Flags are cleared first, so a side keeps the value Reset gave it unless one of the audio
    ' checks below sets it.
    objTrainCont.Reset()
    ' A side is flagged when an audio media collection is in use for it, or when its audio media
    ' source has a MediaColl-type source.
    For intLoop = 1 To 2
      If mVF.UseMediaColls(genuMT.Aud, intLoop) IsNot Nothing Then
        objTrainCont(intLoop) = True
      ElseIf mVF.mMediaSources(intLoop)(genuMT.Aud).HasSource(clsMediaTypeSource.menuType.MediaColl, "") Then
        objTrainCont(intLoop) = True
      End If
    Next intLoop

    For Each drwVoc In mVF.mdtabVoc.Rows
      ' The stop flag is read before each row, so a stop request takes effect at the next row and
      ' lngCount holds the number of rows already processed.
      If mblnStopSuggestion Then
        Exit For
      Else
        objTrainCont.Calc(mVF.VEntry1(drwVoc), mVF.VEntry2(drwVoc))
        lngCount = lngCount + 1
        ' Percentage of rows done, truncated: for example, row 250 of 1000 gives Int(25.0) = 25,
        ' and the last row always gives 100.
        mProgress.Value = Int(lngCount / intRecordCount * 100)
        ' DoEvents is called only on every 100th row, which limits the overhead while still
        ' letting input such as a stop request be handled during long loops.
        If lngCount Mod 100 = 0 Then
          DoEvents(genuDoEventsReason.LongLoopGetCancel)
        End If
      End If
    Next drwVoc

    drwVoc = Nothing

    ' After a stop, the user chooses whether the partial result from lngCount rows is applied.
    ' Cancel is the default button, and any answer other than Yes leaves the combos unchanged.
    If mblnStopSuggestion Then
      'Sollen die Einstellungen auf die bisher (aus ~1 Einträgen) ermittelten Möglichkeiten beschränkt werden?§01406§
      If MsgBoxNormal(Tx(Ty("Sollen die Einstellungen auf die bisher (aus ~1 Einträgen) ermittelten Möglichkeiten beschränkt werden?§01406§"), CultStr(lngCount)), MsgBoxStyle.DefaultButton3 Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, Ty("Einstellungen vorschlagen§01407§")) <> MsgBoxResult.Yes Then GoTo EndOfSub
    End If

    For shoInd = 0 To 7
      cboTrainCont(shoInd).SelectedIndex = objTrainCont.SelectIndex(shoInd)
    Next shoInd

EndOfSub:
    cmdSuggestion.Visible = True
    picStatus.Visible = False
    cmdStopSuggestion.Visible = False
    MousePointerDefault()

  End Sub

  'Autotexts
  Private Sub SetAutoText(ByVal vAutoTexts1 As clsAutoTexts, ByVal vAutoTexts2 As clsAutoTexts)

    ' Word (Wrd) and phrase (Phr) settings of each group share one text box per field and side,
    ' but each setting has its own checkboxes. Side 1 controls end in _1 and side 2 controls end
    ' in _2.
    vAutoTexts1.mAutoWrdRig.SetToFrm(chkAutoRigAndPuzDelPrefixWrd_1, txtAutoRigAndPuzDelPrefix_1, chkAutoRigAndPuzDelSuffixWrd_1, txtAutoRigAndPuzDelSuffix_1, chkAutoRigAndPuzDelBracksWrd_1, txtAutoRigAndPuzDelBracks_1, chkAutoRigAndPuzDelStylesWrd_1, txtAutoRigAndPuzDelStyles_1, chkAutoRigAndPuzReplaceWrd_1, txtAutoRigAndPuzReplace_1)
    vAutoTexts2.mAutoWrdRig.SetToFrm(chkAutoRigAndPuzDelPrefixWrd_2, txtAutoRigAndPuzDelPrefix_2, chkAutoRigAndPuzDelSuffixWrd_2, txtAutoRigAndPuzDelSuffix_2, chkAutoRigAndPuzDelBracksWrd_2, txtAutoRigAndPuzDelBracks_2, chkAutoRigAndPuzDelStylesWrd_2, txtAutoRigAndPuzDelStyles_2, chkAutoRigAndPuzReplaceWrd_2, txtAutoRigAndPuzReplace_2)
    vAutoTexts1.mAutoWrdAud.SetToFrm(chkAutoAudAndPhoDelPrefixWrd_1, txtAutoAudAndPhoDelPrefix_1, chkAutoAudAndPhoDelSuffixWrd_1, txtAutoAudAndPhoDelSuffix_1, chkAutoAudAndPhoDelBracksWrd_1, txtAutoAudAndPhoDelBracks_1, chkAutoAudAndPhoDelStylesWrd_1, txtAutoAudAndPhoDelStyles_1, chkAutoAudAndPhoReplaceWrd_1, txtAutoAudAndPhoReplace_1)
    vAutoTexts2.mAutoWrdAud.SetToFrm(chkAutoAudAndPhoDelPrefixWrd_2, txtAutoAudAndPhoDelPrefix_2, chkAutoAudAndPhoDelSuffixWrd_2, txtAutoAudAndPhoDelSuffix_2, chkAutoAudAndPhoDelBracksWrd_2, txtAutoAudAndPhoDelBracks_2, chkAutoAudAndPhoDelStylesWrd_2, txtAutoAudAndPhoDelStyles_2, chkAutoAudAndPhoReplaceWrd_2, txtAutoAudAndPhoReplace_2)
    vAutoTexts1.mAutoPhrRig.SetToFrm(chkAutoRigAndPuzDelPrefixPhr_1, txtAutoRigAndPuzDelPrefix_1, chkAutoRigAndPuzDelSuffixPhr_1, txtAutoRigAndPuzDelSuffix_1, chkAutoRigAndPuzDelBracksPhr_1, txtAutoRigAndPuzDelBracks_1, chkAutoRigAndPuzDelStylesPhr_1, txtAutoRigAndPuzDelStyles_1, chkAutoRigAndPuzReplacePhr_1, txtAutoRigAndPuzReplace_1)
    vAutoTexts2.mAutoPhrRig.SetToFrm(chkAutoRigAndPuzDelPrefixPhr_2, txtAutoRigAndPuzDelPrefix_2, chkAutoRigAndPuzDelSuffixPhr_2, txtAutoRigAndPuzDelSuffix_2, chkAutoRigAndPuzDelBracksPhr_2, txtAutoRigAndPuzDelBracks_2, chkAutoRigAndPuzDelStylesPhr_2, txtAutoRigAndPuzDelStyles_2, chkAutoRigAndPuzReplacePhr_2, txtAutoRigAndPuzReplace_2)
    vAutoTexts1.mAutoPhrAud.SetToFrm(chkAutoAudAndPhoDelPrefixPhr_1, txtAutoAudAndPhoDelPrefix_1, chkAutoAudAndPhoDelSuffixPhr_1, txtAutoAudAndPhoDelSuffix_1, chkAutoAudAndPhoDelBracksPhr_1, txtAutoAudAndPhoDelBracks_1, chkAutoAudAndPhoDelStylesPhr_1, txtAutoAudAndPhoDelStyles_1, chkAutoAudAndPhoReplacePhr_1, txtAutoAudAndPhoReplace_1)
    vAutoTexts2.mAutoPhrAud.SetToFrm(chkAutoAudAndPhoDelPrefixPhr_2, txtAutoAudAndPhoDelPrefix_2, chkAutoAudAndPhoDelSuffixPhr_2, txtAutoAudAndPhoDelSuffix_2, chkAutoAudAndPhoDelBracksPhr_2, txtAutoAudAndPhoDelBracks_2, chkAutoAudAndPhoDelStylesPhr_2, txtAutoAudAndPhoDelStyles_2, chkAutoAudAndPhoReplacePhr_2, txtAutoAudAndPhoReplace_2)
    vAutoTexts1.SetToFrmRigUseInf(cboAutoRigUseInf_1)
    vAutoTexts2.SetToFrmRigUseInf(cboAutoRigUseInf_2)
    ' Runs after the checkboxes are loaded so that the text box editability matches their new
    ' values.
    SetAutoReadOnly()

  End Sub

  ''' <summary>
  ''' Reads the same controls back into the two objects. The argument lists must stay identical to
  ''' those in SetAutoText, or values would end up in the wrong setting.
  ''' </summary>
  Private Sub GetAutoText(ByVal vAutoTexts1 As clsAutoTexts, ByVal vAutoTexts2 As clsAutoTexts)

    vAutoTexts1.mAutoWrdRig.GetFromFrm(chkAutoRigAndPuzDelPrefixWrd_1, txtAutoRigAndPuzDelPrefix_1, chkAutoRigAndPuzDelSuffixWrd_1, txtAutoRigAndPuzDelSuffix_1, chkAutoRigAndPuzDelBracksWrd_1, txtAutoRigAndPuzDelBracks_1, chkAutoRigAndPuzDelStylesWrd_1, txtAutoRigAndPuzDelStyles_1, chkAutoRigAndPuzReplaceWrd_1, txtAutoRigAndPuzReplace_1)
    vAutoTexts2.mAutoWrdRig.GetFromFrm(chkAutoRigAndPuzDelPrefixWrd_2, txtAutoRigAndPuzDelPrefix_2, chkAutoRigAndPuzDelSuffixWrd_2, txtAutoRigAndPuzDelSuffix_2, chkAutoRigAndPuzDelBracksWrd_2, txtAutoRigAndPuzDelBracks_2, chkAutoRigAndPuzDelStylesWrd_2, txtAutoRigAndPuzDelStyles_2, chkAutoRigAndPuzReplaceWrd_2, txtAutoRigAndPuzReplace_2)
    vAutoTexts1.mAutoWrdAud.GetFromFrm(chkAutoAudAndPhoDelPrefixWrd_1, txtAutoAudAndPhoDelPrefix_1, chkAutoAudAndPhoDelSuffixWrd_1, txtAutoAudAndPhoDelSuffix_1, chkAutoAudAndPhoDelBracksWrd_1, txtAutoAudAndPhoDelBracks_1, chkAutoAudAndPhoDelStylesWrd_1, txtAutoAudAndPhoDelStyles_1, chkAutoAudAndPhoReplaceWrd_1, txtAutoAudAndPhoReplace_1)
    vAutoTexts2.mAutoWrdAud.GetFromFrm(chkAutoAudAndPhoDelPrefixWrd_2, txtAutoAudAndPhoDelPrefix_2, chkAutoAudAndPhoDelSuffixWrd_2, txtAutoAudAndPhoDelSuffix_2, chkAutoAudAndPhoDelBracksWrd_2, txtAutoAudAndPhoDelBracks_2, chkAutoAudAndPhoDelStylesWrd_2, txtAutoAudAndPhoDelStyles_2, chkAutoAudAndPhoReplaceWrd_2, txtAutoAudAndPhoReplace_2)
    vAutoTexts1.mAutoPhrRig.GetFromFrm(chkAutoRigAndPuzDelPrefixPhr_1, txtAutoRigAndPuzDelPrefix_1, chkAutoRigAndPuzDelSuffixPhr_1, txtAutoRigAndPuzDelSuffix_1, chkAutoRigAndPuzDelBracksPhr_1, txtAutoRigAndPuzDelBracks_1, chkAutoRigAndPuzDelStylesPhr_1, txtAutoRigAndPuzDelStyles_1, chkAutoRigAndPuzReplacePhr_1, txtAutoRigAndPuzReplace_1)
    vAutoTexts2.mAutoPhrRig.GetFromFrm(chkAutoRigAndPuzDelPrefixPhr_2, txtAutoRigAndPuzDelPrefix_2, chkAutoRigAndPuzDelSuffixPhr_2, txtAutoRigAndPuzDelSuffix_2, chkAutoRigAndPuzDelBracksPhr_2, txtAutoRigAndPuzDelBracks_2, chkAutoRigAndPuzDelStylesPhr_2, txtAutoRigAndPuzDelStyles_2, chkAutoRigAndPuzReplacePhr_2, txtAutoRigAndPuzReplace_2)
    vAutoTexts1.mAutoPhrAud.GetFromFrm(chkAutoAudAndPhoDelPrefixPhr_1, txtAutoAudAndPhoDelPrefix_1, chkAutoAudAndPhoDelSuffixPhr_1, txtAutoAudAndPhoDelSuffix_1, chkAutoAudAndPhoDelBracksPhr_1, txtAutoAudAndPhoDelBracks_1, chkAutoAudAndPhoDelStylesPhr_1, txtAutoAudAndPhoDelStyles_1, chkAutoAudAndPhoReplacePhr_1, txtAutoAudAndPhoReplace_1)
    vAutoTexts2.mAutoPhrAud.GetFromFrm(chkAutoAudAndPhoDelPrefixPhr_2, txtAutoAudAndPhoDelPrefix_2, chkAutoAudAndPhoDelSuffixPhr_2, txtAutoAudAndPhoDelSuffix_2, chkAutoAudAndPhoDelBracksPhr_2, txtAutoAudAndPhoDelBracks_2, chkAutoAudAndPhoDelStylesPhr_2, txtAutoAudAndPhoDelStyles_2, chkAutoAudAndPhoReplacePhr_2, txtAutoAudAndPhoReplace_2)
    vAutoTexts1.GetFromFrmRigUseInf(cboAutoRigUseInf_1)
    vAutoTexts2.GetFromFrmRigUseInf(cboAutoRigUseInf_2)

  End Sub

  ''' <summary>
  ''' The 12 cases cover 2 groups (RigAndPuz, AudAndPho) × 2 sides × 3 fields (prefix, suffix,
  ''' brackets). The styles and replace text boxes are not handled here.
  ''' </summary>
  Private Sub SetAutoReadOnly()

    Dim txtText As TextBox = Nothing
    Dim chkWrd As CheckBox = Nothing
    Dim chkPhr As CheckBox = Nothing
    Dim shoInd As Short

    For shoInd = 1 To 12
      Select Case shoInd
        Case Is = 1
          txtText = txtAutoRigAndPuzDelPrefix_1
          chkWrd = chkAutoRigAndPuzDelPrefixWrd_1
          chkPhr = chkAutoRigAndPuzDelPrefixPhr_1
        Case Is = 2
          txtText = txtAutoRigAndPuzDelSuffix_1
          chkWrd = chkAutoRigAndPuzDelSuffixWrd_1
          chkPhr = chkAutoRigAndPuzDelSuffixPhr_1
        Case Is = 3
          txtText = txtAutoRigAndPuzDelBracks_1
          chkWrd = chkAutoRigAndPuzDelBracksWrd_1
          chkPhr = chkAutoRigAndPuzDelBracksPhr_1
        Case Is = 4
          txtText = txtAutoRigAndPuzDelPrefix_2
          chkWrd = chkAutoRigAndPuzDelPrefixWrd_2
          chkPhr = chkAutoRigAndPuzDelPrefixPhr_2
        Case Is = 5
          txtText = txtAutoRigAndPuzDelSuffix_2
          chkWrd = chkAutoRigAndPuzDelSuffixWrd_2
          chkPhr = chkAutoRigAndPuzDelSuffixPhr_2
        Case Is = 6
          txtText = txtAutoRigAndPuzDelBracks_2
          chkWrd = chkAutoRigAndPuzDelBracksWrd_2
          chkPhr = chkAutoRigAndPuzDelBracksPhr_2
        Case Is = 7
          txtText = txtAutoAudAndPhoDelPrefix_1
          chkWrd = chkAutoAudAndPhoDelPrefixWrd_1
          chkPhr = chkAutoAudAndPhoDelPrefixPhr_1
        Case Is = 8
          txtText = txtAutoAudAndPhoDelSuffix_1
          chkWrd = chkAutoAudAndPhoDelSuffixWrd_1
          chkPhr = chkAutoAudAndPhoDelSuffixPhr_1
        Case Is = 9
          txtText = txtAutoAudAndPhoDelBracks_1
          chkWrd = chkAutoAudAndPhoDelBracksWrd_1
          chkPhr = chkAutoAudAndPhoDelBracksPhr_1
        Case Is = 10
          txtText = txtAutoAudAndPhoDelPrefix_2
          chkWrd = chkAutoAudAndPhoDelPrefixWrd_2
          chkPhr = chkAutoAudAndPhoDelPrefixPhr_2
        Case Is = 11
          txtText = txtAutoAudAndPhoDelSuffix_2
          chkWrd = chkAutoAudAndPhoDelSuffixWrd_2
          chkPhr = chkAutoAudAndPhoDelSuffixPhr_2
        Case Is = 12
          txtText = txtAutoAudAndPhoDelBracks_2
          chkWrd = chkAutoAudAndPhoDelBracksWrd_2
          chkPhr = chkAutoAudAndPhoDelBracksPhr_2
      End Select

      ' A text box is editable when either its word or its phrase checkbox is set. For example,
      ' with only the phrase checkbox ticked the box becomes editable and gets the window colour;
      ' with neither ticked it becomes read-only and gets the control colour.
      If BlnOfChk(chkWrd) Or BlnOfChk(chkPhr) Then
        txtText.ReadOnly = False
        txtText.BackColor = gColors(clsColors.menuType.SystemWindow)
      Else
        txtText.ReadOnly = True
        txtText.BackColor = gColors(clsColors.menuType.SystemControl)
      End If

    Next shoInd

  End Sub

  ''' <summary>
  ''' Enter always runs the OK handler. Escape runs Cancel only when the current tab is not tpgInfo;
  ''' on tpgInfo the key is left unhandled.
  ''' </summary>
  Private Sub frmFileInfo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress

    Dim chaChar As Char = e.KeyChar

    Select Case chaChar

      Case ChrW(Keys.Enter)
        cmdOK_Click(Nothing, Nothing)
        e.Handled = True
      Case ChrW(Keys.Escape)
        If tabInfo.SelectedTab IsNot tpgInfo Then cmdCancel_Click(Nothing, Nothing) : e.Handled = True

    End Select

  End Sub

  Private Sub frmFileInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

  End Sub

  ''' <summary>
  ''' A user-initiated close is turned into a simulated Cancel, and e.Cancel keeps the form open, so
  ''' any actual closing is left to the cancel path.
  ''' </summary>
  Private Sub frmFileInfo_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    If UserIsClosing(Me, e) Then
      ' Es handelt sich um ein manuell angestoßenes Schließen des Formulars

      ' Nicht das Formular schließen, sondern Abbrechen simulieren:
      cmdCancel_Click(Nothing, Nothing)
      e.Cancel = True

    End If

  End Sub

  ''' <summary>
  ''' Returns True when layout work should be skipped, which happens while initialisation is still
  ''' running or while the window is minimized.
  ''' </summary>
  Private Function ExitLayout() As Boolean

    If Not mblnInitializeDone Then
      'Initialize is not done. Therefore the resized event is an
      'intial part of loading the form. Do nothing until initialize is
      'ready

      Return True
    End If

    If WindowState = System.Windows.Forms.FormWindowState.Minimized Then
      Return True
    End If

    Return False

  End Function
  ''' <summary>
  ''' Handles the three location options. A switch also raises the event for the option being
  ''' unchecked, so only the checked sender proceeds.
  ''' </summary>
  Private Sub optPrivate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLocationCommon.CheckedChanged, optLocationPrivate.CheckedChanged, optLocationInstalled.CheckedChanged

    Dim shoInd As Short

    If Not mblnInitializeDone Then Exit Sub

    'Option1 ist oft erzwungen und löst damit wiederholte Aufrufe aus
    If CType(sender, RadioButton).Checked Then
      shoInd = IndexOfName(CType(sender, RadioButton).Name)

      If mblnChanging Then Exit Sub

      ' Media folders are recalculated only when the mode is not ExistingFile. The info path is
      ' calculated before the base paths of both sides' media sources are reset.
      If meintMode <> menuMode.ExistingFile Then
        CalcMedFolders()
      End If
      CalcInfoMedPath()

      'Set new base path for media sources
      SetMediaBasePath(mMediaSources(1))
      SetMediaBasePath(mMediaSources(2))

    End If

  End Sub

  Private Sub tabInfo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabInfo.SelectedIndexChanged

    If Not mblnInitializeDone Then Exit Sub
    If mblnChanging Then Exit Sub

    ' On the training tab the combo texts are rebuilt with the language captions, or with
    ' placeholder names if either caption is empty.
    If tabInfo.SelectedTab Is tpgTrain Then
      If String.IsNullOrEmpty(txtLangCaption(1).Text) Or String.IsNullOrEmpty(txtLangCaption(2).Text) Then
        WriteCboTrainCont(Ty("Sprache 1§01408§"), Ty("Sprache 2§01409§"))
      Else
        WriteCboTrainCont(txtLangCaption(1).Text, txtLangCaption(2).Text)
      End If
    End If

    ' Statistics are computed only while the list is empty, so later visits to the tab reuse the
    ' existing items.
    If tabInfo.SelectedTab Is tpgStat And lvwStat.Items.Count = 0 Then CalcStat()

  End Sub

  Private Sub txtComm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtComm.KeyPress

    ' In the comment box a double quote is replaced with a single quote, whereas the language
    ' combos drop it entirely.
    If e.KeyChar = """"c Then e.KeyChar = "'"c

  End Sub
  Private Sub txtFolder_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged

    If Not mblnInitializeDone Then Exit Sub

    ' Unlike the location handler, media folders are recalculated here even while mblnChanging is
    ' set; only CalcInfoMedPath is suppressed.
    If meintMode <> menuMode.ExistingFile Then
      CalcMedFolders()
    End If

    If mblnChanging Then Exit Sub

    CalcInfoMedPath()

  End Sub

  Private Sub txtFolder_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFolder.KeyPress

    ' Keys that IsInvalidFileNameChar rejects are swallowed, so they never reach the folder name.
    If IsInvalidFileNameChar(e.KeyChar, True, True) Then
      e.Handled = True
    End If

  End Sub

  ''' <summary>
  ''' Copies the two language names, or placeholders when a caption is empty, into the statistics
  ''' columns and all per-language labels; some label groups get a trailing colon.
  ''' </summary>
  Private Sub SetLangLabels()

    Dim strLang1 As String
    Dim strLang2 As String

    strLang1 = IIfStr(txtLangCaption(1).Text <> "", txtLangCaption(1).Text, Ty("Sprache 1§01410§"))
    strLang2 = IIfStr(txtLangCaption(2).Text <> "", txtLangCaption(2).Text, Ty("Sprache 2§01411§"))

    lvwStat.Columns(1).Text = strLang1
    lvwStat.Columns(2).Text = strLang2

    lblAutoRigAndPuzLang1.Text = strLang1
    lblAutoRigAndPuzLang2.Text = strLang2
    lblAutoAudAndPhoLang1.Text = strLang1
    lblAutoAudAndPhoLang2.Text = strLang2
    lblMediaSourceLang_1.Text = strLang1 & ":"
    lblMediaSourceLang_2.Text = strLang2 & ":"
    lblDefStyLang_1.Text = strLang1 & ":"
    lblDefStyLang_2.Text = strLang2 & ":"

    lblInputLang1.Text = strLang1 & ":"
    lblInputLang2.Text = strLang2 & ":"
    lblVocCaptLang1.Text = strLang1 & ":"
    lblVocCaptLang2.Text = strLang2 & ":"

  End Sub

  ''' <summary>
  ''' Copies the chosen language into its caption and, when a clsLangInfo exists for it, applies
  ''' that language's defaults: media collections, HAPI code, charset, special characters, IME and
  ''' mirroring, style file and auto-text. For files that are not yet existing it also picks the
  ''' standard folder and the target group.
  ''' </summary>
  Private Sub cboLang_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLang_2.TextChanged, cboLang_1.TextChanged

    If Not mblnInitializeDone Then Exit Sub

    Dim shoInd As Short
    Dim blnFound As Boolean
    Dim intLoop As Integer
    Dim objLangInfo As clsLangInfo = Nothing
    Dim objTargetGroup As clsISOLang
    Dim strThisExt As String
    Dim strSpecial As String
    Dim enuLocationOfExt As clsFile.menuLocation
    Dim shoNewLang As Short
    Dim shoOtherLang As Short
    Dim arrISOLangs() As clsISOLang

    shoInd = IndexOfName(CType(sender, ComboBox).Name)

    If mblnChanging Then Exit Sub

    txtLangCaption(shoInd).Text = cboLang(shoInd).Text

    'Look for lang info
    If gLangInfos.Count > 0 Then
      ' With no language infos loaded, objLangInfo stays Nothing and the whole take-over block
      ' below is skipped.
      objLangInfo = gLangInfos.LangInfo(cboLang(shoInd).Text)
    End If

    'Take over
    If objLangInfo IsNot Nothing Then

      'Use of media collections
      For intLoop = 0 To 4
        clsISOLangCbo.SetCurrentItem(cboUseMediaColls(intLoop, shoInd), objLangInfo.mISOLang, True, clsISOLangCboItem.menuPurpose.Other)
      Next intLoop

      SetCbo(cboHAPILang(shoInd), clsHAPI.CboLangInd(objLangInfo.meintHAPILang))

      'Choose the same charset, as the langauge info has proposed
      'Dynamic charsets
      SetCbo(cboMainCS(shoInd), gCharSets.GetIndex(CByte(objLangInfo.mshoCharSet)) - 1)
      If cboMainCS(3 - shoInd).SelectedIndex = gCharSets.GetIndex(0) - 1 Then
        'Noch nicht festgelegt. Man übernimmt alles. Selbst Scripte
        Select Case gAccess.Publisher
          Case genuPublisher.LKG
            'LKG hat verschiedene Schriftsysteme durch Fonts selbst teilweise möglich
            SetCbo(cboMainCS(0), cboMainCS(shoInd).SelectedIndex)
          Case genuPublisher.BrVR
            If cboMainCS(shoInd).SelectedIndex <> gCharSets.GetIndex(0) - 1 Then
              SetCbo(cboMainCS(0), cboMainCS(shoInd).SelectedIndex)
            End If
          Case genuPublisher.VR
            If cboMainCS(shoInd).SelectedIndex <> gCharSets.GetIndex(0) - 1 Then
              SetCbo(cboMainCS(0), cboMainCS(shoInd).SelectedIndex)
            End If
          Case Else
            UnexpectedCase("")
        End Select
      End If
      ' strSpecial stays vbNullChar unless a Greek or Hebrew joker matches, and it is used only in
      ' the style-file matching below.
      strSpecial = vbNullChar

      Select Case gAccess.Publisher
        Case genuPublisher.LKG
          'Wird auch bei LTR-EN nicht automatisch ausgewechselt
        Case genuPublisher.VR, genuPublisher.BrVR
          'Automatische Auswahl
          mblnChanging = True
          If objLangInfo.ContainsJoker("griechisch", True) Then
            SetCbo(cboMainCS(shoInd), gCharSets.GetIndex(0) - 1)
            strSpecial = "griechisch"
          End If
          If objLangInfo.ContainsJoker("hebräisch", True) Then
            SetCbo(cboMainCS(shoInd), gCharSets.GetIndex(0) - 1)
            strSpecial = "hebräisch"
          End If
          mblnChanging = False
        Case Else
          UnexpectedCase("")
      End Select

      objTargetGroup = gLangInfos.ISOLang(cboTargetGroup.Text)
      ' When the target group text is not a known ISO language, language 2 is used for the
      ' special-character lookup instead.
      If objTargetGroup Is Nothing Then objTargetGroup = gLangInfos.ISOLang(cboLang(2).Text)
      txtSpecialChar(shoInd).Text = objLangInfo.SpecialChar(objTargetGroup)

      SetCbo(cboIMESupport(shoInd), IIfInt(objLangInfo.mblnIMESupport, 1, 0))
      SetCbo(cboAlignMirror(shoInd), IIfInt(objLangInfo.mblnAlignMirror, 1, 0))

      ' The style is chosen automatically only for language 1, only for new files and only when
      ' style files exist. The first item whose trimmed, lower-case text the language info
      ' contains, or which equals strSpecial, is selected. Otherwise item 0 is used. The selection
      ' handler is called explicitly after each SetCbo.
      If shoInd = 1 And cboStyFile.Items.Count > 0 And meintMode = menuMode.NewFile Then
        'Automatische Auswahl des Stils
        blnFound = False
        For intLoop = 0 To cboStyFile.Items.Count - 1
          strThisExt = LCase(Trim(ObjStr(cboStyFile.Items(intLoop), "", "")))
          enuLocationOfExt = clsFile.LocationOfPrefix(strThisExt)
          If objLangInfo.Contains(strThisExt, False) Or strSpecial = strThisExt Then
            SetCbo(cboStyFile, intLoop)
            cboStyFile_SelectedIndexChanged(cboStyFile, New System.EventArgs)
            blnFound = True
            Exit For
          End If
        Next intLoop
        If Not blnFound Then SetCbo(cboStyFile, 0) : cboStyFile_SelectedIndexChanged(cboStyFile, New System.EventArgs)
      End If

      'Automatic text
      txtAutoRigAndPuzReplace(shoInd).Text = objLangInfo.mstrAutoRigPuzReplace
      ' Both replace checkboxes are ticked exactly when the language supplies replace text. Only
      ' the word checkbox follows the prefix text.
      SetChk(chkAutoRigAndPuzReplaceWrd(shoInd), Not String.IsNullOrEmpty(objLangInfo.mstrAutoRigPuzReplace))
      SetChk(chkAutoRigAndPuzReplacePhr(shoInd), Not String.IsNullOrEmpty(objLangInfo.mstrAutoRigPuzReplace))
      txtAutoRigAndPuzDelPrefix(shoInd).Text = objLangInfo.mstrAutoRigPuzPrefixes
      'Autotext_2 is not checked, because their is no correct default value for 'voraber'
      SetChk(chkAutoRigAndPuzDelPrefixWrd(shoInd), Not String.IsNullOrEmpty(objLangInfo.mstrAutoRigPuzPrefixes))

    End If

    ' The standard folder gets language 1 unless language 1 equals the interface language and
    ' language 2 does not. For example, with a German interface, German as language 1 and English
    ' as language 2, shoNewLang is 2, the folder is English and the target group is German. With
    ' German on both sides, shoNewLang stays 1.
    If Not meintMode = menuMode.ExistingFile Then
      'Common folder: Mother tongue
      arrISOLangs = New clsISOLang(2) {}
      arrISOLangs(1) = gLangInfos.ISOLang(cboLang(1).Text)
      arrISOLangs(2) = gLangInfos.ISOLang(cboLang(2).Text)

      If arrISOLangs(1) Is Nothing OrElse Not arrISOLangs(1).IsEqual(gUserInterface.CurISOLang, False) Then
        shoNewLang = 1
      ElseIf arrISOLangs(2) IsNot Nothing AndAlso arrISOLangs(2).IsEqual(gUserInterface.CurISOLang, False) Then
        shoNewLang = 1
      Else
        shoNewLang = 2
      End If

      'Common folder: Target group
      clsISOLangCbo.SetCurrentItem(cboStandardFolder, cboLang(shoNewLang).Text)

      ' The other side becomes the target group only when its ISO language exists and is valid.
      shoOtherLang = IIfInt(shoNewLang = 1, 2, 1)
      If arrISOLangs(shoOtherLang) IsNot Nothing Then
        If arrISOLangs(shoOtherLang).IsValid Then
          clsISOLangCbo.SetCurrentItem(cboTargetGroup, cboLang(shoOtherLang).Text)
        End If
      End If
    End If

    'Länder-Codes bei keiner Sprache und existing file nicht löschen.
    If Not meintMode = menuMode.ExistingFile And cboHAPILang(shoInd).SelectedIndex = 0 Then
    Else
      'Set default value for lang code
      If objLangInfo IsNot Nothing Then SetCbo(cboHAPILang(shoInd), clsHAPI.CboLangInd(objLangInfo.meintHAPILang))

    End If

    'Special characters and warning Add inf symbol
    ShowAddInfSymbolAndAncientWarning()

  End Sub

  ''' <summary>
  ''' The additional-info symbol controls are shown if either language is Chinese or Japanese, or if
  ''' either side's symbol is not Normal. The hint about ancient languages is shown if either side
  ''' is modern Greek or modern Hebrew, with the text of the last matching side, but never for
  ''' existing files.
  ''' </summary>
  Private Sub ShowAddInfSymbolAndAncientWarning()

    Dim blnSpecialChar As Boolean = False
    Dim shoInd As Short
    Dim objLangInfo As clsLangInfo
    Dim blnAncientLang As Boolean = False

    For shoInd = 1 To 2
      objLangInfo = gLangInfos.LangInfo(cboLang(shoInd).Text)
      If objLangInfo IsNot Nothing Then
        ' A language info without an ISO language contributes nothing until one is entered.
        If objLangInfo.mISOLang Is Nothing Then
          'Warten, bist neuer ISO-Lang eingegeben ist
        Else
          If objLangInfo.mISOLang.IsChinese Or objLangInfo.mISOLang.IsJapanese Then
            blnSpecialChar = True
          ElseIf objLangInfo.mISOLang.IsModernGreek Then
            'Hinweis: Bitte stellen Sie nur für neugriechische V+n{{vocabulary}} die Sprache 'Griechisch' ein, für altgriechische V+n{{vocabulary}} hingegen die Sprache 'Altgriechisch'.§§
            blnAncientLang = True
            lblAncientLangName.Text = Ty("Hinweis: Bitte stellen Sie nur für neugriechische V+n{{vocabulary}} die Sprache 'Griechisch' ein, für altgriechische V+n{{vocabulary}} hingegen die Sprache 'Altgriechisch'.§§")
          ElseIf objLangInfo.mISOLang.IsModernHebrew Then
            'Hinweis: Bitte stellen Sie nur für neuhebräische V+n{{vocabulary}} die Sprache 'Hebräisch' ein, für althebräische V+n{{vocabulary}} hingegen die Sprache 'Althebräisch'.§§
            blnAncientLang = True
            lblAncientLangName.Text = Ty("Hinweis: Bitte stellen Sie nur für neuhebräische V+n{{vocabulary}} die Sprache 'Hebräisch' ein, für althebräische V+n{{vocabulary}} hingegen die Sprache 'Althebräisch'.§§")
          End If
        End If
      End If
    Next shoInd

    ' mVF can be Nothing here, and in that case only the language checks decide whether the symbol
    ' controls are shown.
    If mVF IsNot Nothing Then
      If mVF.meintAddInfSymbol(1) <> clsVP.menuAddInfSymbol.Normal Or mVF.meintAddInfSymbol(2) <> clsVP.menuAddInfSymbol.Normal Then
        blnSpecialChar = True
      End If
    End If

    If meintMode = menuMode.ExistingFile Then
      blnAncientLang = False
    End If

    lblAddInfSymbol.Visible = blnSpecialChar
    cboAddInfSymbol_1.Visible = blnSpecialChar
    cboAddInfSymbol_2.Visible = blnSpecialChar

    lblAncientLangName.Visible = blnAncientLang

  End Sub

  Private Sub cboLang_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLang_2.Enter, cboLang_1.Enter

    TxtEnter(sender, e)

  End Sub

  Private Sub cboLang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLang_2.KeyPress, cboLang_1.KeyPress

    ' Double quotes cannot be typed into language names.
    If e.KeyChar = """"c Then
      e.Handled = True
    End If

  End Sub

  Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged

    ' Changes made before initialisation or while mblnChanging is set do not recalculate the info
    ' path.
    If Not mblnInitializeDone Then Exit Sub
    If mblnChanging Then Exit Sub

    CalcInfoMedPath()

  End Sub

  Private Sub txtName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Enter

    ' A read-only name box skips the shared TxtEnter behaviour.
    If Not txtName.ReadOnly Then TxtEnter(sender, e)

  End Sub

End Class
