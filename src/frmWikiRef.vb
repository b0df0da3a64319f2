''' <summary>
''' Dialog for viewing and editing one wiki reference together with the user's stored login for that
''' wiki. CallShow receives a clsWikiRef and fills the fields. The reference's type (CreateNew,
''' Official or UserGenerated) decides which fields stay editable, and whether OK saves a reference
''' file, rewrites it or only stores the account. The reference is kept in mCall_WikiRef, which the
''' Shown, button and Cur… members read. OK and Delete set mblnRetVal to True and Cancel sets it
''' False before hiding the form, and CallShow returns that flag once gfrmFrame.ShowWithCmdGen
''' returns.
''' </summary>
Friend Class frmWikiRef

   Private Const meintForm As modForms.genuForm = modForms.genuForm.WikiRef
   ''' <summary>
   ''' Stays False while the designer sets sizes and becomes True at the end of the constructor; the
   ''' Size and ClientSize setters pass it to the auto-scale helpers.
   ''' </summary>
   Private mblnInitializeDone As Boolean

   ''' <summary>
   ''' Used both as the caption text box limit and as the length cap in CurCaption, so a typed and a
   ''' sanitized caption share the same 32-character bound.
   ''' </summary>
   Private Const mintCAPTION_LEN_MAX As Integer = 32

   ''' <summary>
   ''' Nothing until CallShow runs, which is why ForNewWiki tests it before reading its type.
   ''' </summary>
   Private mCall_WikiRef As clsWikiRef
   Private mblnRetVal As Boolean

   'ggf. variieren mit dem System-Menü und der Titelzeile.
   Public Overloads Property Size() As Drawing.Size
      Set(ByVal vValue As Drawing.Size)
         SetAutoScaleModeOfSize(Me, vValue, mblnInitializeDone, meintForm)
         MyBase.Size = vValue
      End Set
      Get
         Return MyBase.Size
      End Get
   End Property

   Public Overloads Property ClientSize() As Drawing.Size
      Set(ByVal vValue As Drawing.Size)
         SetAutoScaleModeOfClientSize(Me, vValue, mblnInitializeDone, meintForm)
         MyBase.ClientSize = vValue
      End Set
      Get
         Return MyBase.ClientSize
      End Get
   End Property

   Public Sub New()
      MyBase.New()
      InitializeComponent()
      clsMonoProblem.InitializeComponent2(Me)
      ' Taken after InitializeComponent so size changes made by the designer code still see the
      ' early value.
      mblnInitializeDone = EarlyInitializeDone

      Ty(Me, ToolTip1, meintForm, Me.Text)
      gColors.NewColors(Me, meintForm)

      txtCaption.MaxLength = mintCAPTION_LEN_MAX
      ' Index 0 means shared for all users of the computer and index 1 means personal; CallShow
      ' and CurLocation rely on this order.
      CboFill(cboLocation, Ty("Für alle Anwender auf diesem Computer sichtbar#Nur unter Ihrem Anwender-Kürzel sichtbar§08871§"), 0)
      lblURLCreateAccount.ForeColor = gColors(clsColors.menuType.URL)
      mblnInitializeDone = True
   End Sub

   Friend Function CallShow(ByVal vWikiRef As clsWikiRef) As Boolean
      mCall_WikiRef = vWikiRef
      ' Credentials are cleared on every call so a previous showing cannot leave them behind; for
      ' existing wikis a stored account may refill them below.
      txtUserName.Text = ""
      txtPassword.Text = ""
      Select Case mCall_WikiRef.meintType
         Case clsWikiRef.menuType.CreateNew
            SetFrmTitle(Me, meintForm, TY("Neues Wiki ergänzen§08872§"))
            ' New wikis start with only the scheme prefix, and Form_Shown places the caret after
            ' it.
            txtBaseURL.Text = "http://"
            txtCaption.Text = ""
            txtDescription.Text = ""
            SetCbo(cboLocation, 0)
         Case clsWikiRef.menuType.Official, clsWikiRef.menuType.UserGenerated
            SetFrmTitle(Me, meintForm, TY("Einstellungen zum Wiki§08873§"))
            txtBaseURL.Text = vWikiRef.mstrBaseURL
            txtCaption.Text = vWikiRef.mstrCaption
            txtDescription.Text = vWikiRef.mstrDescription
            ' Personal maps to entry 1 and every other location to entry 0, the reverse of
            ' CurLocation.
            If vWikiRef.meintLocation = clsFile.menuLocation.Personal Then
               SetCbo(cboLocation, 1)
            Else
               SetCbo(cboLocation, 0)
            End If
            Dim lAccount As clsWikiAccount
            ' Accounts are keyed by base URL, so the login belongs to the URL rather than to the
            ' reference file.
            lAccount = gUser.WikiAccount(vWikiRef.mstrBaseURL)
            If lAccount IsNot Nothing Then lAccount.SetToFrm(Me)
         Case Else
            UnexpectedCase()
      End Select
      ' The base URL is editable only for new wikis. Official wikis also lock caption, description
      ' and location, and only user-generated ones can be deleted.
      txtBaseURL.ReadOnly = (vWikiRef.meintType <> clsWikiRef.menuType.CreateNew)
      txtCaption.ReadOnly = (vWikiRef.meintType = clsWikiRef.menuType.Official)
      txtDescription.ReadOnly = (vWikiRef.meintType = clsWikiRef.menuType.Official)
      cboLocation.Enabled = (vWikiRef.meintType <> clsWikiRef.menuType.Official)
      cmdDelete.Visible = (vWikiRef.meintType = clsWikiRef.menuType.UserGenerated)

      OptionsSet()
      gfrmFrame.ShowWithCmdGen(Me, meintForm)
      Return mblnRetVal
   End Function

