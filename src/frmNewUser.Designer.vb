<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewUser
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.lblShortcutAsterisk = New System.Windows.Forms.Label
		Me.lblNameAsterisk = New System.Windows.Forms.Label
		Me.txtPassword2 = New System.Windows.Forms.TextBox
		Me.txtPassword = New System.Windows.Forms.TextBox
		Me.txtShortcut = New System.Windows.Forms.TextBox
		Me.txtName = New System.Windows.Forms.TextBox
		Me.lblPassword2 = New System.Windows.Forms.Label
		Me.lblPassword = New System.Windows.Forms.Label
		Me.lblShortcut = New System.Windows.Forms.Label
		Me.lblName = New System.Windows.Forms.Label
		Me.lblInfoShortcut = New System.Windows.Forms.Label
		Me.lblNewUserWelcome = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.pnlNewUser = New System.Windows.Forms.Panel
		Me.cboColors = New System.Windows.Forms.ComboBox
		Me.lblColors = New System.Windows.Forms.Label
		Me.cboUserInterfaceLang = New System.Windows.Forms.ComboBox
		Me.lblTitleShortcut = New System.Windows.Forms.Label
		Me.lblTitleName = New System.Windows.Forms.Label
		Me.lblUserInterfaceLang = New System.Windows.Forms.Label
		Me.cboLevel = New System.Windows.Forms.ComboBox
		Me.lblLevel = New System.Windows.Forms.Label
		Me.cboKeyboardLang = New System.Windows.Forms.ComboBox
		Me.lblKeyboardLang = New System.Windows.Forms.Label
		Me.pnlNewUser.SuspendLayout()
		Me.SuspendLayout()
		Me.lblShortcutAsterisk.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblShortcutAsterisk.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShortcutAsterisk.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblShortcutAsterisk.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblShortcutAsterisk.Location = New System.Drawing.Point(348, 68)
		Me.lblShortcutAsterisk.Name = "lblShortcutAsterisk"
		Me.lblShortcutAsterisk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShortcutAsterisk.Size = New System.Drawing.Size(17, 25)
		Me.lblShortcutAsterisk.TabIndex = 9
		Me.lblShortcutAsterisk.Text = "* "
		Me.lblShortcutAsterisk.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me.lblShortcutAsterisk, "Eingabe erforderlich§02411§")
		Me.lblNameAsterisk.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblNameAsterisk.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNameAsterisk.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNameAsterisk.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblNameAsterisk.Location = New System.Drawing.Point(92, 68)
		Me.lblNameAsterisk.Name = "lblNameAsterisk"
		Me.lblNameAsterisk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNameAsterisk.Size = New System.Drawing.Size(17, 25)
		Me.lblNameAsterisk.TabIndex = 1
		Me.lblNameAsterisk.Text = "* "
		Me.lblNameAsterisk.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me.lblNameAsterisk, "Eingabe erforderlich§02412§")
		Me.txtPassword2.AcceptsReturn = True
		Me.txtPassword2.BackColor = System.Drawing.SystemColors.Window
		Me.txtPassword2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPassword2.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtPassword2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPassword2.Location = New System.Drawing.Point(360, 118)
		Me.txtPassword2.MaxLength = 0
		Me.txtPassword2.Name = "txtPassword2"
		Me.txtPassword2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtPassword2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPassword2.Size = New System.Drawing.Size(152, 20)
		Me.txtPassword2.TabIndex = 15
		Me.ToolTip1.SetToolTip(Me.txtPassword2, "Bitte wiederholen Sie das Passwort in diesem Feld§07117§")
		Me.txtPassword2.Visible = False
		Me.txtPassword.AcceptsReturn = True
		Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
		Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPassword.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPassword.Location = New System.Drawing.Point(360, 92)
		Me.txtPassword.MaxLength = 0
		Me.txtPassword.Name = "txtPassword"
		Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPassword.Size = New System.Drawing.Size(152, 20)
		Me.txtPassword.TabIndex = 13
		Me.txtShortcut.AcceptsReturn = True
		Me.txtShortcut.BackColor = System.Drawing.SystemColors.Window
		Me.txtShortcut.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtShortcut.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtShortcut.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtShortcut.Location = New System.Drawing.Point(360, 66)
		Me.txtShortcut.MaxLength = 8
		Me.txtShortcut.Name = "txtShortcut"
		Me.txtShortcut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtShortcut.Size = New System.Drawing.Size(152, 20)
		Me.txtShortcut.TabIndex = 11
		Me.txtName.AcceptsReturn = True
		Me.txtName.BackColor = System.Drawing.SystemColors.Window
		Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtName.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtName.Location = New System.Drawing.Point(104, 66)
		Me.txtName.MaxLength = 0
		Me.txtName.Name = "txtName"
		Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtName.Size = New System.Drawing.Size(152, 20)
		Me.txtName.TabIndex = 3
		Me.lblPassword2.AutoSize = True
		Me.lblPassword2.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPassword2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPassword2.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblPassword2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPassword2.Location = New System.Drawing.Point(280, 120)
		Me.lblPassword2.Name = "lblPassword2"
		Me.lblPassword2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPassword2.Size = New System.Drawing.Size(99, 14)
		Me.lblPassword2.TabIndex = 14
		Me.lblPassword2.Text = "Pass&wort:§02413§"
		Me.lblPassword2.Visible = False
		Me.lblPassword.AutoSize = True
		Me.lblPassword.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPassword.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblPassword.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPassword.Location = New System.Drawing.Point(280, 94)
		Me.lblPassword.Name = "lblPassword"
		Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPassword.Size = New System.Drawing.Size(99, 14)
		Me.lblPassword.TabIndex = 12
		Me.lblPassword.Text = "&Passwort:§02414§"
		Me.lblShortcut.AutoSize = True
		Me.lblShortcut.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblShortcut.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShortcut.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblShortcut.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblShortcut.Location = New System.Drawing.Point(280, 68)
		Me.lblShortcut.Name = "lblShortcut"
		Me.lblShortcut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShortcut.Size = New System.Drawing.Size(83, 14)
		Me.lblShortcut.TabIndex = 10
		Me.lblShortcut.Text = "&Kürzel:§02415§"
		Me.lblName.AutoSize = True
		Me.lblName.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblName.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblName.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblName.Location = New System.Drawing.Point(24, 68)
		Me.lblName.Name = "lblName"
		Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblName.Size = New System.Drawing.Size(79, 14)
		Me.lblName.TabIndex = 2
		Me.lblName.Text = "&Name:§02416§"
		Me.lblInfoShortcut.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfoShortcut.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfoShortcut.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblInfoShortcut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfoShortcut.Location = New System.Drawing.Point(24, 64)
		Me.lblInfoShortcut.Name = "lblInfoShortcut"
		Me.lblInfoShortcut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfoShortcut.Size = New System.Drawing.Size(552, 88)
		Me.lblInfoShortcut.TabIndex = 1
		Me.lblInfoShortcut.Text = "#"
		Me.lblNewUserWelcome.AutoSize = True
		Me.lblNewUserWelcome.BackColor = System.Drawing.SystemColors.Control
		Me.lblNewUserWelcome.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNewUserWelcome.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNewUserWelcome.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNewUserWelcome.Location = New System.Drawing.Point(24, 32)
		Me.lblNewUserWelcome.Name = "lblNewUserWelcome"
		Me.lblNewUserWelcome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNewUserWelcome.Size = New System.Drawing.Size(16, 18)
		Me.lblNewUserWelcome.TabIndex = 0
		Me.lblNewUserWelcome.Text = "#"
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Enabled = False
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(361, 353)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(104, 25)
		Me.cmdOK.TabIndex = 7
		Me.cmdOK.Text = "&OK§02418§"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(473, 353)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(104, 25)
		Me.cmdCancel.TabIndex = 8
		Me.cmdCancel.Text = "&Abbrechen§02419§"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.pnlNewUser.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlNewUser.Controls.Add(Me.cboColors)
		Me.pnlNewUser.Controls.Add(Me.lblColors)
		Me.pnlNewUser.Controls.Add(Me.txtName)
		Me.pnlNewUser.Controls.Add(Me.lblName)
		Me.pnlNewUser.Controls.Add(Me.txtShortcut)
		Me.pnlNewUser.Controls.Add(Me.lblShortcut)
		Me.pnlNewUser.Controls.Add(Me.txtPassword2)
		Me.pnlNewUser.Controls.Add(Me.txtPassword)
		Me.pnlNewUser.Controls.Add(Me.cboUserInterfaceLang)
		Me.pnlNewUser.Controls.Add(Me.lblNameAsterisk)
		Me.pnlNewUser.Controls.Add(Me.lblTitleShortcut)
		Me.pnlNewUser.Controls.Add(Me.lblTitleName)
		Me.pnlNewUser.Controls.Add(Me.lblUserInterfaceLang)
		Me.pnlNewUser.Controls.Add(Me.lblShortcutAsterisk)
		Me.pnlNewUser.Controls.Add(Me.lblPassword)
		Me.pnlNewUser.Controls.Add(Me.lblPassword2)
		Me.pnlNewUser.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.pnlNewUser.Location = New System.Drawing.Point(24, 152)
		Me.pnlNewUser.Name = "pnlNewUser"
		Me.pnlNewUser.Size = New System.Drawing.Size(552, 168)
		Me.pnlNewUser.TabIndex = 2
		Me.cboColors.DropDownHeight = 240
		Me.cboColors.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboColors.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cboColors.FormattingEnabled = True
		Me.cboColors.IntegralHeight = False
		Me.cboColors.Location = New System.Drawing.Point(104, 117)
		Me.cboColors.Name = "cboColors"
		Me.cboColors.Size = New System.Drawing.Size(152, 22)
		Me.cboColors.TabIndex = 7
		Me.cboColors.Visible = False
		Me.lblColors.AutoSize = True
		Me.lblColors.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblColors.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColors.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblColors.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblColors.Location = New System.Drawing.Point(24, 120)
		Me.lblColors.Name = "lblColors"
		Me.lblColors.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColors.Size = New System.Drawing.Size(112, 14)
		Me.lblColors.TabIndex = 6
		Me.lblColors.Text = "&Farbschema:§06427§"
		Me.lblColors.Visible = False
		Me.cboUserInterfaceLang.DropDownHeight = 240
		Me.cboUserInterfaceLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUserInterfaceLang.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cboUserInterfaceLang.FormattingEnabled = True
		Me.cboUserInterfaceLang.IntegralHeight = False
		Me.cboUserInterfaceLang.Location = New System.Drawing.Point(104, 91)
		Me.cboUserInterfaceLang.Name = "cboUserInterfaceLang"
		Me.cboUserInterfaceLang.Size = New System.Drawing.Size(152, 22)
		Me.cboUserInterfaceLang.Sorted = True
		Me.cboUserInterfaceLang.TabIndex = 5
		Me.lblTitleShortcut.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTitleShortcut.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTitleShortcut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblTitleShortcut.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTitleShortcut.Location = New System.Drawing.Point(280, 20)
		Me.lblTitleShortcut.Name = "lblTitleShortcut"
		Me.lblTitleShortcut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTitleShortcut.Size = New System.Drawing.Size(240, 44)
		Me.lblTitleShortcut.TabIndex = 8
		Me.lblTitleShortcut.Text = "#"
		Me.lblTitleName.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTitleName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTitleName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblTitleName.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTitleName.Location = New System.Drawing.Point(24, 20)
		Me.lblTitleName.Name = "lblTitleName"
		Me.lblTitleName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTitleName.Size = New System.Drawing.Size(240, 44)
		Me.lblTitleName.TabIndex = 0
		Me.lblTitleName.Text = "#"
		Me.lblUserInterfaceLang.AutoSize = True
		Me.lblUserInterfaceLang.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblUserInterfaceLang.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUserInterfaceLang.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblUserInterfaceLang.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblUserInterfaceLang.Location = New System.Drawing.Point(24, 94)
		Me.lblUserInterfaceLang.Name = "lblUserInterfaceLang"
		Me.lblUserInterfaceLang.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUserInterfaceLang.Size = New System.Drawing.Size(93, 14)
		Me.lblUserInterfaceLang.TabIndex = 4
		Me.lblUserInterfaceLang.Text = "&Sprache:§06006§"
		Me.cboLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLevel.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cboLevel.FormattingEnabled = True
		Me.cboLevel.Location = New System.Drawing.Point(128, 360)
		Me.cboLevel.Name = "cboLevel"
		Me.cboLevel.Size = New System.Drawing.Size(168, 22)
		Me.cboLevel.TabIndex = 6
		Me.cboLevel.Visible = False
		Me.lblLevel.AutoSize = True
		Me.lblLevel.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLevel.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblLevel.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblLevel.Location = New System.Drawing.Point(32, 363)
		Me.lblLevel.Name = "lblLevel"
		Me.lblLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLevel.Size = New System.Drawing.Size(134, 14)
		Me.lblLevel.TabIndex = 5
		Me.lblLevel.Text = "Funktions&umfang:§07118§"
		Me.lblLevel.Visible = False
		Me.cboKeyboardLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboKeyboardLang.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cboKeyboardLang.FormattingEnabled = True
		Me.cboKeyboardLang.Location = New System.Drawing.Point(128, 336)
		Me.cboKeyboardLang.Name = "cboKeyboardLang"
		Me.cboKeyboardLang.Size = New System.Drawing.Size(168, 22)
		Me.cboKeyboardLang.TabIndex = 4
		Me.cboKeyboardLang.Visible = False
		Me.lblKeyboardLang.AutoSize = True
		Me.lblKeyboardLang.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblKeyboardLang.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKeyboardLang.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblKeyboardLang.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblKeyboardLang.Location = New System.Drawing.Point(32, 339)
		Me.lblKeyboardLang.Name = "lblKeyboardLang"
		Me.lblKeyboardLang.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKeyboardLang.Size = New System.Drawing.Size(92, 14)
		Me.lblKeyboardLang.TabIndex = 3
		Me.lblKeyboardLang.Text = "&Tastatur:§06005§"
		Me.lblKeyboardLang.Visible = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(602, 393)
		Me.Controls.Add(Me.cboLevel)
		Me.Controls.Add(Me.pnlNewUser)
		Me.Controls.Add(Me.lblLevel)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.lblInfoShortcut)
		Me.Controls.Add(Me.lblNewUserWelcome)
		Me.Controls.Add(Me.lblKeyboardLang)
		Me.Controls.Add(Me.cboKeyboardLang)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(51, 9)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNewUser"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = ""
		Me.pnlNewUser.ResumeLayout(False)
		Me.pnlNewUser.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
	Friend WithEvents txtPassword2 As System.Windows.Forms.TextBox
	Friend WithEvents txtPassword As System.Windows.Forms.TextBox
	Friend WithEvents txtShortcut As System.Windows.Forms.TextBox
	Friend WithEvents txtName As System.Windows.Forms.TextBox
	Friend WithEvents lblShortcutAsterisk As System.Windows.Forms.Label
	Friend WithEvents lblNameAsterisk As System.Windows.Forms.Label
	Friend WithEvents lblPassword2 As System.Windows.Forms.Label
	Friend WithEvents lblPassword As System.Windows.Forms.Label
	Friend WithEvents lblShortcut As System.Windows.Forms.Label
	Friend WithEvents lblName As System.Windows.Forms.Label
	Friend WithEvents lblInfoShortcut As System.Windows.Forms.Label
	Friend WithEvents lblNewUserWelcome As System.Windows.Forms.Label
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents pnlNewUser As System.Windows.Forms.Panel
	Friend WithEvents lblKeyboardLang As System.Windows.Forms.Label
	Friend WithEvents lblUserInterfaceLang As System.Windows.Forms.Label
	Friend WithEvents cboKeyboardLang As System.Windows.Forms.ComboBox
	Friend WithEvents cboUserInterfaceLang As System.Windows.Forms.ComboBox
	Friend WithEvents lblTitleShortcut As System.Windows.Forms.Label
	Friend WithEvents lblTitleName As System.Windows.Forms.Label
	Friend WithEvents cboColors As System.Windows.Forms.ComboBox
	Friend WithEvents lblColors As System.Windows.Forms.Label
	Friend WithEvents cboLevel As System.Windows.Forms.ComboBox
	Friend WithEvents lblLevel As System.Windows.Forms.Label
#End Region 
End Class
