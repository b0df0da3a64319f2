<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWikiRef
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
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCaption = New System.Windows.Forms.TextBox
        Me.cmdOpenWiki = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdWikiTest = New System.Windows.Forms.Button
        Me.cmdUserTest = New System.Windows.Forms.Button
        Me.cmdDeleteWikiAccount = New System.Windows.Forms.Button
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.lblURL = New System.Windows.Forms.Label
        Me.txtBaseURL = New System.Windows.Forms.TextBox
        Me.lblCaption = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblAccountTitle = New System.Windows.Forms.Label
        Me.lblCreateAccount = New System.Windows.Forms.Label
        Me.lblURLCreateAccount = New System.Windows.Forms.Label
        Me.lblLoginData = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtCaption
        '
        Me.txtCaption.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtCaption.Location = New System.Drawing.Point(128, 77)
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.Size = New System.Drawing.Size(200, 20)
        Me.txtCaption.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtCaption, "Dieser Text wird im+V+trainer als Name für das Wiki verwendet§08846§")
        '
        'cmdOpenWiki
        '
        Me.cmdOpenWiki.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOpenWiki.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOpenWiki.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpenWiki.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOpenWiki.Location = New System.Drawing.Point(336, 51)
        Me.cmdOpenWiki.Name = "cmdOpenWiki"
        Me.cmdOpenWiki.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOpenWiki.Size = New System.Drawing.Size(72, 25)
        Me.cmdOpenWiki.TabIndex = 3
        Me.cmdOpenWiki.Text = "Öffnen§08847§"
        Me.ToolTip1.SetToolTip(Me.cmdOpenWiki, "Öffnet die Startseite des angegebenen Wiki im Browser§08848§")
        Me.cmdOpenWiki.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDelete.Location = New System.Drawing.Point(264, 180)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(144, 25)
        Me.cmdDelete.TabIndex = 11
        Me.cmdDelete.Text = "Verweis löschen§08849§"
        Me.cmdDelete.UseVisualStyleBackColor = False
        Me.cmdDelete.Visible = False
        '
        'cmdWikiTest
        '
        Me.cmdWikiTest.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdWikiTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWikiTest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWikiTest.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdWikiTest.Location = New System.Drawing.Point(128, 180)
        Me.cmdWikiTest.Name = "cmdWikiTest"
        Me.cmdWikiTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWikiTest.Size = New System.Drawing.Size(128, 25)
        Me.cmdWikiTest.TabIndex = 10
        Me.cmdWikiTest.Text = "Zugriff testen§08852§"
        Me.cmdWikiTest.UseVisualStyleBackColor = False
        '
        'cmdUserTest
        '
        Me.cmdUserTest.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdUserTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUserTest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUserTest.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdUserTest.Location = New System.Drawing.Point(128, 444)
        Me.cmdUserTest.Name = "cmdUserTest"
        Me.cmdUserTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUserTest.Size = New System.Drawing.Size(128, 25)
        Me.cmdUserTest.TabIndex = 20
        Me.cmdUserTest.Text = "Anmeldung testen§08854§"
        Me.cmdUserTest.UseVisualStyleBackColor = False
        '
        'cmdDeleteWikiAccount
        '
        Me.cmdDeleteWikiAccount.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDeleteWikiAccount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteWikiAccount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteWikiAccount.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDeleteWikiAccount.Location = New System.Drawing.Point(264, 444)
        Me.cmdDeleteWikiAccount.Name = "cmdDeleteWikiAccount"
        Me.cmdDeleteWikiAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteWikiAccount.Size = New System.Drawing.Size(144, 25)
        Me.cmdDeleteWikiAccount.TabIndex = 21
        Me.cmdDeleteWikiAccount.Text = "Anmeldeinfo löschen§08856§"
        Me.cmdDeleteWikiAccount.UseVisualStyleBackColor = False
        Me.cmdDeleteWikiAccount.Visible = False
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDescription.Location = New System.Drawing.Point(128, 101)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(280, 44)
        Me.txtDescription.TabIndex = 7
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(312, 502)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 23
        Me.cmdCancel.Text = "&Abbrechen§08858§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(208, 502)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 22
        Me.cmdOK.Text = "&OK§08859§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cboLocation
        '
        Me.cboLocation.BackColor = System.Drawing.SystemColors.Window
        Me.cboLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLocation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(128, 149)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLocation.Size = New System.Drawing.Size(280, 22)
        Me.cboLocation.TabIndex = 9
        '
        'lblURL
        '
        Me.lblURL.AutoSize = True
        Me.lblURL.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblURL.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblURL.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblURL.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblURL.Location = New System.Drawing.Point(24, 56)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblURL.Size = New System.Drawing.Size(103, 14)
        Me.lblURL.TabIndex = 1
        Me.lblURL.Text = "Basis-URL:§08860§"
        '
        'txtBaseURL
        '
        Me.txtBaseURL.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtBaseURL.Location = New System.Drawing.Point(128, 53)
        Me.txtBaseURL.Name = "txtBaseURL"
        Me.txtBaseURL.Size = New System.Drawing.Size(200, 20)
        Me.txtBaseURL.TabIndex = 2
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCaption.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCaption.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCaption.Location = New System.Drawing.Point(24, 80)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption.Size = New System.Drawing.Size(118, 14)
        Me.lblCaption.TabIndex = 4
        Me.lblCaption.Text = "Anzeigename:§08861§"
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtUserName.Location = New System.Drawing.Point(128, 389)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(128, 20)
        Me.txtUserName.TabIndex = 17
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUserName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblUserName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUserName.Location = New System.Drawing.Point(24, 392)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserName.Size = New System.Drawing.Size(122, 14)
        Me.lblUserName.TabIndex = 16
        Me.lblUserName.Text = "Benutzername:§08862§"
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPassword.Location = New System.Drawing.Point(128, 413)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(128, 20)
        Me.txtPassword.TabIndex = 19
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPassword.Location = New System.Drawing.Point(24, 416)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(99, 14)
        Me.lblPassword.TabIndex = 18
        Me.lblPassword.Text = "Passwort:§08863§"
        '
        'lblAccountTitle
        '
        Me.lblAccountTitle.AutoSize = True
        Me.lblAccountTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAccountTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAccountTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblAccountTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAccountTitle.Location = New System.Drawing.Point(24, 232)
        Me.lblAccountTitle.Name = "lblAccountTitle"
        Me.lblAccountTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAccountTitle.Size = New System.Drawing.Size(246, 16)
        Me.lblAccountTitle.TabIndex = 12
        Me.lblAccountTitle.Text = "Benutzerkonto für dieses Wiki§08864§"
        '
        'lblCreateAccount
        '
        Me.lblCreateAccount.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCreateAccount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCreateAccount.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCreateAccount.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCreateAccount.Location = New System.Drawing.Point(24, 264)
        Me.lblCreateAccount.Name = "lblCreateAccount"
        Me.lblCreateAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCreateAccount.Size = New System.Drawing.Size(384, 32)
        Me.lblCreateAccount.TabIndex = 13
        Me.lblCreateAccount.Text = "Um Wortschätze im Wiki veröffentlichen oder bearbeiten zu können, müssen Sie zunä" & _
            "chst online ein Benutzerkonto anlegen:§08865§"
        '
        'lblURLCreateAccount
        '
        Me.lblURLCreateAccount.AutoSize = True
        Me.lblURLCreateAccount.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblURLCreateAccount.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblURLCreateAccount.Location = New System.Drawing.Point(24, 304)
        Me.lblURLCreateAccount.Name = "lblURLCreateAccount"
        Me.lblURLCreateAccount.Size = New System.Drawing.Size(216, 14)
        Me.lblURLCreateAccount.TabIndex = 14
        Me.lblURLCreateAccount.Text = "Neues Benutzerkonto anlegen§08866§"
        '
        'lblLoginData
        '
        Me.lblLoginData.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLoginData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLoginData.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLoginData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLoginData.Location = New System.Drawing.Point(24, 336)
        Me.lblLoginData.Name = "lblLoginData"
        Me.lblLoginData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLoginData.Size = New System.Drawing.Size(384, 48)
        Me.lblLoginData.TabIndex = 15
        Me.lblLoginData.Text = "Übertragen Sie Ihre Anmelde-Informationen anschließend in die folgenden beiden Fe" & _
            "lder, um V+dateien direkt vom+V+trainer aus ins Wiki hochladen zu können:§08867§"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label3.Location = New System.Drawing.Point(24, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(245, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Grundeinstellungen zum Wiki§08868§"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLocation.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLocation.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLocation.Location = New System.Drawing.Point(24, 152)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLocation.Size = New System.Drawing.Size(108, 14)
        Me.lblLocation.TabIndex = 8
        Me.lblLocation.Text = "Sichtbarkeit:§08869§"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDescription.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDescription.Location = New System.Drawing.Point(24, 104)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(119, 14)
        Me.lblDescription.TabIndex = 6
        Me.lblDescription.Text = "Beschreibung:§08870§"
        '
        'frmWikiRef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(434, 540)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.txtCaption)
        Me.Controls.Add(Me.txtBaseURL)
        Me.Controls.Add(Me.cboLocation)
        Me.Controls.Add(Me.cmdDeleteWikiAccount)
        Me.Controls.Add(Me.cmdUserTest)
        Me.Controls.Add(Me.cmdWikiTest)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.cmdOpenWiki)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblLoginData)
        Me.Controls.Add(Me.lblURLCreateAccount)
        Me.Controls.Add(Me.lblCreateAccount)
        Me.Controls.Add(Me.lblAccountTitle)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWikiRef"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents lblURL As System.Windows.Forms.Label
    Public WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Public WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents lblPassword As System.Windows.Forms.Label
    Public WithEvents lblAccountTitle As System.Windows.Forms.Label
    Public WithEvents lblCreateAccount As System.Windows.Forms.Label
    Friend WithEvents lblURLCreateAccount As System.Windows.Forms.Label
    Public WithEvents lblLoginData As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents cmdOpenWiki As System.Windows.Forms.Button
    Public WithEvents lblLocation As System.Windows.Forms.Label
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Private WithEvents txtBaseURL As System.Windows.Forms.TextBox
    Private WithEvents txtCaption As System.Windows.Forms.TextBox
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents cmdWikiTest As System.Windows.Forms.Button
    Public WithEvents cmdUserTest As System.Windows.Forms.Button
    Public WithEvents cmdDeleteWikiAccount As System.Windows.Forms.Button
    Private WithEvents cboLocation As System.Windows.Forms.ComboBox
    Public WithEvents txtDescription As System.Windows.Forms.TextBox
End Class
