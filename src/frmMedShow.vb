' A reusable window shows one kind of media at a time: plain text in txtPreview, RTF in
' rtfDisplay, or a picture in picBitmap scaled by msngRatio, with picAvi exposed through
' IMediaForm for other code to draw into. The CallShow methods pick the visible control, fill it
' and show the form. The form's state, position and size round-trip through
' gWinOpt.mintMedSFrmPos: OptionsGet writes them on deactivate, layout and hide, and OptionsSet
' reapplies them on Shown and after each layout. Closing by the user or pressing Escape only hides
' the instance, so it can be shown again.
Partial Friend Class frmMedShow
	Inherits System.Windows.Forms.Form
	Implements IMediaForm

	Private Const meintForm As genuForm = genuForm.MedShow 

	Private mblnInitializeDone As Boolean 
	Private mAct As clsAct 
	Private mVF As clsVF 
	Private mUnitOpt As clsUnitOpt 
	
	''' <summary>
	''' Height-to-width ratio of the picture in picBitmap, set by other code before ShowImage runs;
	''' 0 means there is no picture and keeps picBitmap hidden.
	''' </summary>
	Friend msngRatio As Single


#Region "Windows Form Designer"

    Public Sub New()
		MyBase.New()
		
		InitializeComponent()
		
        clsMonoProblem.InitializeComponent2(Me)
		
        clsMonoProblem.FRM_SizableToolWindowInit(Me)
		' The layout handler returns early until this flag is True, so resizing caused by the
		' setup calls below does not move controls.
		mblnInitializeDone = EarlyInitializeDone() 
 
        Ty(Me, (ToolTip1), genuForm.MedShow, Ty("Media-Anzeige§02159§"), clsUserInterface.menuResolveMode.FirstTime) 

        gColors.NewColors(Me, genuForm.MedShow, clsColors.menuResolveMode.FirstTime) 

        Me.Icon = gfrmFrame.Icon() '2107261528
		' Set only after all setup calls, so the Size and ClientSize setters and the layout
		' handler see initialization as finished from here on.
		mblnInitializeDone = True 
	End Sub

