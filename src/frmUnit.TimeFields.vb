' Connects the unit form's time text boxes to its stored options and counts lines in tagged unit
' text. A key in a time box ticks that learn mode's time check box and picks its "all" or "part"
' option. Leaving a time box runs its helper's Validating, then OptionsGet copies the whole form
' into mCurUnitOptCommon and mCurUnitOptSpecific(meintCurCont). OptionsSet does the reverse and
' raises mintChanging while it runs, so any OptionsGet reached during that time returns at once.
' The start button first validates all controls, so the options hold the latest edits before
' StartUnit runs.
Option Strict Off
Option Explicit On

Partial Friend Class frmUnit
    Inherits System.Windows.Forms.Form

    'Liest die Optionen des Momentanfensters in die mCurUnitOptCommon/Specific ein.
    Private Sub OptionsGet(ByVal vblnUnitAOptOnly As Boolean)
        ' While OptionsSet is writing to the controls, the form holds a mix of old and new values,
        ' so reading it back now would store that mix over the options being applied.
        If mintChanging > 0 Then Exit Sub

        ' The common options are read for the current train type and content. The specific options
        ' are held per content, so only the entry for meintCurCont is changed.
        mCurUnitOptCommon.GetFromFrm(Me, meintCurTrainType, meintCurCont)
        mCurUnitOptSpecific(meintCurCont).GetFromFrm(Me, meintCurLearnMode, mblnTutUnit)
    End Sub

    'Setzt die Optionen des Momentanfensters nach mCurUnitOptCommon/Specific.
    Private Sub OptionsSet(ByVal vblnSetContAndBlockToo As Boolean)
        ' A counter is used instead of a flag so nested OptionsSet calls keep OptionsGet blocked
        ' until the outermost call has finished.
        mintChanging = mintChanging + 1

        mCurUnitOptCommon.SetToFrm(Me, meintCurTrainType, meintCurCont, vblnSetContAndBlockToo)
        ' When mblnCall_LearnModeTraz is set, Traz is forced over the learn mode stored for this
        ' content. The stored meintLearnMode itself is left as it is.
        If mblnCall_LearnModeTraz Then
            meintCurLearnMode = genuLearnMode.Traz
        Else
            meintCurLearnMode = mCurUnitOptSpecific(meintCurCont).meintLearnMode
        End If
        ' meintCurLearnMode must be chosen before this call, because the specific options are
        ' written to the form for that mode.
        mCurUnitOptSpecific(meintCurCont).SetToFrm(Me, meintCurLearnMode, vblnSetContAndBlockToo, mblnTutUnit, gWinOpt)

        ' This line is reached only if both SetToFrm calls return normally; the counter has to
        ' come back to its earlier value or OptionsGet stays disabled.
        mintChanging = mintChanging - 1
    End Sub

    ''' <summary>
    ''' In each of the three box arrays, index 0, 1 and 2 belong to Learn, Exam and Traz. The time
    ''' is switched on only when KeyDownChange returns True for this key.
    ''' </summary>
    Private Sub txtTimeAllLearn_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTimeAllLearn.KeyDown
        If mTxtTimeAll(0).KeyDownChange(sender, eventArgs) Then ActivateTime(genuLearnMode.Learn, True)
    End Sub

    Private Sub txtTimeAllExam_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTimeAllExam.KeyDown
        If mTxtTimeAll(1).KeyDownChange(sender, eventArgs) Then ActivateTime(genuLearnMode.Exam, True)
    End Sub

    Private Sub txtTimeAllTraz_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTimeAllTraz.KeyDown
        If mTxtTimeAll(2).KeyDownChange(sender, eventArgs) Then ActivateTime(genuLearnMode.Traz, True)
    End Sub

    ''' <summary>
    ''' Sentence and vocabulary time boxes both pass False, so they select the shared "part" option
    ''' of their mode, unlike the "all" boxes.
    ''' </summary>
    Private Sub txtTimeSentLearn_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTimeSentLearn.KeyDown
        If mTxtTimeSent(0).KeyDownChange(sender, eventArgs) Then ActivateTime(genuLearnMode.Learn, False)
    End Sub

    Private Sub txtTimeSentExam_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTimeSentExam.KeyDown
        If mTxtTimeSent(1).KeyDownChange(sender, eventArgs) Then ActivateTime(genuLearnMode.Exam, False)
    End Sub

    Private Sub txtTimeSentTraz_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTimeSentTraz.KeyDown
        If mTxtTimeSent(2).KeyDownChange(sender, eventArgs) Then ActivateTime(genuLearnMode.Traz, False)
    End Sub

    Private Sub txtTimeVocLearn_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTimeVocLearn.KeyDown
        If mTxtTimeVoc(0).KeyDownChange(sender, eventArgs) Then ActivateTime(genuLearnMode.Learn, False)
    End Sub

    Private Sub txtTimeVocExam_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTimeVocExam.KeyDown
        If mTxtTimeVoc(1).KeyDownChange(sender, eventArgs) Then ActivateTime(genuLearnMode.Exam, False)
    End Sub

    Private Sub txtTimeVocTraz_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTimeVocTraz.KeyDown
        If mTxtTimeVoc(2).KeyDownChange(sender, eventArgs) Then ActivateTime(genuLearnMode.Traz, False)
    End Sub

    ''' <summary>
    ''' The helper's Validating runs before OptionsGet, so the value read back into the options is
    ''' the one the helper has just handled.
    ''' </summary>
    Private Sub txtSuperTime0_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSuperTime0.Validating
        mTxtSuperTime(0).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtSuperTime1_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSuperTime1.Validating
        mTxtSuperTime(1).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtSuperTime2_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSuperTime2.Validating
        mTxtSuperTime(2).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtSuperTime3_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSuperTime3.Validating
        mTxtSuperTime(3).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtSuperTime4_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSuperTime4.Validating
        mTxtSuperTime(4).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtSuperTime5_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSuperTime5.Validating
        mTxtSuperTime(5).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    ''' <summary>
    ''' KeyPress switches the time on for every typed character without checking it. KeyDown does so
    ''' only when KeyDownChange reports a change.
    ''' </summary>
    Private Sub txtTimeAllLearn_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeAllLearn.KeyPress
        ActivateTime(genuLearnMode.Learn, True)
    End Sub

    Private Sub txtTimeAllExam_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeAllExam.KeyPress
        ActivateTime(genuLearnMode.Exam, True)
    End Sub

    Private Sub txtTimeAllTraz_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeAllTraz.KeyPress
        ActivateTime(genuLearnMode.Traz, True)
    End Sub

    ''' <summary>
    ''' veintLearnMode is used directly as the index into chkTimeUse, optTimeAllUse and
    ''' optTimePartUse. The check box is set first, then one of the two option buttons for that same
    ''' mode.
    ''' </summary>
    Private Sub ActivateTime(ByVal veintLearnMode As genuLearnMode, ByVal vblnAll As Boolean)
        SetChk(chkTimeUse(veintLearnMode), True)
        If vblnAll Then
            SetOpt(optTimeAllUse(veintLearnMode), True)
        Else
            SetOpt(optTimePartUse(veintLearnMode), True)
        End If
    End Sub

    Private Sub txtTimeAllLearn_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTimeAllLearn.Validating
        mTxtTimeAll(0).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtTimeAllExam_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTimeAllExam.Validating
        mTxtTimeAll(1).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtTimeAllTraz_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTimeAllTraz.Validating
        mTxtTimeAll(2).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtTimeSentLearn_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeSentLearn.KeyPress
        ActivateTime(genuLearnMode.Learn, False)
    End Sub

    Private Sub txtTimeSentExam_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeSentExam.KeyPress
        ActivateTime(genuLearnMode.Exam, False)
    End Sub

    Private Sub txtTimeSentTraz_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeSentTraz.KeyPress
        ActivateTime(genuLearnMode.Traz, False)
    End Sub

    Private Sub txtTimeSentLearn_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTimeSentLearn.Validating
        mTxtTimeSent(0).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtTimeSentExam_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTimeSentExam.Validating
        mTxtTimeSent(1).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtTimeSentTraz_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTimeSentTraz.Validating
        mTxtTimeSent(2).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtTimeVocLearn_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeVocLearn.KeyPress
        ActivateTime(genuLearnMode.Learn, False)
    End Sub

    Private Sub txtTimeVocExam_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeVocExam.KeyPress
        ActivateTime(genuLearnMode.Exam, False)
    End Sub

    Private Sub txtTimeVocTraz_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeVocTraz.KeyPress
        ActivateTime(genuLearnMode.Traz, False)
    End Sub

    Private Sub txtTimeVocLearn_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTimeVocLearn.Validating
        mTxtTimeVoc(0).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtTimeVocExam_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTimeVocExam.Validating
        mTxtTimeVoc(1).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    Private Sub txtTimeVocTraz_Validating(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTimeVocTraz.Validating
        mTxtTimeVoc(2).Validating(sender, eventArgs)
        OptionsGet(False)
    End Sub

    ''' <summary>
    ''' Closing only hides the form through HideMe; the instance stays alive for later use.
    ''' </summary>
    Friend Sub CloseForm()
        HideMe()
    End Sub

    ''' <summary>
    ''' The title text is cleared before hiding, so the next showing does not briefly display the
    ''' previous unit's title.
    ''' </summary>
    Private Sub HideMe()
        'Fenstertext löschen
        lblTitle.Text = ""
        FormHide(Me, genuForm.Unit)
    End Sub

    ''' <summary>
    ''' The text is walked through its "[lin" markers, first those after "[ent]" and before "[phr]",
    ''' then those after "[phr]". Each marker uses the next character of vstrWrdMx or vstrPhrMx, in
    ''' that order. Only where that character is "3" and the marker is "[lin]" or "[lin.f]" is
    ''' SuperLenCountCountLin added. Example: "[ent][lin]a[lin]b[phr][lin]c" with vstrWrdMx "13" and
    ''' vstrPhrMx "3" finds markers at 6, 12 and 23. It skips 6 because its character is "1" and
    ''' adds the counts for 12 and 23. Markers past a mask's length are ignored, and empty masks
    ''' return 0.
    ''' </summary>
    Private Function SuperLenCount(ByVal vstrText As String, ByVal vstrWrdMx As String, ByVal vstrPhrMx As String) As Integer
        Dim intCntLin As Integer                        'Zeilenzähler (4.10a)
        ' intStartEnt is also the search cursor. When "[ent]" is missing it is set to Len+1, so
        ' the next InStr starts past the end, returns 0, and the word loop ends at once.
        Dim intStartEnt As Integer                      'Startposition Eintrag im Text (7.00b)
        ' intStartPhr ends the word section and starts the phrase section. When "[phr]" is missing
        ' it is Len+1, so words run to the end of the text and the phrase loop finds nothing.
        Dim intStartPhr As Integer                      'Startposition Phrasen im Text (7.00b)
        ' i advances on every "[lin" found, including markers that are neither "[lin]" nor
        ' "[lin.f]". Because of that, mask position i belongs to the i-th marker found, not to the
        ' i-th matching line.
        Dim i As Integer                                'Zähler (7.00b)
        Dim strZ As String                              'temporärer String

        '(F1) intCntLin wird 0 initialisiert.
        intCntLin = 0

        '(F2) intStartPhr = Position von "[phr]" in vstrText.
        intStartPhr = InStr(vstrText, "[phr]")
        '(F3) Wenn intStartPhr = 0 ist, wird er auf das Ende gesetzt.
        If intStartPhr = 0 Then intStartPhr = Len(vstrText) + 1

        '(F4) intStartEnt = Position von "[ent]" in vstrText.
        intStartEnt = InStr(vstrText, "[ent]")
        '(F5) Wenn intStartEnt = 0 ist, wird er auf das Ende gesetzt.
        If intStartEnt = 0 Then intStartEnt = Len(vstrText) + 1

        '(F6) i wird von 1 bis Länge von vstrWrdMx gezählt.
        For i = 1 To Len(vstrWrdMx)
            '(F7) intStartEnt wird auf die nächste Position von "[lin" ab intStartEnt gesetzt.
            intStartEnt = InStr(intStartEnt + 1, vstrText, "[lin")
            '(F8) Wenn intStartEnt=0 oder =>intStartPhr (Vokabeln zu Ende), wird die Schleife (F6) verlassen.
            If intStartEnt = 0 Or intStartEnt >= intStartPhr Then Exit For
            '(F9) Wenn an intStartEnt eine Textzeile im oder am Ende startet, ...:
            If StrContainsAt(vstrText, intStartEnt, "[lin]", True, 0) Or StrContainsAt(vstrText, intStartEnt, "[lin.f]", True, 0) Then
                '(F10) ... wird das i-te Zeichen aus vstrWrdMx in strZ gelesen.
                strZ = Mid(vstrWrdMx, i, 1)
                '(F11) Wenn strZ = "3" ("Superman" kommt vor), ...:
                If strZ = "3" Then
                    '(F12) ... wird die Anzahl der Zeilen von intStartEnt abgezählt und zu intCntLin addiert.
                    intCntLin = intCntLin + SuperLenCountCountLin(intStartEnt, vstrText)
                End If
            End If
        Next i

        '(F13) intStartEnt wird auf den Start der Phrasen gesetzt.
        intStartEnt = intStartPhr

        '(F14) i wird von 1 bis Länge von vstrPhrMx gezählt.
        For i = 1 To Len(vstrPhrMx)
            '(F15) intStartEnt wird auf die nächste Position von "[lin" ab intStartEnt gesetzt.
            intStartEnt = InStr(intStartEnt + 1, vstrText, "[lin")
            '(F16) Wenn intStartEnt=0, wird die Schleife (F14) verlassen.
            If intStartEnt = 0 Then Exit For
            '(F17) Wenn an intStartEnt eine Textzeile im oder am Ende startet, ...:
            If StrContainsAt(vstrText, intStartEnt, "[lin]", True, 0) Or StrContainsAt(vstrText, intStartEnt, "[lin.f]", True, 0) Then
                '(F18) ... wird das i-te Zeichen aus vstrPhrMx in strZ gelesen.
                strZ = Mid(vstrPhrMx, i, 1)
                '(F19) Wenn strZ = "3" ("Superman" kommt vor), ...:
                If strZ = "3" Then
                    '(F20) ... wird die Anzahl der Zeilen von intStartEnt abgezählt und zu intCntLin addiert.
                    intCntLin = intCntLin + SuperLenCountCountLin(intStartEnt, vstrText)
                End If
            End If
        Next i

        '(P1) Return intCntLin.
        SuperLenCount = intCntLin
    End Function

    Private Sub cmdStartUnit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartUnit.Click
        ' Validating all controls first runs the pending Validating handlers, and through them
        ' OptionsGet, so StartUnit sees the last value typed.
        ValidateControls(Me)
        ' When StartUnit returns False, the cancel handler is called directly with Nothing for
        ' both arguments, so it must not rely on its sender or event arguments.
        If StartUnit() Then HideMe() Else cmdCancel_Click(Nothing, Nothing)
    End Sub

End Class
