' Lets a person create a new user profile or change the current one, then tells the main frame
' what to do next. CallShow fills the controls for one of three call types and shows the form
' through gfrmFrame. The OK, Cancel and closing paths each store a menuResult before the form
' closes, and CallShow reads that result afterwards to pick the follow-up step. New profiles are
' stored in a folder named after the shortcut under gInstallInfo.mstrPathUser and are logged in
' through gLicence. Existing profiles are changed in place on the shared gUser object and saved.
' The mblnChangingCbo* flags and mblnInitializeDone stop combo and text handlers from acting on
' changes the code makes itself.
Option Strict On
Option Explicit On

Friend Class frmNewUser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form identifier passed to the shared helpers for sizing, titles, colors, showing and hiding.
    ''' </summary>
    Private Const meintForm As genuForm = genuForm.NewUser

    ''' <summary>
    ''' False until the constructor has finished. The TextChanged and SelectedIndexChanged handlers
    ''' exit early while it is False, and the Size setters pass it on.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' Marker placed in both password boxes when the current user already has a password, instead
    ''' of the password itself. ChangeUser treats this text as "unchanged", and txtPassword_KeyPress
    ''' clears it when the user starts typing.
    ''' </summary>
    Private Const mstrOLD_PASSWORD As String = "_OLD_PSW_"

    ''' <summary>
    ''' Resolver for this form's texts. It starts as the global one and is replaced whenever a
    ''' different menu language is picked in cboUserInterfaceLang, so the form can preview that
    ''' language before it is saved.
    ''' </summary>
    Private mUserInterface As clsUserInterface
    ''' <summary>
    ''' Chooses the titles, the Cancel behaviour, whether the shortcut is editable and which path OK
    ''' takes. Its default value is FirstUser until CallShow sets it.
    ''' </summary>
    Private meintCall_Type As menuCall_Type
    Private mblnSetFocusToCboLevel As Boolean
    ''' <summary>
    ''' Raised while the code itself clears or selects items, so the SelectedIndexChanged handlers
    ''' do not rebuild texts or reload colors in the middle of the change.
    ''' </summary>
    Private mblnChangingCboUI, mblnChangingCboColors As Boolean

    Friend Enum menuCall_Type
        FirstUser
        NewUserX
        ChangeUser
    End Enum

    Friend Enum menuResult
        NewUser_MenuStep_0
        NewUser_MenuStep_1
        NewUser_UserLevel
        ChangeUser_Cancel
        ChangeUser_OK
        FirstUser_End
    End Enum
    ''' <summary>
    ''' Outcome written by cmdCancel_Click, TryLogin or ChangeUser just before the form closes.
    ''' CallShow reads it to decide what the frame does next.
    ''' </summary>
    Private meintResult As menuResult

    ''' <summary>
    ''' Resolves texts and colors once in their first-time modes. At that point meintCall_Type still
    ''' holds its default FirstUser, so the new-user texts are used until CallShow resolves again.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        mUserInterface = gUserInterface
        UIChanged(clsUserInterface.menuResolveMode.FirstTimeStoreIDs)
        ' Handlers may already see a True value from EarlyInitializeDone while ColorsChanged runs.
        ' The flag is then forced to True for good.
        mblnInitializeDone = EarlyInitializeDone()
        ColorsChanged(clsColors.menuResolveMode.FirstTimeStoreColors)
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Prepares the controls for the given call type, shows the form through the frame and then
    ''' acts on meintResult. The first Select applies the user's language, colors and level to the
    ''' frame. The second Select picks the next menu step or opens frmUserLevel.
    ''' </summary>
    Friend Sub CallShow(ByVal veintCall_Type As menuCall_Type, _
    Optional ByVal vblnSetFocusToCboLevel As Boolean = False)

        meintCall_Type = veintCall_Type
        mblnSetFocusToCboLevel = vblnSetFocusToCboLevel

        ' The colors list is rebuilt from scratch under the flag. Entry 0 is always the default
        ' entry, and each colors file found for gUser follows as its settings caption.
        mblnChangingCboColors = True
        cboColors.Items.Clear()
        cboColors.Items.Add(Ty("(Voreinstellung)§06428§"))
        Dim strColorsFile() As String = gInstallInfo.Files(clsFile.menuType.Colors_, True, True, True, gUser, True, True, True, False)
        If Not strColorsFile Is Nothing AndAlso strColorsFile.Length > 0 Then
            For Each strFileName As String In strColorsFile
                cboColors.Items.Add(clsFile.SettingsCaption(genuVersion.V5, clsFile.menuType.Colors_, strFileName, gstrSUFFIX_DT(genuVersion.V5)))
            Next
        End If
        mblnChangingCboColors = False
        mUserInterface = gUserInterface
        ' Resolves the texts again now that meintCall_Type is known, which also refills the
        ' language combo.
        UIChanged(clsUserInterface.menuResolveMode.RefreshFromTag)
        Select Case meintCall_Type
            Case menuCall_Type.FirstUser, menuCall_Type.NewUserX

                ' For new users the shortcut is editable and the menu language is preselected from
                ' the install default. That selection runs
                ' cboUserInterfaceLang_SelectedIndexChanged with mblnChangingCboUI False, which
                ' rebuilds mUserInterface and the texts in that language.
                txtShortcut.ReadOnly = False
                txtShortcut.BackColor = gColors(clsColors.menuType.SystemWindow)
                txtShortcut.ForeColor = gColors(clsColors.menuType.SystemWindowText)

                ' Menüsprache auf erste Systemsprache von gInstallInfo setzen:
                CurUserInterfaceLang = gInstallInfo.mUIDefaultISOLang

                mblnChangingCboColors = True
                SetCbo(cboColors, 0)
                mblnChangingCboColors = False

            Case menuCall_Type.ChangeUser
                txtShortcut.ReadOnly = True

                txtName.Text = gUser.mstrName

                'Shortcut darf bei ChangeUser nicht verändert werden
                txtShortcut.Text = gUser.Shortcut
                txtShortcut.BackColor = gColors(clsColors.menuType.SystemControl)
                txtShortcut.ForeColor = gColors(clsColors.menuType.SystemControlText)

                ' The marker, not the stored password, goes into both boxes. Because the text is
                ' not empty, the confirmation box also becomes visible.
                If gUser.PasswordExists() Then
                    txtPassword.Text = mstrOLD_PASSWORD
                    txtPassword2.Text = mstrOLD_PASSWORD
                Else
                    txtPassword.Text = ""
                    txtPassword2.Text = ""
                End If

                If String.IsNullOrEmpty(gUser.mstrColorsFileCapt) Then
                    SetCbo(cboColors, 0)
                Else
                    Dim strFileName As String = clsFile.SettingsCaption(genuVersion.V5, clsFile.menuType.Colors_, gUser.mstrColorsFileCapt, gstrSUFFIX_DT(genuVersion.V5))
                    mblnChangingCboColors = True
                    ' IndexOf returns -1 when the user's saved caption is no longer in the list,
                    ' and MaxInt turns that into 0, the default entry. For example, a deleted
                    ' colors file gives -1, so index 0 is selected.
                    SetCbo(cboColors, MaxInt(cboColors.Items.IndexOf(strFileName), 0))
                    mblnChangingCboColors = False
                End If

        End Select


        ' The colors choice is hidden when the option is off. It is also hidden for new users when
        ' only the default entry exists; for example, with no colors files Count is 1, so the
        ' combo is hidden unless the call type is ChangeUser.
        Dim blnShowCboColors As Boolean = gShow.NewUser_Colors And (Me.cboColors.Items.Count > 1 Or meintCall_Type = menuCall_Type.ChangeUser)
        cboColors.Visible = blnShowCboColors
        lblColors.Visible = blnShowCboColors

        gfrmFrame.cmdInfo.Visible = True
        gfrmFrame.ShowWithCmdGen(Me, genuForm.NewUser)

       
        ' meintResult must have been set by cmdCancel_Click, TryLogin or ChangeUser by the time
        ' ShowWithCmdGen returns. Any other value falls into UnexpectedCase.
        Select Case meintResult

            Case menuResult.NewUser_MenuStep_0, menuResult.ChangeUser_Cancel

            ' Cancel on the very first user ends the program through the frame's exit handler, and
            ' nothing further runs here.
            Case menuResult.FirstUser_End
                gfrmFrame.mmuExit_Click(gfrmFrame.mmuExit, New EventArgs)
                Exit Sub

            Case menuResult.NewUser_MenuStep_1, menuResult.ChangeUser_OK
                gfrmFrame.SetUserInterfaceLang(gUser.mUserInterfaceISOLang, False)
                gfrmFrame.SetColors(False)
                gfrmFrame.SetProgramLevel(gUser.meintProgramLevel)

            ' The program level is not applied here, because frmUserLevel is opened in the next
            ' Select.
            Case menuResult.NewUser_UserLevel
                gfrmFrame.SetUserInterfaceLang(gUser.mUserInterfaceISOLang, False)
                gfrmFrame.SetColors(False)

            Case Else
                UnexpectedCase("")

        End Select

        Select Case meintResult
            Case menuResult.NewUser_MenuStep_0
                gfrmFrame.SetMenuStep(False, 0, False)

            Case menuResult.NewUser_MenuStep_1
                gfrmFrame.SetMenuStep(True, 1, False)

            Case menuResult.NewUser_UserLevel
                frmUserLevel.CallShow()

            Case menuResult.ChangeUser_Cancel

            Case menuResult.ChangeUser_OK

            Case Else
                UnexpectedCase("")
        End Select

    End Sub

    ''' <summary>
    ''' Shadows Size so the auto-scale helper sees each new size, together with whether
    ''' initialization is done, before the base form applies it.
    ''' </summary>
    Public Overloads Property Size() As Size
        Get
            Return MyBase.Size
        End Get

        Set(ByVal Value As Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As Size
        Get
            Return MyBase.ClientSize
        End Get

        Set(ByVal Value As Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, meintForm)
    End Sub

    ''' <summary>
    ''' Focus goes to the name box for new users. When changing a user it goes to the language
    ''' combo, since the shortcut cannot be edited.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, meintForm)
        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        Select Case meintCall_Type
            Case menuCall_Type.FirstUser, menuCall_Type.NewUserX
                SecureSetFocus(txtName)
            Case menuCall_Type.ChangeUser
                SecureSetFocus(cboUserInterfaceLang)
            Case Else
                UnexpectedCase("")
        End Select
       
    End Sub

    ''' <summary>
    ''' Resolves a tagged text through the form's current resolver, so after a language change texts
    ''' come out in the previewed language.
    ''' </summary>
    Private Function Ty(ByVal vstrText As String) As String

        Return mUserInterface.Resolve(vstrText)

    End Function

    ''' <summary>
    ''' Resolves the form's controls, then sets the mode-dependent title, welcome text, info text
    ''' and Cancel caption, then rebuilds the menu-language combo.
    ''' </summary>
    Friend Sub UIChanged(ByVal veintMode As clsUserInterface.menuResolveMode)

        mUserInterface.Resolve(Me, Me.ToolTip1, meintForm, veintMode)

        Dim strBegruessung, strPasswordComment As String
        strBegruessung = ""
        strPasswordComment = ""

        Select Case meintCall_Type
            Case menuCall_Type.FirstUser, menuCall_Type.NewUserX
                SetFrmTitle(Me, meintForm, Ty("Neuer Anwender§02420§"))
                lblNewUserWelcome.Text = Ty("Herzlich willkommen zum+V+trainer!§06007§")
                strBegruessung = Ty("Damit das Programm Ihre persönlichen Lernergebnisse für Sie festhalten kann, geben Sie bitte Ihren Namen und ein Kürzel ein (z.B. Ihre Initialen), mit dem Sie sich bei jedem Programmstart identifizieren können!§02421§")
                strPasswordComment = Ty("Wenn Sie Ihre Ergebnisse vor dem Zugriff anderer schützen wollen, geben Sie außerdem ein Passwort ein und wiederholen Sie es im zweiten Feld zur Bestätigung.§02422§")

            Case menuCall_Type.ChangeUser
                SetFrmTitle(Me, meintForm, Ty("Anwendereinstellungen§06008§"))
                lblNewUserWelcome.Text = Ty("Anwendereinstellungen§06009§")
                strBegruessung += Ty("Mit diesem Menü können Sie Namen und Menü-Sprache ändern. Das Kürzel, mit dem Sie sich beim Programmstart identifizieren, kann nicht verändert werden!§06010§")
                strPasswordComment += Ty("Durch Eingaben in den Passwort-Feldern können Sie Ihre Lernergebnisse vor dem Zugriff anderer schützen; wenn Sie die Felder löschen, wird der Passwortschutz aufgehoben.§06011§")

            Case Else
                UnexpectedCase("")
        End Select

        lblInfoShortcut.Text = strBegruessung & vbCrLf & vbCrLf & strPasswordComment
       
        lblTitleName.Text = Ty("Wie möchten Sie vom+V+trainer angesprochen werden?§06012§")
        lblTitleShortcut.Text = Ty("Wie möchten Sie sich beim Starten des+V+trainers anmelden?§06013§")

        If Me.meintCall_Type = menuCall_Type.FirstUser Then
            cmdCancel.Text = Ty("B&eenden§07463§")
        Else
            ' Bei Abbrechen wird nicht das ganze Programm beendet, sondern zum Vorgängermenü zurückgekehrt
            cmdCancel.Text = Ty("&Abbrechen§07464§")
        End If

        Dim eisoCurUILang As clsISOLang
        ' With RefreshFromTag the current selection is read before the combo is cleared, so the
        ' language the user picked survives the rebuild. Other modes use the global current
        ' language.
        If veintMode = clsUserInterface.menuResolveMode.RefreshFromTag Then
            eisoCurUILang = CurUserInterfaceLang
        Else
            eisoCurUILang = gUserInterface.CurISOLang
        End If
        ' The flag stays raised through clearing, refilling and reselecting. Without it, each
        ' selection change would call UIChanged again from inside itself.
        mblnChangingCboUI = True
        cboUserInterfaceLang.Items.Clear()
        Dim blnInstalledUI_DE As Boolean = False
        Dim intNInstalled, i As Integer
        Dim eisoInstalled As clsISOLang

        intNInstalled = gInstallInfo.mintNInstalledUI - 1
        For i = 0 To intNInstalled
            eisoInstalled = gInstallInfo.mInstalledUI(i)
            cboUserInterfaceLang.Items.Add(New clsISOLangCboItem(eisoInstalled, clsLangInfo.menuDisplayLang.Native, _
            clsISOLangCboItem.menuPurpose.UserInterface, gLangInfos))
            ' Tracks whether either German variant is installed. If neither is, German_Formal is
            ' appended so it can always be chosen.
            If eisoInstalled.IsEqual(clsISOLang.German_Formal, True) Or eisoInstalled.IsEqual(clsISOLang.German, True) Then
                blnInstalledUI_DE = True
            End If
        Next

        If Not blnInstalledUI_DE Then
            cboUserInterfaceLang.Items.Add(New clsISOLangCboItem(clsISOLang.German_Formal, _
            clsLangInfo.menuDisplayLang.Native, clsISOLangCboItem.menuPurpose.UserInterface, _
            gLangInfos))
        End If

        ' Restores the earlier selection. If that language is not in the rebuilt list, nothing is
        ' selected.
        CurUserInterfaceLang = eisoCurUILang
        mblnChangingCboUI = False

    End Sub

    Friend Sub ColorsChanged(ByVal veintMode As clsColors.menuResolveMode)

        gColors.NewColors(Me, meintForm, veintMode)

    End Sub

    ''' <summary>
    ''' Language chosen in the combo. It falls back to the global current language when nothing is
    ''' selected or the item is not a clsISOLangCboItem.
    ''' </summary>
    Private Property CurUserInterfaceLang() As clsISOLang
        Get
            Try
                If cboUserInterfaceLang.SelectedItem IsNot Nothing Then
                    Return DirectCast(cboUserInterfaceLang.SelectedItem, clsISOLangCboItem).ISOLang
                Else
                    Return gUserInterface.CurISOLang ' vorläufig. Kann auch den Wert "" haben.
                End If

            Catch ex As Exception
                Return gUserInterface.CurISOLang

            End Try
        End Get

        Set(ByVal value As clsISOLang)

            ' On an empty list, or with no matching item, the setter leaves the selection as it
            ' is. Errors are swallowed, so a failed match is also a no-op.
            If cboUserInterfaceLang.Items.Count = 0 Then
                Exit Property
            End If
            Try
                Dim i As Integer

                For i = 0 To cboUserInterfaceLang.Items.Count - 1
                    If DirectCast(cboUserInterfaceLang.Items(i), clsISOLangCboItem).ISOLang.IsEqual(value, True) Then
                        cboUserInterfaceLang.SelectedIndex = i
                        Exit Property
                    End If
                Next

            Catch ex As Exception
            End Try

        End Set
    End Property
    ''' <summary>
    ''' Return acts like OK only when OK is enabled, that is when both name and shortcut are filled.
    ''' Escape always acts like Cancel.
    ''' </summary>
    Private Sub frmNewUser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Select Case e.KeyChar
            Case Chr(Keys.Return)
                If Me.cmdOK.Enabled Then
                    cmdOK_Click(Nothing, Nothing)
                    e.Handled = True
                End If

            Case Chr(Keys.Escape)
                cmdCancel_Click(Nothing, Nothing)
                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' A close started by the user goes through the Cancel logic so that a result is stored, and
    ''' the original close is cancelled. cmdCancel_Click closes the form itself through FormClose.
    ''' </summary>
    Private Sub frmNewUser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If UserIsClosing(Me, e) Then
            cmdCancel_Click(Nothing, Nothing)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' OK is enabled only while both name and shortcut are non-empty. txtShortcut_TextChanged
    ''' applies the same rule.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.TextChanged
        If mblnInitializeDone = False Then Exit Sub
        cmdOK.Enabled = txtName.Text <> "" And txtShortcut.Text <> ""
    End Sub

    Private Sub txtName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.Enter
        TxtEnter(eventSender, eventArgs)

    End Sub

    ''' <summary>
    ''' Return moves on to the shortcut box instead of submitting.
    ''' </summary>
    Private Sub txtName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        If eventArgs.KeyChar = Chr(Keys.Return) And Me.Visible And Me.Enabled Then
            SecureSetFocus(txtShortcut)
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtPassword_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPassword.Enter
        TxtEnter(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Return moves on to the confirmation box.
    ''' </summary>
    Private Sub txtPassword_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        If eventArgs.KeyChar = Chr(Keys.Return) And Me.Visible And Me.Enabled Then
            SecureSetFocus(txtPassword2)
            eventArgs.Handled = True
        ElseIf meintCall_Type = menuCall_Type.ChangeUser Then
            ' When changing a user, the first other key replaces the marker with an empty text in
            ' both boxes. KeyPress runs before the character is inserted, so the typed character
            ' becomes the first one of the new password.
            If txtPassword.Text = mstrOLD_PASSWORD Then
                txtPassword.Text = ""
                txtPassword2.Text = ""
            End If
        End If
    End Sub

    Private Sub txtPassword2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPassword2.Enter
        TxtEnter(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Return in the confirmation box submits directly, even when OK is disabled.
    ''' </summary>
    Private Sub txtPassword2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword2.KeyPress
        If eventArgs.KeyChar = Chr(Keys.Return) Then
            cmdOK_Click(Nothing, Nothing)
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtShortcut_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtShortcut.TextChanged
        If mblnInitializeDone = False Then Exit Sub
        cmdOK.Enabled = txtName.Text <> "" And txtShortcut.Text <> ""
    End Sub

    Private Sub txtShortcut_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtShortcut.Enter
        TxtEnter(eventSender, eventArgs)

    End Sub

    ''' <summary>
    ''' Return submits. Characters that are not allowed in file names are swallowed, because the
    ''' shortcut becomes a folder name under the user path.
    ''' </summary>
    Private Sub txtShortcut_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtShortcut.KeyPress
        If eventArgs.KeyChar = Chr(Keys.Return) Then
            eventArgs.Handled = True
            cmdOK_Click(Nothing, Nothing)
        End If
        If IsInvalidFileNameChar(eventArgs.KeyChar, True, True) Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Checks the shortcut, the reserved shortcut and that both password boxes match. ChangeUser
    ''' mode then goes to ChangeUser. For new users, an existing shortcut folder either blocks the
    ''' shortcut or leads to logging in as that existing user; otherwise a new profile folder is
    ''' created and the new user is logged in.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim strMsg, strPath, strFile, strShortcut As String
        ' Pending edits are validated first, so the text values read below are current.
        ValidateControls(Me)

        strShortcut = txtShortcut.Text
        If String.IsNullOrEmpty(strShortcut) Then
            strMsg = Ty("Bitte geben Sie ein Kürzel (z.B. Ihre Initialen) ein!§02423§")
            MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation, Ty("Neuer Anwender§02424§"))
            Exit Sub
        End If

        ' This shortcut is refused, ignoring case, but only when creating a user; ChangeUser keeps
        ' its shortcut unchanged.
        If meintCall_Type <> menuCall_Type.ChangeUser AndAlso LCase(strShortcut) = "galvazo" Then
            strMsg = Ty("Dieses Kürzel ist leider nicht erlaubt! Bitte verwenden Sie ein anderes Kürzel.§02425§")
            MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation, Ty("Neuer Anwender§02426§"))
            Exit Sub
        End If

        ' Mismatched boxes are an error only when the first one is non-empty. An empty first box
        ' means no password, whatever the second box holds.
        If Not String.IsNullOrEmpty(txtPassword.Text) And txtPassword.Text <> txtPassword2.Text Then
            MsgBoxNormal(Ty("Die beiden Passwort-Felder stimmen nicht überein! Bitte geben Sie zweimal dasselbe Passwort ein.§02427§"), _
            MsgBoxStyle.OkOnly, _
            Ty("Passwort§02428§"))
            Exit Sub
        End If

        Select Case Me.meintCall_Type

            Case menuCall_Type.ChangeUser
                ChangeUser()
                Exit Sub
            Case menuCall_Type.FirstUser, menuCall_Type.NewUserX

        End Select


        ' Prüfen, ob der Shortcut schon vergeben ist:
        If PathExists(PathAndPath(gInstallInfo.mstrPathUser, strShortcut)) Then
            ' The existing profile is opened only to test its password and is disposed right away.
            Dim blnAlreadyExists As Boolean
            Dim User As New clsUser(gInstallInfo, strShortcut, True, False)
            ' Blocked only when the stored profile has a password and the typed one does not match
            ' it. A profile without a password, or a correct password, moves on to the overwrite
            ' question.
            blnAlreadyExists = User.PasswordExists And Not User.PasswordMatch(txtPassword.Text)
            User.Dispose()
            User = Nothing
            If blnAlreadyExists Then
                ' Auf ein vorhandenes Kürzel mit Passwortschutz kann nur mit dem richtigen Passwort zugegriffen werden.
                MsgBoxWithProgramTitle(Ty("Dieses Kürzel existiert bereits! Sie können nur mit dem richtigen Passwort darauf zugreifen.§02429§"), _
                MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            Select Case MsgBoxNormal(Ty("Dieses Kürzel existiert bereits! Soll es überschrieben werden?§02430§"), _
            MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore, _
            Ty("Warnung§02431§"))

                ' Cancel returns to the form. Yes needs no action, so the code goes on to the
                ' new-user path below.
                Case MsgBoxResult.Cancel
                    Exit Sub

                Case MsgBoxResult.Yes
                    'Kein Handlungsbedarf

                Case Else
                    ' Every other answer logs in the existing profile as it is (not as a new
                    ' user), provided its user file can be written.
                    strPath = PathAndPath(gInstallInfo.mstrPathUser, strShortcut, clsInstallInfo.FolderNameData(genuVersion.V5))
                    strFile = PathAndFile(strPath, clsFile.FileName(genuVersion.V5, clsFile.menuType.User))
                    If Not HasWriteAccess(strFile) Then
                        gInstallInfo.ShowLoginWriteAccessErrorMsg(strFile, mUserInterface)
                    Else
                        TryLogin(False, New clsUser(gInstallInfo, strShortcut, True, True))
                    End If
                    Exit Sub

            End Select

        Else
            ' A blank or whitespace-only name stops the process without a message.
            If Trim(txtName.Text) = "" Then
                Exit Sub
            End If

        End If

        ' A new password must be confirmed. Any answer other than Yes empties both boxes and
        ' returns to the form.
        If txtPassword.Text <> "" Then
            strMsg = Ty("Warnung§02432§") & vbCrLf & vbCrLf
            strMsg += Ty("Sie haben ein Passwort eingegeben, um Ihre Ergebnisse zu schützen.§02433§") & " "
            strMsg += Ty("Notieren Sie sich dieses Passwort an sicherer Stelle. Wenn Sie es vergessen, können Sie nicht mehr auf Ihre Lernergebnisse und Einstellungen zugreifen.§02434§") _
            & vbCrLf & vbCrLf
            strMsg += Ty("Sind Sie sicher, dass Sie dieses Passwort verwenden möchten?§02435§")

            If MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Ty("Neuer Anwender§02436§")) _
            <> MsgBoxResult.Yes Then
                txtPassword.Text = ""
                txtPassword2.Text = ""
                Exit Sub
            End If
        End If

        Dim strUserPathData, strUserPathFile As String
        'Die nächste Zeile muss hier stehen, da sonst anschließend der Check, ob bereits eine Datei existiert, false erbringt
        strUserPathData = PathAndPath(gInstallInfo.mstrPathUser, strShortcut, clsInstallInfo.FolderNameData(genuVersion.V5))
        strUserPathFile = PathAndFile(strUserPathData, clsFile.FileName(genuVersion.V5, clsFile.menuType.User))

        ' The folder is created before the checks, so PathExists and HasWriteAccess test the real
        ' target rather than a missing path.
        CreateDirTree(strUserPathData, False)

        If PathExists(strUserPathData) = False OrElse HasWriteAccess(strUserPathFile) = False Then
            gInstallInfo.ShowLoginWriteAccessErrorMsg(strUserPathFile, mUserInterface)
            Exit Sub
        End If

        ' Preference settings are loaded and the licence is told about the new user before the new
        ' clsUser is built from the form values.
        LoadPrefSettings()

        gLicence.NewUser()

        ' The program level always comes from CurProgramLevel, which is L3.
        TryLogin(True, New clsUser(gInstallInfo, strShortcut, txtName.Text, txtPassword.Text, CurUserInterfaceLang, CurProgramLevel, cboKeyboardLang.Text))

    End Sub

    ''' <summary>
    ''' Logs vUser in through the licence. If that fails, vUser is disposed and the form stays open
    ''' with no result set. If it succeeds, vUser becomes gUser, its data is loaded (and saved for a
    ''' new user), the form closes and meintResult is chosen.
    ''' </summary>
    Private Sub TryLogin(ByVal vblnIsNewUser As Boolean, ByVal vUser As clsUser)
        ' The language table must be loaded before Login.
        gLicence.LoadLangTable(genuVersion.V5)
        'Obere Routine bewirkt, dass clsUser.PrefixesFrmtd nicht NOTHING ist, wenn Login aufgerufen wird

        If Not gLicence.Login(clsLicence.menuLicLang.Sum, True, False, False, False, vUser.mintID, vUser) Then
            ' Anmeldung ist nicht gelungen
            MousePointerDefault()
            vUser.Dispose()
            vUser = Nothing
            Exit Sub
        End If

        ' Anmeldung geglückt
        gUser = vUser
        ' The order matters here: gUser must already point to the new object before Login, loading
        ' and saving work on it.
        gUser.Login(gNotify)
        LoadUserResultsAndSettings(gUser)
        If vblnIsNewUser Then SaveUser(gUser)

        FormHide(Me, meintForm)
        ClearControls()
        FormClose(Me)

        ' A new user gets the user-level form when gAccess enables it. Otherwise the level is set
        ' from HighestAvailableUserLevel(3). Existing users keep their level, and both of the last
        ' two cases go to menu step 1.
        If vblnIsNewUser And gAccess.UserLevelForm Then
            meintResult = menuResult.NewUser_UserLevel
        ElseIf vblnIsNewUser Then
            gUser.meintProgramLevel = gAccess.HighestAvailableUserLevel(3)
            meintResult = menuResult.NewUser_MenuStep_1
        Else
            meintResult = menuResult.NewUser_MenuStep_1
        End If

        MousePointerDefault()

    End Sub

    ''' <summary>
    ''' Applies the password decision, then copies name, languages and colors caption onto gUser and
    ''' saves it. Each Exit Sub leaves the form open with no result set.
    ''' </summary>
    Private Sub ChangeUser()
        ' Beim Ändern wird der Einfachheit halber der User
        ' nicht gelöscht, sondern mit eigenen Eigenschaften
        ' überschrieben
        Dim strMsg As String

        ' The marker, or text that matches the current password, counts as unchanged.
        If txtPassword.Text = mstrOLD_PASSWORD Or gUser.PasswordMatch(txtPassword.Text) Then
            'Passwort nicht geändert

        ElseIf String.IsNullOrEmpty(txtPassword.Text) Then
            ' Empty boxes: Yes removes the password by storing the empty text. No leads to a
            ' second question, where Yes keeps the old password and continues, and No returns to
            ' the form.
            If MsgBoxNormal(Ty("Möchten Sie wirklich den Passwortschutz für Ihre Lernergebnisse aufheben?§02087§"), _
            MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, _
            Ty("Passwort löschen?§02088§")) = MsgBoxResult.Yes Then
                gUser.PasswordSet(txtPassword.Text)
                'Passwort gelöscht, d.h. leer.

            ElseIf MsgBoxNormal(Ty("Möchten Sie Ihr altes Passwort behalten?§02089§"), _
            MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, _
            Ty("Passwort behalten?§02090§")) <> MsgBoxResult.Yes Then
                Exit Sub
                'Passwort bleibt wie es ist

            End If

        Else
            'Neues Passwort eingegeben
            strMsg = Ty("WARNUNG: Wenn Sie Ihr Passwort vergessen, können Sie nicht mehr auf Ihre Lernergebnisse zugreifen.§02091§") & " "
            strMsg = strMsg & vbCrLf & vbCrLf & Ty("Möchten Sie Ihre Lernergebnisse wirklich mit diesem Passwort schützen?§02092§")
            ' New password: Yes stores it. On No, a user who already has a password gets the boxes
            ' emptied and is returned to the form. A user without a password is asked whether to
            ' keep the old state, and only Yes continues.
            If MsgBoxNormal(strMsg, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, _
            Ty("Passwort ändern§02093§")) = MsgBoxResult.Yes Then
                gUser.PasswordSet(txtPassword.Text)

            ElseIf gUser.PasswordMatch("") = False Then
                txtPassword.Text = ""
                txtPassword2.Text = ""
                Exit Sub

            ElseIf MsgBoxNormal(Ty("Möchten Sie Ihr altes Passwort behalten?§02094§"), _
            MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, Ty("Passwort ändern§02095§")) _
            <> MsgBoxResult.Yes Then
                Exit Sub

            End If
        End If

        'Name oder Sprache geändert?
        With gUser
            .mstrName = txtName.Text
            .mUserInterfaceISOLang = CurUserInterfaceLang
            .mstrKeyboardLang = CStr(cboKeyboardLang.Text)
            ' Index 0 is the default colors entry, which is stored as an empty caption. CallShow
            ' turns an empty caption back into index 0.
            .mstrColorsFileCapt = IIfStr(cboColors.SelectedIndex = 0, "", cboColors.Text)

        End With
        SaveUser(gUser)

        FormHide(Me, meintForm)
        ClearControls()
        FormClose(Me)

        ' Only this path and TryLogin close the form successfully. CallShow then applies the saved
        ' language, colors and level.
        meintResult = menuResult.ChangeUser_OK
        MousePointerDefault()

    End Sub

    ''' <summary>
    ''' Empties the inputs and the language list before the form closes. The flag keeps clearing the
    ''' combo from triggering a rebuild of the texts.
    ''' </summary>
    Private Sub ClearControls()

        txtName.Text = ""
        txtShortcut.Text = ""
        txtPassword.Text = ""
        txtPassword2.Text = ""
        cboKeyboardLang.Text = ""
        mblnChangingCboUI = True
        cboUserInterfaceLang.Items.Clear()
        mblnChangingCboUI = False


    End Sub

    ''' <summary>
    ''' Closes the form and stores a result that depends on the call type. FirstUser ends the
    ''' program, NewUserX returns to menu step 0 and ChangeUser does nothing further.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ValidateControls(Me)

        ClearControls()

        Select Case meintCall_Type

            Case menuCall_Type.FirstUser
                ' Programm wird beendet
                FormHide(Me, meintForm)
                FormClose(Me)
                meintResult = menuResult.FirstUser_End

            Case menuCall_Type.NewUserX
                FormHide(Me, meintForm)
                FormClose(Me)
                meintResult = menuResult.NewUser_MenuStep_0

            Case menuCall_Type.ChangeUser
                FormHide(Me, meintForm)
                FormClose(Me)
                meintResult = menuResult.ChangeUser_Cancel

        End Select

    End Sub

    ''' <summary>
    ''' The help button shows the hint, and cancelling the event stops the default help handling.
    ''' </summary>
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' A language picked by the user gets its own resolver so the form shows that language at once.
    ''' It is stored only when the user is saved.
    ''' </summary>
    Private Sub cboUserInterfaceLang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserInterfaceLang.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingCboUI Then Exit Sub
        If cboUserInterfaceLang.SelectedIndex < 0 Then Exit Sub
        mUserInterface = New clsUserInterface(genuVersion.V5, CurUserInterfaceLang)
        UIChanged(clsUserInterface.menuResolveMode.RefreshFromTag)
    End Sub

    ''' <summary>
    ''' Previews the chosen colors at once: entry 0 applies the preferences, any other entry loads
    ''' the colors file behind that caption.
    ''' </summary>
    Private Sub cboColors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColors.SelectedIndexChanged
        If Not mblnInitializeDone Or mblnChangingCboColors Then Exit Sub
        If cboColors.SelectedIndex = 0 Then
            gColors.SetPrefs()
        Else
            gColors.Load(genuVersion.V5, True, clsFile.SettingsPathFile(genuVersion.V5, clsFile.menuType.Colors_, cboColors.Text, gstrSUFFIX_DT(genuVersion.V5), gUser))
        End If
        ColorsChanged(clsColors.menuResolveMode.RefreshFromTag)
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        ' The confirmation box and its label appear only while the first password box has text.
        Dim blnShowPassword2 As Boolean = (txtPassword.Text <> "")
        lblPassword2.Visible = blnShowPassword2
        txtPassword2.Visible = blnShowPassword2

    End Sub

    ''' <summary>
    ''' Always L3. The setter ignores its value.
    ''' </summary>
    Private Property CurProgramLevel() As clsShow.menuLevel
        Get
            ' Bei der Neuinstallation wird nur L3 gezeigt, und der Anwender kann gar nicht die
            ' Möglichkeit erlangen, hier auf einem anderen Level zu starten.
            Return clsShow.menuLevel.L3
        End Get

        Set(ByVal Value As clsShow.menuLevel)
            ' Nicht gelöst, da der Level im Neuinstallationsmodus automatisch auf L3 liegt
        End Set
    End Property

End Class
