' Shows the hall of fame form, where a combo box picks one of six disciplines and a list view
' shows its leaderboard. CallShow loads every user found in subfolders of the user path, builds
' one clsHallOfFameDiscipline per enum value into mDiscipline, fills the list for the current
' combo entry and shows the form. Changing the combo later just redraws from these prebuilt
' rankings. mblnChangingCbo and mblnInitializeDone keep the combo handler from redrawing while the
' combo is being filled or restored. Closing by button, Return, Escape or the close box all ends
' in cmdOK_Click, which saves the window options before closing.
Option Strict Off
Option Explicit On

Friend Class frmHallOfFame
	Inherits System.Windows.Forms.Form
	
	Private Const meintForm As genuForm = genuForm.HallOfFame
		
	Private mblnInitializeDone As Boolean
		
		
		' Voraussetzung zur Berücksichtigung: Der Datensatz wird in Formular geladen.
	Private Const mintN_RANK_MAX As Integer = 100
		
		
	''' <summary>
	''' Also sizes the row buffer in clsHallOfFameDiscipline.ToLvw, which writes rank, name and
	''' score into columns 0 to 2.
	''' </summary>
	Friend Const mintN_LVW_COLUMNS_COUNT As Integer = 3
		
	''' <summary>
	''' Fractions of the list view's usable width; together they sum to 1.
	''' </summary>
	Private Const msngLVW_COL_RANK As Single = 0.2!
	Private Const msngLVW_COL_NAME As Single = 0.4!
	Private Const msngLVW_COL_DISCIPLINE As Single = 0.4!
		
	''' <summary>
	''' Users are stored from index 1. Only entries 1 to mintNUser belong to the current load, and
	''' the upper bound may be larger.
	''' </summary>
	Private mUser() As clsHallOfFameUser
	Private mintNUser As Integer
		
	Private mDiscipline(clsHallOfFameDiscipline.mintN_TYPE - 1) As clsHallOfFameDiscipline
		
	Private mblnChangingCbo As Boolean
	    
	
	
	Public Sub New()
		
		MyBase.New()
		
		InitializeComponent()
               
        clsMonoProblem.InitializeComponent2(Me)
		
		mblnInitializeDone = modMain.EarlyInitializeDone
		
		' Starts with room for one user at index 1; CallShow grows the array as needed.
		ReDim mUser(1)
		
		
        modMain.Ty(Me, ToolTip1, modForms.genuForm.HallOfFame, modMain.Ty("Bestenliste§01937§"), clsUserInterface.menuResolveMode.FirstTime)
		
        modMain.gColors.NewColors(Me, modForms.genuForm.HallOfFame, clsColors.menuResolveMode.FirstTime)
		
		mblnChangingCbo = True
        ' The six entries must follow menuType order, because ShowCurList uses the selected index
        ' directly as the discipline index.
        modCommonControl.CboFill(cboHallOfFame, modMain.Ty("Die höchste Punktzahl#Am längsten gelernt#Am meisten trainiert#Die meisten V+einträge gelernt#Die meisten Wertungspunkte#Die meisten V+einträge eingegeben§01938§"), 0)
		mblnChangingCbo = False
		
		With lvwHallOfFame.Columns
            .Add(modMain.Ty("Rang§01934§"))
            .Add(modMain.Ty("Name§01935§"))
			.Add("")
		End With
		
		' Sets the column widths now that the three columns exist, since the layout handler does
		' nothing before that.
		lvwHallOfFame_Layout(Nothing, Nothing)
		
		mblnInitializeDone = True
		
	End Sub
	
	Friend Sub CallShow()
		Dim lngNRank As Integer
		Dim eDiscipline As clsHallOfFameDiscipline.menuType
		
		
		Dim strNone As String = ""
		
		Dim strPathAndFileUser As String
		
		Dim astrPathUser() As String
		Dim strPathUser As String
		
		Dim objUser As clsUser
		Dim objHallOfFameUser As clsHallOfFameUser
		
        mblnChangingCbo = True
        ' The flag is set so that any combo selection change made while restoring options does not
        ' trigger ShowCurList before the rankings below are rebuilt.
        OptionsSet()
        mblnChangingCbo = False
		
		' Benutzerdatei ermitteln:
		mintNUser = 0
		' astrPathUser stays Nothing when the user folder is missing, so the next test covers that
		' case too, and then the form is not shown.
		If modCommonFile.PathExists(gInstallInfo.mstrPathUser) Then astrPathUser = System.IO.Directory.GetDirectories(gInstallInfo.mstrPathUser)
		If astrPathUser Is Nothing OrElse astrPathUser.Length <= 0 Then
			modCommonControl.MousePointerDefault()
			Exit Sub
		End If
		For	Each strPathUser In astrPathUser
			strPathAndFileUser = modCommonFile.PathAndFile(modCommonFile.PathAndPath(strPathUser, clsInstallInfo.FolderNameData(modMain.genuVersion.V5)), clsFile.FileName(modMain.genuVersion.V5, clsFile.menuType.User))
			If Not modCommonFile.FileExists(strPathAndFileUser) Then
				' Kein neuer Benutzer.
			Else
				objUser = New clsUser(gInstallInfo)
				If objUser.Load(genuVersion.V5, strPathAndFileUser, False) = hkError.Success Then
					objHallOfFameUser = objUser.ToHallOfFameUser()
					mintNUser = mintNUser + 1
					' Platz machen:
					If mUser Is Nothing OrElse mintNUser > UBound(mUser) Then
						ReDim Preserve mUser(CInt(mintNUser * 1.5))
					End If
					mUser(mintNUser) = objHallOfFameUser
				End If
				' The loaded user is disposed after conversion, whether or not loading succeeded.
				objUser.Dispose()
			End If
		Next strPathUser
		
		' Rangliste erstellen:
		lngNRank = MinMaxInt(mintNUser, 1, mintN_RANK_MAX)
		
		' Rebuilt on every call, so each showing reflects the user files as they are at that
		' moment.
		For eDiscipline = 0 To clsHallOfFameDiscipline.mintN_TYPE - 1
			mDiscipline(eDiscipline) = New clsHallOfFameDiscipline(eDiscipline, lngNRank, mintNUser, mUser)
		Next eDiscipline
		
        ShowCurList()
        
        modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.HallOfFame)
		
	End Sub
	
	Public Shadows Property Size() As System.Drawing.Size
		
		Get
			
			Return MyBase.Size
			
		End Get
		Set(ByVal Value As System.Drawing.Size)
			
            modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, modForms.genuForm.HallOfFame, False)
			
			MyBase.Size = Value
			
		End Set
		
	End Property
	
	Public Shadows Property ClientSize() As System.Drawing.Size
		
		Get
			
			Return MyBase.ClientSize
			
		End Get
		Set(ByVal Value As System.Drawing.Size)
			
            modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, modForms.genuForm.HallOfFame, False)
		
			MyBase.ClientSize = Value
		
		End Set
		
	End Property
	
	Private Sub cboHallOfFame_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboHallOfFame.SelectedIndexChanged
		
		If Not mblnInitializeDone Then Exit Sub
		If mblnChangingCbo Then Exit Sub
		
        ShowCurList()
		
	End Sub
	
	Private Sub Form_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Activated
		
        modForms.BTFActivated(Me, modForms.genuForm.HallOfFame)
		
	End Sub
	
	Private Sub Form_Shown(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Shown

        modForms.BTFShown(Me, modForms.genuForm.HallOfFame)
		
        modCommonControl.MousePointerDefault()
        modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
		
        modCommonControl.SecureSetFocus(cmdOK)
		
	End Sub
	
	Private Sub frmHallOfFame_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		
		Dim eKeyChar As Char = eventArgs.KeyChar
		
		' Return and Escape both act as OK, and marking the key handled stops further processing.
		If eKeyChar = ChrW(System.Windows.Forms.Keys.Return) OrElse eKeyChar = ChrW(System.Windows.Forms.Keys.Escape) Then
			cmdOK_Click(Nothing, Nothing)
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub frmHallOfFame_Layout(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
		
		If Not modCommonControl.LayoutAffectsControl(eventArgs, Me) Then Exit Sub
		
		FormLayout()
		
	End Sub
	
	Private Sub FormLayout()
		
	End Sub
	
	Private Sub frmHallOfFame_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
	End Sub
	
	Private Sub frmHallOfFame_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		
        ' A close started by the user is routed through the OK path, which saves options and
        ' closes the form itself, so this close is cancelled.
        If modCommonControl.UserIsClosing(Me, eventArgs) Then
			cmdOK_Click(Nothing, Nothing)
			eventArgs.Cancel = True
			' Wurde von cmdOK_Click geschlossen.
		End If
		
	End Sub
	
	Private Sub lvwHallOfFame_Layout(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles lvwHallOfFame.Layout
		
		Dim intWidth As Integer
		
		' The handler also fires while columns are being added, so it waits until all three exist.
		If lvwHallOfFame.Columns.Count < mintN_LVW_COLUMNS_COUNT Then Exit Sub
		
		intWidth = lvwHallOfFame.ClientSize.Width - Pix(1)
		lvwHallOfFame.Columns(0).Width = CInt(intWidth * msngLVW_COL_RANK)
		lvwHallOfFame.Columns(0).TextAlign = HorizontalAlignment.Right
        lvwHallOfFame.Columns(1).Width = CInt(intWidth * msngLVW_COL_NAME)
		lvwHallOfFame.Columns(2).Width = CInt(intWidth * msngLVW_COL_DISCIPLINE)
		lvwHallOfFame.Columns(2).TextAlign = HorizontalAlignment.Right
		
	End Sub
	
	Private Sub ShowCurList()
		
		Dim objDiscipline As clsHallOfFameDiscipline
		
		If mDiscipline Is Nothing Then
            modMain.UnexpectedCase("")
			Exit Sub
		End If
		
		' A SelectedIndex of -1 (nothing selected) falls back to the first discipline. Entries are
		' Nothing until CallShow has run.
		objDiscipline = mDiscipline(MaxInt(cboHallOfFame.SelectedIndex, 0))
        If objDiscipline IsNot Nothing Then
            objDiscipline.ToLvw(lvwHallOfFame)
        End If
		
	End Sub
	
	Private Sub OptionsSet()
		
        modMain.gWinOpt.SetToFrm(Me)
		
	End Sub
	
	Private Sub OptionsGet()
		
        modMain.gWinOpt.GetFromFrm(Me)
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
        modCommonControl.ValidateControls(Me)
		
		' Stores the window options before the form hides and closes; CallShow restores them
		' through OptionsSet.
		OptionsGet()
		
        modForms.FormHide(Me, modForms.genuForm.HallOfFame)

        modCommonControl.FormClose(Me)
		
	End Sub
	
	Private Sub Form_HelpButtonClicked(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
		
		modMain.gHelp.ShowHint(False, modMain.gWinOpt)
		' Cancelling suppresses the default help-button behaviour after the hint is shown.
		eventArgs.Cancel = True
		
	End Sub
End Class
