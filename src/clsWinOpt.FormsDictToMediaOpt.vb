' Copies option values between this options object's m-prefixed fields and the controls of the
' dictionary, evaluation, filter, hint, web import, user info and media forms. For most forms a
' SetToFrm pushes stored values into the controls and a GetFromFrm reads them back, so a caller
' loads a form with SetToFrm and saves it with GetFromFrm. Combo boxes are stored as
' SelectedIndex, so an empty selection comes back as -1. Some settings live in packed strings
' keyed by a folder, such as the dictionary file lists and the per-folder RTF font. For those,
' GetFromFrm cuts out the folder's old record and appends a new one at the end.
Partial Friend Class clsWinOpt
  Inherits clsOpt

#Region "Options per Form"

#Region "frmDict"
  ''' <summary>
  ''' Reads two dictionary checkboxes and rebuilds mstrDictFileSelect and mstrDictFileSort. Both are
  ''' records separated by ChrW(1): the upper-cased folder caption, a null char, then entries that
  ''' each end in a null char. Any exception is caught and ignored, so fields assigned before the
  ''' failure keep their new values.
  ''' </summary>
  Friend Sub GetFromFrm(ByVal frm As VokabelTrainer.frmDict)
    Dim i As Integer
    Dim lPos1 As Integer, lPos2 As Integer
    Dim mstrTemp As String

    Try
      mblnDictTextSource = BlnOfChk(frm.chkTextSource)
      mblnDictShowEnterToVoc = BlnOfChk(frm.chkShowEnterToVoc)

      mstrTemp = mstrDictFileSelect

      '--- search the folder
      lPos1 = InStr(mstrTemp, ChrW(1) & UCase(frm.mDictFolder.Caption) & vbNullChar, CompareMethod.Binary)

      ' The search text starts with ChrW(1), so only a whole record for this folder matches; lPos2
      ' is the separator that opens the next record.
      If lPos1 > 0 Then
        lPos2 = InStr(lPos1 + Len(CStr(ChrW(1))), mstrTemp, ChrW(1), CompareMethod.Binary)
        ' With no later separator the record runs to the end of the string.
        If lPos2 = 0 Then lPos2 = Len(mstrTemp) + 1

        ' The span passed runs from the record's leading ChrW(1) up to just before the next one,
        ' so that next separator now leads the following record.
        mstrTemp = StrWithoutMid(mstrTemp, lPos1, lPos2 - 1)
      End If

      ' Keeps the remaining text ending in ChrW(1), so the new record is preceded by the separator
      ' the next search needs. An empty stored value becomes a lone ChrW(1) here.
      If Not StrEndsWith(mstrTemp, ChrW(1), True) Then mstrTemp = mstrTemp & ChrW(1)

      Dim sbFileSelect As New System.Text.StringBuilder(UCase(frm.mDictFolder.Caption) + vbNullChar)
      For i = 0 To frm.lstDict.Items.Count - 1
        If frm.lstDict.GetItemChecked(i) Then
          ' Only checked items are kept; Mid(…, 2) drops the item text's first character before it
          ' is upper-cased.
          sbFileSelect.Append(UCase(Mid(ObjStr(frm.lstDict.Items(i), "", ""), 2)) + vbNullChar)
        End If
      Next i

      ' Example: empty before, folder caption "D:\X", checked item "#ab" gives ChrW(1) & "D:\X" &
      ' vbNullChar & "AB" & vbNullChar & ChrW(1).
      mstrDictFileSelect = mstrTemp & sbFileSelect.ToString & ChrW(1)

      Dim strTemp As String
      strTemp = mstrDictFileSort

      '--- search the folder
      lPos1 = InStr(strTemp, ChrW(1) & UCase(frm.mDictFolder.Caption) & vbNullChar, CompareMethod.Binary)

      ' Same removal of this folder's old record as for the selection string above.
      If lPos1 > 0 Then
        lPos2 = InStr(lPos1 + Len(CStr(ChrW(1))), strTemp, ChrW(1), CompareMethod.Binary)
        If lPos2 = 0 Then lPos2 = Len(strTemp) + 1

        strTemp = StrWithoutMid(strTemp, lPos1, lPos2 - 1)
      End If

      If Not StrEndsWith(strTemp, ChrW(1), True) Then strTemp = strTemp & ChrW(1)

      Dim sbFileSort As New System.Text.StringBuilder(UCase(frm.mDictFolder.Caption) + vbNullChar)
      ' Unlike the selection list, every item is written, checked or not, in list order and with
      ' its text and case unchanged.
      For i = 0 To frm.lstDict.Items.Count - 1
        sbFileSort.Append(ObjStr(frm.lstDict.Items(i), "", "") + vbNullChar)
      Next i

      mstrDictFileSort = strTemp & sbFileSort.ToString & ChrW(1)

    Catch ex As Exception

    End Try

  End Sub

