' Lets the user set up how a crossword or search puzzle is printed: margins, puzzle size,
' orientation, columns, font and which parts to print. It shows a scaled page draft in picPage. A
' clsPrintCrossOpt instance (mOpt) holds the values, and RefreshArgs keeps it in step with the
' controls. RefreshArgs reads the form, turns the page to the chosen orientation, clamps the
' puzzle size to the printable area, writes the values back under the mblnChanging guard and
' repaints the draft. CallShow must run first because it supplies the act, VF and unit options
' that later painting, saving and printing rely on. Settings persist as a string in the act's
' options (OptionsGet/OptionsSet) or in files (LoadSettings/SaveSettings).
Option Strict Off
Option Explicit On

Friend Class uctPrintCross
	Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Identifies this control to the shared form helpers (sizing, showing, hiding).
    ''' </summary>
    Private Const meintForm As modForms.genuForm = modForms.genuForm.PrintCross

    ''' <summary>
    ''' Stays False while the constructor fills the controls, so change handlers fired by that
    ''' filling return early. The sizing setters also receive it.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    Friend mUctInfo As clsUctInfo
	Private mAct As clsAct
	Private mVF As clsVF
	Private mUnitOpt As clsUnitOpt

    ''' <summary>
    ''' Each wrapper is bound to its text box. The Validating handlers below call into them, so they
    ''' must exist before any validation can fire.
    ''' </summary>
    Friend mTxtBrdLeft As clsTxtNum
    Friend mTxtBrdRight As clsTxtNum
    Friend mTxtBrdTop As clsTxtNum
    Friend mTxtBrdBottom As clsTxtNum
    Friend mTxtCols As clsTxtNum
    Friend mTxtFontSize As clsTxtFontSize
    Friend mTxtHeight As clsTxtNum
    Friend mTxtRowDist As clsTxtNum
    Friend mTxtWidth As clsTxtNum

    ''' <summary>
    ''' These preferred widths match the items preselected in the constructor: 4 is the solid
    ''' border's "mittel" item, and 1 is the "dünn" item for soft borders and hatching.
    ''' </summary>
    Friend Const msngPREF_BORDER_SOLID As Single = 4
    Friend Const msngPREF_BORDER_SOFT As Single = 1
    Friend Const msngPREF_HATCH As Single = 1

	''' <summary>
	''' Page size in centimetres, starting as A4 portrait. RefreshArgs and PageSizeFromOpt swap
	''' these two values in place, so width is always the current horizontal extent.
	''' </summary>
	Friend msngPageWidth_cm As Single = 21
	Friend msngPageHeight_cm As Single = 29.7!

	Friend mOpt As clsPrintCrossOpt = New clsPrintCrossOpt
	Friend mPreviewField As clsPrintCrossField = New clsPrintCrossField

	''' <summary>
	''' Set by RefreshArgs while it writes values back to the controls, so the change handlers this
	''' triggers do not call RefreshArgs again.
	''' </summary>
	Friend mblnChanging As Boolean
	Private mintPicStatusTag As Integer

    ''' <summary>
    ''' Selects which draft picPage paints and which preview ShowPreview opens. It is set by the tab
    ''' change.
    ''' </summary>
    Private mblnDraftShowsQuestions As Boolean

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Call clsMonoProblem.InitializeComponent2(Me)

        mTxtBrdLeft = New clsTxtNum(txtBrdLeft, True, True, False, 0, 20, 0.1!, 1, 3, "", "", False, -1, False)
        mTxtBrdRight = New clsTxtNum(txtBrdRight, True, True, False, 0, 20, 0.1!, 1, 2, "", "", False, -1, False)
        mTxtBrdTop = New clsTxtNum(txtBrdTop, True, True, False, 0, 20, 0.1!, 1, 2, "", "", False, -1, False)
        mTxtBrdBottom = New clsTxtNum(txtBrdBottom, True, True, False, 0, 20, 0.1!, 1, 2, "", "", False, -1, False)
        mTxtCols = New clsTxtNum(txtCols, True, True, False, 1, 4, 1, 1, 1, "", "", False, -1, False)
        mTxtFontSize = New clsTxtFontSize(txtFontSize, True, True, False, gFontSizes.SizeMin, gFontSizes.SizeMax, 1, 3, 12, "", "", False, -1, False)
        mTxtHeight = New clsTxtNum(txtHeight, True, True, False, 0, 100, 0.5, 5, 17, "", "", False, -1, False)
        mTxtRowDist = New clsTxtNum(txtRowDist, True, True, False, -5, 5, 0.1!, 1, 0.2, "", "", False, -1, False)
        mTxtWidth = New clsTxtNum(txtWidth, True, True, False, 0, 100, 0.5, 5, 24.7!, "", "", False, -1, False)

        ' Holds an interim value from the shared helper. The flag becomes True only at the end of
        ' the constructor, after all combos are filled.
        mblnInitializeDone = EarlyInitializeDone()

        mUctInfo = New clsUctInfo(Me, genuForm.PrintCross, clsUctInfo.menuParentForm.OutputFrame, Ty("Rätsel drucken§07123§"), Nothing)

        Ty(Me, ToolTip1, genuForm.PrintCross, clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.PrintCross, clsColors.menuResolveMode.FirstTime)

        CboFill(cboContent, Ty("{{Textfelder:}} Leer zum Ausfüllen#Nur richtige Einträge#Alle Einträge#Vollständige Lösung§02922§"), 0)
        CboFill(cboBlacks, Ty("{{'Schwarze' Felder:}} Schraffiert drucken#Nur Rahmen drucken#Nicht drucken§02923§"), 0)
        CboFill(cboNumFields, Ty("{{Zahlenfelder:}} Schraffiert mit Zahl#Schraffiert ohne Zahl#Rahmen mit Zahl#Rahmen ohne Zahl#Nur die Zahl#Gar nicht drucken§02924§"), 0)
        CboFill(cboSearchLetters, Ty("{{Buchstaben drucken:}} Alle Buchstaben freistehend#Alle Buchstaben mit Rahmen#Lösung + schraffierte Flächen{{-}}#Lösung + leere Rahmen#Nur Lösungsbuchstaben§02925§"), 0)
        CboFill(cboSearchMarks, Ty("{{Markierungen drucken:}} Nirgends (zum Suchen)#Nur richtige#Alle eingegebenen#Vollständige Lösung§02926§"), 0)

        ' For the three width combos, the text is set right after filling. Item 2 of the solid
        ' list is "4 (mittel)", and item 1 of the soft list and item 0 of the hatch list are "1
        ' (dünn)".
        CboFill(cboBorderSolid, Ty("0 (nicht drucken)#1 (dünn)#4 (mittel)#8 (dick)#15 (sehr dick)§02927§"), 0 - 2)
        cboBorderSolid.Text = ObjStr(cboBorderSolid.Items(2), "", "")

        CboFill(cboBorderSoft, Ty("0 (nicht drucken)#1 (dünn)#4 (mittel)#8 (dick)§02928§"), 0 - 2)
        cboBorderSoft.Text = ObjStr(cboBorderSoft.Items(1), "", "")

        CboFill(cboHatch, Ty("{{Schraffur:}} 1 (dünn)#4 (mittel)#8 (dick)§02929§"), 0 - 2)
        cboHatch.Text = ObjStr(cboHatch.Items(0), "", "")

        CboFill(cboHatchLines, Ty("{{Schraffur:}} Sehr weit#Weit#Dicht#Sehr dicht§02930§"), 1)

        CboFill(cboSearchText, Ty("{{Fragen drucken:}} Alle Suchbegriffe#Noch nicht gelöste#Nicht/falsch gelöste§02931§"), 0)

        lblWidthUnit.Text = Ty("cm§08306§") & "  /"

        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' Stores the context, shows only the combos that fit the training type and applies any pending
    ''' standard settings. It then loads the act's saved preferences, refreshes, sizes the draft and
    ''' hands the control to the output frame.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vUnitOpt As clsUnitOpt)

        mAct = vAct
        mVF = vAct.mVF
        mUnitOpt = vUnitOpt

        With mUnitOpt
            ' True for search training. That hides the crossword-only combos and shows the search
            ' letters, marks and questions combos.
            Dim state As Boolean = mUnitOpt.meintTrainType = genuTT.Search

            lblContent.Visible = Not state
            cboContent.Visible = Not state

            lblBlacks.Visible = Not state
            cboBlacks.Visible = Not state

            lblNumFields.Visible = Not state
            cboNumFields.Visible = Not state

            lblSearchLetters.Visible = state
            cboSearchLetters.Visible = state

            lblSearchBorders.Visible = state
            cboSearchMarks.Visible = state

            cboSearchText.Visible = state

            ' Each training type has its own notify flag. The flag is cleared before loading, so
            ' the standard settings are applied once per request.
            If .meintTrainType = genuTT.Cross Then
                If gNotify.PrintCross_mblnLoadStandardCross Then
                    gNotify.PrintCross_mblnLoadStandardCross = False
                    StandardLoadOrSet()
                End If
            Else
                If gNotify.PrintCross_mblnLoadStandardSearch Then
                    gNotify.PrintCross_mblnLoadStandardSearch = False
                    StandardLoadOrSet()
                End If
            End If


            ' The act's stored preferences are applied after the standard ones and override them.
            ' SetOrientation comes after RefreshArgs because it reads mOpt.mblnLandscape, which
            ' RefreshArgs has just taken from the form.
            OptionsSet()
            RefreshArgs()
            SetOrientation()

            gfrmOutputFrame.ShowWithCmdGen(Me, meintForm)
        End With

    End Sub

    ''' <summary>
    ''' Size changes go through the shared auto-scale helper before reaching the base control.
    ''' </summary>
    Public Overloads Property Size() As Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As Size)
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, meintForm)

            MyBase.Size = value
        End Set
    End Property

    Public Overloads Property ClientSize() As Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As Size)
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, meintForm)

            MyBase.ClientSize = value
        End Set
    End Property

    Friend Sub FormShown()

        BTFShown(Me, meintForm)

        MousePointerDefault()
        ' Points the help system at this control once it is on screen.
        gHelp.SetTopic(Me, gUser, gWinOpt, mUnitOpt, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

	''' <summary>
	''' Starts mOpt from the preferences. CallShow may later replace these values with standard or
	''' stored settings.
	''' </summary>
	Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		mOpt.SetPrefs()
	End Sub

    Friend Sub FormClosing()

        CloseForm()

    End Sub

	Private Sub chkMaximum_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMaximum.CheckStateChanged
		If Not mblnInitializeDone Then Exit Sub
		If mblnChanging Then Exit Sub
		RefreshArgs()
	End Sub

	''' <summary>
	''' Both radio buttons raise CheckedChanged on a switch. Only the newly checked one proceeds, so
	''' the refresh runs once.
	''' </summary>
	Private Sub optLANDSCAPE_OR_PORTRAIT_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPortrait.CheckedChanged, optLandscape.CheckedChanged
		If Not mblnInitializeDone Then Exit Sub
		If CType(eventSender, System.Windows.Forms.RadioButton).Checked Then
			If mblnChanging Then Exit Sub
			RefreshArgs()
			SetOrientation()
		End If
	End Sub

	''' <summary>
	''' The wrapper validates the entry first. Skipping the refresh while mblnChanging is set
	''' prevents recursion when RefreshArgs itself writes the boxes.
	''' </summary>
	Private Sub txtBrdBottom_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBrdBottom.Validating
        mTxtBrdBottom.Validating(eventSender, eventArgs)
		If mblnChanging Then Exit Sub
		RefreshArgs()
	End Sub


	Private Sub txtBrdLeft_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBrdLeft.Validating
        mTxtBrdLeft.Validating(eventSender, eventArgs)

		If mblnChanging Then Exit Sub
		RefreshArgs()
	End Sub

	Private Sub txtBrdRight_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBrdRight.Validating
        mTxtBrdRight.Validating(eventSender, eventArgs)

		If mblnChanging Then Exit Sub
		RefreshArgs()
	End Sub

	Private Sub txtBrdTop_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBrdTop.Validating
        mTxtBrdTop.Validating(eventSender, eventArgs)

		If mblnChanging Then Exit Sub
		RefreshArgs()
	End Sub

	Private Sub txtHeight_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHeight.Validating
        mTxtHeight.Validating(eventSender, eventArgs)

		If mblnChanging Then Exit Sub
		RefreshArgs()
	End Sub

	Private Sub txtWidth_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtWidth.Validating
        mTxtWidth.Validating(eventSender, eventArgs)

		If mblnChanging Then Exit Sub
		RefreshArgs()
	End Sub

	''' <summary>
	''' Example: a 21 x 29.7 page with landscape chosen is swapped to 29.7 x 21. Margins left 3,
	''' right 2, top 2, bottom 2 become left 2, top 3, right 2, bottom 2. The maximum area is then
	''' 29.7-2-2 = 25.7 wide and 21-3-2 = 16 high. A height of 17 is clamped to 16.
	''' </summary>
	Private Sub RefreshArgs()
        'write entered values to mOpt

        mOpt.GetFromFrm(Me)

		mblnChanging = True

		' Swaps only when the page shape disagrees with the chosen orientation. Margins turn with
		' the page: left is exchanged with top, and right with bottom.
		If (msngPageWidth_cm > msngPageHeight_cm And Not mOpt.mblnLandscape) Or (msngPageWidth_cm < msngPageHeight_cm And mOpt.mblnLandscape) Then
			SwapSng(msngPageWidth_cm, msngPageHeight_cm)
			SwapSng(mOpt.msngBrdLeft_cm, mOpt.msngBrdTop_cm)
			SwapSng(mOpt.msngBrdRight_cm, mOpt.msngBrdBottom_cm)
		End If

		Dim sngMaxWidth As Single = msngPageWidth_cm - mOpt.msngBrdLeft_cm - mOpt.msngBrdRight_cm
		Dim sngMaxHeight As Single = msngPageHeight_cm - mOpt.msngBrdTop_cm - mOpt.msngBrdBottom_cm

		' With the maximum option, the puzzle fills the whole printable area. Otherwise each side
		' is kept between 2 cm and the available space.
		If mOpt.mblnMaximum Then
			mOpt.msngWidth_cm = sngMaxWidth
			mOpt.msngHeight_cm = sngMaxHeight
		Else 
			mOpt.msngWidth_cm = MinMaxSng(mOpt.msngWidth_cm, 2, sngMaxWidth)
			mOpt.msngHeight_cm = MinMaxSng(mOpt.msngHeight_cm, 2, sngMaxHeight)
		End If

        'write values from mOpt into frm.
		'here; also do cosmetics like grayed controls, etc...
		mOpt.SetToFrm(Me)

		' Width and height are computed in maximum mode, so the boxes become read-only to stop
		' edits that would be overwritten.
		txtWidth.ReadOnly = mOpt.mblnMaximum
		txtHeight.ReadOnly = mOpt.mblnMaximum
		mblnChanging = False

		' Redraws the draft through picPage_Paint with the new values.
		picPage.Invalidate()
	End Sub

	''' <summary>
	''' Does nothing when the act has no stored preference string, so mOpt keeps its current values.
	''' Otherwise the string is parsed in the V5 format.
	''' </summary>
	Private Sub OptionsSet()

		If String.IsNullOrEmpty(mAct.mOpt.mstrCrossPrintPref) = False Then
            mOpt.FromStringV(genuVersion.V5, mAct.mOpt.mstrCrossPrintPref)
            PageSizeFromOpt()

			mOpt.SetToFrm(Me)
		End If

	End Sub

	Private Sub PageSizeFromOpt()
		' Loaded margins already match their stored orientation, so only the page size is turned.
		If (msngPageWidth_cm > msngPageHeight_cm) <> mOpt.mblnLandscape Then
			SwapSng(msngPageWidth_cm, msngPageHeight_cm)
		End If
	End Sub

	''' <summary>
	''' Counterpart of OptionsSet: it serialises the current form values into the act's preference
	''' string.
	''' </summary>
	Friend Sub OptionsGet()

		mOpt.GetFromFrm(Me)
		mAct.mOpt.mstrCrossPrintPref = mOpt.ToStringV

	End Sub

    Friend Sub CloseForm()

        HideForm()

    End Sub

    Private Sub HideForm()

        FormHide(Me, meintForm)

    End Sub

    Friend Sub Form_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        gfrmOutputFrame.GenKeyPress(eventArgs, True)
    End Sub

	Friend Sub Form_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
	End Sub

	Friend Sub Form_KeyUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
	End Sub

	private Sub Form_Layout(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
		
	End Sub

    ''' <summary>
    ''' Opens the questions preview or the field preview, depending on the tab last selected.
    ''' </summary>
    Friend Sub ShowPreview()
        With frmPreview
            If mblnDraftShowsQuestions Then
                .CallShow(mAct, Nothing, frmPreview.menuTask.CrossQuestions, mUnitOpt, Nothing)
            Else
                .CallShow(mAct, Nothing, frmPreview.menuTask.CrossField, mUnitOpt, Nothing)
            End If
        End With
    End Sub

    ''' <summary>
    ''' ValidateControls runs pending text entries through their Validating handlers first.
    ''' RefreshArgs then clamps the values before they are stored and the print info form is opened.
    ''' </summary>
    Friend Sub Print()

        ValidateControls(Me)
        MousePointerHourglass()

        RefreshArgs()
        OptionsGet()

        With frmPrintCrossInfo
            .CallShow(mAct, mUnitOpt)
        End With

    End Sub

    ''' <summary>
    ''' The draft box is always 153 wide. It is 216 tall in portrait and 108 in landscape, close to
    ''' the A4 side ratio in each case.
    ''' </summary>
    Friend Sub SetOrientation()

		If mOpt.mblnLandscape Then
			picPage.SetBounds(picPage.Left, lblPage.Bottom + Pix(58), Pix(153), Pix(108))
		Else 
			picPage.SetBounds(picPage.Left, lblPage.Bottom + Pix(7), Pix(153), Pix(216))
		End If
	End Sub

	''' <summary>
	''' Both painters receive the box size in pixels and the page size in centimetres to scale the
	''' draft. The field painter also takes frmCrossword's field and mCAbfs.
	''' </summary>
	private Sub picPage_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picPage.Paint
        If mblnDraftShowsQuestions Then
            clsPrintCrossQuestions.PaintDraft(eventSender, eventArgs, mOpt, mVF, picPage.ClientRectangle.Width, picPage.ClientRectangle.Height, msngPageWidth_cm, msngPageHeight_cm)
        Else
            mPreviewField.PaintDraft(eventSender, eventArgs, mOpt, mUnitOpt, mVF, frmCrossword.mField, frmCrossword.mCAbfs, gPrinter, picPage.ClientRectangle.Width, picPage.ClientRectangle.Height, msngPageWidth_cm, msngPageHeight_cm)
        End If
	End Sub

    ''' <summary>
    ''' Only the field and questions tabs switch the draft. RefreshArgs then repaints it.
    ''' </summary>
    Private Sub tabCross_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles tabCross.SelectedIndexChanged

        If tabCross.SelectedTab Is tpgField Then
            tabCross.Refresh()
            mblnDraftShowsQuestions = False
            RefreshArgs()

        ElseIf tabCross.SelectedTab Is tpgQuestions Then
            tabCross.Refresh()
            mblnDraftShowsQuestions = True
            RefreshArgs()

        End If


    End Sub

    ''' <summary>
    ''' Unlike the border and size boxes, these three handlers refresh without checking
    ''' mblnChanging.
    ''' </summary>
    Private Sub txtFontSize_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtFontSize.Validating

        mTxtFontSize.Validating(eventSender, eventArgs)

        RefreshArgs()

    End Sub


    Private Sub txtRowDist_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRowDist.Validating

        mTxtRowDist.Validating(eventSender, eventArgs)

        RefreshArgs()


    End Sub

    Private Sub txtCols_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCols.Validating

        mTxtCols.Validating(eventSender, eventArgs)

        RefreshArgs()

    End Sub


    Private Sub chkLine_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkLine.CheckStateChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Then Exit Sub
        RefreshArgs()


    End Sub

    ''' <summary>
    ''' A zero result from the file list's standard load ends the method. If there is no file list,
    ''' or the load returns an error, the preferences are applied and the page is turned to match.
    ''' </summary>
    Private Sub StandardLoadOrSet()

        If gfrmOutputFrame.mFileList IsNot Nothing Then
            Dim intError As Integer = gfrmOutputFrame.mFileList.LoadStandard()

            If intError = 0 Then
                Exit Sub

            End If
        End If

        mOpt.SetPrefs()
        PageSizeFromOpt()
        mOpt.SetToFrm(Me)

        RefreshArgs()
    End Sub

    ''' <summary>
    ''' V1 and V2 files go to UnexpectedCase. Other versions load into mOpt, turn the page, return
    ''' the file description and refresh the form. No Return is given, so the function returns 0.
    ''' </summary>
    Friend Function LoadSettings(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, ByRef rstrSettingsDescription As String) As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")

            Case Else
                mOpt.Load(veintVersion, vstrPathFile)
                PageSizeFromOpt()

                rstrSettingsDescription = mOpt.mstrFileDescription

                mOpt.SetToFrm(Me)

                RefreshArgs()


        End Select


    End Function

    ''' <summary>
    ''' Reads the form first, so the saved file matches the visible controls. The result of
    ''' mOpt.Save is passed back.
    ''' </summary>
    Friend Function SaveSettings(ByVal vstrPathFile As String) As Integer

        mOpt.GetFromFrm(Me)

        Return mOpt.Save(vstrPathFile)

    End Function

End Class
