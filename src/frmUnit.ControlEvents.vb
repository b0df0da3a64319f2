' Works out which kinds of content the filtered vocabulary entries hold, turns that into flags the
' unit-options form uses, and wires the form's control events. CalcDataTypes scans each entry that
' vAct's filter lets through. It sets the mblnHas* fields, the derived flags and the
' mblnHasContBlock array from those entries, the continue string and the style names. The event
' handlers do nothing until mblnInitializeDone is set, and most return early while mintChanging is
' above zero. They then call ShowControls to update the layout, OptionsGet(False) to read controls
' back into options, or both. cmdPrefs_Click goes the other way: it reloads default values into
' the current options and pushes them to the controls with OptionsSet(True).
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmUnit
	Inherits System.Windows.Forms.Form

    'INPUT:
    '/INPUT
    'Graph control:

	'The common options that hold for all trainings: continue from
	'last time, order, spaces around words, größeres Schriftbild... etc.

    'The specific options that differ from training to training:

    'The data types contained in the voc file, like words
    'without Adds, phrases without adds..., all with Adds...
    'Data about the current content of vocabulary:
    'Style-Sensitive Fonts Detected

    '===============Local Code===================
    '======Calculate Data Types==================
    Private Sub CalcDataTypes(ByVal vVF As clsVF, ByVal vAct As clsAct, ByVal veintTrainType As genuTT)
        Dim blnContWrdF, blnContPhrF, blnContPhrN, blnContWrdN As Boolean
        Dim dtrVcl As DataRow = Nothing
        Dim intPosAdd, intPosPhr, intPosAddR, intPosPhrR As Integer
        Dim intPosLin, intPosGap, pintI, ir As Integer
        Dim strVocLTrain As String
        Dim strVocRTrain As String
        Dim cfsSpecificEntry As clsFilterSort

        Try
            ' Every flag is reset first because the loop below only ever sets flags to True, so
            ' results from an earlier scan would otherwise carry over.
            mblnHasWrdN = False
            mblnHasWrdF = False
            mblnHasWrdGap = False
            mblnHasWrdMedPho = False

            mblnHasPhrN = False
            mblnHasPhrF = False
            mblnHasPhrGap = False
            mblnHasPhrMedPho = False

            mblnHasAddInf = False

            ' If either side has any genuMT.Pho media sources, both media flags are set up front,
            ' and the scan no longer needs to find the gstrSfMed(4) marker for them.
            If vVF.mMediaSources(1)(genuMT.Pho).Count > 0 Or vVF.mMediaSources(2)(genuMT.Pho).Count > 0 Then
                mblnHasWrdMedPho = True
                mblnHasPhrMedPho = True
            End If

            ' CalcVocIDMax must run before the loop so that mintVocIDMax bounds it. IDs from 1 to
            ' the maximum are tried, and an ID with no row is skipped when Rows.Find returns
            ' Nothing.
            vVF.CalcVocIDMax()
            For ir = 1 To vVF.mintVocIDMax
                ' Once every flag is True, no further entry can change the result, so the scan
                ' stops early.
                If mblnHasWrdN And mblnHasWrdF And mblnHasWrdGap And mblnHasPhrN And mblnHasPhrF And mblnHasPhrGap And mblnHasAddInf And mblnHasWrdMedPho And mblnHasPhrMedPho Then Exit For

                ' Only entries that vAct's filter/sort list holds with Filter set to True are
                ' counted. A missing item or a filtered-out item jumps to nextir.
                cfsSpecificEntry = vAct.mFilterSorts.ItemOfVocID(ir, False)
                If cfsSpecificEntry Is Nothing Then GoTo nextir
                If cfsSpecificEntry.Filter = False Then GoTo nextir

                dtrVcl = vVF.mdtabVoc.Rows.Find(ir)

                If dtrVcl Is Nothing Then GoTo nextir

                ' The left side comes from vVF's default indexer and the right side from VEntry2.
                ' Both sides are scanned with the same rules.
                strVocLTrain = vVF(dtrVcl)
                strVocRTrain = vVF.VEntry2(dtrVcl)

                'Left hand side:
                intPosAdd = InStr(strVocLTrain, "[ent]")
                ' Each side is split at "[ent]" and "[phr]": the word region runs from "[ent]" up
                ' to "[phr]", and the phrase region from "[phr]" to the end. A missing marker is
                ' set to Len+1, so an entry with no "[ent]" makes both regions empty and adds
                ' nothing. For example, in "[ent]a[lin]b[phr]c", intPosAdd is 1 and intPosPhr is
                ' 13, so the "[lin]" at 7 counts for words.
                If intPosAdd = 0 Then intPosAdd = Len(strVocLTrain) + 1
                intPosPhr = InStr(intPosAdd, strVocLTrain, "[phr]")
                If intPosPhr = 0 Then intPosPhr = Len(strVocLTrain) + 1

                'Right hand side:
                intPosAddR = InStr(strVocRTrain, "[ent]")
                If intPosAddR = 0 Then intPosAddR = Len(strVocRTrain) + 1
                intPosPhrR = InStr(intPosAddR, strVocRTrain, "[phr]")
                If intPosPhrR = 0 Then intPosPhrR = Len(strVocRTrain) + 1

                ' A word-region tag counts only if it lies before the phrase marker of the same
                ' side. "[lin]" does not match inside "[lin.f]", so the N and F checks stay apart.
                If Not mblnHasWrdN Then
                    intPosLin = InStr(intPosAdd, strVocLTrain, "[lin]")
                    If intPosLin > 0 And intPosLin < intPosPhr Then mblnHasWrdN = True

                    intPosLin = InStr(intPosAddR, strVocRTrain, "[lin]")
                    If intPosLin > 0 And intPosLin < intPosPhrR Then mblnHasWrdN = True
                End If
                If Not mblnHasWrdF Then
                    intPosLin = InStr(intPosAdd, strVocLTrain, "[lin.f]")
                    If intPosLin > 0 And intPosLin < intPosPhr Then mblnHasWrdF = True

                    intPosLin = InStr(intPosAddR, strVocRTrain, "[lin.f]")
                    If intPosLin > 0 And intPosLin < intPosPhrR Then mblnHasWrdF = True
                End If
                If Not mblnHasWrdGap Then
                    intPosGap = InStr(intPosAdd, strVocLTrain, "[gap]")
                    If intPosGap > 0 And intPosGap < intPosPhr Then mblnHasWrdGap = True

                    intPosGap = InStr(intPosAddR, strVocRTrain, "[gap]")
                    If intPosGap > 0 And intPosGap < intPosPhrR Then mblnHasWrdGap = True
                End If

                ' This uses the same word-region rule, with the gstrSfMed(4) marker as the tag
                ' searched for.
                If Not mblnHasWrdMedPho Then
                    intPosGap = InStr(intPosAdd, strVocLTrain, gstrSfMed(4))
                    If intPosGap > 0 And intPosGap < intPosPhr Then mblnHasWrdMedPho = True

                    intPosGap = InStr(intPosAddR, strVocRTrain, gstrSfMed(4))
                    If intPosGap > 0 And intPosGap < intPosPhrR Then mblnHasWrdMedPho = True
                End If

                ' Phrase tags need no upper bound: any hit at or after the "[phr]" position
                ' counts.
                If Not mblnHasPhrN Then
                    intPosLin = InStr(intPosPhr, strVocLTrain, "[lin]")
                    If intPosLin > 0 Then mblnHasPhrN = True

                    intPosLin = InStr(intPosPhrR, strVocRTrain, "[lin]")
                    If intPosLin > 0 Then mblnHasPhrN = True
                End If
                If Not mblnHasPhrF Then
                    intPosLin = InStr(intPosPhr, strVocLTrain, "[lin.f]")
                    If intPosLin > 0 Then mblnHasPhrF = True

                    intPosLin = InStr(intPosPhrR, strVocRTrain, "[lin.f]")
                    If intPosLin > 0 Then mblnHasPhrF = True
                End If
                If Not mblnHasPhrGap Then
                    intPosGap = InStr(intPosPhr, strVocLTrain, "[gap]")
                    If intPosGap > 0 Then mblnHasPhrGap = True

                    intPosGap = InStr(intPosPhrR, strVocRTrain, "[gap]")
                    If intPosGap > 0 Then mblnHasPhrGap = True
                End If
                If Not mblnHasPhrMedPho Then
                    intPosGap = InStr(intPosPhr, strVocLTrain, gstrSfMed(4))
                    If intPosGap > 0 Then mblnHasPhrMedPho = True

                    intPosGap = InStr(intPosPhrR, strVocRTrain, gstrSfMed(4))
                    If intPosGap > 0 Then mblnHasPhrMedPho = True
                End If
                ' The gstrSfAdd(3) marker counts anywhere from "[ent]" onward, whether in the word
                ' region or the phrase region.
                If Not mblnHasAddInf Then
                    If InStr(intPosAdd, strVocLTrain, gstrSfAdd(3)) > 0 Then mblnHasAddInf = True
                    If InStr(intPosAddR, strVocRTrain, gstrSfAdd(3)) > 0 Then mblnHasAddInf = True
                End If