#End Region

#Region "frmDictOpt"
  ''' <summary>
  ''' Pushes the dictionary options into the form; the two-slot arrays fill the control pairs at
  ''' indices 0 and 1. The font, charset and RTF-search controls are set only when vRtfSearch has a
  ''' folder, otherwise they keep whatever they showed.
  ''' </summary>
  Friend Sub SetToFrm(ByVal frm As VokabelTrainer.frmDictOpt, ByVal vRtfSearch As clsDictRtfSearch)

    SetChk(frm.chkAbbrev, mblnDictAbbrev)
    SetChk(frm.chkCapitals, mblnDictCapitals)
    SetChk(frm.chkPhraseSingle, mblnDictPhraseSingle)
    SetChk(frm.chkNoTwins, mblnDictNoTwins)

    SetCbo(frm.cboRTFFontSize, mshoDictRtfFontSize)

    Dim i As Integer
    For i = 0 To 1
      SetChk(frm.chkMeanSent(i), mblnDictMeanSent(i))
      SetCbo(frm.cboGroup(i), mshoDictGroup(i))
      SetCbo(frm.cboMax(i), mshoDictMaxGroup(i))
    Next i

    '--- max-words/expressions
    frm.mTxtMaxWrd.FromSho(mshoDictMaxSum(0), True)
    frm.mTxtMaxPhr.FromSho(mshoDictMaxSum(1), True)

    SetChk(frm.chkEnterAdd, mblnDictEnterAdd)
    SetChk(frm.chkEnterMedRef, mblnDictEnterMedRef)
    SetChk(frm.chkEnterMedFile, mblnDictEnterMedFile)
    SetChk(frm.chkApprox, mblnDictApprox)
    ' Visibility follows the checkbox set just above, so this must stay after
    ' SetChk(frm.chkEnterMedRef).
    frm.chkEnterMedFile.Visible = BlnOfChk(frm.chkEnterMedRef)

    SetChk(frm.chkMedSymbol, mblnDictMedSymbol)
    SetCbo(frm.cboMedPlay, mshoDictMedPlay)

    SetCbo(frm.cboFocusAfterSearch, mintDictFocusAfterSearch)

    SetChk(frm.chkEnterEnglishTo, mblnDictEnterEnglishTo)
    SetChk(frm.chkEnterRomanceArticles, mblnDictEnterRomanceArticles)
    SetChk(frm.chkEnterGermanArticles, mblnDictEnterGermanArticles)
    SetChk(frm.chkEnterPOS, mblnDictEnterPOS)

    SetChk(frm.chkGuessGapsLang1, mblnDictGuessGapsLang1)
    SetChk(frm.chkGuessGapsLang2, mblnDictGuessGapsLang2)
    SetChk(frm.chkSepParForSemicolon, mblnDictSepParForSemicolon)
    SetChk(frm.chkSepParForComma, mblnDictSepParForComma)

    SetCbo(frm.cboEnterConjPatterns, mintDictEnterConjPatterns)
    SetCbo(frm.cboEnterGrammarHints, mintDictEnterGrammarHints)
    SetCbo(frm.cboEnterForms, mintDictEnterForms)

    If Not vRtfSearch.HasFolder Then GoTo ExitHere

    SetCbo(frm.cboFontName, vRtfSearch.mstrFont, False)

    ' The stored charset is a code; gCharSets turns it into the name shown in the combo.
    SetCbo(frm.cboCharset, gCharSets.GetName(vRtfSearch.mbytCharSet), True)

    SetChk(frm.chkRtfSearch, vRtfSearch.mblnShowRtfSearch)

ExitHere:
    Exit Sub

  End Sub

  ''' <summary>
  ''' Reads the dictionary options back. When vRtfSearch has a folder it also rewrites that folder's
  ''' record in mstrDictFolderFont, a "/"-separated list of folder:font:charset:flag entries.
  ''' Exceptions are caught and ignored.
  ''' </summary>
  Friend Sub GetFromFrm(ByVal frm As VokabelTrainer.frmDictOpt, ByVal vRtfSearch As clsDictRtfSearch)
    Dim i As Integer
    Dim lPos1 As Integer, lPos2 As Integer
    Dim sho As Short
    Dim mstrTemp As String
    Dim mstrFind As String
    Dim mstrRepl As String

    Try
      mblnDictAbbrev = BlnOfChk(frm.chkAbbrev)
      mblnDictCapitals = BlnOfChk(frm.chkCapitals)
      mblnDictPhraseSingle = BlnOfChk(frm.chkPhraseSingle)
      mblnDictNoTwins = BlnOfChk(frm.chkNoTwins)

      mshoDictRtfFontSize = frm.cboRTFFontSize.SelectedIndex

      For i = 0 To 1
        mblnDictMeanSent(i) = BlnOfChk(frm.chkMeanSent(i))
        mshoDictGroup(i) = frm.cboGroup(i).SelectedIndex
        mshoDictMaxGroup(i) = frm.cboMax(i).SelectedIndex
      Next i

      '--- max-words/expressions
      mshoDictMaxSum(0) = frm.mTxtMaxWrd.ToSho()
      mshoDictMaxSum(1) = frm.mTxtMaxPhr.ToSho()

      mblnDictEnterAdd = BlnOfChk(frm.chkEnterAdd)

      mblnDictEnterMedRef = BlnOfChk(frm.chkEnterMedRef)
      mblnDictEnterMedFile = BlnOfChk(frm.chkEnterMedFile)

      mblnDictApprox = BlnOfChk(frm.chkApprox)
      mblnDictMedSymbol = BlnOfChk(frm.chkMedSymbol)
      mshoDictMedPlay = frm.cboMedPlay.SelectedIndex

      mintDictFocusAfterSearch = frm.cboFocusAfterSearch.SelectedIndex

      mblnDictEnterEnglishTo = BlnOfChk(frm.chkEnterEnglishTo)
      mblnDictEnterRomanceArticles = BlnOfChk(frm.chkEnterRomanceArticles)
      mblnDictEnterGermanArticles = BlnOfChk(frm.chkEnterGermanArticles)
      mblnDictEnterPOS = BlnOfChk(frm.chkEnterPOS)

      mblnDictGuessGapsLang1 = BlnOfChk(frm.chkGuessGapsLang1)
      mblnDictGuessGapsLang2 = BlnOfChk(frm.chkGuessGapsLang2)
      mblnDictSepParForSemicolon = BlnOfChk(frm.chkSepParForSemicolon)
      mblnDictSepParForComma = BlnOfChk(frm.chkSepParForComma)

      mintDictEnterConjPatterns = frm.cboEnterConjPatterns.SelectedIndex
      mintDictEnterGrammarHints = frm.cboEnterGrammarHints.SelectedIndex
      mintDictEnterForms = frm.cboEnterForms.SelectedIndex

      If vRtfSearch.HasFolder Then
        mstrTemp = mstrDictFolderFont

        ' An empty list starts as "/", so every record is preceded by a slash and the "/folder:"
        ' search can find the first one.
        If String.IsNullOrEmpty(mstrTemp) Then mstrTemp = "/"
        mstrFind = "/" & vRtfSearch.mstrFolder & ":"
        '--- search the folder
        Do
          ' Binary, case-sensitive match on "/folder:", so a folder whose name merely begins with
          ' this one is not hit. The loop runs until no record for the folder is left, removing
          ' duplicates too.
          lPos1 = InStr(mstrTemp, mstrFind, CompareMethod.Binary)

          If lPos1 > 0 Then
            ' lPos2 is the slash that closes the found record.
            lPos2 = InStr(lPos1 + 1, mstrTemp, "/", CompareMethod.Binary)

            If lPos2 > 0 Then
              ' Example: "/A:x:0:1/B:y:0:0/" with folder A gives lPos1 = 1 and lPos2 = 9, so span
              ' 1..8 goes and "/B:y:0:0/" remains.
              mstrTemp = StrWithoutMid(mstrTemp, lPos1, lPos2 - 1)
            Else
              ' No closing slash: keep text up to and including the record's leading slash, and
              ' set lPos1 to 0 to leave the loop.
              mstrTemp = Left(mstrTemp, lPos1)
              lPos1 = 0
            End If
          End If
        Loop Until lPos1 = 0

        ' Charset defaults to "0" when gCharSets gives a negative code for the combo text.
        mstrRepl = "0"
        sho = gCharSets.GetCode(frm.cboCharset.Text)
        If sho >= 0 Then mstrRepl = DataStr(sho)

        ' The remaining text ends in "/", so the new record, for example "A:Arial:0:1/", lands
        ' right after it.
        mstrDictFolderFont = mstrTemp & vRtfSearch.mstrFolder & ":" _
          & frm.cboFontName.Text & ":" _
          & mstrRepl & ":" _
          & IIfStr(BlnOfChk(frm.chkRtfSearch), "1", "0") & "/"
      End If

    Catch ex As Exception

    End Try

  End Sub