#End Region
	
	Friend Sub CallShow()
		
		gfrmFrame.ShowWithCmdGen(Me, genuForm.MedShow) 
	End Sub
	
    ''' <summary>
    ''' Shows plain text. The vtriSetTextSelToStart values: True puts the caret at the start, False
    ''' (the default) at the end, and UseDefault leaves the selection alone. The minimum sizes can
    ''' only enlarge the form, and 0 skips that step.
    ''' </summary>
    Friend Sub CallShowText(ByVal vstrText As String, ByVal vstrTitle As String, Optional ByVal vtriSetTextSelToStart As TriState = TriState.False, Optional ByVal vblnReadOnly As Boolean = True, Optional ByVal vintMinWidth_px As Integer = 0, Optional ByVal vintMinHeight_px As Integer = 0)
		SetFrmTitle(Me, genuForm.MedShow, vstrTitle) 
		
		With Me 
			.picBitmap.Visible = False
			.picAvi.Visible = False
			.txtPreview.Visible = True
			.rtfDisplay.Visible = False
			
			.txtPreview.Text = vstrText 
			.txtPreview.ReadOnly = vblnReadOnly 
		End With
		
		Select Case vtriSetTextSelToStart
			Case TriState.True 
				'UPGRADE_WARNING: Das Ändern der Eigenschaften 'SelText', 'SelStart' und 'SelLength' kann zu verändertem Verhalten führen. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				With txtPreview
					.SelectionStart = 0
					.SelectionLength = 0
				End With
			Case TriState.False 
				'UPGRADE_WARNING: Das Ändern der Eigenschaften 'SelText', 'SelStart' und 'SelLength' kann zu verändertem Verhalten führen. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				With txtPreview
					.SelectionStart = Len(txtPreview.Text) 
					.SelectionLength = 0
				End With
			Case TriState.UseDefault
		End Select
		
		' MaxInt keeps a larger current size. Example: Width 500 with vintMinWidth_px 400 stays
		' 500, but vintMinWidth_px 600 gives 600.
		If vintMinWidth_px > 0 Then Width = MaxInt(Width, vintMinWidth_px) 
		If vintMinHeight_px > 0 Then Height = MaxInt(Height, vintMinHeight_px) 
		
		FormShow(Me, genuForm.MedShow) 
	End Sub
	
	
    ''' <summary>
    ''' Same steps as CallShowText, but fills and shows rtfDisplay instead of txtPreview.
    ''' </summary>
    Friend Sub CallShowRichText(ByVal vstrRTF As String, ByVal vstrTitle As String, Optional ByVal vtriSetTextSelToStart As TriState = TriState.False, Optional ByVal vblnReadOnly As Boolean = True, Optional ByVal vintMinWidth_px As Integer = 0, Optional ByVal vintMinHeight_px As Integer = 0)
		SetFrmTitle(Me, genuForm.MedShow, vstrTitle) 
		
		With Me 
			.picBitmap.Visible = False
			.picAvi.Visible = False
			.txtPreview.Visible = False
			.rtfDisplay.Visible = True
			
			clsMonoProblem.RTF_Rtf_set(rtfDisplay, vstrRTF)
			.rtfDisplay.ReadOnly = vblnReadOnly 
		End With
		
		Select Case vtriSetTextSelToStart
			Case TriState.True 
				'UPGRADE_WARNING: Das Ändern der Eigenschaften 'SelText', 'SelStart' und 'SelLength' kann zu verändertem Verhalten führen. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				With rtfDisplay
					.SelectionStart = 0
					.SelectionLength = 0
				End With
			Case TriState.False 
				'UPGRADE_WARNING: Das Ändern der Eigenschaften 'SelText', 'SelStart' und 'SelLength' kann zu verändertem Verhalten führen. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				With rtfDisplay
					' Len of the Text property is used, not of the RTF markup, so the caret lands
					' after the last visible character.
					.SelectionStart = Len(rtfDisplay.Text) 
					.SelectionLength = 0
				End With
			Case TriState.UseDefault
		End Select
		
		If vintMinWidth_px > 0 Then Width = MaxInt(Width, vintMinWidth_px) 
		If vintMinHeight_px > 0 Then Height = MaxInt(Height, vintMinHeight_px) 
		
		FormShow(Me, genuForm.MedShow) 
	End Sub


    Public Overloads Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The helper gets the new size and the init flag before the base setter applies it, so
            ' its work precedes the resize.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.MedShow, False)
            MyBase.Size = Value
        End Set
    End Property
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.MedShow, False)
            MyBase.ClientSize = Value
        End Set
    End Property


    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.MedShow)
    End Sub
	
	Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		BTFShown(Me, genuForm.MedShow)
		
		' Runs after BTFShown so the stored position and the picture layout are applied to a form
		' that is already visible.
		ActivateForm()
	End Sub
	
	' ActivateForm
	' (Re-) Draw after !
	' recall if option "transparent" are changed...
	Friend Sub ActivateForm()
		OptionsSet() 
		ShowImage() 
	End Sub
	
	Friend Sub ShowImage()
		If msngRatio = 0 Then
			picBitmap.Visible = False
			Exit Sub
		End If
		
		Const T78 As Short = 8 
		
		' The picture fills the client width less a margin of Pix(2 * T78), then the height
		' follows from msngRatio. If that height would overflow, width is scaled down to fit the
		' height. Example: client 400x300, margin 16, ratio 0.75 gives width 384 and height 288.
		' 288 exceeds 284, so width becomes 384 / 288 * 284 = 378.67, rounded to 379, and height
		' 284.
		Dim lngFrmWidth As Integer = Me.ClientRectangle.Width - Pix(2 * T78) 
		
		Dim lngFrmHeight As Integer = lngFrmWidth * msngRatio
		
		If lngFrmHeight > Me.ClientRectangle.Height - Pix(2 * T78) Then
			lngFrmWidth = lngFrmWidth / lngFrmHeight * (Me.ClientRectangle.Height - Pix(2 * T78))
			lngFrmHeight = Me.ClientRectangle.Height - Pix(2 * T78) 
		End If
		
		' Now the form right size? -> scroll bars!
		
		picBitmap.SetBounds((Me.ClientRectangle.Width - lngFrmWidth) \ 2, (Me.ClientRectangle.Height - lngFrmHeight) \ 2, lngFrmWidth, lngFrmHeight) 
		
		picBitmap.Visible = True
	End Sub
	
	Private Sub frmMedShow_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
		OptionsGet() 
	End Sub
	
	''' <summary>
	''' Escape hides the form rather than closing it. Handled stops the key from being processed
	''' further.
	''' </summary>
	Private Sub frmMedShow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		If AscW(e.KeyChar) = System.Windows.Forms.Keys.Escape Then
			HideForm()
			e.Handled = True
		End If
	End Sub
	
	Private Sub frmMedShow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		gfrmFrame.ModalFormCentre(Me) 
	End Sub
	
	Private Sub frmMedShow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A user close is cancelled and turned into a hide, so the instance and its controls stay
        ' alive for the next CallShow.
        If UserIsClosing(Me, e) Then
			HideForm()
			e.Cancel = True
		End If
	End Sub
	
	' frmMedShow_Layout
	' -----------------
	' Repositions and resizes controls no matter how the windows is being resized
	Private Sub frmMedShow_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout 
		
		If Not mblnInitializeDone Then Exit Sub
		
		If Not LayoutAffectsControl(e, Me) Then Exit Sub 
		
		' Skipped while minimized or when the client area is under Pix(24) in either direction, so
		' the widths below stay positive after the margins are removed.
		If WindowState = System.Windows.Forms.FormWindowState.Minimized Or ClientRectangle.Width < Pix(3 * 8) Or ClientRectangle.Height < Pix(3 * 8) Then Exit Sub
		
		picAvi.SetBounds(Pix(8), Pix(8), Me.ClientRectangle.Width - Pix(2 * 8), Me.ClientRectangle.Height - Pix(2 * 8)) 
		rtfDisplay.SetBounds(Pix(8), Pix(8), Me.ClientRectangle.Width - Pix(2 * 8), Me.ClientRectangle.Height - Pix(2 * 8)) 
		txtPreview.SetBounds(Pix(8), Pix(8), Me.ClientRectangle.Width - Pix(2 * 8), Me.ClientRectangle.Height - Pix(2 * 8)) 
		' The bounds are saved first, so ActivateForm's OptionsSet reapplies the current position
		' instead of an older stored one.
		OptionsGet() 
		ActivateForm() 
	End Sub
	
	Friend Sub HideForm()
		Dim sngTop As Integer
		Dim sngLeft As Integer
		Dim sngRight As Integer
		Dim sngBottom As Integer
		' Takes the rectangle that covers both the frame and this form before hiding, so
		' MoveFrmIfChanging gets the full area the pair used.
		With gfrmFrame
			sngLeft = MinInt(.Left, Me.Left)
			sngTop = MinInt(.Top, Me.Top)
			sngRight = MaxInt(.Right, Me.Right)
			sngBottom = MaxInt(.Bottom, Me.Bottom)
		End With
		
		' Saves position and state while the form is still visible, before FormHide runs.
		OptionsGet() 
		
		FormHide(Me, genuForm.MedShow) 
		
		If gOptionsOpt.mblnFrmMedShowMove Then
			' The frame is moved only when the option is on and the frame is in the Normal state.
			If gfrmFrame.WindowState = System.Windows.Forms.FormWindowState.Normal Then 'otherwise: message
				frmFrame.MoveFrmIfChanging(gfrmFrame, sngLeft, sngTop, sngRight - sngLeft, sngBottom - sngTop)
			End If
		Else 
			' don't move
		End If
	End Sub
	
	'Make the form take on the position and size specified by the user options hypothesis
	Private Sub OptionsSet()
		' Index 0 holds the window state as 0 Normal, 1 Minimized, 2 Maximized, which matches the
		' FormWindowState values OptionsGet stores. Any other value leaves WindowState unchanged.
		' Indexes 1 to 4 are left, top, width and height, applied only in the Normal state.
		Select Case gWinOpt.mintMedSFrmPos(0)
			Case 0
				WindowState = System.Windows.Forms.FormWindowState.Normal
			Case 1
				WindowState = System.Windows.Forms.FormWindowState.Minimized
			Case 2
				WindowState = System.Windows.Forms.FormWindowState.Maximized
		End Select
		If WindowState = System.Windows.Forms.FormWindowState.Normal Then
			gfrmFrame.SecureMoveFrm(Me, gWinOpt.mintMedSFrmPos(1), gWinOpt.mintMedSFrmPos(2), gWinOpt.mintMedSFrmPos(3), gWinOpt.mintMedSFrmPos(4), True) 
		End If
	End Sub
	
	' OptionsGet
	' ----------
	' Read the option structure of the position of the form
	Private Sub OptionsGet()
		gWinOpt.mintMedSFrmPos(0) = CInt(WindowState) 
		gWinOpt.mintMedSFrmPos(1) = CInt(Left) 
		gWinOpt.mintMedSFrmPos(2) = CInt(Top) 
		gWinOpt.mintMedSFrmPos(3) = CInt(Width) 
		gWinOpt.mintMedSFrmPos(4) = CInt(Height) 
	End Sub
	
	Friend Sub Clear()
		
		Text = "" 'kein krankbaft-roter Dauerschimmer der grossen Form !
		clsMonoProblem.RTF_Rtf_set(rtfDisplay, "")
		' The image is detached from the PictureBox before it is disposed, so the control never
		' refers to a disposed image.
		Dim OldImage As System.Drawing.Image = picBitmap.Image
		picBitmap.Image = Nothing
		If OldImage IsNot Nothing Then OldImage.Dispose()
		picAvi.Invalidate()
	End Sub
	
	'Delegation
    Friend ReadOnly Property IPicAvi() As System.Windows.Forms.PictureBox Implements IMediaForm.IPicAvi
        Get
            IPicAvi = Me.picAvi
        End Get
    End Property

    Friend ReadOnly Property IPicBitmap() As System.Windows.Forms.PictureBox Implements IMediaForm.IPicBitmap
        Get
            IPicBitmap = Me.picBitmap
        End Get
    End Property

    Friend ReadOnly Property IPicBox() As System.Windows.Forms.PictureBox Implements IMediaForm.IPicBox
        Get
            ' Always returns Nothing, so IMediaForm callers must allow for a missing box on this
            ' form.
            IPicBox = Nothing
        End Get
    End Property

    Friend ReadOnly Property IRtfDisplay() As System.Windows.Forms.RichTextBox Implements IMediaForm.IRtfDisplay
        Get
            IRtfDisplay = Me.rtfDisplay
        End Get
    End Property

    Friend ReadOnly Property IContainerControl() As System.Windows.Forms.ContainerControl Implements IMediaForm.IContainerControl
        Get
            IContainerControl = Me
        End Get
    End Property

    Friend Sub StartRecording(ByVal vHapiNet As clsHAPINet)
        UnexpectedCase("")
    End Sub
    ''' <summary>
    ''' The interface call goes through the Friend StartRecording, so both routes behave the same
    ''' way.
    ''' </summary>
    Private Sub IMediaForm_StartRecording(ByVal vHapiNet As clsHAPINet) Implements IMediaForm.StartRecording
        StartRecording(vHapiNet)
    End Sub
End Class