' The GoTo statements above land here to move on to the next ID.
nextir:
            Next ir

            ' Any exception ends the scan silently. Flags found so far are kept, and the derived
            ' flags below are still computed from them.
            dtrVcl = Nothing
        Catch ex As Exception
            '****ERROR****
        End Try

        ' ContGap is set when F-type or gap content appears in either words or phrases. WrdNF and
        ' PhrNF combine the N and F kinds for each region.
        mblnHasContGap = mblnHasWrdF Or mblnHasPhrF Or mblnHasWrdGap Or mblnHasPhrGap
        mblnHasWrdNF = mblnHasWrdN Or mblnHasWrdF
        mblnHasPhrNF = mblnHasPhrN Or mblnHasPhrF

        ' mstrTrainCont is read as one character per switch: characters 5 to 8 for Dictation and 1
        ' to 4 for every other type. Any character other than "0" counts as on, and that includes
        ' a missing character, because Mid past the end gives "". For example, "1010" for a
        ' non-dictation type turns WrdN and PhrN on and WrdF and PhrF off.
        Select Case veintTrainType
            Case genuTT.Dictation
                blnContWrdN = Mid(vVF.mstrTrainCont, 5, 1) <> "0"
                blnContWrdF = Mid(vVF.mstrTrainCont, 6, 1) <> "0"
                blnContPhrN = Mid(vVF.mstrTrainCont, 7, 1) <> "0"
                blnContPhrF = Mid(vVF.mstrTrainCont, 8, 1) <> "0"
            Case Else
                blnContWrdN = Mid(vVF.mstrTrainCont, 1, 1) <> "0"
                blnContWrdF = Mid(vVF.mstrTrainCont, 2, 1) <> "0"
                blnContPhrN = Mid(vVF.mstrTrainCont, 3, 1) <> "0"
                blnContPhrF = Mid(vVF.mstrTrainCont, 4, 1) <> "0"
        End Select

        ' Block indexes are: 0 for word N, 1 for phrase N, 2 for both of those, 3 for word F or
        ' gap, 4 for phrase F or gap, and 5 for both of those. Each block needs the content to be
        ' present and its switch to be on.
        mblnHasContBlock(0) = mblnHasWrdN And blnContWrdN
        mblnHasContBlock(1) = mblnHasPhrN And blnContPhrN
        mblnHasContBlock(2) = mblnHasContBlock(0) And mblnHasContBlock(1)
        ' When an N block is active, the F/gap blocks also need gShow.Unit_ContGap to be on.
        If mblnHasContBlock(0) Or mblnHasContBlock(1) Then
            blnContWrdF = blnContWrdF And gShow.Unit_ContGap
            blnContPhrF = blnContPhrF And gShow.Unit_ContGap
        End If
        mblnHasContBlock(3) = (mblnHasWrdF Or mblnHasWrdGap) And blnContWrdF
        mblnHasContBlock(4) = (mblnHasPhrF Or mblnHasPhrGap) And blnContPhrF
        mblnHasContBlock(5) = mblnHasContBlock(3) And mblnHasContBlock(4)

        'Style-sensitive fonts:
        mblnSuggestStyleSens = False
        ' The style names from index 0 to mintStyAdd1-1 are lowercased and compared against a
        ' fixed set of names, so the match ignores case. Any match sets the suggestion, and the
        ' loop never clears it again.
        For pintI = 0 To vVF.Stys.mintStyAdd1 - 1
            Select Case LCase(vVF.Stys.mSty(pintI).mstrName)
                Case LCase("XSerif CE")
                    mblnSuggestStyleSens = True
                Case LCase("XSerif Cyr"), LCase("XSerif Old Russian"), LCase("XSerif Trans Rus-DIN"), LCase("XSerif Trans Rus-LC"), LCase("XSerif Trans UA-DIN"), LCase("XSerif Trediakovskij"), LCase("Times Glas")
                    mblnSuggestStyleSens = True
                Case "bwgrkl", "bwgrki", "sgreek"
                    mblnSuggestStyleSens = True
                Case LCase("LeedsBit EuroSouth"), LCase("Turkish Arial"), LCase("Turkish Courier New"), LCase("Turkish Curier"), LCase("Turkish Times New Roman"), LCase("Turkish Tms Roman")
                    mblnSuggestStyleSens = True
                Case "shebrew", "bwhebb", "bwhebl", "shalom old style"
                    mblnSuggestStyleSens = True
                Case LCase("XSerif Baltic")
                    mblnSuggestStyleSens = True
                Case LCase("XSerif Unicode")
                    mblnSuggestStyleSens = True
            End Select
        Next pintI
    End Sub

    'in a string, find the end of the next tag, if possible - to exclude it from the length calculation
    Private Shared Function SuperLenCountCountLin(ByVal vintIPos As Integer, ByVal vstrText As String) As Integer
        ' Returns the length of the visible text from vintIPos up to, but not including, the next
        ' "[/lin]", or 0 if there is none. "[par]" counts as one space, and added and media
        ' content and then all bracketed tags are removed before counting. For example,
        ' "ab[par]c[/lin]" from position 1 takes "ab[par]c", which becomes "ab c", so the result
        ' is 4. An end tag right at vintIPos also gives 0.
        Dim lngEndTagPos As Integer

        lngEndTagPos = InStr(vintIPos, vstrText, "[/lin]")
        If lngEndTagPos = 0 Then
            SuperLenCountCountLin = 0
        Else
            Dim strTemp As String

            strTemp = Mid(vstrText, vintIPos, lngEndTagPos - vintIPos)

            strTemp = SReplace(strTemp, "[par]", " ", False)
            strTemp = RemoveTags(NoMedCont(NoAddCont(strTemp)), "[", "]")
            SuperLenCountCountLin = Len(strTemp)
        End If
    End Function

    '======================================


    '=============UI Handling Code=============
    Private Sub cboLearnSys_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLearnSys.SelectedIndexChanged
        Dim clsSys As clsSys

        ' The handler is ignored until initialization is done, so that filling the combo does not
        ' trigger graph work.
        If Not (mblnInitializeDone) Then Exit Sub

        '#0# SysGroup
        If cboLearnSys.SelectedItem Is mTutSysGroup Then
            ' When the group entry is selected, its info text replaces the graph. Options are
            ' still read back before returning, and no system is resolved.
            lblInfoSysGroup.Text = mTutSysGroup.InfoText
            SetCtrVisible(lblInfoSysGroup, True)
            SetCtrVisible(picBox, False)
            OptionsGet(False)
            Exit Sub
        Else
            SetCtrVisible(lblInfoSysGroup, False)
            SetCtrVisible(picBox, True)
        End If
        '/#0# SysGroup

        Dim intDummy As Integer
        ' CboSelectedSys resolves the combo selection to a system. With Nothing, the handler
        ' returns, leaving the graph state as it was.
        clsSys = gLearnSystems.CboSelectedSys(cboLearnSys, False, True)
        If clsSys Is Nothing Then Exit Sub

        ' The graph is hidden while its state is re-estimated and shown again once the state has
        ' been reset.
        mGraphState.mblnVisible = False

        ' The graph layout is recalculated only when the box count changes, and it is sized to
        ' picBox's current client area.
        If clsSys.mintNBox <> mGraphData.mintNBox Then
            'Graph Menü
            mGraphData.Calc(gGraphStyleLearn, clsSys.mintNBox, False, True, picBox.ClientRectangle.Width, picBox.ClientRectangle.Height, picBox.BackColor, 3)
        End If
        ' The Estimate call's integer output is not used here. The tooltip below uses the same 25
        ' and 24 arguments, so the graph and its tooltip agree.
        mGraphState.Estimate(clsSys, clsSystems.menuType.Learn, False, False, 25, 24, intDummy)
        With mGraphState
            ' -1 clears any highlighted box, and DisposeJump drops any previous jump state before
            ' the graph is shown again.
            .mintHighlightBox = -1
            .DisposeJump()
            .mblnVisible = True

        End With

        ' Invalidate makes picBox repaint from the new mGraphState.
        picBox.Invalidate()
        ToolTip1.SetToolTip(picBox, mGraphState.ToolTipText(clsSystems.menuType.Learn, 25, 24))

        OptionsGet(False)
    End Sub
    Private Sub cboLearnSys_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLearnSys.KeyDown
        'Select a Learn System with Cursor:
        gLearnSystems.CboKeyDown(cboLearnSys, e)
    End Sub

    ''' <summary>
    ''' Checkbox handlers in this pattern change only the layout. They skip while mintChanging is
    ''' above zero, so that changes made in code do not re-enter ShowControls.
    ''' </summary>
    Private Sub chkAskSeply_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAskSeply_0.CheckStateChanged, chkAskSeply_1.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If mintChanging > 0 Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkConOnlyOne_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConOnlyOne.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub

        'Doesn't change anything for this option
    End Sub
    ''' <summary>
    ''' Handlers in this pattern only read the control values back into the current options and
    ''' leave the layout alone.
    ''' </summary>
    Private Sub chkGapAddWrongUse_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGapAddWrongUse.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub

        OptionsGet(False)
    End Sub
    Private Sub chkGapFixAltNumUse_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGapFixAltNumUse.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub

        OptionsGet(False)
    End Sub
    Private Sub chkHAPIUse_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHAPIUse.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If mintChanging > 0 Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkLimitUse_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLimitUse_0.CheckStateChanged, chkLimitUse_1.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If mintChanging > 0 Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkLimitFirst_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLimitFirst_0.CheckStateChanged, chkLimitFirst_1.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If mintChanging > 0 Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkGapMisGenIfNec_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGapMisGenIfNec.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        OptionsGet(False)
    End Sub
    Private Sub chkShowForms_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowForms_0.CheckStateChanged, chkShowForms_1.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If mintChanging > 0 Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkShowOther_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowOtherBlock_0.CheckStateChanged, chkShowOtherBlock_1.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If mintChanging > 0 Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkShowOtherF_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowOtherBlockF_0.CheckStateChanged, chkShowOtherBlockF_1.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If mintChanging > 0 Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkShowRest_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowRest_0.CheckStateChanged, chkShowRest_1.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If mintChanging > 0 Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkTimeUse_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTimeUseLearn.CheckStateChanged, chkTimeUseExam.CheckStateChanged, chkTimeUseTraz.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        OptionsGet(False)
    End Sub
    ''' <summary>
    ''' Unlike the handlers above, this one does not check mintChanging, so ShowControls also runs
    ''' when the box is changed in code.
    ''' </summary>
    Private Sub chkGapMisGenUse_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGapMisGenUse.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkAltWrong_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAltWrong.CheckStateChanged
        If Not (mblnInitializeDone) Then Exit Sub
        OptionsGet(False)
    End Sub


    ''' <summary>
    ''' The cheat flag must be set before the call, because the start routine then runs exactly as
    ''' if the start button had been clicked.
    ''' </summary>
    Private Sub cmdCheat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCheat.Click
        gNotify.Training_mblnCheat = True
        cmdStartUnit_Click(Nothing, Nothing)
    End Sub
    Private Sub cmdPrefs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrefs.Click
        'Set Options for Specific Options
        'Necessary because Options for training may change
        Dim intIniLo As Integer = 0
        Dim intIniHi As Integer = 1
        Dim i As Integer
        Dim intTmp As Integer
        Dim ic As Integer
        Dim tuoDef As clsUnitOptCommon
        Dim intTrainType As Integer = meintCurTrainType

        ' Defaults are written onto a copy of the current common options. Only the fields that
        ' belong to the current training type are overwritten, and the copy is then written back,
        ' so the other types' settings survive.
        Dim tuoTmp As New clsUnitOptCommon
        tuoTmp.CopyFrom(mCurUnitOptCommon)

        ' Both specific-option sets, 0 and 1, are reloaded. The vocabulary file's set is used when
        ' it is active, and the global default otherwise.
        For i = intIniLo To intIniHi
            If mVF.mUnitOptSpecific(intTrainType, i).IsActive Then
                mCurUnitOptSpecific(i).CopyFrom(mVF.mUnitOptSpecific(intTrainType, i))
            Else
                mCurUnitOptSpecific(i).CopyFrom(gTrainDef.mUnitOptSpecific(intTrainType, i))
            End If
        Next

        'Common
        tuoDef = New clsUnitOptCommon
        ' The same precedence applies to the common defaults: the vocabulary file's options if
        ' active, otherwise gTrainDef.
        If mVF.mUnitOptCommon.IsActive Then
            tuoDef.CopyFrom(mVF.mUnitOptCommon)
        Else
            tuoDef.CopyFrom(gTrainDef.mUnitOptCommon)
        End If
        ' meintCont is indexed by the training type, so it is reset only when that type is valid.
        If IsValidTrainType(meintCurTrainType) Then
            tuoTmp.meintCont(CShort(meintCurTrainType)) = tuoDef.meintCont(CShort(meintCurTrainType))
        End If

        ' These three fields are reset whatever the training type is.
        tuoTmp.mshoUkus = tuoDef.mshoUkus
        tuoTmp.mblnMixAbfLearn = tuoDef.mblnMixAbfLearn
        tuoTmp.mblnMixAbfExam = tuoDef.mblnMixAbfExam
        '-Train Specific-


        Select Case meintCurTrainType
            ' Only the fields of the current type are reset. Memo, Search, Cross and Speak have
            ' none, so for them only the shared fields above change.
            Case genuTT.View
                tuoTmp.mshoViewPairs = tuoDef.mshoViewPairs
            Case genuTT.Super
                tuoTmp.mblnSuperKeepQu = tuoDef.mblnSuperKeepQu
                For ic = 0 To 5
                    tuoTmp.mshoSuperTime(ic) = tuoDef.mshoSuperTime(ic)
                Next
            Case genuTT.Train
                tuoTmp.mblnGapFixAltNumUse = tuoDef.mblnGapFixAltNumUse
                tuoTmp.mblnGapAddWrongUse = tuoDef.mblnGapAddWrongUse
                tuoTmp.mblnGapMisGenUse = tuoDef.mblnGapMisGenUse
                tuoTmp.mblnGapMisGenIfNec = tuoDef.mblnGapMisGenIfNec
                For intTmp = 0 To 2
                    tuoTmp.mshoGapPerc(intTmp) = tuoDef.mshoGapPerc(intTmp)
                Next intTmp

                tuoTmp.mshoGapFixAltNum = tuoDef.mshoGapFixAltNum
                tuoTmp.mshoGapAddWrong = tuoDef.mshoGapAddWrong
            Case genuTT.Connect
                For i = intIniLo To intIniHi
                    tuoTmp.mblnConOnlyOne(i) = tuoDef.mblnConOnlyOne(i)
                    tuoTmp.mshoConPairs(i) = tuoDef.mshoConPairs(i)
                    tuoTmp.mshoConWrongL(i) = tuoDef.mshoConWrongL(i)
                    tuoTmp.mshoConWrongR(i) = tuoDef.mshoConWrongR(i)
                Next i
                tuoTmp.mblnConAltWrong = tuoDef.mblnConAltWrong
                tuoTmp.mblnConAltMisGen = tuoDef.mblnConAltMisGen
                tuoTmp.mblnConAltOtherEntries = tuoDef.mblnConAltOtherEntries
                tuoTmp.mblnConAltThisUnit_OLD = tuoDef.mblnConAltThisUnit_OLD
            Case genuTT.MChoice
                tuoTmp.mblnMcAltWrong = tuoDef.mblnMcAltWrong
                tuoTmp.mblnMcAltMisGen = tuoDef.mblnMcAltMisGen
                tuoTmp.mblnMcAltOtherEntries = tuoDef.mblnMcAltOtherEntries
                tuoTmp.mblnMcAltThisUnit_OLD = tuoDef.mblnMcAltThisUnit_OLD
                For i = intIniLo To intIniHi
                    tuoTmp.mshoMCnAlt(i) = tuoDef.mshoMCnAlt(i)
                Next i
            Case genuTT.Memo
            Case genuTT.Search
            Case genuTT.Cross
            Case genuTT.Speak
        End Select

        'copy only those now used, not all
        mCurUnitOptCommon.CopyFrom(tuoTmp)

        ' OptionsSet(True) pushes the restored options into the controls before ShowControls
        ' updates the layout.
        OptionsSet(True)
        ShowControls()
    End Sub
    Private Sub cmdSaveToVoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveToVoc.Click
    End Sub
    Private Sub frmUnit_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim chrKey As Char = eventArgs.KeyChar

        ' Enter (13) acts like the start button and Escape (27) like cancel. Setting Handled stops
        ' the key from being processed further.
        If chrKey = ChrW(13) Then
            cmdStartUnit_Click(Nothing, Nothing)
            eventArgs.Handled = True
        ElseIf chrKey = ChrW(27) Then
            cmdCancel_Click(Nothing, Nothing)
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub frmUnit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub optAltMisGen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAltMisGen.CheckedChanged
        If Not (mblnInitializeDone) Then Exit Sub
        ' CheckedChanged fires for both the radio button being cleared and the one being set.
        ' Acting only on the checked one does the work once per switch.
        If CType(sender, RadioButton).Checked Then
            If mintChanging > 0 Then Exit Sub
            ShowControls()
            OptionsGet(False)
        End If
    End Sub
    Private Sub optAltOtherEntries_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAltOtherEntries.CheckedChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If CType(sender, RadioButton).Checked Then
            If mintChanging > 0 Then Exit Sub
            ShowControls()
            OptionsGet(False)
        End If
    End Sub
    ''' <summary>
    ''' chkAltWrong also has a CheckStateChanged handler above, and a plain check or uncheck raises
    ''' both events, so both handlers run. This one also honours mintChanging and updates the
    ''' layout.
    ''' </summary>
    Private Sub chkAltWrong_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAltWrong.CheckedChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If mintChanging > 0 Then Exit Sub
        OptionsGet(False)
        ShowControls()
    End Sub

    Private Sub optTimeAllUseLearn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimeAllUseLearn.CheckedChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If CType(sender, RadioButton).Checked Then
            ' "All" enables the single total-time box for that learn mode, and the "Part" handlers
            ' below enable the separate vocabulary and sentence boxes instead.
            EnableTxtTime(genuLearnMode.Learn, True)
            OptionsGet(False)
        End If
    End Sub
    Private Sub optTimeAllUseExam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimeAllUseExam.CheckedChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If CType(sender, RadioButton).Checked Then
            EnableTxtTime(genuLearnMode.Exam, True)
            OptionsGet(False)
        End If
    End Sub
    Private Sub optTimeAllUseTraz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimeAllUseTraz.CheckedChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If CType(sender, RadioButton).Checked Then
            EnableTxtTime(genuLearnMode.Traz, True)
            OptionsGet(False)
        End If
    End Sub
    Private Sub optTimePartUseLearn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimePartUseLearn.CheckedChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If CType(sender, RadioButton).Checked Then
            EnableTxtTime(genuLearnMode.Learn, False)
            OptionsGet(False)
        End If
    End Sub
    Private Sub optTimePartUseExam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimePartUseExam.CheckedChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If CType(sender, RadioButton).Checked Then
            EnableTxtTime(genuLearnMode.Exam, False)
            OptionsGet(False)
        End If
    End Sub
    Private Sub optTimePartUseTraz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimePartUseTraz.CheckedChanged
        If Not (mblnInitializeDone) Then Exit Sub
        If CType(sender, RadioButton).Checked Then
            EnableTxtTime(genuLearnMode.Traz, False)
            OptionsGet(False)
        End If
    End Sub
    ''' <summary>
    ''' Exactly one of the two time layouts is enabled per learn mode: the total box when vblnAll is
    ''' True, and the two part boxes otherwise.
    ''' </summary>
    Private Sub EnableTxtTime(ByVal veintLearnMode As genuLearnMode, ByVal vblnAll As Boolean)
        '==================
        txtTimeAll(veintLearnMode).Enabled = vblnAll
        txtTimeVoc(veintLearnMode).Enabled = Not vblnAll
        txtTimeSent(veintLearnMode).Enabled = Not vblnAll
    End Sub

    '=================== Handle Tab Control ===================
    Private Sub tabUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabUnit.SelectedIndexChanged
        If Not (mblnInitializeDone) Then Exit Sub

        ' The page count is checked first because SelectedTab can be Nothing when there are no
        ' pages. Returning to the system tab rebuilds the graph through the combo handler.
        If tabUnit.TabPages.Count > 0 Then
            If tabUnit.SelectedTab.Equals(tpgSys) Then cboLearnSys_SelectedIndexChanged(cboLearnSys, New System.EventArgs())
        End If
    End Sub

    '================ Input Control#: Validating ===================
    Private Sub txtConWrongL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConWrongL.KeyDown
        ' While typing, the limit is a flat 20. Validating narrows it to 20 minus the pair count,
        ' so with 6 pairs at most 14 wrong items are accepted.
        mTxtConWrongL.msngMaxValue = 20
        mTxtConWrongL.KeyDown(sender, e)
    End Sub
    Private Sub txtConWrongR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConWrongR.KeyDown
        mTxtConWrongR.msngMaxValue = 20
        mTxtConWrongR.KeyDown(sender, e)
    End Sub
    Private Sub txtMCnAlt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMCnAlt.Validating
        ' The field wrapper checks the value first, and then the accepted value is read back into
        ' the options.
        mTxtMcnAlt.Validating(sender, e)
        OptionsGet(False)
    End Sub
    Private Sub txtConWrongL_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtConWrongL.Validating
        ' The limit is recomputed from the current pair count each time, so changing the pairs
        ' later is taken into account at the next validation.
        mTxtConWrongL.msngMaxValue = 20 - mNudConPairs.ToSho()
        mTxtConWrongL.Validating(sender, e)
        OptionsGet(False)
        ShowControls()
    End Sub
    Private Sub txtConWrongR_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtConWrongR.Validating
        mTxtConWrongR.msngMaxValue = 20 - mNudConPairs.ToSho()
        mTxtConWrongR.Validating(sender, e)
        OptionsGet(False)
        ShowControls()
    End Sub
    Private Sub txtGapAddWrong_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGapAddWrong.Validating
        ' The value is checked first and then stored through OptionsGet. Unlike the Con fields, no
        ' layout update follows.
        mTxtGapAddWrong.Validating(sender, e)
        OptionsGet(False)
    End Sub
End Class
