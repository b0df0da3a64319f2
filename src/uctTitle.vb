Partial Friend Class uctTitle
#Region "Declarations"

    Private Const meintForm As modForms.genuForm = modForms.genuForm.Title
	Private mblnInitializeDone As Boolean
	Friend mUctInfo As clsUctInfo

	'fields to measure and calculate letter position and size
	Private mTextRenderer As New clsTextRenderer(1, 1)
	Private mblnBitmapLoaded As Boolean
#End Region
#Region "Measurements"
#End Region
#Region "Initialization and Termination"
	Public Sub New()
		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Initialize components defined in designer
		clsMonoProblem.InitializeComponent2(Me)

		'save info that early initialize is finished
		mblnInitializeDone = modMain.EarlyInitializeDone

		' mUctInfo must exist before UIChanged, which writes mUctInfo.Title.
		mUctInfo = New clsUctInfo(Me, modForms.genuForm.Title, clsUctInfo.menuParentForm.Frame, "", Nothing)
		' These calls run while mblnInitializeDone still holds EarlyInitializeDone, so any resize
		' they cause is scaled as during construction.
		UIChanged(clsUserInterface.menuResolveMode.FirstTimeStoreIDs)
		ColorsChanged(clsColors.menuResolveMode.FirstTimeStoreColors)

		'initialization will be complete after Load event
		mblnInitializeDone = True
	End Sub

	Friend Sub CallShow()

		' The picture is loaded only on the first show, and later calls reuse it. A product change
		' after that needs this flag cleared before the cover is picked again.
		If Not mblnBitmapLoaded Then
			LoadTitleBitmap()
			mblnBitmapLoaded = True
		End If

		'show frame with form
		modForms.gfrmFrame.ShowWithCmdGen(Me, genuForm.Title)
	End Sub

	'Tricky Landmine!
	'Autoscale otherwise moves controls when closing help!
	Public Shadows Property Size() As System.Drawing.Size
		Get
			Return MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			' Only sizes set through a reference typed as uctTitle pass through here. Shadows does
			' not catch a call made through a Control or UserControl reference.
			modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Title)
			MyBase.Size = Value
		End Set
	End Property

	'Tricky Landmine!
	'Autoscale otherwise moves controls when closing help!
	Public Shadows Property ClientSize() As System.Drawing.Size
		Get
			Return MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Title)
			MyBase.ClientSize = Value
		End Set
	End Property
#End Region
#Region "Keys, Language, Colors"
	'language and layout changes
	Friend Sub UIChanged(ByVal veintMode As clsUserInterface.menuResolveMode)

		'set title
		Select Case gAccess.Type
			' The window title depends on the licence type, and every type not named below gets
			' the language-and-file title.
			Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
				mUctInfo.Title = Ty("V+datei öffnen§08342§")
			Case clsAccess.menuType.InMind, clsAccess.menuType.InMindPro, clsAccess.menuType.InMindDemo, clsAccess.menuType.InMindProDemo
				mUctInfo.Title = Ty("V+datei auswählen§09169§")
			Case Else
				mUctInfo.Title = Ty("Sprache und V+datei auswählen§06511§")
		End Select

		'adapt scaling to new language
		Ty(Me, ToolTip1, genuForm.Title, veintMode)
	End Sub

	'new colors
	Friend Sub ColorsChanged(ByVal veintMode As clsColors.menuResolveMode)
		gColors.NewColors(Me, modForms.genuForm.Title, veintMode)
	End Sub
