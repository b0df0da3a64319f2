' Edits a collection of URL configurations, each holding a list of links, and saves them. CallShow
' loads the collection from the URL-configs file, or prepares a new file in the common location,
' fills lstURLConfigs and shows the form. Selecting a configuration or link copies it into its
' detail panel with ToFrm. Every edit in a panel copies the fields back with FromFrm and reassigns
' the list item so its text refreshes, while the Friend mblnChanging flags silence these handlers
' during programmatic changes. OK saves the whole collection, Cancel hides after confirmation,
' cmdSave exports one configuration to a chosen folder, and a user close becomes a hide.
Imports System.ComponentModel

Partial Friend Class frmZURLConfig
    Inherits System.Windows.Forms.Form

    Private Const meintForm As genuForm = genuForm.ZURLConfig
    ''' <summary>
    ''' Tells the Size and ClientSize setters whether construction has finished; it holds the result
    ''' of EarlyInitializeDone until the constructor ends and becomes True there.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' Target of cmdOK_Click's save, set in CallShow either to the found file or to a new file in
    ''' the common location.
    ''' </summary>
    Private mURLConfigsFile As clsFile = Nothing
    Private mConfigs As clsURLConfigs

    ''' <summary>
    ''' Friend so other classes can set them; while one is True the matching handler below exits
    ''' early, which stops programmatic list or field changes from being written back or reloaded.
    ''' </summary>
    Friend mblnChangingLstURLConfigs As Boolean
    Friend mblnChangingLstLinks As Boolean
    Friend mblnChangingURLConfig As Boolean
    Friend mblnChangingURLConfigLink As Boolean

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)


        ' Set before Ty and gColors run, so any Size or ClientSize change they cause still sees
        ' the early state.
        mblnInitializeDone = EarlyInitializeDone()

        Ty(Me, ToolTip1, genuForm.ZURLConfig, Ty("URL-Konfigurationen für Setup-Pakete erstellen§09135§"),
           clsUserInterface.menuResolveMode.FirstTime)

        gColors.NewColors(Me, genuForm.ZURLConfig, clsColors.menuResolveMode.FirstTime)

        clsURLConfigLink.TypesToCbo(cboLinkType)

        mblnInitializeDone = True
    End Sub

#Region " form state code "
    ''' <summary>
    ''' Shadowed so every size change first passes through SetAutoScaleModeOfSize together with the
    ''' initialization state before the base size is set.
    ''' </summary>
    Public Shadows Property Size() As Size
        Get
            Return MyBase.Size
        End Get
        Set(value As Size)
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, genuForm.ZURLConfig, False)
            MyBase.Size = value
        End Set
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, genuForm.ZURLConfig, False)
            MyBase.ClientSize = value
        End Set
    End Property

    Friend Sub CallShow()
        ' Rebuilt on every CallShow, so each opening reloads the configurations from disk and
        ' discards unsaved edits from the previous opening.
        mURLConfigsFile = New clsFile(gInstallInfo, clsFile.menuType.URLConfigs, gUser)

        mConfigs = New clsURLConfigs
        ' Only an existing file is loaded; otherwise the collection stays empty and a file in the
        ' common location is prepared, so the first OK creates it there.
        If mURLConfigsFile.Found Then
            mConfigs.Load(genuVersion.V5, mURLConfigsFile)
        Else
            mURLConfigsFile = New clsFile(gInstallInfo, clsFile.menuLocation.Common, clsFile.menuType.URLConfigs, gUser, True)
        End If
        mConfigs.ToLst(lstURLConfigs)
        OptionsSet()


        gfrmFrame.ShowWithCmdGen(Me, genuForm.ZURLConfig)

        lstLinks.Items.Clear()
        lstURLConfigs.Items.Clear()
        pnlConfig.Visible = False
        pnlLink.Visible = False
    End Sub

    Private Sub Form_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.ZURLConfig)
    End Sub

    Private Sub Form_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        BTFShown(Me, genuForm.ZURLConfig)

        '..... Mauszeiger immer zurücksetzen
        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub Form_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        '..... Esc
        If e.KeyChar = ChrW(Keys.Escape) And cmdCancel.Visible And cmdCancel.Enabled Then
            cmdCancel_Click(cmdCancel, New EventArgs)
            e.Handled = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(sender As Object, e As CancelEventArgs) _
        Handles MyBase.HelpButtonClicked

        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling stops the default help-cursor mode after the hint is shown.
        e.Cancel = True
    End Sub

    Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) _
        Handles MyBase.FormClosing

        ' A user close is always cancelled and turned into hiding, so the instance survives for
        ' the next CallShow; if the Cancel prompt is declined the form simply stays open.
        If UserIsClosing(Me, e) Then
            If cmdCancel.Visible And cmdCancel.Enabled Then
                cmdCancel_Click(cmdCancel, New EventArgs)
            Else
                HideForm()
            End If
            e.Cancel = True
        End If
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the YesNoCancel style, with the third
        ' button, Cancel, as default; only Yes discards the changes and hides.
        If MsgBoxNormal(Ty("Sind Sie sicher, dass Sie abbrechen möchten, ohne die Änderungen zu " &
                           "speichern, die Sie seit dem Aufruf des Fensters vorgenommen haben?§09136§"),
                        MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton3,
                        Ty("Änderungen verwerfen?§09137§")) <> MsgBoxResult.Yes Then Exit Sub
        HideForm()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        OptionsGet()
        ' Saves the full collection, including links added or deleted in this session, to the file
        ' chosen in CallShow.
        mConfigs.Save(mURLConfigsFile)


        HideForm()
    End Sub

    Private Sub HideForm()
        FormHide(Me, genuForm.ZURLConfig)
    End Sub

    Private Sub OptionsSet()
    End Sub

    Private Sub OptionsGet()
    End Sub

    Private Function CurURLConfig() As clsURLConfig
        ' Assumes every item in lstURLConfigs is a clsURLConfig; DirectCast throws
        ' InvalidCastException for any other item type.
        If lstURLConfigs.SelectedItem Is Nothing Then Return Nothing
        Return DirectCast(lstURLConfigs.SelectedItem, clsURLConfig)
    End Function

    Private Function CurURLConfigLink() As clsURLConfigLink
        If lstLinks.SelectedItem Is Nothing Then Return Nothing
        Return DirectCast(lstLinks.SelectedItem, clsURLConfigLink)
    End Function

    Private Sub lstURLConfigs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstURLConfigs.SelectedIndexChanged
        Dim lnkURLConf As clsURLConfig

        If mblnChangingLstURLConfigs Then Exit Sub

        ' Loads the selected configuration into the config panel; with no selection the panel is
        ' hidden so no edits can land anywhere.
        lnkURLConf = CurURLConfig()
        If lnkURLConf IsNot Nothing Then
            lnkURLConf.ToFrm(Me)
            pnlConfig.Visible = True
        Else
            pnlConfig.Visible = False
        End If
    End Sub

    Private Sub RefreshCurURLConfig()
        Dim lnkURLConf As clsURLConfig

        ' Copies the config panel fields into the selected configuration, then reassigns the same
        ' object to its list slot so the list redraws its text; mblnChangingLstURLConfigs is
        ' raised around that assignment because it can re-raise SelectedIndexChanged, which would
        ' otherwise reload the panel mid-edit.
        If mblnChangingURLConfig Then Exit Sub

        lnkURLConf = CurURLConfig()
        If lnkURLConf IsNot Nothing Then
            lnkURLConf.FromFrm(Me)

            If lstURLConfigs.SelectedIndex >= 0 Then
                mblnChangingLstURLConfigs = True
                lstURLConfigs.Items(lstURLConfigs.SelectedIndex) = lnkURLConf
                mblnChangingLstURLConfigs = False
            End If
        End If
    End Sub

    Private Sub txtInternalName_TextChanged(sender As Object, e As EventArgs) Handles txtInternalName.TextChanged
        RefreshCurURLConfig()
    End Sub

    Private Sub txtInternalName_Validating(sender As Object, e As CancelEventArgs) _
        Handles txtInternalName.Validating

        ' When leaving the internal-name box with a non-empty value and an empty shop name, the
        ' shop name takes the same text; e.g. internal name "abc" with an empty shop name gives
        ' shop name "abc", and its TextChanged then stores it through RefreshCurURLConfig.
        If mblnChangingURLConfig Then Exit Sub

        If String.IsNullOrEmpty(txtShopName.Text) And Not String.IsNullOrEmpty(txtInternalName.Text) Then
            txtShopName.Text = txtInternalName.Text
        End If
    End Sub

    Private Sub txtShopName_TextChanged(sender As Object, e As EventArgs) Handles txtShopName.TextChanged
        RefreshCurURLConfig()
    End Sub

    Private Sub txtRemarks_TextChanged(sender As Object, e As EventArgs) Handles txtRemarks.TextChanged
        RefreshCurURLConfig()
    End Sub

    Private Sub lstLinks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLinks.SelectedIndexChanged
        Dim lnkURLConfLink As clsURLConfigLink

        ' Same pattern as the configuration list: the link panel shows only while a link is
        ' selected.
        If mblnChangingLstLinks Then Exit Sub

        lnkURLConfLink = CurURLConfigLink()
        If lnkURLConfLink IsNot Nothing Then
            lnkURLConfLink.ToFrm(Me)
            pnlLink.Visible = True
        Else
            pnlLink.Visible = False
        End If
    End Sub

    Private Sub RefreshCurLink()
        Dim lnkURLConfLink As clsURLConfigLink

        ' Mirrors RefreshCurURLConfig for the selected link, with mblnChangingLstLinks guarding
        ' the item reassignment.
        If mblnChangingURLConfigLink Then Exit Sub

        lnkURLConfLink = CurURLConfigLink()
        If lnkURLConfLink IsNot Nothing Then
            lnkURLConfLink.FromFrm(Me)

            If lstLinks.SelectedIndex >= 0 Then
                mblnChangingLstLinks = True
                lstLinks.Items(lstLinks.SelectedIndex) = lnkURLConfLink
                mblnChangingLstLinks = False
            End If
        End If
    End Sub

    Private Sub chkLinkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkLinkActive.CheckedChanged
        RefreshCurLink()
    End Sub

    Private Sub chkUseForPremiumDownload_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseForPremiumDownload.CheckedChanged
        RefreshCurLink()
    End Sub

    Private Sub cboLinkType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLinkType.SelectedIndexChanged
        Dim lnkURLLink As clsURLConfigLink
        Dim strHint As String = ""

        ' RefreshCurLink runs first so the link holds the new type before its suggested values are
        ' read; setting the redirect base and premium checkbox then raises their own handlers,
        ' which store those values in the link as well.
        If mblnChangingURLConfigLink Then Exit Sub

        '...... Wenn Link-Typ # Download als Premium-Download verfügbar machen
        RefreshCurLink()

        lnkURLLink = CurURLConfigLink()
        If lnkURLLink Is Nothing Then Exit Sub
        txtLinkRedirectPageBase.Text = lnkURLLink.SuggestedRedirectPageBase
        SetChk(chkUseForPremiumDownload, lnkURLLink.SuggestedForPremiumDownload)

        ShowLinkControls()
    End Sub

    ''' <summary>
    ''' Plain-text controls appear only for the Plain text type; the shared label lblLinkVar1
    ''' appears if any of the three placeholder boxes is shown, e.g. placeholders 2 and 3 shown with
    ''' 1 hidden still show it.
    ''' </summary>
    Friend Sub ShowLinkControls()
        Dim lnkURLLink As clsURLConfigLink

        lnkURLLink = CurURLConfigLink()
        If lnkURLLink Is Nothing Then Exit Sub

        lblLinkTextIfPlain.Visible = (lnkURLLink.meintTextType = clsURLConfigLink.menuTextType.Plain)
        txtLinkTextIfPlain.Visible = (lnkURLLink.meintTextType = clsURLConfigLink.menuTextType.Plain)
        txtLinkVar1.Visible = lnkURLLink.ShowPlaceholder(1)
        txtLinkVar2.Visible = lnkURLLink.ShowPlaceholder(2)
        txtLinkVar3.Visible = lnkURLLink.ShowPlaceholder(3)
        lblLinkVar1.Visible = lnkURLLink.ShowPlaceholder(1) Or
                              lnkURLLink.ShowPlaceholder(2) Or
                              lnkURLLink.ShowPlaceholder(3)
    End Sub

    Private Sub txtLinkTextIfPlain_TextChanged(sender As Object, e As EventArgs) Handles txtLinkTextIfPlain.TextChanged
        RefreshCurLink()
        ' Called after RefreshCurLink so visibility reflects the link as just updated from the
        ' form.
        ShowLinkControls()
    End Sub

    Private Sub txtLinkVarMISC_TextChanged(sender As Object, e As EventArgs) Handles txtLinkVar3.TextChanged,
                                                                                     txtLinkVar2.TextChanged,
                                                                                     txtLinkVar1.TextChanged
        RefreshCurLink()
    End Sub

    Private Sub txtLinkRedirectPageBase_TextChanged(sender As Object, e As EventArgs) Handles txtLinkRedirectPageBase.TextChanged
        ' The open-in-browser button appears only when there is a base; the tooltip shows the full
        ' redirect page built from it by clsURL.RedirectPage.
        cmdLinkRedirectPageBase.Visible = Not String.IsNullOrEmpty(txtLinkRedirectPageBase.Text)
        ToolTip1.SetToolTip(cmdLinkRedirectPageBase, Tx(Ty("Redirect-Seite '~1' im Browser öffnen§09138§"),
                                                    clsURL.RedirectPage(txtLinkRedirectPageBase.Text, genuVersion.V5)))
        RefreshCurLink()
    End Sub

    Private Sub txtLinkURL_TextChanged(sender As Object, e As EventArgs) Handles txtLinkURL.TextChanged
        cmdLinkURL.Visible = Not String.IsNullOrEmpty(txtLinkURL.Text)
        RefreshCurLink()
    End Sub

    Private Sub cmdLinkRedirectPageBase_Click(sender As Object, e As EventArgs) Handles cmdLinkRedirectPageBase.Click
        If Not String.IsNullOrEmpty(txtLinkRedirectPageBase.Text) Then clsURL.Show(clsURL.RedirectPage(txtLinkRedirectPageBase.Text, genuVersion.V5))
    End Sub

    Private Sub cmdLinkURL_Click(sender As Object, e As EventArgs) Handles cmdLinkURL.Click
        If Not String.IsNullOrEmpty(txtLinkURL.Text) Then clsURL.Show(txtLinkURL.Text)
    End Sub

    Private Sub cmdAddLink_Click(sender As Object, e As EventArgs) Handles cmdAddLink.Click
        ' Adding and deleting links both need a selected configuration; without one only the error
        ' sound plays.
        Dim lnkURLConf As clsURLConfig = CurURLConfig()

        If lnkURLConf Is Nothing Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If
        lnkURLConf.AddLink(Me)

        ' Writes the form back into the configuration and refreshes its list text after the link
        ' list changed.
        RefreshCurURLConfig()

        SecureSetFocus(cboLinkType)
    End Sub

    Private Sub cmdDeleteLink_Click(sender As Object, e As EventArgs) Handles cmdDeleteLink.Click
        Dim lnkURLConfLink As clsURLConfigLink
        Dim lnkURLConf As clsURLConfig = CurURLConfig()

        If lnkURLConf Is Nothing Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If
        lnkURLConfLink = CurURLConfigLink()

        ' Deleting also needs a selected link, checked after the configuration.
        If lnkURLConfLink Is Nothing Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If
        lnkURLConf.DeleteLink(lnkURLConfLink, Me)

        RefreshCurURLConfig()
    End Sub

    Private Sub cmdAddURLConfig_Click(sender As Object, e As EventArgs) Handles cmdAddURLConfig.Click
        mConfigs.AddConfig(Me)

        SecureSetFocus(txtInternalName)
    End Sub

    Private Sub cmdDeleteURLConfig_Click(sender As Object, e As EventArgs) Handles cmdDeleteURLConfig.Click
        Dim lnkURLConf As clsURLConfig = CurURLConfig()

        If lnkURLConf Is Nothing Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If

        '...... Löschen?
        mConfigs.DeleteConfig(lnkURLConf, Me)
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' Exports only the selected configuration under the fixed file name from clsFile.FileName;
        ' the collection on disk is unchanged.
        Dim lnkURLConf As clsURLConfig = CurURLConfig()
        Dim strSaveAs As String

        If lnkURLConf Is Nothing Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If


        Try
            strSaveAs = clsFile.FileName(genuVersion.V5, clsFile.menuType.URLConfig)
            With gfrmFrame.dlgFolder
                .Description = Tx(Ty("Zielordner für die Setup-Konfigurationsdatei '~1'§09139§"), strSaveAs)
                ' Starts the folder dialog in the configuration's last export folder, or in the
                ' Personal folder on first export.
                .SelectedPath = IIfStr(String.IsNullOrEmpty(lnkURLConf.mstrLastSavePath),
                                       Environment.GetFolderPath(Environment.SpecialFolder.Personal),
                                       lnkURLConf.mstrLastSavePath)
            End With
            ' Leaving the dialog with anything but OK ends without saving or changing the
            ' remembered folder.
            If gfrmFrame.dlgFolder.ShowDialog <> DialogResult.OK Then Exit Sub

            '...... Zielverzeichnis merken, Datei speichern, bestätigen
            lnkURLConf.mstrLastSavePath = gfrmFrame.dlgFolder.SelectedPath
            lnkURLConf.SavePublic(PathAndFile(lnkURLConf.mstrLastSavePath, strSaveAs))

            MsgBoxWithProgramTitle(Tx(Ty("Die Setup-Konfigurationsdatei '~1' für '~2' wurde in den Ordner '~3' gespeichert.§09140§"),
                                      strSaveAs, lnkURLConf.mstrInternalName, lnkURLConf.mstrLastSavePath),
                                   MsgBoxStyle.OkOnly)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmdSendInfoToDeveloper_Click(sender As Object, e As EventArgs) Handles cmdSendInfoToDeveloper.Click
        Dim strBox As Text.StringBuilder = New System.Text.StringBuilder

        ' Needs a loaded collection, which exists only after CallShow has run.
        If mConfigs Is Nothing Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If

        Clipboard.SetText(mConfigs.DevInfo)

        MsgBoxWithProgramTitle(Ty("Die Informationen wurden in die Zwischenablage kopiert. Bitte fügen Sie sie mit Strg + V in eine E-Mail an den Entwickler ein.§09172§"),
                               MsgBoxStyle.OkOnly)

    End Sub

#End Region
End Class
