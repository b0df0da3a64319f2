<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZURLConfig
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdLinkRedirectPageBase = New System.Windows.Forms.Button()
        Me.cmdLinkURL = New System.Windows.Forms.Button()
        Me.txtInternalName = New System.Windows.Forms.TextBox()
        Me.txtShopName = New System.Windows.Forms.TextBox()
        Me.txtLinkTextIfPlain = New System.Windows.Forms.TextBox()
        Me.txtLinkVar1 = New System.Windows.Forms.TextBox()
        Me.txtLinkVar2 = New System.Windows.Forms.TextBox()
        Me.txtLinkVar3 = New System.Windows.Forms.TextBox()
        Me.txtLinkURL = New System.Windows.Forms.TextBox()
        Me.txtLinkRedirectPageBase = New System.Windows.Forms.TextBox()
        Me.chkUseForPremiumDownload = New System.Windows.Forms.CheckBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblURLConfigs = New System.Windows.Forms.Label()
        Me.lstURLConfigs = New System.Windows.Forms.ListBox()
        Me.cmdAddURLConfig = New System.Windows.Forms.Button()
        Me.cmdDeleteURLConfig = New System.Windows.Forms.Button()
        Me.lblInternalName = New System.Windows.Forms.Label()
        Me.lblShopName = New System.Windows.Forms.Label()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.lblRemarks = New System.Windows.Forms.Label()
        Me.lblDateCreatedCapt = New System.Windows.Forms.Label()
        Me.lblDateCreated = New System.Windows.Forms.Label()
        Me.lblLinks = New System.Windows.Forms.Label()
        Me.lstLinks = New System.Windows.Forms.ListBox()
        Me.cmdDeleteLink = New System.Windows.Forms.Button()
        Me.cmdAddLink = New System.Windows.Forms.Button()
        Me.lblLinkType = New System.Windows.Forms.Label()
        Me.chkLinkActive = New System.Windows.Forms.CheckBox()
        Me.cboLinkType = New System.Windows.Forms.ComboBox()
        Me.lblLinkTextIfPlain = New System.Windows.Forms.Label()
        Me.lblLinkVar1 = New System.Windows.Forms.Label()
        Me.lblLinkURL = New System.Windows.Forms.Label()
        Me.lblLinkRedirectPageBase = New System.Windows.Forms.Label()
        Me.lblURLConfig = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.pnlLink = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlConfig = New System.Windows.Forms.Panel()
        Me.cmdSendInfoToDeveloper = New System.Windows.Forms.Button()
        Me.pnlLink.SuspendLayout()
        Me.pnlConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdLinkRedirectPageBase
        '
        Me.cmdLinkRedirectPageBase.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdLinkRedirectPageBase.Location = New System.Drawing.Point(430, 128)
        Me.cmdLinkRedirectPageBase.Name = "cmdLinkRedirectPageBase"
        Me.cmdLinkRedirectPageBase.Size = New System.Drawing.Size(35, 23)
        Me.cmdLinkRedirectPageBase.TabIndex = 11
        Me.cmdLinkRedirectPageBase.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdLinkRedirectPageBase, "Redirect-Seite im Browser öffnen§09102§")
        Me.cmdLinkRedirectPageBase.UseVisualStyleBackColor = False
        '
        'cmdLinkURL
        '
        Me.cmdLinkURL.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdLinkURL.Location = New System.Drawing.Point(430, 152)
        Me.cmdLinkURL.Name = "cmdLinkURL"
        Me.cmdLinkURL.Size = New System.Drawing.Size(35, 23)
        Me.cmdLinkURL.TabIndex = 14
        Me.cmdLinkURL.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdLinkURL, "Ziel-URL im Browser öffnen§09103§")
        Me.cmdLinkURL.UseVisualStyleBackColor = False
        '
        'txtInternalName
        '
        Me.txtInternalName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtInternalName.Location = New System.Drawing.Point(144, 29)
        Me.txtInternalName.Name = "txtInternalName"
        Me.txtInternalName.Size = New System.Drawing.Size(144, 20)
        Me.txtInternalName.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtInternalName, "Eine beliebige interne Bezeichnung für diesen Download-Shop§09104§")
        '
        'txtShopName
        '
        Me.txtShopName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtShopName.Location = New System.Drawing.Point(144, 53)
        Me.txtShopName.Name = "txtShopName"
        Me.txtShopName.Size = New System.Drawing.Size(144, 20)
        Me.txtShopName.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtShopName, "Der für den Anwender sichtbare Name des Download-Shops, zu dem verlinkt werden so" & _
                "ll§09105§")
        '
        'txtLinkTextIfPlain
        '
        Me.txtLinkTextIfPlain.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLinkTextIfPlain.Location = New System.Drawing.Point(110, 81)
        Me.txtLinkTextIfPlain.Name = "txtLinkTextIfPlain"
        Me.txtLinkTextIfPlain.Size = New System.Drawing.Size(355, 20)
        Me.txtLinkTextIfPlain.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtLinkTextIfPlain, "Der Text, unter dem dieser Link im Menü 'Online' erscheinen soll§09106§")
        '
        'txtLinkVar1
        '
        Me.txtLinkVar1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLinkVar1.Location = New System.Drawing.Point(110, 105)
        Me.txtLinkVar1.Name = "txtLinkVar1"
        Me.txtLinkVar1.Size = New System.Drawing.Size(112, 20)
        Me.txtLinkVar1.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtLinkVar1, "Der Text, der für den Platzhalter 1 eingesetzt wird§09107§")
        '
        'txtLinkVar2
        '
        Me.txtLinkVar2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLinkVar2.Location = New System.Drawing.Point(228, 105)
        Me.txtLinkVar2.Name = "txtLinkVar2"
        Me.txtLinkVar2.Size = New System.Drawing.Size(112, 20)
        Me.txtLinkVar2.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtLinkVar2, "Der Text, der für den Platzhalter 2 eingesetzt wird§09108§")
        '
        'txtLinkVar3
        '
        Me.txtLinkVar3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLinkVar3.Location = New System.Drawing.Point(346, 105)
        Me.txtLinkVar3.Name = "txtLinkVar3"
        Me.txtLinkVar3.Size = New System.Drawing.Size(112, 20)
        Me.txtLinkVar3.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtLinkVar3, "Der Text, der für den Platzhalter 3 eingesetzt wird§09109§")
        '
        'txtLinkURL
        '
        Me.txtLinkURL.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLinkURL.Location = New System.Drawing.Point(110, 153)
        Me.txtLinkURL.Name = "txtLinkURL"
        Me.txtLinkURL.Size = New System.Drawing.Size(314, 20)
        Me.txtLinkURL.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtLinkURL, "Die vollständige URL im Download-Shop, auf die verlinkt werden soll§09110§")
        '
        'txtLinkRedirectPageBase
        '
        Me.txtLinkRedirectPageBase.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLinkRedirectPageBase.Location = New System.Drawing.Point(110, 129)
        Me.txtLinkRedirectPageBase.Name = "txtLinkRedirectPageBase"
        Me.txtLinkRedirectPageBase.Size = New System.Drawing.Size(314, 20)
        Me.txtLinkRedirectPageBase.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtLinkRedirectPageBase, "Der Name der Redirect-Seite, z.B. 'langenscheidt_dictionaries' oder 'softwareload_" & _
                "content'§09111§")
        '
        'chkUseForPremiumDownload
        '
        Me.chkUseForPremiumDownload.AutoSize = True
        Me.chkUseForPremiumDownload.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkUseForPremiumDownload.Location = New System.Drawing.Point(27, 179)
        Me.chkUseForPremiumDownload.Name = "chkUseForPremiumDownload"
        Me.chkUseForPremiumDownload.Size = New System.Drawing.Size(451, 18)
        Me.chkUseForPremiumDownload.TabIndex = 15
        Me.chkUseForPremiumDownload.Text = "Diesen Link auch für 'Lerninhalte hinzufügen -> Premium-Download' verwenden§09112" & _
            "§"
        Me.ToolTip1.SetToolTip(Me.chkUseForPremiumDownload, "Aktivieren Sie diese Option, wenn der aktuelle Link für den 'Premium-Download'-Bu" & _
                "tton mitverwendet werden soll§09113§")
        Me.chkUseForPremiumDownload.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(678, 506)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Abbrechen§09114§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(576, 506)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "&OK§09115§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblURLConfigs
        '
        Me.lblURLConfigs.AutoSize = True
        Me.lblURLConfigs.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblURLConfigs.Location = New System.Drawing.Point(16, 16)
        Me.lblURLConfigs.Name = "lblURLConfigs"
        Me.lblURLConfigs.Size = New System.Drawing.Size(193, 14)
        Me.lblURLConfigs.TabIndex = 0
        Me.lblURLConfigs.Text = "Verfügbare Download-Shops:§09116§"
        '
        'lstURLConfigs
        '
        Me.lstURLConfigs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstURLConfigs.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstURLConfigs.FormattingEnabled = True
        Me.lstURLConfigs.IntegralHeight = False
        Me.lstURLConfigs.ItemHeight = 14
        Me.lstURLConfigs.Location = New System.Drawing.Point(19, 40)
        Me.lstURLConfigs.Name = "lstURLConfigs"
        Me.lstURLConfigs.Size = New System.Drawing.Size(170, 458)
        Me.lstURLConfigs.TabIndex = 1
        '
        'cmdAddURLConfig
        '
        Me.cmdAddURLConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAddURLConfig.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAddURLConfig.Location = New System.Drawing.Point(19, 506)
        Me.cmdAddURLConfig.Name = "cmdAddURLConfig"
        Me.cmdAddURLConfig.Size = New System.Drawing.Size(80, 24)
        Me.cmdAddURLConfig.TabIndex = 2
        Me.cmdAddURLConfig.Text = "Hinzufügen§09117§"
        Me.cmdAddURLConfig.UseVisualStyleBackColor = False
        '
        'cmdDeleteURLConfig
        '
        Me.cmdDeleteURLConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteURLConfig.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdDeleteURLConfig.Location = New System.Drawing.Point(105, 506)
        Me.cmdDeleteURLConfig.Name = "cmdDeleteURLConfig"
        Me.cmdDeleteURLConfig.Size = New System.Drawing.Size(84, 24)
        Me.cmdDeleteURLConfig.TabIndex = 3
        Me.cmdDeleteURLConfig.Text = "Löschen§09118§"
        Me.cmdDeleteURLConfig.UseVisualStyleBackColor = False
        '
        'lblInternalName
        '
        Me.lblInternalName.AutoSize = True
        Me.lblInternalName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInternalName.Location = New System.Drawing.Point(8, 32)
        Me.lblInternalName.Name = "lblInternalName"
        Me.lblInternalName.Size = New System.Drawing.Size(147, 14)
        Me.lblInternalName.TabIndex = 1
        Me.lblInternalName.Text = "Interner Shop-Name:§09119§"
        '
        'lblShopName
        '
        Me.lblShopName.AutoSize = True
        Me.lblShopName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblShopName.Location = New System.Drawing.Point(8, 56)
        Me.lblShopName.Name = "lblShopName"
        Me.lblShopName.Size = New System.Drawing.Size(170, 14)
        Me.lblShopName.TabIndex = 3
        Me.lblShopName.Text = "Angezeigter Shop-Name:§09120§"
        '
        'txtRemarks
        '
        Me.txtRemarks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRemarks.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtRemarks.Location = New System.Drawing.Point(11, 436)
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemarks.Size = New System.Drawing.Size(551, 54)
        Me.txtRemarks.TabIndex = 13
        '
        'lblRemarks
        '
        Me.lblRemarks.AutoSize = True
        Me.lblRemarks.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblRemarks.Location = New System.Drawing.Point(8, 415)
        Me.lblRemarks.Name = "lblRemarks"
        Me.lblRemarks.Size = New System.Drawing.Size(204, 14)
        Me.lblRemarks.TabIndex = 12
        Me.lblRemarks.Text = "Interne Notizen zu diesem Shop:§09121§"
        '
        'lblDateCreatedCapt
        '
        Me.lblDateCreatedCapt.AutoSize = True
        Me.lblDateCreatedCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDateCreatedCapt.Location = New System.Drawing.Point(8, 80)
        Me.lblDateCreatedCapt.Name = "lblDateCreatedCapt"
        Me.lblDateCreatedCapt.Size = New System.Drawing.Size(151, 14)
        Me.lblDateCreatedCapt.TabIndex = 5
        Me.lblDateCreatedCapt.Text = "Shop-Info erstellt am:§09122§"
        '
        'lblDateCreated
        '
        Me.lblDateCreated.AutoSize = True
        Me.lblDateCreated.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDateCreated.Location = New System.Drawing.Point(141, 80)
        Me.lblDateCreated.Name = "lblDateCreated"
        Me.lblDateCreated.Size = New System.Drawing.Size(22, 14)
        Me.lblDateCreated.TabIndex = 6
        Me.lblDateCreated.Text = "     "
        '
        'lblLinks
        '
        Me.lblLinks.AutoSize = True
        Me.lblLinks.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLinks.Location = New System.Drawing.Point(8, 116)
        Me.lblLinks.Name = "lblLinks"
        Me.lblLinks.Size = New System.Drawing.Size(156, 14)
        Me.lblLinks.TabIndex = 7
        Me.lblLinks.Text = "Links im Menü 'Online':§09123§"
        '
        'lstLinks
        '
        Me.lstLinks.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstLinks.FormattingEnabled = True
        Me.lstLinks.ItemHeight = 14
        Me.lstLinks.Location = New System.Drawing.Point(11, 136)
        Me.lstLinks.Name = "lstLinks"
        Me.lstLinks.Size = New System.Drawing.Size(465, 60)
        Me.lstLinks.TabIndex = 8
        '
        'cmdDeleteLink
        '
        Me.cmdDeleteLink.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdDeleteLink.Location = New System.Drawing.Point(482, 166)
        Me.cmdDeleteLink.Name = "cmdDeleteLink"
        Me.cmdDeleteLink.Size = New System.Drawing.Size(80, 24)
        Me.cmdDeleteLink.TabIndex = 10
        Me.cmdDeleteLink.Text = "Löschen§09124§"
        Me.cmdDeleteLink.UseVisualStyleBackColor = False
        '
        'cmdAddLink
        '
        Me.cmdAddLink.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAddLink.Location = New System.Drawing.Point(482, 136)
        Me.cmdAddLink.Name = "cmdAddLink"
        Me.cmdAddLink.Size = New System.Drawing.Size(80, 24)
        Me.cmdAddLink.TabIndex = 9
        Me.cmdAddLink.Text = "Hinzufügen§09125§"
        Me.cmdAddLink.UseVisualStyleBackColor = False
        '
        'lblLinkType
        '
        Me.lblLinkType.AutoSize = True
        Me.lblLinkType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLinkType.Location = New System.Drawing.Point(24, 60)
        Me.lblLinkType.Name = "lblLinkType"
        Me.lblLinkType.Size = New System.Drawing.Size(69, 14)
        Me.lblLinkType.TabIndex = 1
        Me.lblLinkType.Text = "Typ:§09126§"
        '
        'chkLinkActive
        '
        Me.chkLinkActive.AutoSize = True
        Me.chkLinkActive.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkLinkActive.Location = New System.Drawing.Point(27, 33)
        Me.chkLinkActive.Name = "chkLinkActive"
        Me.chkLinkActive.Size = New System.Drawing.Size(249, 18)
        Me.chkLinkActive.TabIndex = 0
        Me.chkLinkActive.Text = "Diesen Link im Menü 'Online' anzeigen§09127§"
        Me.chkLinkActive.UseVisualStyleBackColor = True
        '
        'cboLinkType
        '
        Me.cboLinkType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLinkType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboLinkType.FormattingEnabled = True
        Me.cboLinkType.Location = New System.Drawing.Point(110, 57)
        Me.cboLinkType.Name = "cboLinkType"
        Me.cboLinkType.Size = New System.Drawing.Size(355, 22)
        Me.cboLinkType.TabIndex = 2
        '
        'lblLinkTextIfPlain
        '
        Me.lblLinkTextIfPlain.AutoSize = True
        Me.lblLinkTextIfPlain.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLinkTextIfPlain.Location = New System.Drawing.Point(24, 84)
        Me.lblLinkTextIfPlain.Name = "lblLinkTextIfPlain"
        Me.lblLinkTextIfPlain.Size = New System.Drawing.Size(72, 14)
        Me.lblLinkTextIfPlain.TabIndex = 3
        Me.lblLinkTextIfPlain.Text = "Text:§09128§"
        '
        'lblLinkVar1
        '
        Me.lblLinkVar1.AutoSize = True
        Me.lblLinkVar1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLinkVar1.Location = New System.Drawing.Point(24, 108)
        Me.lblLinkVar1.Name = "lblLinkVar1"
        Me.lblLinkVar1.Size = New System.Drawing.Size(102, 14)
        Me.lblLinkVar1.TabIndex = 5
        Me.lblLinkVar1.Text = "Platzhalter:§09129§"
        '
        'lblLinkURL
        '
        Me.lblLinkURL.AutoSize = True
        Me.lblLinkURL.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLinkURL.Location = New System.Drawing.Point(24, 156)
        Me.lblLinkURL.Name = "lblLinkURL"
        Me.lblLinkURL.Size = New System.Drawing.Size(93, 14)
        Me.lblLinkURL.TabIndex = 12
        Me.lblLinkURL.Text = "Ziel-URL:§09130§"
        '
        'lblLinkRedirectPageBase
        '
        Me.lblLinkRedirectPageBase.AutoSize = True
        Me.lblLinkRedirectPageBase.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLinkRedirectPageBase.Location = New System.Drawing.Point(24, 132)
        Me.lblLinkRedirectPageBase.Name = "lblLinkRedirectPageBase"
        Me.lblLinkRedirectPageBase.Size = New System.Drawing.Size(120, 14)
        Me.lblLinkRedirectPageBase.TabIndex = 9
        Me.lblLinkRedirectPageBase.Text = "Redirect-Seite:§09131§"
        '
        'lblURLConfig
        '
        Me.lblURLConfig.AutoSize = True
        Me.lblURLConfig.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblURLConfig.Location = New System.Drawing.Point(8, 8)
        Me.lblURLConfig.Name = "lblURLConfig"
        Me.lblURLConfig.Size = New System.Drawing.Size(259, 14)
        Me.lblURLConfig.TabIndex = 0
        Me.lblURLConfig.Text = "Aktuell ausgewählter Download-Shop:§09132§"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSave.Location = New System.Drawing.Point(304, 9)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(258, 46)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Setup-Konfigurationsdatei für diesen Download-Shop speichern ...§09133§"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'pnlLink
        '
        Me.pnlLink.Controls.Add(Me.txtLinkURL)
        Me.pnlLink.Controls.Add(Me.txtLinkRedirectPageBase)
        Me.pnlLink.Controls.Add(Me.txtLinkVar1)
        Me.pnlLink.Controls.Add(Me.txtLinkTextIfPlain)
        Me.pnlLink.Controls.Add(Me.cboLinkType)
        Me.pnlLink.Controls.Add(Me.Label1)
        Me.pnlLink.Controls.Add(Me.chkLinkActive)
        Me.pnlLink.Controls.Add(Me.lblLinkType)
        Me.pnlLink.Controls.Add(Me.lblLinkTextIfPlain)
        Me.pnlLink.Controls.Add(Me.lblLinkVar1)
        Me.pnlLink.Controls.Add(Me.cmdLinkURL)
        Me.pnlLink.Controls.Add(Me.lblLinkRedirectPageBase)
        Me.pnlLink.Controls.Add(Me.cmdLinkRedirectPageBase)
        Me.pnlLink.Controls.Add(Me.lblLinkURL)
        Me.pnlLink.Controls.Add(Me.chkUseForPremiumDownload)
        Me.pnlLink.Controls.Add(Me.txtLinkVar3)
        Me.pnlLink.Controls.Add(Me.txtLinkVar2)
        Me.pnlLink.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlLink.Location = New System.Drawing.Point(11, 202)
        Me.pnlLink.Name = "pnlLink"
        Me.pnlLink.Size = New System.Drawing.Size(551, 202)
        Me.pnlLink.TabIndex = 11
        Me.pnlLink.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(24, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(197, 14)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Aktuell ausgewählter Link:§09134§"
        '
        'pnlConfig
        '
        Me.pnlConfig.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlConfig.Controls.Add(Me.lblDateCreated)
        Me.pnlConfig.Controls.Add(Me.txtShopName)
        Me.pnlConfig.Controls.Add(Me.txtInternalName)
        Me.pnlConfig.Controls.Add(Me.lblURLConfig)
        Me.pnlConfig.Controls.Add(Me.pnlLink)
        Me.pnlConfig.Controls.Add(Me.lblInternalName)
        Me.pnlConfig.Controls.Add(Me.lblShopName)
        Me.pnlConfig.Controls.Add(Me.lblRemarks)
        Me.pnlConfig.Controls.Add(Me.txtRemarks)
        Me.pnlConfig.Controls.Add(Me.cmdSave)
        Me.pnlConfig.Controls.Add(Me.lblDateCreatedCapt)
        Me.pnlConfig.Controls.Add(Me.lblLinks)
        Me.pnlConfig.Controls.Add(Me.cmdDeleteLink)
        Me.pnlConfig.Controls.Add(Me.lstLinks)
        Me.pnlConfig.Controls.Add(Me.cmdAddLink)
        Me.pnlConfig.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlConfig.Location = New System.Drawing.Point(200, 8)
        Me.pnlConfig.Name = "pnlConfig"
        Me.pnlConfig.Size = New System.Drawing.Size(576, 497)
        Me.pnlConfig.TabIndex = 4
        Me.pnlConfig.Visible = False
        '
        'cmdSendInfoToDeveloper
        '
        Me.cmdSendInfoToDeveloper.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSendInfoToDeveloper.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSendInfoToDeveloper.Location = New System.Drawing.Point(361, 506)
        Me.cmdSendInfoToDeveloper.Name = "cmdSendInfoToDeveloper"
        Me.cmdSendInfoToDeveloper.Size = New System.Drawing.Size(207, 24)
        Me.cmdSendInfoToDeveloper.TabIndex = 5
        Me.cmdSendInfoToDeveloper.Text = "URLs an Entwickler weiterleiten§09171§"
        Me.cmdSendInfoToDeveloper.UseVisualStyleBackColor = False
        '
        'frmZURLConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.cmdSendInfoToDeveloper)
        Me.Controls.Add(Me.pnlConfig)
        Me.Controls.Add(Me.cmdDeleteURLConfig)
        Me.Controls.Add(Me.cmdAddURLConfig)
        Me.Controls.Add(Me.lstURLConfigs)
        Me.Controls.Add(Me.lblURLConfigs)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZURLConfig"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlLink.ResumeLayout(False)
        Me.pnlLink.PerformLayout()
        Me.pnlConfig.ResumeLayout(False)
        Me.pnlConfig.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblURLConfigs As System.Windows.Forms.Label
    Friend WithEvents lstURLConfigs As System.Windows.Forms.ListBox
    Friend WithEvents cmdAddURLConfig As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteURLConfig As System.Windows.Forms.Button
    Friend WithEvents lblInternalName As System.Windows.Forms.Label
    Friend WithEvents txtInternalName As System.Windows.Forms.TextBox
    Friend WithEvents txtShopName As System.Windows.Forms.TextBox
    Friend WithEvents lblShopName As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents lblRemarks As System.Windows.Forms.Label
    Friend WithEvents lblDateCreatedCapt As System.Windows.Forms.Label
    Friend WithEvents lblDateCreated As System.Windows.Forms.Label
    Friend WithEvents lblLinks As System.Windows.Forms.Label
    Friend WithEvents lstLinks As System.Windows.Forms.ListBox
    Friend WithEvents cmdDeleteLink As System.Windows.Forms.Button
    Friend WithEvents cmdAddLink As System.Windows.Forms.Button
    Friend WithEvents lblLinkType As System.Windows.Forms.Label
    Friend WithEvents chkLinkActive As System.Windows.Forms.CheckBox
    Friend WithEvents cboLinkType As System.Windows.Forms.ComboBox
    Friend WithEvents txtLinkTextIfPlain As System.Windows.Forms.TextBox
    Friend WithEvents lblLinkTextIfPlain As System.Windows.Forms.Label
    Friend WithEvents txtLinkVar1 As System.Windows.Forms.TextBox
    Friend WithEvents lblLinkVar1 As System.Windows.Forms.Label
    Friend WithEvents txtLinkVar2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLinkVar3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLinkURL As System.Windows.Forms.TextBox
    Friend WithEvents lblLinkURL As System.Windows.Forms.Label
    Friend WithEvents txtLinkRedirectPageBase As System.Windows.Forms.TextBox
    Friend WithEvents lblLinkRedirectPageBase As System.Windows.Forms.Label
    Friend WithEvents cmdLinkRedirectPageBase As System.Windows.Forms.Button
    Friend WithEvents cmdLinkURL As System.Windows.Forms.Button
    Friend WithEvents chkUseForPremiumDownload As System.Windows.Forms.CheckBox
    Friend WithEvents lblURLConfig As System.Windows.Forms.Label
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents pnlLink As System.Windows.Forms.Panel
    Friend WithEvents pnlConfig As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSendInfoToDeveloper As System.Windows.Forms.Button
End Class