#End Region
#Region "Form Methods"

    Friend Sub FormShown()

        'standard procedure
        BTFShown(Me, genuForm.Title)
    End Sub

    Friend Sub FormHideLocal()
        FormHide(Me, genuForm.Title)
    End Sub

	Friend Sub frmTitle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		gfrmFrame.GenKeyPress(e, False)
	End Sub

	Friend Sub frmTitle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
	End Sub

	Friend Sub frmTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
	End Sub

	Private Sub frmTitle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
	End Sub

	Private Sub LoadTitleBitmap()
		Dim strTempFile As String
		Try
			'According to the program version we select a different background picture
			''''''''''''''''''''''''''''
			'Variant Title Images
			''''''''''''''''''''''''''''
			'try to load a variant image
			strTempFile = ""
			' The variant name is the program title plus a suffix. For example, ConjFr gives
			' ProgramTitle & "-Fr". Products not listed here leave the name empty and skip
			' straight to the standard picture.
			Select Case gInstallInfo.ProductInstalled
				Case clsInstallInfo.menuProduct.ConjDe
					strTempFile = gInstallInfo.ProgramTitle(False, False, gAccess) & "-De"
				Case clsInstallInfo.menuProduct.ConjEn, clsInstallInfo.menuProduct.PremGruWoEn
					strTempFile = gInstallInfo.ProgramTitle(False, False, gAccess) & "-En"
				Case clsInstallInfo.menuProduct.ConjFr, clsInstallInfo.menuProduct.PremGruWoFr
					strTempFile = gInstallInfo.ProgramTitle(False, False, gAccess) & "-Fr"
				Case clsInstallInfo.menuProduct.ConjIt, clsInstallInfo.menuProduct.PremGruWoIt
					strTempFile = gInstallInfo.ProgramTitle(False, False, gAccess) & "-It"
				Case clsInstallInfo.menuProduct.ConjLa
					strTempFile = gInstallInfo.ProgramTitle(False, False, gAccess) & "-La"
				Case clsInstallInfo.menuProduct.ConjSp, clsInstallInfo.menuProduct.PremGruWoSp
					strTempFile = gInstallInfo.ProgramTitle(False, False, gAccess) & "-Sp"
				Case clsInstallInfo.menuProduct.VocLa_WELRONOR
					strTempFile = gInstallInfo.ProgramTitle(False, False, gAccess) & "-La"
				Case clsInstallInfo.menuProduct.VocL0FrCouleursA1
					strTempFile = gInstallInfo.ProgramTitle(False, False, gAccess) & "-Fr-Couleurs-1"
				Case clsInstallInfo.menuProduct.VocL0FrCouleursA2
					strTempFile = gInstallInfo.ProgramTitle(False, False, gAccess) & "-Fr-Couleurs-2"
				Case clsInstallInfo.menuProduct.VocL0SpEnVivoA1
					strTempFile = gInstallInfo.ProgramTitle(False, False, gAccess) & "-Sp-EnVivo-1"
				Case clsInstallInfo.menuProduct.VocL0SpEnVivoA2
					strTempFile = gInstallInfo.ProgramTitle(False, False, gAccess) & "-Sp-EnVivo-2"
			End Select

			'if variant title image exists we shall use it
			If Not String.IsNullOrEmpty(strTempFile) Then
				' A Nothing result means no variant file was found, and the search falls through
				' to the standard picture.
				picTitle.Image = gInstallInfo.LoadImage(clsFile.menuType.Title_, "", strTempFile)

				'if variant picture exists return
				If picTitle.Image IsNot Nothing Then
					Return
				End If
			End If

			'Standard Title Picture
			picTitle.Image = gInstallInfo.LoadImage(clsFile.menuType.Title_, "", gInstallInfo.ProgramTitle(False, False, gAccess))

			'if standard picture exists return
			If picTitle.Image IsNot Nothing Then
				Exit Sub
			End If

			'if even standard picture does not exist then load general technology picture
			picTitle.Image = gInstallInfo.LoadImage(clsFile.menuType.Title_, "", "")

		Catch ex As Exception

		End Try
	End Sub

	Private Sub frmTitle_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
		' Layout is ignored until the constructor ends, so picTitle keeps its designer size of 840
		' x 691 until then.
		If mblnInitializeDone Then

			'if picture can be affected by the event
			If LayoutAffectsControl(e, Me) Then

				'picTitle expands over whole window
				picTitle.SetBounds(Pix(0), Pix(0),
					ClientRectangle.Width, ClientRectangle.Height)
			End If
		End If
	End Sub

	Private Sub imgTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picTitle.Click
		' A click never opens the login window; it only raises it when it is already visible.
		If frmLogin.Visible Then frmLogin.BringToFront()
	End Sub

	Friend Sub CloseForm()
		FormHide(Me, genuForm.Title)
	End Sub
#End Region
#Region "Background Drawing"
	Private Sub imgTitle_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picTitle.Paint

        ' Nothing is drawn here. Each paint only checks the publisher and reports any publisher
        ' not listed.
        Select Case gAccess.Publisher
            Case genuPublisher.WELRONOR
            Case genuPublisher.FenraRel, genuPublisher.VR
            Case Else
                UnexpectedCase("")
        End Select
    End Sub

#End Region
End Class