#End Region

#Region "frmEvaluate"
  ''' <summary>
  ''' The evaluation sliders show the stored values inverted: a stored 30 puts the scrollbar at 70.
  ''' The values are kept per training type, and genuTT.None leaves the form untouched.
  ''' </summary>
  Friend Sub SetToFrm(ByVal frm As VokabelTrainer.frmEvaluate,
                      ByVal veintTrainType As genuTT)
    If veintTrainType = genuTT.None Then GoTo ExitHere

    SetHsb(frm.hsbMisTime, 100 - mshoEvalMisTime(veintTrainType))
    SetHsb(frm.hsbThisPrev, 100 - mshoEvalThisPrev(veintTrainType))

ExitHere:
    Exit Sub

  End Sub

  ''' <summary>
  ''' Stores 100 minus each scrollbar value, undoing the inversion applied in SetToFrm.
  ''' </summary>
  Friend Sub GetFromFrm(ByVal frm As VokabelTrainer.frmEvaluate,
                        ByVal veintTrainType As genuTT)
    If veintTrainType = genuTT.None Then GoTo ExitHere

    mshoEvalMisTime(veintTrainType) = 100 - frm.hsbMisTime.Value
    mshoEvalThisPrev(veintTrainType) = 100 - frm.hsbThisPrev.Value

ExitHere:
    Exit Sub

  End Sub
#End Region

#Region "frmFileInfo"
  Friend Sub SetToFrm(ByVal frm As VokabelTrainer.frmFileInfo)
  End Sub

  Friend Sub GetFromFrm(ByVal frm As VokabelTrainer.frmFileInfo)
  End Sub
#End Region

#Region "uctFilter"
  Friend Sub SetToFrm(ByVal frm As VokabelTrainer.uctFilter)
    SetChk(frm.chkFilterCount, mblnFiltFilterCount)

  End Sub

  ''' <summary>
  ''' Reads the filter-count checkbox and records which tab is open as 1 when pnlCrit is visible,
  ''' else 0. SetToFrm does not restore this tab value.
  ''' </summary>
  Friend Sub GetFromFrm(ByVal frm As VokabelTrainer.uctFilter)
    mblnFiltFilterCount = BlnOfChk(frm.chkFilterCount)

    mshoFiltFilterTab = IIfSho(frm.pnlCrit.Visible, 1, 0)
  End Sub
#End Region

#Region "frmFilterOpt"
  ''' <summary>
  ''' Six statistic column combos map to meintFiltStatColType indices 0 to 5; the color scale is
  ''' copied to the scrollbar unchanged.
  ''' </summary>
  Friend Sub SetToFrm(ByVal frm As VokabelTrainer.frmFilterOpt)
    SetChk(frm.chkStatsLeft, mblnFiltStatsLeft)
    SetChk(frm.chkValFromLearned, mblnFiltValFromLearned)
    SetChk(frm.chkChapUnderline, mblnFiltChapUnderline)
    SetChk(frm.chkShowID, mblnFiltShowId)

    SetHsb(frm.hsbColorScale, mshoFiltColorScale)

    SetCbo(frm.cboStats_0, meintFiltStatColType(0))
    SetCbo(frm.cboStats_1, meintFiltStatColType(1))
    SetCbo(frm.cboStats_2, meintFiltStatColType(2))
    SetCbo(frm.cboStats_3, meintFiltStatColType(3))
    SetCbo(frm.cboStats_4, meintFiltStatColType(4))
    SetCbo(frm.cboStats_5, meintFiltStatColType(5))

    SetCbo(frm.cboFurtherFilter, mintFiltFurtherFilter)

    SetCbo(frm.cboDirStyleSizeAdd, mshoFiltDirStyleSizeAdd)
  End Sub

  ''' <summary>
  ''' Reads the filter options back; empty combos store -1.
  ''' </summary>
  Friend Sub GetFromFrm(ByVal frm As VokabelTrainer.frmFilterOpt)
    meintFiltStatColType(0) = frm.cboStats_0.SelectedIndex
    meintFiltStatColType(1) = frm.cboStats_1.SelectedIndex
    meintFiltStatColType(2) = frm.cboStats_2.SelectedIndex
    meintFiltStatColType(3) = frm.cboStats_3.SelectedIndex
    meintFiltStatColType(4) = frm.cboStats_4.SelectedIndex
    meintFiltStatColType(5) = frm.cboStats_5.SelectedIndex

    mshoFiltColorScale = frm.hsbColorScale.Value

    mblnFiltStatsLeft = BlnOfChk(frm.chkStatsLeft)

    mblnFiltValFromLearned = BlnOfChk(frm.chkValFromLearned)
    mblnFiltChapUnderline = BlnOfChk(frm.chkChapUnderline)
    mblnFiltShowId = BlnOfChk(frm.chkShowID)

    mintFiltFurtherFilter = frm.cboFurtherFilter.SelectedIndex

    mshoFiltDirStyleSizeAdd = frm.cboDirStyleSizeAdd.SelectedIndex

  End Sub