#Region "Window/Control-Handles"

   Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
      BTFActivated(Me, meintForm)
   End Sub

   Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
      BTFShown(Me, meintForm)
      MousePointerDefault()
      gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

      If mCall_WikiRef.meintType = clsWikiRef.menuType.CreateNew Then
         SecureSetFocus(txtBaseURL)
         txtBaseURL.SelectionStart = Len(txtBaseURL.Text)
      Else
         SecureSetFocus(txtUserName)
      End If
   End Sub

   Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
      ' Escape (character 27) acts as Cancel only while the Cancel button is visible and enabled.
      If (e.KeyChar = Chr(27) And cmdCancel.Visible And cmdCancel.Enabled) Then
         cmdCancel_Click(cmdCancel, New System.EventArgs())
         e.Handled = True
      End If
   End Sub

   Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
      gHelp.ShowHint(False, gWinOpt)
      ' Cancelling the event suppresses the standard help-cursor mode; the program's hint is shown
      ' instead.
      e.Cancel = True
   End Sub

   Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
      mblnRetVal = False
      HideForm()
   End Sub

   Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
      If mCall_WikiRef.meintType <> clsWikiRef.menuType.UserGenerated Then
         UnexpectedCase()
         Exit Sub
      End If
      ' Both No and Cancel leave the reference untouched; only Yes continues.
      If MsgBoxNormal(Tx(Ty("Sind Sie sicher, dass Sie den Verweis auf das Wiki '~1' löschen möchten?§08874§"), txtCaption.Text), MsgBoxStyle.YesNoCancel, Ty("Verweis auf Wiki löschen?§08875§")) <> MsgBoxResult.Yes Then Exit Sub
      ' Only the reference file is removed; any stored account for the URL is kept.
      SecureKill(mCall_WikiRef.mstrPF)
      mblnRetVal = True
      HideForm()
   End Sub

   Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
      Dim lNewRefUser As clsWikiRef        'Auch für mCall_WikiRef.meintType = clsWikiRef.menuType.Official verwendet.
      Dim lWikiAccount As clsWikiAccount

      OptionsGet()

      ' Official references are never rewritten; OK for them only stores the account below.
      If mCall_WikiRef.meintType = clsWikiRef.menuType.Official Then
         'Nothing
         '-------
         lNewRefUser = mCall_WikiRef
      ElseIf mCall_WikiRef.meintType = clsWikiRef.menuType.CreateNew Then
         'Testen, ob die Daten bzw. die Kombination aus Daten schon vorhanden sind.
         '--------------------------------------------------------------------------
         If String.IsNullOrEmpty(Trim(clsURL.NoHttp(CurBaseURL))) Then
            MsgBoxWithProgramTitle(TY("Bitte geben Sie die Basis-URL des Wikis ein!§08876§"))
            SecureSetFocus(txtBaseURL)
            Exit Sub
         End If

         If String.IsNullOrEmpty(CurCaption) Then
            MsgBoxWithProgramTitle(TY("Bitte geben Sie einen Anzeigenamen für dieses Wiki ein!§08877§"))
            SecureSetFocus(txtCaption)
            Exit Sub
         End If

         ' The new reference takes its data from this form, and its file path follows from that
         ' data. An existing file at that path means this URL is already set up.
         lNewRefUser = New clsWikiRef(Me, gUser, gWikiRefs.mUserRef)
         If FileExists(lNewRefUser.mstrPF) Then
            'Eine Caption könnte auch schon auf der alphabetischen Liste der offiziellen Wiki
            'finden sein, aber genau diese BaseURL zu diesem "Eigenen Wiki".
            MsgBoxWithProgramTitle(TY("Zu dieser URL wurde bereits ein Wiki eingerichtet!§08878§"))
            Exit Sub
         End If

         ' Captions must be unique across all known wiki references, official ones included.
         If gWikiRefs.RefOfCaption(CurCaption) IsNot Nothing Then
            MsgBoxWithProgramTitle(TY("Dieser Anzeigename wird bereits für ein anderes Wiki verwendet. Bitte geben Sie einen anderen Anzeigenamen ein!§08879§"))
            SecureSetFocus(txtCaption)
            Exit Sub
         End If

         lNewRefUser.Save("")
      Else
         'Die Dateinameneigenschaften dürfen eingesehen aber nicht mehr geändert werden!
         '-------------------------------------------------------------------------------
         lNewRefUser = New clsWikiRef(Me, gUser, mCall_WikiRef)
         If UCase(mCall_WikiRef.mstrPF) <> UCase(lNewRefUser.mstrPF) Then
            If FileExists(lNewRefUser.mstrPF) Then
               MsgBoxWithProgramTitle(TY("Zu dieser URL wurde bereits ein Wiki eingerichtet!§08880§"))
               Exit Sub
            End If
            SecureKill(mCall_WikiRef.mstrPF)
         End If
         lNewRefUser.Save("")
      End If

      ' The lookup uses the saved reference's URL, while a new account is created with the form's
      ' corrected URL.
      lWikiAccount = gUser.WikiAccount(lNewRefUser.mstrBaseURL)
      If lWikiAccount Is Nothing Then
         lWikiAccount = New clsWikiAccount(CurBaseURL, txtUserName.Text, txtPassword.Text)
         gUser.AddWikiAccount(lWikiAccount)
      Else
         lWikiAccount.GetFromForm(Me)
      End If
      ' The user profile is saved even when the name and password fields are empty.
      gUser.Save()

      mblnRetVal = True
      HideForm()
   End Sub

