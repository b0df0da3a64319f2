' A user control that edits the layout of a printed list: page borders, one to three columns, font
' size, row spacing, and a row of up to 20 elements. Each element's right boundary is a tab,
' stored as a fraction of the row width, that can be dragged in picRow. All settings live in mOpt.
' Edits flow from the text boxes, combo boxes and scroll bars through their handlers into
' RefreshArgs, which copies the controls into mOpt and repaints the page draft and the column
' pictures. Most layout changes also call ShowCalcPages, which cancels a running page count so an
' outdated count is dropped. CallShow must run first because it supplies mAct and mVF, which
' several handlers and paint routines read; layout checks, preview and printing all go through
' mPrintList.CalcLayout, whose blank return means the layout fits.
Option Explicit On

Friend Class uctPrintList
	Inherits System.Windows.Forms.UserControl
	
	''' <summary>
	''' Form identifier handed to the output frame when this control is shown.
	''' </summary>
	Private Const meintForm As modForms.genuForm = modForms.genuForm.PrintList
	''' <summary>
	''' Handlers and paint routines that test this flag do nothing while it is False; New takes it
	''' from modMain.EarlyInitializeDone during setup and forces it to True as its last step.
	''' </summary>
	Private mblnInitializeDone As Boolean
	
    Friend mUctInfo As clsUctInfo
	
	
    ''' <summary>
    ''' Friend so code outside this class can set it; while True, the TextChanged handlers and
    ''' RefreshArgs skip their work, so the controls can be filled without each change being written
    ''' back into mOpt.
    ''' </summary>
    Friend mblnBlockEvents As Boolean   'durch Hinzufügen von 'Friend' anstelle von 'Dim'
	
	Private mAct As clsAct
	
	Private mVF As clsVF
	''' <summary>
	''' Each wrapper is bound in New to one input control and is read back with ToSng or ToDbl; the
	''' border wrappers get their limits reset on every Validating from the printer margins and the
	''' opposite border.
	''' </summary>
	Friend mDudFontSize As clsTxtFontSize  'durch Hinzufügen von 'Friend' anstelle von 'Dim'
	Friend mTxtElemGapWidth As clsTxtNum  'durch Hinzufügen von 'Friend' anstelle von 'Dim'
	Friend mTxtBrdLeft As clsTxtNum  'durch Hinzufügen von 'Friend' anstelle von 'Dim'
	Friend mTxtBrdRight As clsTxtNum  'durch Hinzufügen von 'Friend' anstelle von 'Dim'
	Friend mTxtBrdTop As clsTxtNum  'durch Hinzufügen von 'Friend' anstelle von 'Dim'
	Friend mTxtBrdBottom As clsTxtNum  'durch Hinzufügen von 'Friend' anstelle von 'Dim'
	Friend mTxtColGapWidth As clsTxtNum  'durch Hinzufügen von 'Friend' anstelle von 'Dim'
	Friend mTxtFirstNum As clsTxtNum  'durch Hinzufügen von 'Friend' anstelle von 'Dim'
	Friend mTxtParaFact As clsTxtNum  'durch Hinzufügen von 'Friend' anstelle von 'Dim'
	Friend mTxtRowDist As clsTxtNum  'durch Hinzufügen von 'Friend' anstelle von 'Dim'
	
	''' <summary>
	''' A4 portrait size in cm; the layout calls and all border limits use these two fields,
	''' converted with CinOfCm where CalcLayout needs them.
	''' </summary>
	Private msngPageWidth_cm As Single = 21
	Private msngPageHeight_cm As Single = 29.7f
	
	Friend Const msngPREF_FONT_SIZE As Single = 12
	
	''' <summary>
	''' Upper bound on row elements; cmdAdd_Click refuses to add past it and plays an error sound.
	''' </summary>
	Private Const mintM_ELEM_MAX As Integer = 20
	
	''' <summary>
	''' Holds every print-list setting; GetFromFrm and SetToFrm copy between it and the controls,
	''' mElem(1..mintNElem) is the element row and mintElemSel the selected element, which the
	''' handlers treat as no selection when it is 0.
	''' </summary>
	Friend mOpt As clsPrintListOpt
    Private mPrintList As clsPrintList

    ''' <summary>
    ''' Drag state for picRow: the element whose right tab is being dragged (0 when no drag), plus
    ''' that tab's fraction and pixel position before the drag, restored by picRow_MouseUp when the
    ''' drop is rejected.
    ''' </summary>
    Private mintDragETab As Integer
    Private msngDragETabBackup As Single
    Private mintDragETabOnPicBackup As Integer
	
	''' <summary>
	''' Result of the last mOpt.PaintRow call.
	''' </summary>
	Private mblnPicRowError As Boolean
	
	''' <summary>
	''' Index 0 stays Nothing; New binds 1 to 3 to the designer controls so a column count can index
	''' them directly.
	''' </summary>
	Private lblCols(3) As System.Windows.Forms.Label
	Private picCols(3) As System.Windows.Forms.PictureBox
	
    Public Sub New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        '(Nicht im ursprünglichen Frm-Modul)
        lblCols(1) = lblCols_1
        lblCols(2) = lblCols_2
        lblCols(3) = lblCols_3
        picCols(1) = picCols_1
        picCols(2) = picCols_2
        picCols(3) = picCols_3


        mDudFontSize = New clsTxtFontSize(dudFontSize, False, True, True, modMain.gFontSizes.SizeMin, modMain.gFontSizes.SizeMax, 1, 3, msngPREF_FONT_SIZE)

        mTxtBrdLeft = New clsTxtNum(txtBrdLeft, True, True, False, 0, 10, 0.1f, 1, 3)

        mTxtBrdRight = New clsTxtNum(txtBrdRight, True, True, False, 0, 10, 0.1f, 1, 2)

        mTxtBrdTop = New clsTxtNum(txtBrdTop, True, True, False, 0, 10, 0.1f, 1, 2)

        mTxtBrdBottom = New clsTxtNum(txtBrdBottom, True, True, False, 0, 10, 0.1f, 1, 2)

        mTxtElemGapWidth = New clsTxtNum(txtElemGapWidth, True, False, False, 0, -1, 0.1f, 1, 0.5f)

        mTxtColGapWidth = New clsTxtNum(txtColGapWidth, True, True, False, 0, 10, 0.1f, 1, 1)

        'Analog frmPrintListInfo.txtFromPage:
        mTxtFirstNum = New clsTxtNum(txtFirstNum, True, True, False, -999999999, 999999999, 1, 10, 1, "", "", False, -1)
        mTxtParaFact = New clsTxtNum(txtParaFact, True, True, False, 0, 10, 0.1f, 1, 1, "", "", False, -1)  'Faktor

        mTxtRowDist = New clsTxtNum(txtRowDist, True, True, False, -5, 5, 0.1f, 1, 0.2f)

        ' Until the end of New this may be False, in which case the guarded handlers ignore the
        ' events raised while the combos, colors and font sizes below are set up.
        mblnInitializeDone = modMain.EarlyInitializeDone


        ' A fresh option set starts with no elements, one column and print-list defaults for
        ' element 0's output format; CallShow sees mintNElem = 0 and loads the real preferences.
        mOpt = New clsPrintListOpt
        mOpt.ReDimElem(0)
        mOpt.mintCols = 1
        mOpt.mElem(0).mOutSimple.SetPrefs(clsOutSimpleOpt.menuType.PrintList)

        mPrintList = New clsPrintList

        '
        mUctInfo = New clsUctInfo(Me, modForms.genuForm.PrintList, clsUctInfo.menuParentForm.OutputFrame, modMain.Ty("V+liste / V+test drucken§07124§"), Nothing)

        modMain.Ty(Me, ToolTip1, modForms.genuForm.PrintList)

        modMain.gColors.NewColors(Me, modForms.genuForm.PrintList, clsColors.menuResolveMode.FirstTime)
        pnlElem.BackColor = modMain.gColors.Item(clsColors.menuType.PrintListRowSelElem)

        ' The three alignment items are stored by index as mshoAlignment; ShowRowElem clamps the
        ' stored value back into 0..2 before selecting it.
        modCommonControl.CboFill(Me.cboAlignment, modMain.Ty("Linksbündig#Rechtsbündig#Zentriert§02981§"), -1)

        modMain.gFontSizes.FillDud(dudFontSize)

        mblnBlockEvents = False
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Stores the activity object and its mVF that the handlers rely on, fills the element combo,
    ''' loads preferences on the first call only, applies a pending request for standard settings,
    ''' and refreshes every view before asking the output frame to show this control.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct)
        mAct = vAct
        mVF = vAct.mVF
        ' The list starts with a prompt and a dash line, which cboElements_SelectedIndexChanged
        ' ignores together with any other dash line; FieldsToCbo adds further fields on the first
        ' call.
        modCommonControl.CboFill(Me.cboElements, modCommonVar.Tx("~1#~2#~3#~4#~5#~6#~7", Ty("Inhalt:§02982§"), New String("-"c, 30), mVF.Lang(1).Caption, mVF.Lang(2).Caption, gstrPrintListUnderscoreCapt, gstrPrintListNumberCapt, New String("-"c, 30)), -2)
        ' Only on the first call does mOpt hold no elements; later calls keep the edited settings.
        If mOpt.mintNElem = 0 Then
            mOpt.SetPrefs(mVF)
            mOpt.SetToFrm(Me)

            modCommonControl.SetTab(tabPrintList, tpgCols)
            mVF.FieldsToCbo(Me.cboElements, Nothing)
        End If
        ' Index 0 is the prompt item, so the combo shows it instead of a field.
        modCommonControl.SetCbo(Me.cboElements, 0)
        ' The paragraph factor is kept in mVF.Stys rather than mOpt, so it is reloaded on every
        ' showing; txtParaFact_Validating writes it back.
        mTxtParaFact.FromSng(mVF.Stys(clsStys.menuParaFactType.PrintList), True)
        ' One-shot flag: cleared before StandardLoadOrSet so the standard settings are applied on
        ' this showing only.
        If gNotify.PrintList_mblnLoadStandard Then
            gNotify.PrintList_mblnLoadStandard = False
            StandardLoadOrSet()
        End If

        cmdCalcPages.Enabled = True
        ShowCalcPages()

        AdaptHsbs()

        RefreshArgs()
        ShowRowElem()

        With gfrmOutputFrame
            .ShowWithCmdGen(Me, meintForm)
        End With
    End Sub

    ''' <summary>
    ''' Both size setters hand the requested size and the initialization flag to modForms before the
    ''' base class applies it.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, modForms.genuForm.PrintList)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, modForms.genuForm.PrintList)
            MyBase.ClientSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Called once the control is displayed; resets the wait cursor and sets the help topic.
    ''' </summary>
    Friend Sub FormShown()
        modForms.BTFShown(Me, modForms.genuForm.PrintList)
        modCommonControl.MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
    End Sub
	
	''' <summary>
	''' Sizes the two gap scroll bars from the usable page width. Values are tenths of a cm, and
	''' since a WinForms scroll bar can only be moved up to Maximum - LargeChange + 1, LargeChange -
	''' 1 is added so the computed limit is reachable. Example: borders of 3 and 2 cm on 21 cm leave
	''' 16 cm; with 2 columns the column-gap limit is Int((16 - 1) / 1) = 15 cm (value 150), and
	''' with a 1 cm column gap each column is 7.5 cm, minus 0.5 * 2 = 6.5 cm, so the element gap
	''' reaches 65.
	''' </summary>
	Private Sub AdaptHsbs()
		Dim lngHsbValue_Backup As Integer
		Dim sngGapWidth_cm As Single
		Dim sngElemWidth_cm As Single
		
		Const sngMIN_ELEM_WIDTH As Single = 0.1f
		
		sngGapWidth_cm = msngPageWidth_cm - mTxtBrdLeft.ToSng - mTxtBrdRight.ToSng
		
		' With one column there is no column gap, so that scroll bar keeps its last range;
		' picPage_Paint hides it in that case.
		If mOpt.mintCols > 1 Then
			sngElemWidth_cm = Int((sngGapWidth_cm - 0.5 * mOpt.mintCols) / (mOpt.mintCols - 1))
			lngHsbValue_Backup = hsbColGapWidth.Value
			
			hsbColGapWidth.Maximum = CInt(10 * sngElemWidth_cm) + hsbColGapWidth.LargeChange - 1
			' The old value is clamped into the new range, since setting Value above Maximum
			' throws.
			hsbColGapWidth.Value = MinInt(lngHsbValue_Backup, CInt(10 * sngElemWidth_cm))
		End If
		
		With mOpt
			' Width of one column: usable width minus the column gaps, divided by the column
			' count, at least 0.1 cm, cut to whole tenths, then reduced by 0.5 cm per column and
			' again kept at 0.1 cm or more.
			sngElemWidth_cm = sngGapWidth_cm - (mOpt.mintCols - 1) * mTxtColGapWidth.ToSng
			sngElemWidth_cm = MaxSng(sngElemWidth_cm / .mintCols, sngMIN_ELEM_WIDTH)
			sngElemWidth_cm = Int(sngElemWidth_cm * 10) / 10
			sngElemWidth_cm = MaxSng(sngElemWidth_cm - 0.5 * .mintCols, sngMIN_ELEM_WIDTH)
		End With
		
		lngHsbValue_Backup = hsbElemGapWidth.Value
		hsbElemGapWidth.Maximum = CInt(10 * sngElemWidth_cm) + hsbElemGapWidth.LargeChange - 1
		hsbElemGapWidth.Value = MinInt(lngHsbValue_Backup, CInt(10 * sngElemWidth_cm))
		' The text box accepts at most what the scroll bar can reach, converted back to cm.
		mTxtElemGapWidth.msngMaxValue = (hsbElemGapWidth.Maximum - hsbElemGapWidth.LargeChange + 1) / 10
	End Sub
	
	''' <summary>
	''' When the output frame has a file list and its LoadStandard returns 0, nothing more happens;
	''' otherwise the built-in preferences are applied to mOpt and the controls, and every view is
	''' refreshed.
	''' </summary>
	Private Sub StandardLoadOrSet()
		If Not gfrmOutputFrame.mFileList Is Nothing Then
			If gfrmOutputFrame.mFileList.LoadStandard = 0 Then Exit Sub
		End If
		
		mOpt.SetPrefs(mVF)
		mOpt.SetToFrm(Me)
		
		ShowCalcPages()
		AdaptHsbs()
		RefreshDraft()
		ShowRowElem()
	End Sub
	
    ''' <summary>
    ''' V1 and V2 are reported as unexpected; other versions load mOpt from the file, pass back its
    ''' description through rstrSettingsDescription, and push everything into the controls and
    ''' views.
    ''' </summary>
    Friend Function LoadSettings(ByVal veintVersion As modMain.genuVersion, ByVal vstrPathFile As String, ByRef rstrSettingsDescription As String) As Integer
        '^gibt 0 zurück, wenn fehlerfrei

        Select Case veintVersion
            Case modMain.genuVersion.V1, modMain.genuVersion.V2
                modMain.UnexpectedCase("")
            Case Else
                mOpt.Load(veintVersion, vstrPathFile)
                rstrSettingsDescription = mOpt.mstrFileDescription
                mOpt.SetToFrm(Me)

                ShowCalcPages()

                AdaptHsbs()

                RefreshArgs()
                ShowRowElem()
        End Select
    End Function

    Friend Function SaveSettings(ByVal vstrPathFile As String) As Integer
        '^gibt 0 zurück, wenn fehlerfrei

        mOpt.GetFromFrm(Me)
        SaveSettings = mOpt.Save(vstrPathFile)
    End Function

    ''' <summary>
    ''' Ignored when no element is selected; the alignment is stored straight on the selected
    ''' element, so no RefreshArgs is needed.
    ''' </summary>
    Private Sub cboAlignment_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAlignment.SelectedIndexChanged
        Dim intElemSel As Integer

        If Not mblnInitializeDone Then Exit Sub

        intElemSel = mOpt.mintElemSel
        If intElemSel > 0 And intElemSel <= mOpt.mintNElem Then
            mOpt.mElem(intElemSel).mshoAlignment = CShort(cboAlignment.SelectedIndex)
            picRow.Invalidate()
            ShowCalcPages()
        End If
    End Sub

    ''' <summary>
    ''' Inserts the chosen field as "[caption]" into txtCont at the caret, widening the replaced
    ''' range so a field that the selection starts or ends inside is replaced whole. Example: with
    ''' text "[A] x [B]", caret at 2 and nothing selected, the last "[" up to 2 is at 1 and no "]"
    ''' follows it there, so the start moves to 0; the next "]" after 2 is at 3 and comes before the
    ''' next "[" at 7, so the end moves to 3, giving "[X] x [B]".
    ''' </summary>
    Private Sub cboElements_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboElements.SelectedIndexChanged
        Dim lngIOpen As Integer
        Dim lngIClse As Integer
        Dim intSelStart2 As Integer
        Dim intSelEnd2 As Integer


        If Not mblnInitializeDone Then Exit Sub

        ' Indexes 0 and 1 are the prompt and the first dash line; any later dash line is a
        ' separator too.
        If cboElements.SelectedIndex < 2 _
            Or StrBeginsWith(cboElements.Text, "-----", True) _
            Then
            Exit Sub
        End If

        intSelStart2 = txtCont.SelectionStart
        intSelEnd2 = txtCont.SelectionStart + txtCont.SelectionLength

        ' SelectionStart is 0-based while InStrRev returns 1-based positions, so lngIOpen - 1 is
        ' the 0-based index of "[".
        If txtCont.SelectionStart > 0 Then
            If txtCont.SelectionStart < Len(txtCont.Text) Then
                'Sel-Start zwischen zwei Zeichen
                lngIOpen = InStrRev(txtCont.Text, "[", txtCont.SelectionStart)
                If lngIOpen > 0 Then
                    lngIClse = InStrRev(txtCont.Text, "]", txtCont.SelectionStart)
                    If lngIClse < lngIOpen Then 'Ist Sel-Start innerhalb des ersten Feldes, noch nicht abgeschlossen?
                        intSelStart2 = lngIOpen - 1
                    End If
                End If
            End If
        Else
            ' Caret at the very start with nothing selected: if the whole text is one field such
            ' as "[A]", whose first "]" is the last character, the end moves to the text end so
            ' that field is replaced rather than a second field being put in front.
            If txtCont.SelectionLength = 0 Then
                If StrBeginsWith(txtCont.Text, "[", True) And StrEndsWith(txtCont.Text, "]", True) And (InStr(txtCont.Text, "]") = Len(txtCont.Text)) Then
                    '^dann noch das Kopfzeilen-Kommando erwischen!
                    intSelEnd2 = Len(txtCont.Text)
                End If
            End If
        End If

        ' If the first "]" after the end comes before any "[", the end lies inside a field and is
        ' moved past that "]".
        If intSelEnd2 < Len(txtCont.Text) Then
            lngIClse = InStr(intSelEnd2 + 1, txtCont.Text, "]")
            If lngIClse > 0 Then
                lngIOpen = InStr(intSelEnd2 + 1, txtCont.Text, "[")
                If lngIOpen = 0 Or lngIOpen > lngIClse Then 'Ist Sel-End innerhalb des nächsten Feldes, noch nicht angefangen?
                    intSelEnd2 = lngIClse
                End If
            End If
        End If

        ' Left keeps intSelStart2 characters and Mid skips intSelEnd2 characters, both counted
        ' 0-based.
        txtCont.Text = Microsoft.VisualBasic.Left(txtCont.Text, intSelStart2) & "[" & cboElements.Text & "]" & Mid(txtCont.Text, intSelEnd2 + 1)

        ' Back to the prompt item, so picking the same field again raises SelectedIndexChanged.
        modCommonControl.SetCbo(Me.cboElements, 0)
    End Sub

    Private Sub chkLine_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLine.CheckStateChanged
        If Not mblnInitializeDone Or mblnBlockEvents Then Exit Sub
        RefreshArgs()
    End Sub

    ''' <summary>
    ''' Inserts a new element in front of the selected one, or at the end when none is selected, and
    ''' halves the space of the element at lngIFirst. Example with three elements and element 2
    ''' selected: elements 3 and 2 move to 4 and 3, element 2 keeps a copy of its content, and its
    ''' tab becomes the midpoint of tab 1 and old tab 2; the selection stays on 2. With no
    ''' selection, element 3 is copied to 4, tab 3 is set halfway between tab 2 and 1, and element 4
    ''' is selected.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim lngBottomPos As Single
        Dim lngTopPos As Single
        Dim lngI As Integer
        Dim lngIFirst As Integer
        Dim lngONew As Integer

        If mOpt.mintNElem >= mintM_ELEM_MAX Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If

        ' The array grows first so mElem(mintNElem + 1) exists for the shift below; mintNElem
        ' itself is raised only after the copy.
        mOpt.ReDimElem(mOpt.mintNElem + 1)
        lngONew = mOpt.mintElemSel
        If lngONew = 0 Then
            lngONew = mOpt.mintNElem + 1
        End If
        lngIFirst = lngONew
        ' When appending, the copy must start at the last existing element, because slot mintNElem
        ' + 1 has no source.
        If lngONew > mOpt.mintNElem Then lngIFirst = mOpt.mintNElem 'For i := ... DownTo ergibt bei i=length+1 keine GW

        ' Copying from the top down moves each element before its slot is overwritten.
        For lngI = mOpt.mintNElem To lngIFirst Step -1
            With mOpt
                With .mElem(lngI + 1)
                    .msngTabPos = mOpt.mElem(lngI).msngTabPos
                    .mstrContent = mOpt.mElem(lngI).mstrContent
                    .mshoAlignment = mOpt.mElem(lngI).mshoAlignment
                    .mOutSimple.CopyFrom(mOpt.mElem(lngI).mOutSimple)
                End With
            End With
        Next lngI

        With mOpt
            .mintNElem += 1
        End With

        ' Tabs are fractions of the row width and the last element's tab is 1; the new tab lies
        ' between the previous tab (0 for the first element) and the next one (1 at the end).
        If lngIFirst <= 1 Then
            lngTopPos = 0
        Else
            lngTopPos = mOpt.mElem(lngIFirst - 1).msngTabPos
        End If
        If lngONew >= mOpt.mintNElem Then
            lngBottomPos = 1
        Else
            lngBottomPos = mOpt.mElem(lngONew + 1).msngTabPos
        End If

        mOpt.mElem(lngIFirst).msngTabPos = (lngBottomPos + lngTopPos) / 2
        mOpt.mintElemSel = lngONew
        picRow.Invalidate()
        ShowCalcPages()
    End Sub

    ''' <summary>
    ''' Counts the pages for the current selection. While it runs the Calc button is replaced by the
    ''' Stop button; when the layout check returns blank text, frmPrintListInfo is initialized and
    ''' shown for the count, otherwise only the Calc button comes back. Buttons and cursor are
    ''' restored in both cases.
    ''' </summary>
    Private Sub cmdCalcPages_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcPages.Click
        Dim aSel As clsSelection

        aSel = gfrmOutputFrame.CurSelection(True)
        If aSel.IsEmpty Then Exit Sub

        MousePointerHourglass()
        gfrmOutputFrame.ShowCmdGenPrintList(True)

        cmdCalcPages.Enabled = False
        lblCalcPages.Text = ""
        cmdCalcPages.Visible = False
        cmdStandard.Visible = False
        cmdCalcPagesStop.Visible = True

        ' Repaints now so the button swap is visible before the layout work holds the UI thread.
        Me.Refresh()

        If Trim(mPrintList.CalcLayout(mOpt, mVF, gPrinter, CinOfCm(msngPageWidth_cm), CinOfCm(msngPageHeight_cm), 1, 1, CinOfCm(msngPageWidth_cm), CinOfCm(msngPageHeight_cm), True, False)) = "" Then
            Call frmPrintListInfo.mPrintList.Initialize(mVF, gOptionsOpt, gColors, gUser)
            frmPrintListInfo.mPrintList.ResetFirstEntry()

            '(Modality: Alle Formen ohne AutoRedraw werden nach Ausführung der
            ' Methode CalcPages (die ohne Modality-Argument aufgerufen wird)
            ' noch einmal zum Vordergrund gebracht, so daß sie den unteren
            ' Formrand überlagern.)
            frmPrintListInfo.CallShow(mAct, aSel, True)
        Else
            cmdCalcPages.Visible = True
        End If

        cmdCalcPagesStop.Visible = False
        cmdStandard.Visible = True
        cmdCalcPages.Enabled = True

        gfrmOutputFrame.ShowCmdGenPrintList(False)

        MousePointerDefault()
    End Sub

    ''' <summary>
    ''' Pending edits are validated before the control is hidden.
    ''' </summary>
    Friend Sub cmdCancel_Click()
        'den Parent veranlassen, die Druckdialoge mit Abbrechen zu beenden:
        modCommonControl.ValidateControls(Me)
        CloseForm()
    End Sub

    ''' <summary>
    ''' Removes the selected element by moving every later element down one slot; the last remaining
    ''' element cannot be deleted. The new last element's tab is set to 1 so the row still spans the
    ''' full width. Example: deleting element 3 of 3 leaves 2 elements, moves the selection to 2 and
    ''' sets tab 2 to 1.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click
        Dim lngIDel As Integer
        Dim lngI As Integer

        lngIDel = mOpt.mintElemSel
        If lngIDel < 1 Or lngIDel > mOpt.mintNElem Or mOpt.mintNElem <= 1 Then Exit Sub

        With mOpt
            If lngIDel < mOpt.mintNElem Then

                For lngI = lngIDel To mOpt.mintNElem - 1
                    With .mElem(lngI)
                        .msngTabPos = mOpt.mElem(lngI + 1).msngTabPos
                        .mstrContent = mOpt.mElem(lngI + 1).mstrContent
                        .mshoAlignment = mOpt.mElem(lngI + 1).mshoAlignment
                        .mOutSimple.CopyFrom(mOpt.mElem(lngI + 1).mOutSimple)
                    End With
                Next lngI

            End If

            .mintNElem -= 1

            If lngIDel > mOpt.mintNElem Then
                mOpt.mintElemSel = mOpt.mintNElem
            End If

            mOpt.mElem(mOpt.mintNElem).msngTabPos = 1


            picRow.Invalidate()
            ShowCalcPages()

        End With
    End Sub

    ''' <summary>
    ''' Opens the format dialog on the selected element's output format and copies the result back
    ''' into that element.
    ''' </summary>
    Private Sub cmdOutSimple_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutSimple.Click
        Dim intIElem As Integer

        Dim aOutSimpleOpt As clsOutSimpleOpt

        With mOpt
            intIElem = .mintElemSel
            If intIElem > 0 And intIElem <= .mintNElem Then
                aOutSimpleOpt = frmOutSimple.CallShow(.mElem(intIElem).mOutSimple)
                .mElem(intIElem).mOutSimple.CopyFrom(aOutSimpleOpt)
                ShowRowElemOutSimple(intIElem)
                ShowCalcPages()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs CalcLayout twice, with its tenth argument True and then False, and opens the list
    ''' preview only when both return blank text.
    ''' </summary>
    Friend Sub ShowPreview(ByVal vSelection As clsSelection)

        If Trim(mPrintList.CalcLayout(mOpt, mVF, gPrinter, CinOfCm(msngPageWidth_cm), CinOfCm(msngPageHeight_cm), 1, 1, CinOfCm(msngPageWidth_cm), CinOfCm(msngPageHeight_cm), True, False)) = "" Then
            If Trim(mPrintList.CalcLayout(mOpt, mVF, gPrinter, CinOfCm(msngPageWidth_cm), CinOfCm(msngPageHeight_cm), 1, 1, CinOfCm(msngPageWidth_cm), CinOfCm(msngPageHeight_cm), False, False)) = "" Then
                Call frmPreview.CallShow(mAct, vSelection, frmPreview.menuTask.List, Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops any page count still running, reads the controls into mOpt, then opens
    ''' frmPrintListInfo with the page range 1 to 99999.
    ''' </summary>
    Friend Sub Print(ByVal vSelection As clsSelection)
        modCommonControl.ValidateControls(Me)

        MousePointerHourglass()
        cmdCalcPagesStop_Click(cmdCalcPagesStop, New System.EventArgs)
        RefreshArgs() 'Sonst werden nicht die Controls ausgewertet, wenn man 'cmdNext' drückt

        frmPrintListInfo.txtFromPage.Text = "1"
        frmPrintListInfo.txtToPage.Text = CultStr(99999)
        Call frmPrintListInfo.CallShow(mAct, vSelection, False)
    End Sub

    ''' <summary>
    ''' A run is stopped only while frmPrintListInfo reports Printing; DoEvents lets the cancel be
    ''' handled before ShowCalcPages resets the buttons.
    ''' </summary>
    Private Sub cmdCalcPagesStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcPagesStop.Click

        If frmPrintListInfo.Printing Then
            frmPrintListInfo.StopCalcPages()
            modCommonControl.DoEvents(modCommonControl.genuDoEventsReason.CancelRunningProgress)
        End If
        ShowCalcPages()
    End Sub

    ''' <summary>
    ''' StandardLoadOrSet runs only when MsgBoxNormal returns Yes.
    ''' </summary>
    Private Sub cmdStandard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStandard.Click
        Dim strMsg As String

        strMsg = Ty("Möchten Sie die Einstellungen zum Drucken von V+listen auf Standardwerte zurücksetzen?§02983§") & vbCrLf & vbCrLf

        If MsgBoxNormal(strMsg, MsgBoxStyle.DefaultButton3 + MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore, Ty("Standardeinstellungen§02984§")) = MsgBoxResult.Yes Then
            StandardLoadOrSet()
        End If
    End Sub


    ''' <summary>
    ''' Keystrokes are forwarded to the output frame.
    ''' </summary>
    Friend Sub Form_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        gfrmOutputFrame.GenKeyPress(eventArgs, False)
    End Sub
	
    Friend Sub Form_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    Friend Sub Form_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    End Sub


    Private Sub Form_Layout(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
    End Sub

    ''' <summary>
    ''' The scroll ranges depend on the borders and the column count, so they are computed once the
    ''' control loads.
    ''' </summary>
    Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        AdaptHsbs()
    End Sub

    ''' <summary>
    ''' Closing takes the same path as Cancel.
    ''' </summary>
    Friend Sub FormClosing()
        cmdCancel_Click()
    End Sub

    ''' <summary>
    ''' The label beside each column picture acts like a click on that picture, using the index
    ''' IndexOfName gives for the label's name.
    ''' </summary>
    Private Sub lblCols_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblCols_1.Click, lblCols_2.Click, lblCols_3.Click
        Dim intI As Short

        intI = modCommonControl.IndexOfName(CType(eventSender, System.Windows.Forms.Control).Name)
        picCols_Click(picCols(intI), New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Schedules repaints of the page draft and the three column pictures; the highlight of the
    ''' chosen column is drawn in picCols_Paint.
    ''' </summary>
    Friend Sub RefreshDraft()
        picDraft.Invalidate()
        picCols(1).Invalidate()
        picCols(2).Invalidate()
        picCols(3).Invalidate()
    End Sub

    ''' <summary>
    ''' Sets the column count to the clicked picture's index (1 to 3), then recomputes the scroll
    ''' ranges and redraws everything that depends on it.
    ''' </summary>
    Private Sub picCols_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picCols_1.Click, picCols_2.Click, picCols_3.Click
        Dim intI As Short

        intI = modCommonControl.IndexOfName(CType(eventSender, System.Windows.Forms.Control).Name)

        mOpt.mintCols = intI

        Call AdaptHsbs()
        ShowRowElem()
        RefreshDraft()
        ShowCalcPages()
    End Sub

    ''' <summary>
    ''' A left click inside an element's pixel span selects it; a click within Pix(3) of an
    ''' element's right tab, which the last element does not have, starts a drag and saves the tab's
    ''' old fraction and pixel position. Dividing the MouseButtons value by &amp;H100000 gives 1 for
    ''' Left, 2 for Right, 4 for Middle and 0 for none. Any exception is ignored.
    ''' </summary>
    Private Sub picRow_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picRow.MouseDown
        Dim X As Single = eventArgs.X
        Dim intButton As Integer = CInt(eventArgs.Button) \ &H100000
        Dim intI As Integer

        Try
            If intButton <> 1 Then Exit Sub

            ' Cleared on every press so an earlier drag does not carry over.
            mintDragETab = 0
            For intI = 1 To mOpt.mintNElem
                If X >= mOpt.mElem(intI).mintPicXMin And X <= mOpt.mElem(intI).mintPicXMax Then
                    mOpt.mintElemSel = intI
                    ShowRowElem()
                    RefreshDraft()
                    Exit Sub
                End If
                If intI < mOpt.mintNElem Then
                    If System.Math.Abs(X - mOpt.mElem(intI).mintPicXTab) < Pix(3) Then
                        mintDragETab = intI
                        msngDragETabBackup = mOpt.mElem(intI).msngTabPos
                        mintDragETabOnPicBackup = mOpt.mElem(intI).mintPicXTab
                        Exit Sub
                    End If
                End If
            Next intI
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' With no button pressed it updates cursor and tooltip: a tab within Pix(3) shows its position
    ''' in cm with the resize cursor and ends the search, otherwise the element under the mouse
    ''' shows its width. With the left button held during a drag, the tab follows X inside the clamp
    ''' range and the row is laid out again.
    ''' </summary>
    Private Sub picRow_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picRow.MouseMove
        Dim X As Single = eventArgs.X
        Dim intButton As Integer = CInt(eventArgs.Button) \ &H100000
        Dim blnCanDragTab As Boolean
        Dim intI As Integer
        Dim intXTabMin As Integer
        Dim intXTab2 As Integer
        Dim sngTabPos As Single
        Dim elemW_Cm As Single
        Dim strToolTipText As String

        Try
            If mOpt.mintNElem < 1 Then
                picRow.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            If intButton = 0 Then
                blnCanDragTab = False
                strToolTipText = ""
                For intI = 1 To mOpt.mintNElem
                    If X >= mOpt.mElem(intI).mintPicXMin And X <= mOpt.mElem(intI).mintPicXMax Then
                        ' Width in cm from the two pixel edges through PicRowPos_cm; shown with
                        ' two decimals below 1 cm and one decimal otherwise.
                        elemW_Cm = PicRowPos_cm(mOpt.mElem(intI).mintPicXMax) - PicRowPos_cm(mOpt.mElem(intI).mintPicXMin)
                        strToolTipText = Tx(Ty("Element ~1: Breite ~2 cm§02985§"), CultStr(intI), CultStr(elemW_Cm, IIfInt(elemW_Cm < 1, 2, 1), False))
                    End If
                    If intI < mOpt.mintNElem Then
                        If System.Math.Abs(X - mOpt.mElem(intI).mintPicXTab) < Pix(3) Then
                            blnCanDragTab = True
                            elemW_Cm = CmOfCin(mOpt.mintPicRowWidth_cin) * mOpt.mElem(intI).msngTabPos
                            strToolTipText = Tx(Ty("Tabulator-Position: ~1 cm§02986§"), CultStr(elemW_Cm, IIfInt(elemW_Cm < 1, 2, 1), False))
                            Exit For
                        End If
                    End If
                Next intI
                If blnCanDragTab Then
                    picRow.Cursor = System.Windows.Forms.Cursors.SizeWE
                Else
                    picRow.Cursor = System.Windows.Forms.Cursors.Default
                End If
                ToolTip1.SetToolTip(picRow, strToolTipText)
            End If

            If intButton = 1 And mintDragETab > 0 Then
                ' The tab may come no closer than half the gap plus Pix(4) to the dragged
                ' element's left edge or to the next element's right edge, so neither element
                ' shrinks to nothing.
                intXTabMin = mOpt.mElem(mintDragETab).mintPicXMin + mOpt.mintPicGapWidth_Px \ 2 + Pix(4)
                intXTab2 = mOpt.mElem(mintDragETab + 1).mintPicXMax - mOpt.mintPicGapWidth_Px \ 2 - Pix(4)
                mOpt.mElem(mintDragETab).mintPicXTab = MinMaxInt(CInt(X), intXTabMin, intXTab2)
                sngTabPos = PicRowPos(mOpt.mElem(mintDragETab).mintPicXTab)
                mOpt.mElem(mintDragETab).msngTabPos = sngTabPos

                ShowRowElem()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On release, a drop more than Pix(2) outside the allowed range or outside the picture's
    ''' height restores the tab saved at MouseDown; otherwise the tab is clamped and stored both as
    ''' pixel and as fraction.
    ''' </summary>
    Private Sub picRow_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picRow.MouseUp
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        Dim intButton As Integer = CInt(eventArgs.Button) \ &H100000
        Dim intXTabMin As Integer
        Dim intXTab2 As Integer

        If intButton = 1 And mintDragETab > 0 Then
            intXTabMin = mOpt.mElem(mintDragETab).mintPicXMin + mOpt.mintPicGapWidth_Px \ 2 + Pix(4)
            intXTab2 = mOpt.mElem(mintDragETab + 1).mintPicXMax - mOpt.mintPicGapWidth_Px \ 2 - Pix(4)
            If X < intXTabMin - Pix(2) Or X > intXTab2 + Pix(2) Or Y < Pix(0) Or Y > picRow.ClientRectangle.Height Then
                mOpt.mElem(mintDragETab).msngTabPos = msngDragETabBackup
                mOpt.mElem(mintDragETab).mintPicXTab = mintDragETabOnPicBackup
            Else
                mOpt.mElem(mintDragETab).mintPicXTab = MinMaxInt(CInt(X), intXTabMin, intXTab2)
                mOpt.mElem(mintDragETab).msngTabPos = PicRowPos(mOpt.mElem(mintDragETab).mintPicXTab)
            End If

            ShowRowElem()
            RefreshDraft()
        End If
    End Sub

    ''' <summary>
    ''' Border, row distance, first number and paragraph factor edits reset the page count and
    ''' redraw; with mblnBlockEvents set nothing happens.
    ''' </summary>
    Private Sub txtMISCELLANEOUS_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBrdRight.TextChanged, txtBrdTop.TextChanged, txtBrdLeft.TextChanged, txtBrdBottom.TextChanged, txtRowDist.TextChanged, txtFirstNum.TextChanged, txtParaFact.TextChanged
        If Not mblnInitializeDone Or mblnBlockEvents Then Exit Sub
        Call ShowCalcPages()
        RefreshArgs()
        ShowRowElem()
        RefreshDraft()
    End Sub

    ''' <summary>
    ''' Keeps the scroll bar, in tenths of a cm, in step with the text: 2.5 cm gives 25. Comparing
    ''' first skips SetHsb when the values already agree, so the scroll bar's handler does not write
    ''' the text back again.
    ''' </summary>
    Private Sub txtElemGapWidth_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtElemGapWidth.TextChanged
        Dim hsbValue_New As Integer

        If Not mblnInitializeDone Or mblnBlockEvents Then Exit Sub

        hsbValue_New = CInt(10 * mTxtElemGapWidth.ToSng)
        If hsbElemGapWidth.Value <> hsbValue_New Then
            SetHsb(hsbElemGapWidth, hsbValue_New)
        End If


        ShowCalcPages()
        RefreshArgs()
        ShowRowElem()
        RefreshDraft()
    End Sub

    ''' <summary>
    ''' Same pairing as the element gap: text in cm, scroll bar in tenths.
    ''' </summary>
    Private Sub txtColGapWidth_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtColGapWidth.TextChanged
        Dim hsbValue_New As Integer

        If Not mblnInitializeDone Or mblnBlockEvents Then Exit Sub

        hsbValue_New = CInt(10 * mTxtColGapWidth.ToSng)
        If hsbColGapWidth.Value <> hsbValue_New Then
            SetHsb(hsbColGapWidth, hsbValue_New)
        End If

        ShowCalcPages()
        RefreshArgs()
        ShowRowElem()
        RefreshDraft()
    End Sub

    ''' <summary>
    ''' The maximum is reread from the scroll range before each key, since AdaptHsbs may have
    ''' changed it.
    ''' </summary>
    Private Sub txtElemGapWidth_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtElemGapWidth.KeyDown
        mTxtElemGapWidth.msngMaxValue = (hsbElemGapWidth.Maximum - hsbElemGapWidth.LargeChange + 1) / 10
        mTxtElemGapWidth.KeyDown(eventSender, eventArgs)
    End Sub

    Private Sub txtElemGapWidth_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtElemGapWidth.Validating
        mTxtElemGapWidth.msngMaxValue = (hsbElemGapWidth.Maximum - hsbElemGapWidth.LargeChange + 1) / 10
        Call mTxtElemGapWidth.Validating(eventSender, eventArgs)

        RefreshArgs()
        ShowRowElem()
        RefreshDraft()
    End Sub

    Private Sub txtColGapWidth_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtColGapWidth.Validating
        Call mTxtColGapWidth.Validating(eventSender, eventArgs)

        RefreshArgs()
    End Sub
	
    ''' <summary>
    ''' The bottom border must be at least the printer's bottom margin; the top border is then
    ''' validated again with its maximum set so at least 2 cm of page height stay between the
    ''' borders. Example: a bottom of 2 cm gives a top maximum of 29.7 - 2 - 2 = 25.7 cm.
    ''' </summary>
    Private Sub txtBrdBottom_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBrdBottom.Validating
        mTxtBrdBottom.msngMinValue = gPrinter.msngMarginB_cm
        mTxtBrdBottom.msngMaxValue = msngPageHeight_cm - gPrinter.msngMarginT_cm
        Call mTxtBrdBottom.Validating(eventSender, eventArgs)

        mTxtBrdTop.msngMinValue = gPrinter.msngMarginT_cm
        mTxtBrdTop.msngMaxValue = msngPageHeight_cm - Cm(2) - mTxtBrdBottom.ToSng
        ' The top text box is passed as sender so the second wrapper checks its own control.
        Call mTxtBrdTop.Validating(txtBrdTop, eventArgs)

        RefreshArgs()
    End Sub

    ''' <summary>
    ''' The left border lies between the printer's left margin and the page width minus 2 cm and the
    ''' right margin; the right border is then validated again so both borders leave at least 2 cm.
    ''' Example: a left border of 3 cm allows at most 21 - 2 - 3 = 16 cm on the right. The scroll
    ''' ranges depend on the borders, so AdaptHsbs follows.
    ''' </summary>
    Private Sub txtBrdLeft_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBrdLeft.Validating
        mTxtBrdLeft.msngMinValue = gPrinter.msngMarginL_cm
        mTxtBrdLeft.msngMaxValue = msngPageWidth_cm - Cm(2) - gPrinter.msngMarginR_cm
        Call mTxtBrdLeft.Validating(eventSender, eventArgs)

        mTxtBrdRight.msngMinValue = gPrinter.msngMarginR_cm
        mTxtBrdRight.msngMaxValue = msngPageWidth_cm - Cm(2) - mTxtBrdLeft.ToSng
        Call mTxtBrdRight.Validating(txtBrdRight, eventArgs)

        AdaptHsbs()
        RefreshArgs()
    End Sub

    ''' <summary>
    ''' Mirror of the left-border handler with the sides swapped.
    ''' </summary>
    Private Sub txtBrdRight_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBrdRight.Validating
        mTxtBrdRight.msngMinValue = gPrinter.msngMarginR_cm
        mTxtBrdRight.msngMaxValue = msngPageWidth_cm - gPrinter.msngMarginL_cm
        Call mTxtBrdRight.Validating(eventSender, eventArgs)

        mTxtBrdLeft.msngMinValue = gPrinter.msngMarginL_cm
        mTxtBrdLeft.msngMaxValue = msngPageWidth_cm - Cm(2) - mTxtBrdRight.ToSng
        Call mTxtBrdLeft.Validating(txtBrdLeft, eventArgs)

        AdaptHsbs()
        RefreshArgs()
    End Sub
	
    ''' <summary>
    ''' Mirror of the bottom-border handler with top and bottom swapped.
    ''' </summary>
    Private Sub txtBrdTop_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBrdTop.Validating
        mTxtBrdTop.msngMinValue = gPrinter.msngMarginT_cm
        mTxtBrdTop.msngMaxValue = msngPageHeight_cm - Cm(2) - gPrinter.msngMarginB_cm
        Call mTxtBrdTop.Validating(eventSender, eventArgs)

        mTxtBrdBottom.msngMinValue = gPrinter.msngMarginB_cm
        mTxtBrdBottom.msngMaxValue = msngPageHeight_cm - Cm(2) - mTxtBrdTop.ToSng
        Call mTxtBrdBottom.Validating(txtBrdBottom, eventArgs)

        RefreshArgs()
    End Sub
	
	''' <summary>
	''' Stores the edited content on the selected element. If the text contains a field for either
	''' language caption or the underscore field anywhere, it is cut down to that field alone, so
	''' such a field stands alone in its element; the assignment re-enters this handler, which then
	''' finds the text equal to the field and changes nothing. Content is stored through
	''' FieldNameAlias and shown again through FieldNameReal in ShowRowElem.
	''' </summary>
	Private Sub txtCont_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCont.TextChanged
		Dim intIElem As Integer
		Dim intVI As Short
		Dim strT As String
		
        If Not mblnInitializeDone Then Exit Sub
		
		strT = ""
		intIElem = mOpt.mintElemSel
		If intIElem > 0 And intIElem <= mOpt.mintNElem Then
			For intVI = 1 To 3
				Select Case intVI
					Case 1
						strT = mVF.Lang(1).Caption
					Case 2
						strT = mVF.Lang(2).Caption
					Case 3
						strT = gstrPrintListUnderscoreCapt
				End Select
				strT = "[" & strT & "]"
				If InStr(txtCont.Text, strT) > 0 Then
					If txtCont.Text <> strT Then
						txtCont.Text = strT
					End If
				End If
			Next intVI
			mOpt.mElem(intIElem).mstrContent = mVF.FieldNameAlias(txtCont.Text)
			picRow.Invalidate()
		End If
		' Runs even without a selection, which then hides the format button.
		Call ShowRowElemOutSimple(intIElem)
	End Sub
	
    Private Sub txtFirstNum_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtFirstNum.Validating
        Call mTxtFirstNum.Validating(eventSender, eventArgs)

        RefreshArgs()
    End Sub

    ''' <summary>
    ''' The factor is written to mVF.Stys, from which CallShow reads it on the next showing.
    ''' </summary>
    Private Sub txtParaFact_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtParaFact.Validating
        Call mTxtParaFact.Validating(eventSender, eventArgs)

        mVF.Stys(clsStys.menuParaFactType.PrintList) = mTxtParaFact.ToSng

        RefreshArgs()
    End Sub

    Private Sub txtRowDist_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRowDist.Validating
        Call mTxtRowDist.Validating(eventSender, eventArgs)

        RefreshArgs()
    End Sub

    ''' <summary>
    ''' Recomputes the element pixel positions in picRow from the tab fractions, then shows the
    ''' selected element's number, width in cm, content and alignment; RefreshRow comes first
    ''' because the width is taken from the new pixel edges. Exceptions are ignored.
    ''' </summary>
    Private Sub ShowRowElem()
        Dim lngIElem As Integer
        Dim sngELemWidth_cm As Single

        Try
            mOpt.RefreshRow(picRow.ClientRectangle.Width, msngPageWidth_cm)

            lngIElem = mOpt.mintElemSel
            If lngIElem > 0 Then
                lblElemCapt.Text = Tx(Ty("Element ~1:§02987§"), CultStr(lngIElem))
                sngELemWidth_cm = PicRowPos_cm(mOpt.mElem(lngIElem).mintPicXMax) - PicRowPos_cm(mOpt.mElem(lngIElem).mintPicXMin)
                lblElemWidth.Text = Tx(Ty("Breite: ~1 cm§02988§"), CultStr(sngELemWidth_cm, IIfInt(sngELemWidth_cm < 1, 2, 1), False))

                txtCont.Text = mVF.FieldNameReal(mOpt.mElem(lngIElem).mstrContent)
                modCommonControl.SetCbo(cboAlignment, MinMaxInt(mOpt.mElem(lngIElem).mshoAlignment, 0, 2))

                cmdDel.Visible = True
            End If

            ShowRowElemOutSimple(lngIElem)

            picRow.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps a pixel column to a fraction of the row as x / (width - 1): in a 401 px wide picture, x
    ''' = 200 gives 0.5 and the last pixel gives 1.
    ''' </summary>
    Private Function PicRowPos(ByVal vintPicRowX As Integer) As Single
        'Ergebnis in Prozent der Breite (0.00001 - 1) der Musterzeile:
        PicRowPos = (vintPicRowX - (0)) / (picRow.ClientRectangle.Width - (0) - 1)
    End Function

    ''' <summary>
    ''' Scales the fraction by the row width CmOfCin gives for mOpt.mintPicRowWidth_cin: with 18 cm
    ''' and a fraction of 0.5 the result is 9 cm.
    ''' </summary>
    Private Function PicRowPos_cm(ByVal vintPicRowX As Integer) As Single
        'Ergebnis in cm der Muster-Zeile:
        PicRowPos_cm = CmOfCin(mOpt.mintPicRowWidth_cin) * PicRowPos(vintPicRowX)
    End Function

    ''' <summary>
    ''' The format button and its label appear only when the content is exactly one of the two
    ''' language fields; visibility is set only when it changes, and the label text only when it
    ''' differs.
    ''' </summary>
    Private Sub ShowRowElemOutSimple(ByVal vintIElem As Integer)
        Dim blnShown As Boolean

        If vintIElem > 0 Then
            blnShown = txtCont.Text = "[" & mVF.Lang(1).Caption & "]" Or txtCont.Text = "[" & mVF.Lang(2).Caption & "]"
        Else
            blnShown = False
        End If
        If cmdOutSimple.Visible <> blnShown Then
            cmdOutSimple.Visible = blnShown
            lblOutSimple.Visible = blnShown
        End If
        If blnShown Then
            If lblOutSimple.Text <> Ty("Format:§02989§") & " " & mOpt.mElem(vintIElem).mOutSimple.Caption Then
                lblOutSimple.Text = Ty("Format:§02990§") & " " & mOpt.mElem(vintIElem).mOutSimple.Caption
            End If
        End If
    End Sub

    ''' <summary>
    ''' A running page count is stopped before the control is hidden.
    ''' </summary>
    Private Sub HideForm()
        cmdCalcPagesStop_Click(cmdCalcPagesStop, New System.EventArgs())
        FormHide(Me, modForms.genuForm.PrintList)
    End Sub

    Friend Sub CloseForm()
        HideForm()
    End Sub

    ''' <summary>
    ''' Called after changes that affect the layout: shows the Calc button again, clears the count
    ''' label, cancels the run of frmPrintListInfo's print list and resets the shared page count to
    ''' 99999, the same upper bound Print uses.
    ''' </summary>
    Friend Sub ShowCalcPages()
        cmdCalcPages.Visible = True
        cmdCalcPagesStop.Visible = False
        lblCalcPages.Text = ""

        Call frmPrintListInfo.mPrintList.CancelPrint()
        gNotify.PrintList_mintNPages = 99999
    End Sub

    ''' <summary>
    ''' Only a redraw here; the size reaches mOpt on Validating.
    ''' </summary>
    Private Sub dudFontSize_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dudFontSize.TextChanged
        If Not mblnInitializeDone Or mblnBlockEvents Then Exit Sub

        RefreshDraft()
        ShowCalcPages()
    End Sub

    Private Sub dudFontSize_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles dudFontSize.Validating
        Call mDudFontSize.Validating(eventSender, eventArgs)

        RefreshArgs()
    End Sub

    ''' <summary>
    ''' Paints the element row; nothing is drawn while the control is hidden or still initializing.
    ''' </summary>
    Private Sub picRow_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picRow.Paint
        Dim e As PaintEventArgs = eventArgs

        If Not mblnInitializeDone Or Not Me.Visible Then Exit Sub

        mblnPicRowError = mOpt.PaintRow(picRow.ClientRectangle.Width, picRow.ClientRectangle.Height, e.Graphics, lblRowWidth, msngPageWidth_cm, mVF, "", "", True)
    End Sub


    ''' <summary>
    ''' Shows the column-gap controls only for more than one column, runs CalcLayout with its tenth
    ''' argument False and hands the error text to PaintDraft, then turns any error into a general
    ''' tooltip; the tooltip is set only when it changes.
    ''' </summary>
    Private Sub picPage_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picDraft.Paint, picDraft.Paint
        Dim e As PaintEventArgs = eventArgs
        Dim blnShowGapWidths As Boolean
        Dim strError As String

        If Not mblnInitializeDone Or Not Me.Visible Then Exit Sub

        blnShowGapWidths = mOpt.mintCols > 1

        lblColGapWidth.Visible = blnShowGapWidths
        txtColGapWidth.Visible = blnShowGapWidths
        lblColGapWidthUnit.Visible = blnShowGapWidths
        hsbColGapWidth.Visible = blnShowGapWidths
        chkLine.Visible = blnShowGapWidths

        strError = mPrintList.CalcLayout(mOpt, mVF, gPrinter, CinOfCm(msngPageWidth_cm), CinOfCm(msngPageHeight_cm), 1, 1, CinOfCm(msngPageWidth_cm), CinOfCm(msngPageHeight_cm), False, False)
        mOpt.PaintDraft(e.Graphics, mVF.Stys, picDraft.ClientRectangle.Width, picDraft.ClientRectangle.Height, msngPageWidth_cm, msngPageHeight_cm, strError)

        If Trim(strError) <> "" Then
            strError = Ty("Rot dargestellte Elemente sind zu schmal. Bitte klicken Sie auf 'Vorschau', um genauere Informationen zu erhalten.§02991§")
        Else
            strError = ""
        End If
        If strError <> ToolTip1.GetToolTip(picDraft) Then ToolTip1.SetToolTip(picDraft, strError)
    End Sub

    ''' <summary>
    ''' Draws a small page icon for 1, 2 or 3 columns as stacked horizontal lines; the picture for
    ''' the current column count is highlighted and its label set bold.
    ''' </summary>
    Private Sub picCols_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picCols_1.Paint, picCols_2.Paint, picCols_3.Paint
        Dim e As PaintEventArgs = eventArgs
        Dim intI As Short

        If Not mblnInitializeDone Or Not Me.Visible Then Exit Sub


        intI = modCommonControl.IndexOfName(CType(eventSender, System.Windows.Forms.Control).Name)

        ' Example: a 100 px tall picture with intH = 5 gives lines from 6 to 6 + 5 * (88 \ 5) =
        ' 91, so both end lines sit on the grid.
        Dim intMinY As Integer
        Dim intMaxY As Integer
        Dim intH As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim intJ As Integer
        Dim intWTotal As Integer
        Dim intWSep As Integer
        Dim intWElem As Integer
        Dim objPen As System.Drawing.Pen

        'Liniengitter-Abstand:
        intH = Pix(2)

        'Position des kürzesten Liniengitters:
        intMinY = CInt(0.06 * picCols(intI).ClientRectangle.Height)
        'Position des längsten Liniengitters:
        intMaxY = CInt(0.94 * picCols(intI).ClientRectangle.Height)
        'Garantieren, daß die zwei Positionen symmetrischer Liniengitter sind, Abstand der Min-Y- und Max-Y-Linie also ein Vielfaches von intH ist:
        intMaxY = intMinY + intH * ((intMaxY - intMinY) \ intH)

        If intI = mOpt.mintCols Then
            e.Graphics.Clear(gColors(clsColors.menuType.SystemHighlight))
            objPen = New System.Drawing.Pen(gColors(clsColors.menuType.SystemHighlightText))
            lblCols(intI).Font = modCommonVar.NewSecureFont(lblCols(intI).Font, modCommonVar.FontStyleOfBln(True, lblCols(intI).Font.Italic, lblCols(intI).Font.Underline, lblCols(intI).Font.Strikeout))
        Else
            e.Graphics.Clear(gColors(clsColors.menuType.SystemWindow))
            objPen = New System.Drawing.Pen(gColors(clsColors.menuType.SystemWindowText))
            lblCols(intI).Font = modCommonVar.NewSecureFont(lblCols(intI).Font, modCommonVar.FontStyleOfBln(False, lblCols(intI).Font.Italic, lblCols(intI).Font.Underline, lblCols(intI).Font.Strikeout))
        End If

        intWTotal = picCols(intI).ClientRectangle.Width
        intWSep = Pix(3)
        ' Columns share 80% of the width minus the separators and start at 12%: with 100 px, three
        ' columns and a 3 px separator, each column is CInt((80 - 6) / 3) = 25 px wide, starting
        ' at 12, 40 and 68.
        intWElem = CInt((0.8 * intWTotal - (intI - 1) * intWSep) / intI)
        For intJ = 1 To intI
            X = CInt(intWTotal * 0.12) + (intJ - 1) * (intWElem + intWSep)
            For Y = intMinY To intMaxY Step intH
                e.Graphics.DrawLine(objPen, X, Y, X + intWElem, Y)
            Next Y
        Next intJ
        ' The pen is created on each paint and released here.
        objPen.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the controls into mOpt and redraws only when initialization is done, events are not
    ''' blocked and the control is visible; while hidden, mOpt keeps its values.
    ''' </summary>
    Private Sub RefreshArgs()
        If mblnInitializeDone Then
            If Not mblnBlockEvents Then
                If Me.Visible Then
                    mOpt.GetFromFrm(Me)
                    RefreshDraft()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns its argument unchanged, so Cm(2) in the border limits is 2 cm.
    ''' </summary>
    Private Shared Function Cm(ByVal vsngCm As Single) As Single
        Return vsngCm
    End Function

    ''' <summary>
    ''' When they differ, the scroll value in tenths becomes the text in cm (35 gives 3.5); then the
    ''' element gap is validated as if the text box lost focus, which pushes it into mOpt and the
    ''' views.
    ''' </summary>
    Private Sub hsbElemGapWidth_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles hsbElemGapWidth.ValueChanged
        If Not mblnInitializeDone Then Exit Sub

        If mTxtElemGapWidth.ToDbl <> hsbElemGapWidth.Value / 10.0# Then
            mTxtElemGapWidth.FromDbl(hsbElemGapWidth.Value / 10.0#, True)
        End If

        Call txtElemGapWidth_Validating(txtElemGapWidth, New System.ComponentModel.CancelEventArgs(False))
    End Sub


    ''' <summary>
    ''' Leaving the scroll bar recomputes both ranges and rereads the controls.
    ''' </summary>
    Private Sub hsbElemGapWidth_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles hsbElemGapWidth.Validating
        AdaptHsbs()
        RefreshArgs()
    End Sub

    ''' <summary>
    ''' Same as the element-gap scroll bar, for the gap between columns.
    ''' </summary>
    Private Sub hsbColGapWidth_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles hsbColGapWidth.ValueChanged
        If Not mblnInitializeDone Then Exit Sub

        If mTxtColGapWidth.ToDbl <> hsbColGapWidth.Value / 10.0# Then
            mTxtColGapWidth.FromDbl(hsbColGapWidth.Value / 10.0#, True)
        End If

        Call txtColGapWidth_Validating(txtColGapWidth, New System.ComponentModel.CancelEventArgs(False))
    End Sub
	
    Private Sub hsbColGapWidth_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles hsbColGapWidth.Validating
        AdaptHsbs()
        RefreshArgs()
    End Sub
End Class