#End Region

#Region "frmHint"
  ''' <summary>
  ''' mstrHintAuto holds one character per help topic, at position vintCurHelpTopic (1-based). A
  ''' character read as code 0 means the box is checked. A topic of 0 or less leaves chkHintAuto
  ''' unchanged.
  ''' </summary>
  Friend Sub SetToFrm(ByVal frm As VokabelTrainer.frmHint, ByVal vintCurHelpTopic As Integer)
    SetChk(frm.chkAutoHints, Not mblnBlockAutoHints)

    If Not vintCurHelpTopic > 0 Then GoTo ExitHere

    SetChk(frm.chkHintAuto, SecureAscW(Mid(mstrHintAuto, vintCurHelpTopic, 1), 0) = 0)

ExitHere:
    Exit Sub

  End Sub

  Friend Sub GetFromFrm(ByVal frm As VokabelTrainer.frmHint, ByVal vintCurHelpTopic As Integer)
    mblnBlockAutoHints = Not BlnOfChk(frm.chkAutoHints)

    If Not vintCurHelpTopic > 0 Then GoTo ExitHere

    Dim strTemp As String

    strTemp = mstrHintAuto

    ' Pads the string with ChrW(1) up to the topic's position: length 3 and topic 5 append two
    ' ChrW(1).
    If vintCurHelpTopic > Len(strTemp) Then strTemp = strTemp & New String(ChrW(1), vintCurHelpTopic - Len(strTemp))

    If BlnOfChk(frm.chkHintAuto) Then
      ' The Mid$ statement overwrites the topic's character in place; a null char marks the
      ' auto-hint as on.
      Mid$(strTemp, vintCurHelpTopic, 1) = vbNullChar
    Else
      ' When unchecked, only a null char is turned into ChrW(1); any other character already there
      ' is kept.
      If SecureAscW(Mid(strTemp, vintCurHelpTopic, 1), 0) = 0 Then
        Mid$(strTemp, vintCurHelpTopic, 1) = ChrW(1)
      End If
    End If

    mstrHintAuto = strTemp

ExitHere:
    Exit Sub

  End Sub
#End Region

#Region "frmImportWeb"

  ''' <summary>
  ''' Fills the web import form. The submit checkbox and its label are shown only when gAccess
  ''' enables web submission; otherwise the box is unchecked and hidden. The stored date is clamped
  ''' into the form's min/max range before display. Exceptions are caught and ignored.
  ''' </summary>
  Friend Sub SetToFrm(ByVal frm As VokabelTrainer.frmImportWeb)
    Try

      SetChk(frm.chkNewsAuto, mblnIWebNewsAuto)

      If gAccess.EnableImportWebSumit Then
        SetChk(frm.chkSubmitAllow, mblnIWebSubmitAllow)
        frm.chkSubmitAllow.Visible = True
        frm.lblSubmitAllow.Visible = True
      Else
        SetChk(frm.chkSubmitAllow, False)
        frm.chkSubmitAllow.Visible = False
        frm.lblSubmitAllow.Visible = False
      End If
      SetChk(frm.chkFilterNew, mblnIWebFilterNew)
      SetChk(frm.chkFilterDate, mblnIWebFilterDate)

      ' The two option buttons are set as opposites from the one stored flag.
      SetOpt(frm.optPrivate(0), Not mblnIWebPrivate)
      SetOpt(frm.optPrivate(1), mblnIWebPrivate)

      Dim i As Short
      For i = 1 To 2
        SetCbo(frm.cboSortWeb(i), mshoIWebSortWeb(i))
      Next i

      frm.txtDate.Text = CultStr(MinMaxDtm(mdtmIWebDate, frm.mdtmDATE_MIN, frm.mdtmDATE_MAX), False)

      frm.mstrFolderSelection = mstrIWebFolderSelection

    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Reads the web import options back. The submit flag is read even when its box is hidden.
  ''' Exceptions are caught and ignored.
  ''' </summary>
  Friend Sub GetFromFrm(ByVal frm As VokabelTrainer.frmImportWeb)
    Dim i As Integer
    Dim sho As Short

    Try
      mblnIWebNewsAuto = BlnOfChk(frm.chkNewsAuto)

      mblnIWebSubmitAllow = BlnOfChk(frm.chkSubmitAllow)
      mblnIWebFilterNew = BlnOfChk(frm.chkFilterNew)
      mblnIWebFilterDate = BlnOfChk(frm.chkFilterDate)

      mblnIWebPrivate = BlnOfOpt(frm.optPrivate(1))

      For sho = 1 To 2
        mshoIWebSortWeb(sho) = frm.cboSortWeb(sho).SelectedIndex
      Next sho

      '--- build selection-string
      mstrIWebGroup = "*"
      ' Checked groups are joined between asterisks: checking "X" and "Y" gives "*X*Y*", and
      ' checking none gives "*".
      If frm.lstGroup.Items.Count > 0 Then
        For i = 0 To frm.lstGroup.Items.Count - 1
          If frm.lstGroup.GetItemChecked(i) Then
            mstrIWebGroup = mstrIWebGroup & ObjStr(frm.lstGroup.Items(i), "", "") & "*"
          End If
        Next i
      End If

      mdtmIWebDate = CultDtm(frm.txtDate.Text)

      ' The news date is taken from the form's web directory download time, not from a control.
      mdtmIWebNewsDate = frm.mdtmWebDirDownloadDateTime

      mstrIWebFolderSelection = frm.mstrFolderSelection

    Catch ex As Exception

    End Try

  End Sub