#End Region

#Region "Weitere Procedure"

   Private Sub HideForm()
      FormHide(Me, meintForm)
   End Sub

   ''' <summary>
   ''' Empty hook, called by CallShow before showing.
   ''' </summary>
   Private Sub OptionsSet()
   End Sub

   ''' <summary>
   ''' Empty hook, called first in cmdOK_Click.
   ''' </summary>
   Private Sub OptionsGet()
   End Sub

   Private Sub lblURLCreateAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblURLCreateAccount.Click
      ' The login page address is derived from the corrected base URL, so it follows the text as
      ' currently typed.
      clsURL.Show(clsWikiRef.UserLoginURLOfBaseURL(CurBaseURL))
   End Sub

   Private Sub lblURLCreateAccount_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblURLCreateAccount.MouseEnter
      lblURLCreateAccount.ForeColor = gColors(clsColors.menuType.URLMouseOver)
   End Sub

   Private Sub lblURLCreateAccount_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblURLCreateAccount.MouseLeave
      lblURLCreateAccount.ForeColor = gColors(clsColors.menuType.URL)
   End Sub

   Friend ReadOnly Property CurBaseURL() As String
      Get
         ' Normalized on every read, so validation, tests and account creation all see the
         ' corrected form of the typed text.
         Return clsWikiRef.CorrectURL(txtBaseURL.Text)
      End Get
   End Property

   Friend ReadOnly Property CurCaption() As String
      Get
         Dim lstrCaption As String

         lstrCaption = txtCaption.Text
         ' Returns early for empty text; otherwise the caption is reduced to a file-name-safe
         ' string of at most 32 characters, which may differ from what was typed.
         If String.IsNullOrEmpty(lstrCaption) Then Return ""
         lstrCaption = FileNameOfStr(lstrCaption, False, mintCAPTION_LEN_MAX, True)
         Return lstrCaption
      End Get
   End Property

   'Der Ort kann sowohl bei CreateNew als auch für ein UserGenerated eingegeben werden.
   '-----------------------------------------------------------------------------------
   Friend ReadOnly Property CurLocation() As clsFile.menuLocation
      Get
         ' Official wikis always report Installed, whatever the combo shows.
         If mCall_WikiRef.meintType = clsWikiRef.menuType.Official Then Return clsFile.menuLocation.Installed
         If cboLocation.SelectedIndex = 1 Then Return clsFile.menuLocation.Personal
         Return clsFile.menuLocation.Common
      End Get
   End Property

   Private Sub cmdDeleteWikiAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteWikiAccount.Click
      Dim lWikiAccount As clsWikiAccount

      ' Clears the stored credentials for the current URL and saves the profile; the fields are
      ' emptied even if no account existed.
      lWikiAccount = gUser.WikiAccount(CurBaseURL)
      If lWikiAccount IsNot Nothing Then
         lWikiAccount.ClearUserNameAndPassword()
         gUser.Save()
      End If

      txtUserName.Text = ""
      txtPassword.Text = ""
   End Sub

   Private Sub cmdOpenWiki_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenWiki.Click
      ' Opens the raw text box value, not CurBaseURL.
      clsURL.Show(txtBaseURL.Text)
   End Sub

   Private Sub cmdWikiTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWikiTest.Click
      Dim lWikiApi As clsWikiApi
      Dim lSiteInfo As clsWikiApiSiteInfo

      'Url testen: Daran wird sich erst zeigen, ob die URL sinnvoll ist und
      'ob die Wiki-Einstellung $wgEnableAPI gesetzt ist.
      '---------------------------------------------------------------------
      MousePointerHourglass()
      lWikiApi = New clsWikiApi(CurBaseURL)
      lSiteInfo = lWikiApi.SiteInfo(Nothing)
      ' Success is judged only by a non-empty main page in the site info. Official wikis get a
      ' firewall hint, while others are pointed at the wiki's API setting.
      If String.IsNullOrEmpty(lSiteInfo.mstrMainPage) Then
         If mCall_WikiRef.meintType = clsWikiRef.menuType.Official Then
            MsgBoxWithProgramTitle(TY("Zugriffstest fehlgeschlagen! Bitte überprüfen Sie die Einstellungen der Firewall.§08881§"))
         Else
            MsgBoxWithProgramTitle(Tx(TY("Zugriffstest fehlgeschlagen! Es besteht ein Verbindungsproblem oder die Einstellungen dieses Wikis (~1: ~2) erlauben keinen Zugriff vom+V+trainer aus.§08882§"), "LocalSettings.php", "$wgEnableAPI"))
         End If
      Else
         MsgBoxWithProgramTitle(TY("Zugriffstest erfolgreich! Das Wiki kann vom+V+trainer aus gelesen und bearbeitet werden.§08883§") + vbCrLf + vbCrLf + Tx(TY("Name: '~1'; Hauptseite: '~2'; Generator: '~3'§08884§"), lSiteInfo.mstrSiteName, lSiteInfo.mstrMainPage, lSiteInfo.mstrGenerator))
      End If
      MousePointerDefault()
   End Sub

   Private Sub cmdUserTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUserTest.Click
      Dim lWikiApi As clsWikiApi
      Dim lLogin As clsWikiApiLogin

      ' Both name and password are required before the wiki is contacted.
      If String.IsNullOrEmpty(txtUserName.Text) Then
         MsgBoxWithProgramTitle(TY("Bitte geben Sie den Benutzernamen ein, für den Sie online ein Benutzerkonto eingerichtet haben!§08885§"))
         SecureSetFocus(txtUserName)
         Exit Sub
      End If
      If String.IsNullOrEmpty(txtPassword.Text) Then
         MsgBoxWithProgramTitle(TY("Bitte geben Sie das Passwort ein!§08886§"))
         SecureSetFocus(txtPassword)
         Exit Sub
      End If

      MousePointerHourglass()
      lWikiApi = New clsWikiApi(CurBaseURL)
      lLogin = lWikiApi.Login(txtUserName.Text, txtPassword.Text, Nothing)

      If lLogin.meintResult = clsWikiApiLogin.menuResult.Success Then
         MsgBoxWithProgramTitle(Tx(TY("Anmeldung des Benutzers '~1' erfolgreich!§08887§"), lLogin.mstrUserName))
      Else
         MsgBoxWithProgramTitle(TY("Anmeldung fehlgeschlagen!§08888§"))
      End If
      ' Logout runs whether or not the login succeeded.
      lWikiApi.Logout()
      MousePointerDefault()
   End Sub

   Private Sub txtCaption_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaption.TextChanged
      Dim lstrCaption As String

      ' The account heading follows the sanitized caption, not the raw text.
      lstrCaption = CurCaption
      If String.IsNullOrEmpty(lstrCaption) Then
         lblAccountTitle.Text = TY("Benutzerkonto für dieses Wiki§08889§")
      Else
         lblAccountTitle.Text = Tx(TY("Benutzerkonto für '~1'§08890§"), lstrCaption)
      End If
   End Sub

   Friend ReadOnly Property ForNewWiki() As Boolean
      Get
         ' False before CallShow has run, because mCall_WikiRef is still Nothing then.
         Return ((mCall_WikiRef IsNot Nothing) AndAlso (mCall_WikiRef.meintType = clsWikiRef.menuType.CreateNew))
      End Get
   End Property


#End Region

End Class
