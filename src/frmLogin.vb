' Shows a login dialog that picks a user, asks for a password when the user file has one, and
' hands the outcome back to the caller. The class is compiled only when the Antivirus symbol is
' not True. CallShow fills the user list and shows the form through the frame. Event handlers then
' run EnterUser, EnterPassword and AcceptUser, and each sets meintResult before closing the form.
' Once ShowWithCmdGen returns, CallShow acts on meintResult and returns mResult. In co-player mode
' (mblnFromMemo) there is no licence check and no change to the global user; only the name and
' shortcut come back.
#If Antivirus <> True Then

Friend Class frmLogin
	Inherits System.Windows.Forms.Form
	Private Const meintForm As genuForm = genuForm.Login
	
	''' <summary>
	''' Passed to the SetAutoScaleMode helpers in the Size and ClientSize setters. It holds
	''' EarlyInitializeDone while the constructor runs and becomes True at the end of it.
	''' </summary>
	Private mblnInitializeDone As Boolean
	
	''' <summary>
	''' True when the dialog is called for a co-player from the memo. This skips the licence check,
	''' the last-user record, loading the user's settings and setting gUser.
	''' </summary>
	Private mblnFromMemo As Boolean
	
	''' <summary>
	''' Password attempts left. EnterUser sets it to 3 and each wrong entry lowers it by one.
	''' </summary>
	Private mintPswRetry As Integer
	
	''' <summary>
	''' Preselects the user in CallShow and is saved again after each successful non-memo login.
	''' </summary>
	Private mLastUser As clsLastUser
	
	''' <summary>
	''' The user being logged in. AcceptUser either hands it to gUser or drops it after the result
	''' is built.
	''' </summary>
	Private mUser As clsUser
	
	''' <summary>
	''' Tells CallShow what to do after the form closes. MenuStep_1 applies the new user's settings
	''' to the frame, frmNewUser opens registration, and Hide and frmMemo just return mResult.
	''' </summary>
	Friend Enum menuResult
		Hide
		MenuStep_1
		frmNewUser
		frmMemo
	End Enum
	
	''' <summary>
	''' Set by the handlers just before HideForm, and read by CallShow after the frame returns.
	''' </summary>
	Private meintResult As menuResult
	
	''' <summary>
	''' Reset to Nothing on each CallShow, so Nothing comes back unless a user was accepted or the
	''' co-player dialog was left with an empty result.
	''' </summary>
	Private mResult As clsLoginResult
	
	''' <summary>
	''' Outcomes of EnterUser. Form_Shown uses them to decide whether a command-line password should
	''' follow.
	''' </summary>
	Private Enum menuEnterUserResult
		Err = -1
		PasswordRequired = 1
		Accepted
		NewUser
		Memo
		Other
	End Enum
	
	Private Enum menuEnterPasswordResult
		Wrong = -1
		Accepted = 1
	End Enum
	
	''' <summary>
	''' Resolves texts and colours in their first-time modes while mblnInitializeDone still holds
	''' EarlyInitializeDone. It also marks the login form as loaded in gNotify; FormClosed clears
	''' that flag.
	''' </summary>
	Public Sub New()
		MyBase.New()
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

		mblnInitializeDone = EarlyInitializeDone
		
		mLastUser = New clsLastUser
		
		gNotify.Frame_mblnLoginLoaded = True

		UIChanged(clsUserInterface.menuResolveMode.FirstTimeStoreIDs)
		
		ColorsChanged(clsColors.menuResolveMode.FirstTimeStoreColors)
		
		mblnInitializeDone = True
	End Sub
	
	Friend Function CallShow(ByVal vblnFromMemo As Boolean) As clsLoginResult
		
		mblnFromMemo = vblnFromMemo
		' A co-player starts from a blank name rather than the remembered user.
		If vblnFromMemo Then
			cboUser.Text = ""
		End If
		
		mResult = Nothing
		SetFrmTitle(Me, genuForm.Login, "")
		
		' Calls Load directly so the form is placed next to the frame before it is shown.
		frmLogin_Load(Me, New System.EventArgs())
		
        If Not mblnFromMemo Then
            gTutor.mblnNewSentence = True
            gTutor.mstrTalkingTutorName = ""
            gTutor.mstrTalkingTutorRemark = ""
        End If

		If vblnFromMemo Then
			cmdNewUser.Text = Ty("&Mitspieler hat kein Kürzel§02127§")
		Else
			cmdNewUser.Text = Ty("&Neue Anwender bitte hier klicken§02128§")
		End If
		
		Dim strUserPath As String
		
		cboUser.Items.Clear()
		
		' Network clients get a free-text box. A local install lists the sorted user subfolder
		' names, and when there is at least one, DropDownList limits the choice to existing users.
		If gInstallInfo.mblnNetworkClient Then
			cboUser.DropDownStyle = ComboBoxStyle.DropDown
		Else
			Dim vstrUserFolder() As String = System.IO.Directory.GetDirectories(gInstallInfo.mstrPathUser)
			If vstrUserFolder IsNot Nothing AndAlso vstrUserFolder.Length > 0 Then
				System.Array.Sort(vstrUserFolder)
				For	Each strUserPath In vstrUserFolder
					cboUser.Items.Add(FileOf(strUserPath))
				Next strUserPath
				cboUser.DropDownStyle = ComboBoxStyle.DropDownList
			Else
				cboUser.DropDownStyle = ComboBoxStyle.DropDown
			End If
		End If
		
		ShowElements(True, False)
		
		Dim strUser As String
		If vblnFromMemo Then
			strUser = ""
		Else
			mLastUser.Load(gInstallInfo, True)
			strUser = mLastUser.mstrShortcut
			' Example: the remembered shortcut "abc" is not listed, so the first user's name is
			' used, or "anonym" if there is none. If that name is not listed either, the box
			' switches to DropDown so the text can still be set.
			If (String.IsNullOrEmpty(strUser)) OrElse (Not cboUser.Items.Contains(strUser)) Then
				strUser = gInstallInfo.NameOfFirstUser()
				If (String.IsNullOrEmpty(strUser)) Then strUser = "anonym"
                If Not cboUser.Items.Contains(strUser) Then cboUser.DropDownStyle = ComboBoxStyle.DropDown
            End If
        End If

        ' A DropDownList cannot take arbitrary Text, so the entry is selected through SetCbo
        ' instead.
        If cboUser.DropDownStyle = ComboBoxStyle.DropDownList Then
            SetCbo(cboUser, strUser, True)
        Else
            cboUser.Text = strUser
        End If

        ' Selects the whole text so that typing replaces it.
        If cboUser.DropDownStyle = ComboBoxStyle.DropDown Then
            cboUser.SelectionStart = 0
            cboUser.SelectionLength = Len(cboUser.Text)
        End If

		gfrmFrame.ShowWithCmdGen(Me, genuForm.Login)
		
		Select Case meintResult
			Case menuResult.MenuStep_1
				' Only AcceptUser sets MenuStep_1, and only outside memo mode, so gUser here is
				' the user who just logged in.
				gfrmFrame.SetUserInterfaceLang(gUser.mUserInterfaceISOLang, False)
				gfrmFrame.SetColors(False)
				gfrmFrame.SetProgramLevel(gUser.meintProgramLevel)
				gfrmFrame.UpdateCheckAuto()
				gfrmFrame.SetMenuStep((True), 1, (False))
			Case menuResult.frmNewUser
				' Registration runs as first user when no user exists yet.
				If String.IsNullOrEmpty(gInstallInfo.NameOfFirstUser()) Then
					frmNewUser.CallShow(frmNewUser.menuCall_Type.FirstUser, False)
				Else
					frmNewUser.CallShow(frmNewUser.menuCall_Type.NewUserX, False)
				End If
			Case menuResult.frmMemo
				
		End Select
		
		Return mResult
		
	End Function
	
	''' <summary>
	''' Shadows Size so that every resize passes through SetAutoScaleModeOfSize before reaching the
	''' base form.
	''' </summary>
	Public Shadows Property Size() As Drawing.Size
		Get
			Return MyBase.Size
		End Get
		Set(ByVal Value As Drawing.Size)
			SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.Size = Value
		End Set
	End Property
	
	Public Shadows Property ClientSize() As Drawing.Size
		Get
			Return MyBase.ClientSize
		End Get
		Set(ByVal Value As Drawing.Size)
			SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.ClientSize = Value
		End Set
	End Property
	
	Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated

        BTFActivated(Me, genuForm.Login)
	End Sub
	
	Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown

        BTFShown(Me, genuForm.Login)

        If Visible And Enabled Then
            SecureSetFocus(cboUser)
            lblUser.Refresh()
            cboUser.Refresh()
        End If

        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        ' An index of 0 or more means a command-line replay is pending. The argument at the index
        ' is the user name and the next one is the password, if one is needed. Example: for args
        ' "x" and "pw", "x" is selected and the index becomes 1; "pw" goes into the password box
        ' and the index becomes 2. Any mismatch sets the index to -1, which stops the replay.
        If gNotify.Login_mintCommandLineArgsIndex >= 0 Then
            If My.Application.CommandLineArgs Is Nothing Then Return

            If gNotify.Login_mintCommandLineArgsIndex >= 0 Then
                If My.Application.CommandLineArgs Is Nothing Then Return
                If gNotify.Login_mintCommandLineArgsIndex >= My.Application.CommandLineArgs.Count Then
                    gNotify.Login_mintCommandLineArgsIndex = -1
                    Return
                End If
                ' The argument must match an existing combo item; otherwise the replay ends.
                Dim intIndex As Integer = CboIndexOf(cboUser, My.Application.CommandLineArgs.Item(gNotify.Login_mintCommandLineArgsIndex), True)
                If intIndex < 0 Then
                    gNotify.Login_mintCommandLineArgsIndex = -1
                    Return
                End If
                SetCbo(cboUser, intIndex)
                gNotify.Login_mintCommandLineArgsIndex += 1
                Select Case EnterUser()
                    Case menuEnterUserResult.Accepted
                        Return
                    Case menuEnterUserResult.PasswordRequired
                        If gNotify.Login_mintCommandLineArgsIndex >= My.Application.CommandLineArgs.Count Then
                            gNotify.Login_mintCommandLineArgsIndex = -1
                            Return
                        End If
                        txtPassword.Text = My.Application.CommandLineArgs.Item(gNotify.Login_mintCommandLineArgsIndex)
                        gNotify.Login_mintCommandLineArgsIndex += 1
                        Select Case EnterPassword()
                            Case menuEnterPasswordResult.Accepted
                                Return
                            Case menuEnterPasswordResult.Wrong
                                gNotify.Login_mintCommandLineArgsIndex = -1
                                Return
                            Case Else
                                UnexpectedCase("")
                                gNotify.Login_mintCommandLineArgsIndex = -1
                                Return
                        End Select
                    Case menuEnterUserResult.Err, menuEnterUserResult.NewUser, menuEnterUserResult.Memo, menuEnterUserResult.Other
                        gNotify.Login_mintCommandLineArgsIndex = -1
                        Return
                End Select
                UnexpectedCase("")
                gNotify.Login_mintCommandLineArgsIndex = -1
            End If
        End If
	End Sub
	
	''' <summary>
	''' Translates the form's texts and tooltips through Ty in the given resolve mode.
	''' </summary>
	Friend Sub UIChanged(ByVal veintMode As clsUserInterface.menuResolveMode)
		
		Ty(Me, ToolTip1, genuForm.Login, Ty(""), veintMode)
		
	End Sub
	
	Friend Sub ColorsChanged(ByVal veintMode As clsColors.menuResolveMode)
		
		gColors.NewColors(Me, genuForm.Login, veintMode)
        ' AcceptUser overrides this colour on licence failure; the next ColorsChanged restores it.
        cmdOK.BackColor = gColors.Item(clsColors.menuType.SystemHighlightCmd)

    End Sub
	
	Private Sub cmdNewUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewUser.Click
		' A co-player without a shortcut is accepted at once, with the typed name and shortcut
		' "*".
		If mblnFromMemo Then
			mUser = New clsUser(gInstallInfo)
			mUser.mstrName = cboUser.Text
			mUser.Shortcut = "*"
			AcceptUser()
		Else
			' When new users are refused, the dialog returns to user entry with "anonym" filled
			' in.
			If Not gAccess.AllowsNewUser(True) Then
				ShowElements(True, False)
				txtPassword.Text = ""
				cboUser.Text = "anonym"
				Return
			End If
			HideForm()
			meintResult = menuResult.frmNewUser
		End If
	End Sub
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		
		EnterUser()
		
	End Sub
	
	''' <summary>
	''' Looks for the user's data file under the user folder. Depending on what it finds, it asks
	''' for a password, accepts the user, reports an error, or closes toward registration or the
	''' memo.
	''' </summary>
	Private Function EnterUser() As menuEnterUserResult
		
		Dim strMsg As String
		
		' While the password box is visible, OK and Enter in the box mean password entry, so the
		' result is Other.
		If txtPassword.Visible Then
			EnterPassword()
			Return menuEnterUserResult.Other
		End If
		
		Dim strUser As String = cboUser.Text
		If Not String.IsNullOrEmpty(strUser) Then
		    Dim strFile As String = PathAndFile(PathAndPath(gInstallInfo.mstrPathUser, strUser, clsInstallInfo.FolderNameData(genuVersion.V5)), clsFile.FileName(genuVersion.V5, clsFile.menuType.User))
            If FileExists(strFile) Then
                ' A user file that cannot be written aborts the login with a message.
                If Not HasWriteAccess(strFile) Then
                    gInstallInfo.ShowLoginWriteAccessErrorMsg(strFile, Nothing)
                    Return menuEnterUserResult.Err
                End If
                mUser = New clsUser(gInstallInfo, strUser, True, True)
                ' Results and settings are loaded only for a real login, not for a co-player.
                If Not mblnFromMemo Then LoadUserResultsAndSettings(mUser)
                If mUser.Shortcut = "" Then Return menuEnterUserResult.Err
                If mUser.PasswordExists() Then
                    'kein Passwort eintragen: Daten können verändert werden und dann
                    'auf das Laufwerk geschrieben und der Cursor in die OK-Befehlsschaltfläche
                    'gesetzt werden, bevor das Passwort bekanntgegeben wird: So könnte ein
                    'nicht berechtigter Anwender verleitet werden, eine Meldung mit dem
                    'Passwort als Wert zu erhalten, ohne das Passwort zu kennen. Ist die
                    'Standard-Schaltfläche OK, geht bei Druck auf die Eingabetaste die Meldung
                    'wieder weg.
                    cboUser.Text = ""
                    ShowElements(False, True)
                    ' Gives three tries for each time the user is entered.
                    mintPswRetry = 3
                    If Visible And Enabled Then SecureSetFocus(txtPassword)
                    Return menuEnterUserResult.PasswordRequired
                End If

                AcceptUser()
                Return menuEnterUserResult.Accepted
            ElseIf strUser = "anonym" Then
                'If all user files are deleted, the folder in User and the folder in Data can be
                'deleted and by leaving the login window, they will be recreated.
                'Theoretically, the user options can have been saved inside the user folder.
                gOptionsOpt.Load(gInstallInfo, Nothing, gColors)
                ' "anonym" needs no user file: options and window options are reloaded and a
                ' built-in user is made with the default UI language and level L3.
                gWinOpt.Load(gInstallInfo, Nothing)
                mUser = New clsUser(gInstallInfo, "anonym", "anonym", "", gInstallInfo.mUIDefaultISOLang, clsShow.menuLevel.L3, "")
                AcceptUser()
                Return menuEnterUserResult.Accepted
            ElseIf mblnFromMemo Then
                strMsg = Ty("Ein Anwender mit diesem Kürzel ist dem+V+trainer noch nicht bekannt.§02125§") & " "
                strMsg &= Ty("Wenn Sie dennoch mitspielen möchten, klicken Sie bitte auf die Schaltfläche 'Mitspieler hat kein Kürzel'!§02126§")
                MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
                Return menuEnterUserResult.Err
            End If
        End If

        ' Reached with an empty name, or an unknown name outside co-player mode. The dialog closes
        ' and routes to registration, or in co-player mode to the memo with an empty result, as
        ' Escape does.
        HideForm()
        If mblnFromMemo Then
            mResult = New clsLoginResult("", "")
            meintResult = menuResult.frmMemo
            Return menuEnterUserResult.Memo
        Else
            meintResult = menuResult.frmNewUser
            Return menuEnterUserResult.NewUser
        End If
    End Function

    ''' <summary>
    ''' Compares the typed password with mUser's. On a match it accepts the user; on a miss it
    ''' counts down the retries.
    ''' </summary>
    Private Function EnterPassword() As menuEnterPasswordResult

        If mUser.PasswordMatch(txtPassword.Text) Then
            txtPassword.Text = ""
            ShowElements(True, False)

            AcceptUser()
            Return menuEnterPasswordResult.Accepted
        Else
            MsgBoxWithProgramTitle(Ty("Falsches Passwort!§02129§"), MsgBoxStyle.Critical)
            txtPassword.Text = ""
            mintPswRetry = mintPswRetry - 1
            ' Example: the count starts at 3, so the third wrong entry reaches 0. The dialog then
            ' goes back to user entry and saves the failure time in the user file.
            If mintPswRetry < 1 Then
                cboUser.Text = ""
                ShowElements(True, False)
                Me.Refresh()
                mUser.mdtmLastLoginFail = Now
                SaveUser(mUser)
                If Visible And Enabled Then SecureSetFocus(cboUser)
            Else
                If Visible And Enabled Then SecureSetFocus(txtPassword)
            End If
            Return menuEnterPasswordResult.Wrong
        End If

    End Function

    Private Sub frmLogin_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Enter
        If Visible And Enabled Then SecureSetFocus(cboUser)
    End Sub

    ''' <summary>
    ''' Escape on the password step goes back to user entry. In co-player mode it closes with an
    ''' empty result. Otherwise it is only swallowed.
    ''' </summary>
    Private Sub frmLogin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Select Case e.KeyChar
            Case Chr(27)
                If txtPassword.Visible Then
                    txtPassword.Text = ""
                    cboUser.Text = ""
                    ShowElements(True, False)
                    Me.Refresh()
                    If Visible And Enabled Then SecureSetFocus(cboUser)
                ElseIf mblnFromMemo Then
                    mResult = New clsLoginResult("", "")
                    ' Runs the closing logic directly as a user close. Its memo branch hides the
                    ' form and sets Hide, so CallShow returns the empty result built here.
                    frmLogin_FormClosing(Me, New System.Windows.Forms.FormClosingEventArgs(CloseReason.UserClosing, False))
                End If
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Friend so CallShow can call it. It places the form relative to the frame's bottom, its
    ''' centred picture area and the file picture, offset by Pix values.
    ''' </summary>
    Friend Sub frmLogin_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim intTop, intLeft As Integer

        intTop = gfrmFrame.Bottom - gfrmFrame.picFrameS.Height - gfrmFrame.picFile.Height + gfrmFrame.picLogo.Top - Pix(12)
        intLeft = gfrmFrame.Left + (gfrmFrame.Width - gfrmFrame.picFrameS.Width) \ 2 + gfrmFrame.picFile.Width + Pix(32)
        SetBoundsLocation(Me, intLeft, intTop)
    End Sub

    ''' <summary>
    ''' In co-player mode a user close only hides the form. Otherwise it starts the frame's Exit
    ''' command and cancels this close, leaving the decision to that handler.
    ''' </summary>
    Private Sub frmLogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If UserIsClosing(Me, e) Then
            If mblnFromMemo Then
                HideForm()
                meintResult = menuResult.Hide
                e.Cancel = True
                Exit Sub
            End If
            gfrmFrame.mmuExit_Click(gfrmFrame.mmuExit, New System.EventArgs())
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Enter in the password box submits the password.
    ''' </summary>
    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            EnterPassword()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the user box acts like the OK button.
    ''' </summary>
    Private Sub cboUser_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboUser.KeyPress
        If eventArgs.KeyChar = Chr(13) Then
            cmdOK_Click(cmdOK, New System.EventArgs())
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' For a real login the licence must accept the user first. On failure the user is disposed, OK
    ''' is recoloured and the dialog stays open.
    ''' </summary>
    Private Sub AcceptUser()

        If Not mblnFromMemo Then
            gLicence.NewUser()
            gLicence.LoadLangTable(genuVersion.V5)
            If Not gLicence.Login(clsLicence.menuLicLang.Sum, True, False, False, False, mUser.mintID, mUser) Then
                mUser.Dispose()
                mUser = Nothing
                cmdOK.BackColor = System.Drawing.ColorTranslator.FromOle(&H4040FF)
                Exit Sub
            End If
        End If

        MousePointerHourglass()
        ShowElements(True, False)

        Me.Refresh()

        ' The result is built before mUser is cleared.
        mResult = New clsLoginResult(mUser.mstrName, mUser.Shortcut)

        If Not mblnFromMemo Then
            ' Records the shown user so that the next CallShow preselects them.
            mLastUser.GetFromFrm(Me)
            mLastUser.Save(gInstallInfo)
            mUser.Login(gNotify)

            ' The user becomes the global current user, so clearing mUser below drops only this
            ' form's reference.
            gUser = mUser

        End If

        mUser = Nothing

        HideForm()

        If mblnFromMemo Then
            meintResult = menuResult.frmMemo
        Else
            ' A mshoWindowMaximize value of 2 maximizes the frame on login.
            If gOptionsOpt.mshoWindowMaximize = 2 Then gfrmFrame.WindowState = FormWindowState.Maximized
            meintResult = menuResult.MenuStep_1
            gMusic.Play(clsMusic.menuEvent.Session, gOptionsOpt, gUser, genuTT.None)
        End If

    End Sub

    ''' <summary>
    ''' Every path that ends the dialog goes through here after setting meintResult.
    ''' </summary>
    Private Sub HideForm()
        FormHide(Me, genuForm.Login)
        FormClose(Me)
    End Sub

    ''' <summary>
    ''' Centres a rectangle of the given size on a midpoint, then moves it back inside the primary
    ''' screen, allowing Pix(4) beyond each edge. The right and bottom are checked before the left
    ''' and top, so a window wider than the screen ends at Pix(-4). Example: width 400 and midX 100
    ''' give left -100, which is raised to Pix(-4).
    ''' </summary>
    Private Sub WinPos(ByVal vintWinWidth As Integer, ByVal vintWinHeight As Integer, ByVal vintWinMidX As Integer, ByVal vintWinMidY As Integer, ByRef rintWinL_Px As Integer, ByRef rintWinT_Px As Integer, ByRef rintWinW_Px As Integer, ByRef rintWinH_Px As Integer)

        'Probe Start
        rintWinL_Px = vintWinMidX - vintWinWidth \ 2
        rintWinT_Px = vintWinMidY - vintWinHeight \ 2
        rintWinW_Px = vintWinWidth
        rintWinH_Px = vintWinHeight


        If rintWinL_Px + rintWinW_Px > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width + Pix(4) Then
            rintWinL_Px = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width + Pix(4) - rintWinW_Px
        End If
        If rintWinT_Px + rintWinH_Px > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height + Pix(4) Then
            rintWinT_Px = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height + Pix(4) - rintWinH_Px
        End If

        If rintWinL_Px < Pix(-4) Then
            rintWinL_Px = Pix(-4)
        End If
        If rintWinT_Px < Pix(-4) Then
            rintWinT_Px = Pix(-4)
        End If
        'Probe End

    End Sub

    ''' <summary>
    ''' Switches between the user step and the password step by showing one label and field pair at
    ''' a time.
    ''' </summary>
    Private Sub ShowElements(ByVal vblnCboUser As Boolean, ByVal vblnTxtPassword As Boolean)
        lblUser.Visible = vblnCboUser
        cboUser.Visible = vblnCboUser
        lblPassword.Visible = vblnTxtPassword
        txtPassword.Visible = vblnTxtPassword
    End Sub

    Private Sub frmLogin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Pairs with the constructor, which sets the flag True.
        gNotify.Frame_mblnLoginLoaded = False
    End Sub

End Class

#End If