#End Region

#Region "frmInfoUser"
  ''' <summary>
  ''' Only a stored Y-axis value in 0..5 selects one of the six option buttons; other values select
  ''' none.
  ''' </summary>
  Friend Sub SetToFrm(ByVal frm As VokabelTrainer.frmInfoUser)

    SetTab(frm.tabStatistic, mshoUInfStatistic)

    If mshoUInfYAxis >= 0 And mshoUInfYAxis <= 5 Then
      SetOpt(frm.optYAxis(mshoUInfYAxis), True)
    End If

    SetTab(frm.tabGraphType, mshoUInfGraphType)
    SetTab(frm.tabPeriod, mshoUInfPeriod)
    SetChk(frm.chkWeekly, mblnUInfWeekly)

  End Sub

  Friend Sub GetFromFrm(ByVal frm As VokabelTrainer.frmInfoUser)
    mshoUInfStatistic = frm.tabStatistic.SelectedIndex

    Dim i As Short
    For i = 0 To 5
      ' The last checked button wins; if none is checked, mshoUInfYAxis keeps its previous value.
      If BlnOfOpt(frm.optYAxis(i)) Then mshoUInfYAxis = i
    Next i

    mshoUInfGraphType = frm.tabGraphType.SelectedIndex
    mshoUInfPeriod = frm.tabPeriod.SelectedIndex
    mblnUInfWeekly = BlnOfChk(frm.chkWeekly)
  End Sub
