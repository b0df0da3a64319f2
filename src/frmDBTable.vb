' A dialog for choosing a table's rows, columns and optional row and column headers, with a live
' preview, that hands the chosen options back to its caller. CallShow stores the vocabulary file,
' rebuilds the preview viewer, resets the settings list, refreshes the preview and shows the form,
' then returns mRetVal as it stands once ShowWithCmdGen returns. OK fills mRetVal from the
' controls and Cancel sets it to Nothing. Each edit of a row, column, header or line control calls
' RefreshView, which composes and lays out a one-entry text in mVPPreview and invalidates
' picPreview, whose Paint handler draws it. LoadSettings and SaveSettings move options between
' files and the form through mOpt.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.DirectX.AudioVideoPlayback

Friend Class frmDBTable
	Inherits System.Windows.Forms.Form
	
	Private Const meintForm As modForms.genuForm = modForms.genuForm.DBTable
	''' <summary>
	''' Stays False while the constructor builds the form; Paint, the scroll handler and RefreshView
	''' do nothing until it is True, and the Size setters pass it on.
	''' </summary>
	Dim mblnInitializeDone As Boolean
	
	Friend mNudRows As clsTxtNum
	Friend mNudCols As clsTxtNum
	
	Friend mVF As clsVF
	''' <summary>
	''' Form-level options used by OK, LoadSettings and SaveSettings; RefreshView declares its own
	''' local of the same name, so previews never change this object.
	''' </summary>
	Friend mOpt As New clsDBTableOpt
	
	Friend mFileList As clsFileList
	
	Friend mVPLayoutArgs As New clsVPLayoutArgs(genuCT.QU)
	Friend mVPLayoutScale As New clsVPLayoutScale
	Private mVPPreview As clsVP
	
	''' <summary>
	''' Nothing unless OK was clicked; after OK it refers to the same object as mOpt.
	''' </summary>
	Private mRetVal As clsDBTableOpt
	
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		clsMonoProblem.InitializeComponent2(Me)
		
        mNudRows = New clsTxtNum(nudRows, True, True, True, 1, 12, 1, 5, 1, "", "", False, -1, False)
        mNudCols = New clsTxtNum(nudCols, True, True, True, 1, 8, 1, 5, 3, "", "", False, -1, False)

        ' The control's own Maximum is copied from the wrapper so both agree on the upper limit.
        nudRows.Maximum = mNudRows.msngMaxValue
		nudCols.Maximum = mNudCols.msngMaxValue
		
		mVPPreview = New clsVP
		
		mFileList = New clsFileList(ToolTip1, lstSettings, cmdSettingsStandard, cmdLoadSettings, cmdSaveSettings, txtSettingsFile, txtSettingsDescription)
		
		' The flag takes EarlyInitializeDone's value while Ty and NewColors run, and becomes True
		' only after they finish.
		mblnInitializeDone = EarlyInitializeDone()
		
		Ty(Me, ToolTip1, genuForm.DBTable, Ty("Tabelle einfügen§08259§"), clsUserInterface.menuResolveMode.FirstTime)
		gColors.NewColors(Me, genuForm.DBTable, clsColors.menuResolveMode.FirstTime)
		
		mblnInitializeDone = True
		
	End Sub
	
	''' <summary>
	''' InitializeVP must run first, because HideForm disposes the preview and leaves mVPPreview as
	''' Nothing; RefreshView then needs the new viewer and the loaded settings list.
	''' </summary>
	Friend Function CallShow(ByVal vVF As clsVF) As clsDBTableOpt
		
		mVF = vVF
		
		InitializeVP()
		
		OptionsSet()
		ShowControls()
		
		lstSettings.Items.Clear()
		txtSettingsFile.Text = ""
		txtSettingsDescription.Text = ""
		
		mFileList.Initialize(clsFileList.menuType.DBTable, gUser, gWinOpt)
		
		RefreshView()
		
		gfrmFrame.ShowWithCmdGen(Me, genuForm.DBTable)
		Return mRetVal
		
	End Function

	Private Sub InitializeVP()

		mVPLayoutArgs.SetInsetEdit()
		mVPLayoutArgs.SetAlignmentEdit(mVF.Stys(clsStys.menuParaFactType.Edit))

		mVPLayoutScale.CalcExpEdit(mVF, gWinOpt)

		' The constructor's viewer, or one left by an earlier call, is disposed before it is
		' replaced; after HideForm the field is Nothing, so the check skips that step.
		If Not mVPPreview Is Nothing Then mVPPreview.Dispose()
		mVPPreview = New clsVP
		mVPPreview.Initialize(mVF, Nothing, gOptionsOpt, gColors, gSpellWrong, gUser, clsPicStyle.menuType.Edit)

	End Sub
	
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal newSize As System.Drawing.Size)
            ' The flag is passed so the helper can tell resizes during construction from later
            ' ones.
            SetAutoScaleModeOfSize(Me, newSize, mblnInitializeDone, meintForm, False)
            MyBase.Size = newSize
        End Set
    End Property
	
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal newClientSize As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, newClientSize, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = newClientSize
        End Set
    End Property
	
	Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		
		BTFActivated(Me, meintForm)
		
	End Sub
	
	Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown

		BTFShown(Me, meintForm)
		
		MousePointerDefault()
		
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
		
		SecureSetFocus(nudCols)
		
	End Sub
	
	Private Sub Form_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		' Character code 27 is Escape; it acts as Cancel only while that button is visible and
		' enabled.
		If AscW(eventArgs.KeyChar) = 27 And cmdCancel.Visible And cmdCancel.Enabled Then
			cmdCancel_Click(cmdCancel, New System.EventArgs())
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
		' Setting Cancel stops Windows Forms from switching to its own help cursor after the hint
		' is shown.
		eventArgs.Cancel = True
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		mRetVal = Nothing
		HideForm()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' OptionsGet does nothing, so the result comes entirely from mOpt.GetFromFrm.
		OptionsGet()
		mOpt.GetFromFrm(Me)
		mRetVal = mOpt
		HideForm()
	End Sub
	
	Private Sub HideForm()
		
		' Paint checks for Nothing, so a repaint after hiding is skipped rather than drawn with a
		' disposed viewer.
		mVPPreview.Dispose()
		mVPPreview = Nothing
		
        FormHide(Me, meintForm)
		
	End Sub
	
	Private Sub OptionsSet()
        ''noop
	End Sub
	
	Private Sub OptionsGet()
        ''noop
	End Sub
	
	Private Sub chkMISCHeaders_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRowHeaders.CheckedChanged, chkColHeaders.CheckedChanged
		
		ShowControls()
		RefreshView()
		
	End Sub
	
	Private Sub nudMISC_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles nudRows.ValueChanged, nudCols.ValueChanged
		
		RefreshView()
		
	End Sub
	
	Private Sub txtMISC_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRowHeaders.TextChanged, txtColHeaders.TextChanged
		
		RefreshView()
		
	End Sub
	
	Private Sub chkVLinTypeForm_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVLinTypeForm.CheckedChanged
		
		RefreshView()
		
	End Sub
	
	Private Sub chkVLinForHeaders_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVLinForHeaders.CheckedChanged
		
		RefreshView()
		
	End Sub
	
	''' <summary>
	''' The header text boxes follow their own check boxes; the header line option and the hint
	''' appear when either check box is set.
	''' </summary>
	Private Sub ShowControls()
		
		txtRowHeaders.Visible = BlnOfChk(chkRowHeaders)
		txtColHeaders.Visible = BlnOfChk(chkColHeaders)
		
		chkVLinForHeaders.Visible = BlnOfChk(chkRowHeaders) Or BlnOfChk(chkColHeaders)
		lblHeaderHint.Visible = BlnOfChk(chkRowHeaders) Or BlnOfChk(chkColHeaders)
		
	End Sub
	
	''' <summary>
	''' A return value of 0 from LoadStandard ends the method; without a file list, or on any other
	''' value, the preferences are written to the form instead.
	''' </summary>
	Private Sub StandardLoadOrSet()
		
		If Not mFileList Is Nothing Then
			If mFileList.LoadStandard() = 0 Then
				Exit Sub
			End If
		End If
		
		mOpt.SetPrefs()
		mOpt.SetToFrm(Me)
		
		ShowControls()
		
	End Sub
	
    ''' <summary>
    ''' Versions V1 and V2 are reported through UnexpectedCase and leave the form unchanged. Any
    ''' other version is loaded into mOpt, its description is returned through the ByRef argument,
    ''' and the form is updated. No value is assigned, so the function returns 0.
    ''' </summary>
    Friend Function LoadSettings(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, ByRef rstrSettingsDescription As String) As Integer
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                
            Case Else
                mOpt.Load(veintVersion, vstrPathFile)
                rstrSettingsDescription = mOpt.mstrFileDescription
                mOpt.SetToFrm(Me)
                ShowControls()
        End Select
    End Function
	
    Friend Function SaveSettings(ByVal vstrPathFile As String) As Integer
        ' The controls are read into mOpt first, so the file holds what the form shows now; the
        ' result of Save is passed through.
        mOpt.GetFromFrm(Me)
        Return mOpt.Save(vstrPathFile)
    End Function
	
	Private Sub picPreview_Paint(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picPreview.Paint
		Dim r As System.Drawing.Rectangle
		
		
		' Drawing needs a finished form, a viewer, and a viewer that reports it may paint; the
		' client rectangle's width and height bound the canvas.
		If Not mblnInitializeDone Then Exit Sub
		
		If Not mVPPreview Is Nothing Then
			If mVPPreview.AllowsPaint Then
				r = picPreview.ClientRectangle
				mVPPreview.Paint(genuCT.QU, False, eventArgs.Graphics, vsbPreview, 0, 0, mVPLayoutArgs, clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible, r.Width, r.Height, True, "", "", False, False, False, True, 1, picPreview.BackColor, Nothing, -1, Nothing, 0, 1, 1, Nothing)
			End If
		End If
		
	End Sub
	
	Private Sub VsbView_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsbPreview.ValueChanged
		
		If Not mblnInitializeDone Then Exit Sub
		
		' Paint reads vsbPreview itself, so a redraw is all a scroll needs.
		picPreview.Invalidate()
		
	End Sub
	
	Friend Sub RefreshView()
		Dim strVEntry As String
		Dim objComposeFormat As clsVPComposeFormat
		
        If Not mblnInitializeDone Then Exit Sub

        Try
            Dim mOpt As New clsDBTableOpt
            mOpt.GetFromFrm(Me)
            ' For example, the options text "X" gives a CRLF, "[ent]", CRLF, " [/wrd]X", CRLF, "
            ' [/wrd]", CRLF and "[/ent]".
            strVEntry = vbCrLf & "[ent]" & vbCrLf & " [/wrd]" & mOpt.VText & vbCrLf & " [/wrd]" & vbCrLf & "[/ent]"

            ' The fill-ins are created after the new entry is assigned, so they belong to that
            ' entry.
            mVPPreview.VEntry = New clsVEntry(1, strVEntry, True, True, True, True, mVF, -1, False, "")
            mVPPreview.CreateNewFillIns()

            objComposeFormat = New clsVPComposeFormat
            objComposeFormat.Clear()
            objComposeFormat.SetLinMainForEdit()
            objComposeFormat.SetLinAddForEdit(gWinOpt.mblnEditViewWithRigWro, gWinOpt.mblnEditViewWithRigWro, gWinOpt.mblnEditViewWithInf, gWinOpt.mblnEditViewWithPuz, mVF.Stys)
            objComposeFormat.SetLinMediaForEdit(False, False, mVF.Stys)
            objComposeFormat.SetMedStyle(False, True, clsVP.menuMedStyle.LargeSymbol, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")
            objComposeFormat.SetGapStyle(True, True, clsVP.menuGapCont.Solution, clsVP.menuGapStyle.Block, "", "")
            ' The viewer is composed, then laid out into picPreview, then the scroll bar is sized
            ' from that layout; invalidating picPreview last makes Paint draw the finished result.
            ' An exception in any step is caught and ignored, so the preview keeps its last drawn
            ' state.
            mVPPreview.Compose(genuCT.Irrelevant, objComposeFormat, clsVP.menuGapWizard.CreateFillIns, 0, clsAbf.menuCont.Translation, False)
            mVPPreview.Layout(genuCT.QU, picPreview, mVPLayoutArgs, mVPLayoutScale, False, gColors)

            mVPPreview.MakeVsbText(vsbPreview, 0)
            picPreview.Invalidate()
        Catch e As Exception

        End Try
		
	End Sub
End Class
