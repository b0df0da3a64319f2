' Handles the unit form's content-block, learn-mode, direction, dialect, gap-percentage and puzzle
' controls, and supplies the per-learn-mode timing controls. Every change handler first returns
' until mblnInitializeDone is set, and most also return while mintChanging is above zero, so that
' code-driven updates don't re-trigger them. After that, each handler updates form state such as
' meintCurCont, meintCurLearnMode or mchrDirecCur, calls OptionsGet or OptionsSet, and then
' ShowControls. Combo items are clsUnitContBlockElement objects, and SelectedContBlock reads and
' writes the block through them.
Option Strict Off

Imports System.Drawing.Color
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmUnit
	Inherits System.Windows.Forms.Form


    'Def.Inst. = globale EINMALIGE Instanz
    'DisableCbo = - Kann man nicht generell " If (mblnChangingcboContBlock) OrElse (mintChanging>0) Then Exit SUB" machen, weil die Steuerelemente ja u.a. geändert werden!
    '   Strings: Nur 1 Call der [Format()- oder Berechn?]Funktion!

    '16.05.06
    '- Timing-Assistent: Bei UseTime=InitialValue darf nichts sein

    '-------------


    '########################## --------------------------

    Friend Enum menuContBlock
        ''' <summary>
        ''' Returned by SelectedContBlock when the combo has no selected item.
        ''' </summary>
        None = -1
        'Need-to-know: Arrayelementmapping mblnHasContBlock(5)
        Wrd = 0
        Phr = 1
        WrdAndPhr = 2
        Form = 3
        Gap = 4
        FormAndGap = 5

    End Enum

    ''' <summary>
    ''' Both is 3, not 2, so these values are not a contiguous index range.
    ''' </summary>
    Friend Enum menuDirecSel
        None = -1 '19.04.06
        Lang1ToLang2 = 0 '<-->Direc=83 'Lang1 To Lang2
        Lang2ToLang1 = 1 '<-->Direc=49 'Lang2 To Lang1
        Both = 3 '<-->Direc=51 'Both
    End Enum


    '########################## --------------------------

    Friend Function txtTimeSent(ByVal veintLearnMode As genuLearnMode) As TextBox

        ' Maps a learn mode to its own timing text box; any mode other than Learn, Exam or Traz
        ' returns Nothing, which callers must allow for.
        Select Case veintLearnMode
            Case genuLearnMode.Learn
                txtTimeSent = Me.txtTimeSentLearn
            Case genuLearnMode.Exam
                txtTimeSent = Me.txtTimeSentExam
            Case genuLearnMode.Traz
                txtTimeSent = Me.txtTimeSentTraz
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Same mode-to-control mapping as txtTimeSent, for the timing check boxes.
    ''' </summary>
    Friend Function chkTimeUse(ByVal veintLearnMode As genuLearnMode) As CheckBox

        Select Case veintLearnMode
            Case genuLearnMode.Learn
                chkTimeUse = Me.chkTimeUseLearn
            Case genuLearnMode.Exam
                chkTimeUse = Me.chkTimeUseExam
            Case genuLearnMode.Traz
                chkTimeUse = Me.chkTimeUseTraz
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Same mode-to-control mapping, for the "all" timing radio buttons.
    ''' </summary>
    Friend Function optTimeAllUse(ByVal veintLearnMode As genuLearnMode) As RadioButton

        Select Case veintLearnMode
            Case genuLearnMode.Learn
                optTimeAllUse = Me.optTimeAllUseLearn
            Case genuLearnMode.Exam
                optTimeAllUse = Me.optTimeAllUseExam
            Case genuLearnMode.Traz
                optTimeAllUse = Me.optTimeAllUseTraz
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Same mode-to-control mapping, for the "part" timing radio buttons.
    ''' </summary>
    Friend Function optTimePartUse(ByVal veintLearnMode As genuLearnMode) As RadioButton

        Select Case veintLearnMode
            Case genuLearnMode.Learn
                optTimePartUse = Me.optTimePartUseLearn
            Case genuLearnMode.Exam
                optTimePartUse = Me.optTimePartUseExam
            Case genuLearnMode.Traz
                optTimePartUse = Me.optTimePartUseTraz
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Shared by all three gap sliders, so every change relabels all three as shares of their
    ''' total.
    ''' </summary>
    Private Sub hsbGapPerc_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles hsbGapPerc_0.ValueChanged, hsbGapPerc_1.ValueChanged, hsbGapPerc_2.ValueChanged

        If Not mblnInitializeDone Then Exit Sub
        '***** Code *****

        Dim lngSum, I As Integer

        lngSum = 0
        For I = 0 To 2
            lngSum += hsbGapPerc(I).Value
        Next I
        ' Each label is rounded on its own, e.g. values 20/30/50 give 20%, 30% and 50%, but 1/1/1
        ' gives Int(33.33+0.5)=33 for each, so the labels can add up to 99%.
        For I = 0 To 2
            If lngSum = 0 Then
                ' When all sliders are zero, a fixed CultStr text is shown instead of dividing by
                ' a zero sum.
                lblGapPerc(I).Text = CultStr(33) & "%"  '26.07.06 "Div-by-zero" vermeiden
            Else
                lblGapPerc(I).Text = CultStr(CInt(Int(hsbGapPerc(I).Value / lngSum * 100 + 0.5)), True) & "%"
            End If
        Next I

        ' Called only after the labels are refreshed.
        OptionsGet(False)

        '***** Code *****

    End Sub

    Friend Property SelectedContBlock() As menuContBlock

        Get

            ' An empty selection yields None rather than a cast of Nothing.
            If cboContBlock.SelectedItem Is Nothing Then Return menuContBlock.None

            Return CType(cboContBlock.SelectedItem, clsUnitContBlockElement).meintContBlock

        End Get
        Set(ByVal value As menuContBlock)

            ' Tries the requested block first, then the first available block in enum order with
            ' the same content (ContOfContBlock), then any available block. E.g. FormAndGap
            ' missing, Form missing, Gap present → Gap.
            Dim blnSuccessful As Boolean
            Dim intI As Integer

            If mblnHasContBlock(CInt(value)) Then 'UNITCONTBLOCK: MENUORDERED!
                blnSuccessful = True
            Else
                blnSuccessful = False
                'if "FormAndGap"=value --> "Form" or "Gap" or "WrdAndPhr" or "Wrd" or "Phr" probieren
                'in MENUORDER
                Dim contblockCur As menuContBlock
                For intI = 0 To 5
                    contblockCur = CType(intI, menuContBlock)
                    If (ContOfContBlock(contblockCur) = ContOfContBlock(value)) AndAlso mblnHasContBlock(intI) Then
                        value = contblockCur
                        blnSuccessful = True
                        Exit For
                    End If
                Next intI

                'if still not successful: take first available contblock
                If Not blnSuccessful Then
                    For intI = 0 To 5
                        If mblnHasContBlock(intI) Then
                            value = CType(intI, menuContBlock)
                            blnSuccessful = True
                            Exit For
                        End If
                    Next intI
                End If

            End If

            ' Reached only when mblnHasContBlock is False for all six blocks; the combo is then
            ' left untouched.
            If Not blnSuccessful Then
                UnexpectedCase("")
                Exit Property
            End If

            ' Selects the combo item holding the chosen block; if no item holds it, the selection
            ' does not change.
            For intI = 0 To cboContBlock.Items.Count - 1
                With CType(cboContBlock.Items(intI), clsUnitContBlockElement)
                    If .meintContBlock = value Then
                        SetCbo(cboContBlock, intI)
                        Exit For
                    End If
                End With
            Next intI

        End Set

    End Property

    Private Sub cboContBlock_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboContBlock.SelectedIndexChanged

        If Not mblnInitializeDone Then Exit Sub

        ' Set while code is filling or changing this combo, so the refresh below runs only for
        ' user changes.
        If mblnChangingCboContBlock Then Exit Sub
        If mintChanging > 0 Then Exit Sub

        '***** Code *****

        Select Case SelectedContBlock

            Case menuContBlock.Wrd, menuContBlock.Phr, menuContBlock.WrdAndPhr
                meintCurCont = clsAbf.menuCont.Translation

            Case menuContBlock.Form, menuContBlock.Gap, menuContBlock.FormAndGap
                meintCurCont = clsAbf.menuCont.FormOrGap

            Case Else
                UnexpectedCase("")

        End Select

        ' Unlike the other handlers, this one calls OptionsSet, after meintCurCont has been
        ' changed.
        OptionsSet(False)
        ShowControls()

        '***** Code *****

    End Sub

    '**************** Random-Learning *******************

    Private Sub cboDirec_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDirec_0.SelectedIndexChanged, cboDirec_1.SelectedIndexChanged

        Dim intI, intIndex As Integer

        If Not mblnInitializeDone Then Exit Sub

        '***** Code *****

        If mintChanging > 0 Then Exit Sub

        ' The control's name selects which of the two direction slots (mstrDirecPoss,
        ' mchrDirecCur) is updated.
        intI = IndexOfName(CType(eventSender, System.Windows.Forms.ComboBox).Name)

        intIndex = CType(eventSender, System.Windows.Forms.ComboBox).SelectedIndex
        ' Each character of mstrDirecPoss(intI) is one direction choice, matched to the combo
        ' index. An index of -1 or one past the string leaves mchrDirecCur unchanged.
        If (intIndex >= 0) And (intIndex < mstrDirecPoss(intI).Length) Then mchrDirecCur(intI) = mstrDirecPoss(intI).Chars(intIndex)


        OptionsGet(False)
        SecureSetFocus(Me.tabUnit) 'Focus weg, damit nicht ständig PROBLEM bei der Auswertung KeyDown/KeyUp MitÄsc(Sondertaste)
        ShowControls()

        '***** Code *****

    End Sub

    Private Sub cboLearnMode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboLearnMode.SelectedIndexChanged

        If Not mblnInitializeDone Then Exit Sub

        If mintChanging > 0 Then Exit Sub

        'mblnCall_LearnModeTraz kann nur True werden, wenn ETWAS geändert wird!
        If mblnCall_LearnModeTraz Then
            meintCurLearnMode = genuLearnMode.Traz
        Else
            ' Indexes other than 0 and 1 leave meintCurLearnMode as it was.
            Select Case cboLearnMode.SelectedIndex
                Case 0 : meintCurLearnMode = genuLearnMode.Learn
                Case 1 : meintCurLearnMode = genuLearnMode.Exam
            End Select
        End If

        OptionsGet(False)
        ShowControls()

    End Sub

    Private Sub cboDialect_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDialect.SelectedIndexChanged

        If Not mblnInitializeDone Then Exit Sub

        '***** Code *****

        If mintChanging > 0 Then Exit Sub

        ' A dialect change only refreshes the display; no options are read or written.
        ShowControls()

        '***** Code *****

    End Sub

    ''' <summary>
    ''' Groups the six blocks into two content kinds; the SelectedContBlock fallback relies on this
    ''' grouping. An invalid block returns Nothing, which is the enum's zero value.
    ''' </summary>
    Friend Function ContOfContBlock(ByVal veintContBlock As menuContBlock) As clsAbf.menuCont

        Select Case veintContBlock
            Case menuContBlock.Wrd, menuContBlock.Phr, menuContBlock.WrdAndPhr
                Return clsAbf.menuCont.Translation
            Case menuContBlock.Form, menuContBlock.Gap, menuContBlock.FormAndGap
                Return clsAbf.menuCont.FormOrGap
            Case Else
                UnexpectedCase("")
                Return Nothing
        End Select

    End Function

    '** Puzzle ****************************************************

    Private Sub cboPuzzleType_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cboPuzzleFieldForm.SelectedIndexChanged

        ' The puzzle handlers only refresh the display once initialization is done; they do not
        ' check mintChanging.
        If Not mblnInitializeDone Then Exit Sub
        ShowControls()

    End Sub

    Private Sub chkPuzzleReverse_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkPuzzleReverse.CheckStateChanged

        If Not mblnInitializeDone Then Exit Sub
        ShowControls()

    End Sub

    Private Sub chkPuzzleUseAll_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkPuzzleUseAll.CheckStateChanged
        If Not mblnInitializeDone Then Exit Sub
        ShowControls()

    End Sub


    '** Flüsterbild: Rauschen aufnehmen ****************************************************

    Private Sub cmdRecordNoise_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdRecordNoise.Click

        ' The noise recording runs entirely through clsWavRecording, using the global user,
        ' options, music and install info.
        clsWavRecording.RecordNoiseAndSaveToOptions(gUser, gOptionsOpt, gMusic, False, gInstallInfo)

    End Sub

    Private Sub pnlTimeTraz_Paint(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles pnlTimeTraz.Paint

    End Sub

End Class

''' <summary>
''' A combo item that pairs a content block with its caption; cboContBlock holds these items and
''' SelectedContBlock reads meintContBlock from them.
''' </summary>
Friend Class clsUnitContBlockElement

    Friend meintContBlock As frmUnit.menuContBlock
    Friend mstrCaption As String

    Friend Sub New(ByVal veintContBlock As frmUnit.menuContBlock, ByVal veintCurTrainType As genuTT)

        meintContBlock = veintContBlock
        ' Both prefixes stay empty here, so each caption is just the modMain.Ty text for its
        ' block.
        Dim strPrepl As String = "" : Dim strPrepl2 As String = ""

        Select Case veintCurTrainType
            Case genuTT.Dictation
        End Select

        ' Translation blocks take the strPrepl prefix and form/gap blocks take strPrepl2, so the
        ' two groups can be prefixed separately.
        Select Case veintContBlock
            Case frmUnit.menuContBlock.Wrd : mstrCaption = strPrepl & modMain.Ty("V+n{{keywords}}§07151§")
            Case frmUnit.menuContBlock.Phr : mstrCaption = strPrepl & modMain.Ty("Sätze§07152§")
            Case frmUnit.menuContBlock.WrdAndPhr : mstrCaption = strPrepl & modMain.Ty("V+n{{keywords}} + Sätze§07153§")
            Case frmUnit.menuContBlock.Form : mstrCaption = strPrepl2 & modMain.Ty("Formen§07154§")
            Case frmUnit.menuContBlock.Gap : mstrCaption = strPrepl2 & modMain.Ty("Lücken§07155§")
            Case frmUnit.menuContBlock.FormAndGap : mstrCaption = strPrepl2 & modMain.Ty("Formen + Lücken§07156§")
            Case Else : UnexpectedCase("") : mstrCaption = ""
        End Select

    End Sub

    ''' <summary>
    ''' The ComboBox shows each item through ToString, so this caption is what the user sees.
    ''' </summary>
    Public Overrides Function ToString() As String

        Return mstrCaption
    End Function

End Class