#End Region

#Region "frmMedia"

  ''' <summary>
  ''' Fills the media form. For the five media types other than genuMT.Pho, code 0 selects optOld, 1
  ''' selects optNew, 2 selects optRef, and any other code clears all three. The stored formatting
  ''' is applied only when no text is selected in rtfInput. Exceptions are caught and ignored.
  ''' </summary>
  Friend Sub SetToFrm(ByVal frm As VokabelTrainer.frmMedia)
    Try

      Dim int As genuMT
      For int = 0 To 4

        If int <> genuMT.Pho Then
          Select Case mshoMediRepCopyRef(int)
            Case 0
              '--- 0 => copy
              SetOpt(frm.mMedRef(int).optOld, True)
            Case 1
              '--- 1 => repeat
              SetOpt(frm.mMedRef(int).optNew, True)
            Case 2
              '--- 2 => reference
              SetOpt(frm.mMedRef(int).optRef, True)
            Case Else  '=> show nothing
              SetOpt(frm.mMedRef(int).optOld, False)
              SetOpt(frm.mMedRef(int).optNew, False)
              SetOpt(frm.mMedRef(int).optRef, False)
          End Select
        End If
      Next int

      SetCbo(frm.cboStyle, mshoMediStyle)

      frm.lblColor.BackColor = mcolMediColor

      If frm.rtfInput.SelectionLength = 0 Then
        ' Alignment is clamped to 0..2 to pick one of the three align buttons, whose click handler
        ' applies it.
        frm.cmdAlign_Click(frm.CmdAlign(MinMaxSho(mshoMediAlign, 0, 2)), New System.EventArgs())
        ' Each button handler runs only when the current style differs from the stored one, so it
        ' runs at most once and ends on the stored state.
        If frm.rtfInput.SelectionFont.Bold <> mblnMediBold Then frm.cmdBold_Click(frm.cmdBold, New System.EventArgs())
        If frm.rtfInput.SelectionFont.Italic <> mblnMediItalic Then frm.cmdItalic_Click(frm.cmdItalic, New System.EventArgs())
        If frm.rtfInput.SelectionFont.Underline <> mblnMediUnderline Then frm.cmdUnderline_Click(frm.cmdUnderline, New System.EventArgs())
        If frm.rtfInput.SelectionFont.Strikeout <> mblnMediStrikeThru Then frm.cmdStrikethru_Click(frm.cmdStrikethru, New System.EventArgs())
        If clsMonoProblem.RTF_SelectionBullet_get(frm.rtfInput) <> mblnMediBullet Then frm.cmdBullet_Click(frm.cmdBullet, New System.EventArgs())

        clsMonoProblem.RTF_SelectionColor_set(frm.rtfInput, mcolMediColor)

        frm.txtSize.Text = CultStr(msngMediSize)
        ' Rebuilds the selection font with the stored size, keeping its current name and style.
        frm.rtfInput.SelectionFont = NewSecureFont(frm.rtfInput.SelectionFont.Name, msngMediSize, frm.rtfInput.SelectionFont.Style)
      End If

      SetCbo(frm.cboPattern, mshoMediPattern)

    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Reads the media form back. A media type with none of its three options checked stores -1. The
  ''' alignment and font attributes are read in inner Try blocks, so a failure there falls back to 0
  ''' or False without losing the other fields.
  ''' </summary>
  Friend Sub GetFromFrm(ByVal frm As VokabelTrainer.frmMedia)
    Try

      Dim int As genuMT
      Dim sho As Short

      For int = 0 To 4
        If int <> genuMT.Pho Then
          sho = -1
          If BlnOfOpt(frm.mMedRef(int).optOld) Then
            sho = 0
          ElseIf BlnOfOpt(frm.mMedRef(int).optNew) Then
            sho = 1
          ElseIf BlnOfOpt(frm.mMedRef(int).optRef) Then
            sho = 2
          End If
          mshoMediRepCopyRef(int) = sho
        End If
      Next int

      mshoMediStyle = frm.cboStyle.SelectedIndex

      Try
        mshoMediAlign = frm.rtfInput.SelectionAlignment

      Catch ex As Exception
        mshoMediAlign = 0
      End Try

      Try
        mblnMediBold = frm.rtfInput.SelectionFont.Bold
        mblnMediItalic = frm.rtfInput.SelectionFont.Italic
        mblnMediUnderline = frm.rtfInput.SelectionFont.Underline
        mblnMediStrikeThru = frm.rtfInput.SelectionFont.Strikeout
        mblnMediBullet = clsMonoProblem.RTF_SelectionBullet_get(frm.rtfInput)

      Catch ex As Exception
        mblnMediBold = False
        mblnMediItalic = False
        mblnMediUnderline = False
        mblnMediStrikeThru = False
        mblnMediBullet = False

      End Try

      mshoMediPattern = frm.cboPattern.SelectedIndex

      mcolMediColor = frm.lblColor.BackColor

      msngMediSize = frm.mTxtSize.ToSng

    Catch ex As Exception

    End Try

  End Sub

#End Region

  ''' <summary>
  ''' Fills the recording options; an oscilloscope style of 0 selects the line option and any other
  ''' value selects fill.
  ''' </summary>
  Friend Sub SetToFrm(ByVal frm As VokabelTrainer.frmMediaOpt)
    SetCbo(frm.cboRecordEnd, mintMediRecordEnd)
    SetCbo(frm.cboRecordCut, mintMediRecordCut)
    SetCbo(frm.cboRecordNormalize, mintMediRecordNormalize)
    SetCbo(frm.cboRecordingFormat, mintMediRecordingFormat)
    SetChk(frm.chkPlayBackRecording, mblnMediPlayBackRecording)
    SetChk(frm.chkMoveMarkAfterRecord, mblnMediMoveMarkAfterRecord)
    SetChk(frm.chkAutoStartRecording, mblnMediAutoStartRecording)
    SetChk(frm.chkPlayBackOld, mblnMediPlayBackOld)
    frm.cboMicrophone.Text = mstrMediMicrophone
    frm.mTxtNoise.FromSng(msngMediNoise, True)
    frm.mdtmNoiseRecorded = mdtmMediNoiseRecorded
    frm.mTxtGateCloseWidth.FromSng(msngMediGateCloseWidth, True)
    If mshoMediOscStyle = 0 Then
      SetOpt(frm.optOscStyleLine, True)
    Else
      SetOpt(frm.optOscStyleFill, True)
    End If
    SetChk(frm.chkShowXAxis, mblnMediShowXAxis)
    SetChk(frm.chkShowDuration, mblnMediShowDuration)
    SetChk(frm.chkShowManual, mblnMediShowManual)

    SetChk(frm.chkSoundFromFil, mblnMediSoundFromFil)
  End Sub

  ''' <summary>
  ''' Reads the recording options back; the oscilloscope style is 0 for line, 1 for fill, and -1
  ''' when neither is checked.
  ''' </summary>
  Friend Sub GetFromFrm(ByVal frm As VokabelTrainer.frmMediaOpt)
    mintMediRecordEnd = frm.cboRecordEnd.SelectedIndex
    mintMediRecordCut = frm.cboRecordCut.SelectedIndex
    mintMediRecordNormalize = frm.cboRecordNormalize.SelectedIndex
    mintMediRecordingFormat = frm.cboRecordingFormat.SelectedIndex
    mblnMediPlayBackRecording = BlnOfChk(frm.chkPlayBackRecording)
    mblnMediMoveMarkAfterRecord = BlnOfChk(frm.chkMoveMarkAfterRecord)
    mblnMediAutoStartRecording = BlnOfChk(frm.chkAutoStartRecording)
    mblnMediPlayBackOld = BlnOfChk(frm.chkPlayBackOld)
    msngMediNoise = frm.mTxtNoise.ToSng()
    msngMediGateCloseWidth = frm.mTxtGateCloseWidth.ToSng()
    mdtmMediNoiseRecorded = frm.mdtmNoiseRecorded
    mstrMediMicrophone = frm.cboMicrophone.Text
    If BlnOfOpt(frm.optOscStyleLine) Then
      mshoMediOscStyle = 0
    ElseIf BlnOfOpt(frm.optOscStyleFill) Then
      mshoMediOscStyle = 1
    Else
      mshoMediOscStyle = -1
    End If
    ' mblnMediOscStyleLine_OLD is kept in step with the line option alongside mshoMediOscStyle.
    mblnMediOscStyleLine_OLD = BlnOfOpt(frm.optOscStyleLine)

    mblnMediShowXAxis = BlnOfChk(frm.chkShowXAxis)
    mblnMediShowDuration = BlnOfChk(frm.chkShowDuration)
    mblnMediShowManual = BlnOfChk(frm.chkShowManual)

    mblnMediSoundFromFil = BlnOfChk(frm.chkSoundFromFil)
  End Sub

#End Region

End Class
