<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUpdateCheck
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
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents lblTitle As System.Windows.Forms.Label
	Friend WithEvents lblInfoFree As System.Windows.Forms.Label
	Friend WithEvents lblInfoContent As System.Windows.Forms.Label
	Friend WithEvents lblInfoFrequency As System.Windows.Forms.Label
	Friend WithEvents lblInfoSource As System.Windows.Forms.Label
	Friend WithEvents lblInfoNoSubmission As System.Windows.Forms.Label
	Friend WithEvents lblSettings As System.Windows.Forms.Label
	Friend WithEvents chkAutoCheck As System.Windows.Forms.CheckBox
	Friend WithEvents txtAutoCheckFreq As System.Windows.Forms.TextBox
	Friend WithEvents lblAutoCheckFreq As System.Windows.Forms.Label
	Friend WithEvents optAnyUser As System.Windows.Forms.RadioButton
	Friend WithEvents optCertainUser As System.Windows.Forms.RadioButton
	Friend WithEvents txtUserShortcuts As System.Windows.Forms.TextBox
	Friend WithEvents lblUserShortcutsInfo As System.Windows.Forms.Label
	Friend WithEvents cmdUpdateCheck As System.Windows.Forms.Button
	Friend WithEvents lblSettingsTitle As System.Windows.Forms.Label
    Friend WithEvents lblSuggestSearch As System.Windows.Forms.Label
    Friend WithEvents lblLastCheckedCapt As System.Windows.Forms.Label
    Friend WithEvents timBlink As System.Windows.Forms.Timer
    Friend WithEvents lblLastChecked As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblInfoFree = New System.Windows.Forms.Label
        Me.lblInfoContent = New System.Windows.Forms.Label
        Me.lblInfoFrequency = New System.Windows.Forms.Label
        Me.lblInfoSource = New System.Windows.Forms.Label
        Me.lblInfoNoSubmission = New System.Windows.Forms.Label
        Me.lblSettings = New System.Windows.Forms.Label
        Me.chkAutoCheck = New System.Windows.Forms.CheckBox
        Me.txtAutoCheckFreq = New System.Windows.Forms.TextBox
        Me.lblAutoCheckFreq = New System.Windows.Forms.Label
        Me.optAnyUser = New System.Windows.Forms.RadioButton
        Me.optCertainUser = New System.Windows.Forms.RadioButton
        Me.txtUserShortcuts = New System.Windows.Forms.TextBox
        Me.lblUserShortcutsInfo = New System.Windows.Forms.Label
        Me.cmdUpdateCheck = New System.Windows.Forms.Button
        Me.lblSettingsTitle = New System.Windows.Forms.Label
        Me.lblSuggestSearch = New System.Windows.Forms.Label
        Me.lblLastCheckedCapt = New System.Windows.Forms.Label
        Me.timBlink = New System.Windows.Forms.Timer(Me.components)
        Me.lblLastChecked = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(376, 388)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 32)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "S&chließen§03998§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(24, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(238, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Info: V+trainer-Updates§03999§"
        '
        'lblInfoFree
        '
        Me.lblInfoFree.AutoSize = True
        Me.lblInfoFree.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoFree.Location = New System.Drawing.Point(24, 52)
        Me.lblInfoFree.Name = "lblInfoFree"
        Me.lblInfoFree.Size = New System.Drawing.Size(309, 14)
        Me.lblInfoFree.TabIndex = 1
        Me.lblInfoFree.Text = "#"
        '
        'lblInfoContent
        '
        Me.lblInfoContent.AutoSize = True
        Me.lblInfoContent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoContent.Location = New System.Drawing.Point(24, 70)
        Me.lblInfoContent.Name = "lblInfoContent"
        Me.lblInfoContent.Size = New System.Drawing.Size(302, 14)
        Me.lblInfoContent.TabIndex = 2
        Me.lblInfoContent.Text = "#"
        '
        'lblInfoFrequency
        '
        Me.lblInfoFrequency.AutoSize = True
        Me.lblInfoFrequency.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoFrequency.Location = New System.Drawing.Point(24, 88)
        Me.lblInfoFrequency.Name = "lblInfoFrequency"
        Me.lblInfoFrequency.Size = New System.Drawing.Size(268, 14)
        Me.lblInfoFrequency.TabIndex = 3
        Me.lblInfoFrequency.Text = "#"
        '
        'lblInfoSource
        '
        Me.lblInfoSource.AutoSize = True
        Me.lblInfoSource.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoSource.Location = New System.Drawing.Point(24, 106)
        Me.lblInfoSource.Name = "lblInfoSource"
        Me.lblInfoSource.Size = New System.Drawing.Size(360, 14)
        Me.lblInfoSource.TabIndex = 4
        Me.lblInfoSource.Text = "#"
        '
        'lblInfoNoSubmission
        '
        Me.lblInfoNoSubmission.AutoSize = True
        Me.lblInfoNoSubmission.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoNoSubmission.Location = New System.Drawing.Point(24, 124)
        Me.lblInfoNoSubmission.Name = "lblInfoNoSubmission"
        Me.lblInfoNoSubmission.Size = New System.Drawing.Size(348, 14)
        Me.lblInfoNoSubmission.TabIndex = 5
        Me.lblInfoNoSubmission.Text = "#"
        '
        'lblSettings
        '
        Me.lblSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSettings.Location = New System.Drawing.Point(24, 184)
        Me.lblSettings.Name = "lblSettings"
        Me.lblSettings.Size = New System.Drawing.Size(448, 32)
        Me.lblSettings.TabIndex = 7
        Me.lblSettings.Text = "Um zu prüfen, ob ein neues Update bereitsteht, können Sie diese Funktion jederzeit" & _
            " über das Menü 'Online / Update suchen' aufrufen oder§04005§"
        '
        'chkAutoCheck
        '
        Me.chkAutoCheck.AutoSize = True
        Me.chkAutoCheck.Checked = True
        Me.chkAutoCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoCheck.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAutoCheck.Location = New System.Drawing.Point(32, 224)
        Me.chkAutoCheck.Name = "chkAutoCheck"
        Me.chkAutoCheck.Size = New System.Drawing.Size(303, 18)
        Me.chkAutoCheck.TabIndex = 8
        Me.chkAutoCheck.Text = "Diese Funktion automatisch aufrufen lassen: Alle {{X Tage}}§04006§"
        Me.chkAutoCheck.UseVisualStyleBackColor = True
        '
        'txtAutoCheckFreq
        '
        Me.txtAutoCheckFreq.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtAutoCheckFreq.Location = New System.Drawing.Point(312, 222)
        Me.txtAutoCheckFreq.Name = "txtAutoCheckFreq"
        Me.txtAutoCheckFreq.Size = New System.Drawing.Size(32, 20)
        Me.txtAutoCheckFreq.TabIndex = 9
        Me.txtAutoCheckFreq.Text = "14"
        Me.txtAutoCheckFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAutoCheckFreq
        '
        Me.lblAutoCheckFreq.AutoSize = True
        Me.lblAutoCheckFreq.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoCheckFreq.Location = New System.Drawing.Point(352, 225)
        Me.lblAutoCheckFreq.Name = "lblAutoCheckFreq"
        Me.lblAutoCheckFreq.Size = New System.Drawing.Size(73, 14)
        Me.lblAutoCheckFreq.TabIndex = 10
        Me.lblAutoCheckFreq.Text = "{{Alle X}} Tage§04007§"
        '
        'optAnyUser
        '
        Me.optAnyUser.AutoSize = True
        Me.optAnyUser.Checked = True
        Me.optAnyUser.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optAnyUser.Location = New System.Drawing.Point(48, 246)
        Me.optAnyUser.Name = "optAnyUser"
        Me.optAnyUser.Size = New System.Drawing.Size(328, 18)
        Me.optAnyUser.TabIndex = 11
        Me.optAnyUser.TabStop = True
        Me.optAnyUser.Text = "beim Programmstart durch einen beliebigen Anwender§04008§"
        Me.optAnyUser.UseVisualStyleBackColor = True
        Me.optAnyUser.Visible = False
        '
        'optCertainUser
        '
        Me.optCertainUser.AutoSize = True
        Me.optCertainUser.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optCertainUser.Location = New System.Drawing.Point(48, 262)
        Me.optCertainUser.Name = "optCertainUser"
        Me.optCertainUser.Size = New System.Drawing.Size(350, 18)
        Me.optCertainUser.TabIndex = 12
        Me.optCertainUser.Text = "beim Programmstart durch einen der folgenden Anwender:§04009§"
        Me.optCertainUser.UseVisualStyleBackColor = True
        Me.optCertainUser.Visible = False
        '
        'txtUserShortcuts
        '
        Me.txtUserShortcuts.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtUserShortcuts.Location = New System.Drawing.Point(66, 286)
        Me.txtUserShortcuts.Name = "txtUserShortcuts"
        Me.txtUserShortcuts.Size = New System.Drawing.Size(352, 20)
        Me.txtUserShortcuts.TabIndex = 13
        Me.txtUserShortcuts.Visible = False
        '
        'lblUserShortcutsInfo
        '
        Me.lblUserShortcutsInfo.AutoSize = True
        Me.lblUserShortcutsInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserShortcutsInfo.Location = New System.Drawing.Point(66, 310)
        Me.lblUserShortcutsInfo.Name = "lblUserShortcutsInfo"
        Me.lblUserShortcutsInfo.Size = New System.Drawing.Size(415, 14)
        Me.lblUserShortcutsInfo.TabIndex = 14
        Me.lblUserShortcutsInfo.Text = "(Bitte Anwender-Kürzel durch Kommata getrennt eingeben, z.B.: ab, cd, xy)§04010§"
        Me.lblUserShortcutsInfo.Visible = False
        '
        'cmdUpdateCheck
        '
        Me.cmdUpdateCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUpdateCheck.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdUpdateCheck.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdUpdateCheck.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdUpdateCheck.Location = New System.Drawing.Point(24, 388)
        Me.cmdUpdateCheck.Name = "cmdUpdateCheck"
        Me.cmdUpdateCheck.Size = New System.Drawing.Size(144, 32)
        Me.cmdUpdateCheck.TabIndex = 16
        Me.cmdUpdateCheck.Text = "Neues Update suchen§04011§"
        Me.cmdUpdateCheck.UseVisualStyleBackColor = False
        '
        'lblSettingsTitle
        '
        Me.lblSettingsTitle.AutoSize = True
        Me.lblSettingsTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSettingsTitle.Location = New System.Drawing.Point(24, 160)
        Me.lblSettingsTitle.Name = "lblSettingsTitle"
        Me.lblSettingsTitle.Size = New System.Drawing.Size(143, 16)
        Me.lblSettingsTitle.TabIndex = 6
        Me.lblSettingsTitle.Text = "Einstellungen§04012§"
        '
        'lblSuggestSearch
        '
        Me.lblSuggestSearch.BackColor = System.Drawing.SystemColors.Control
        Me.lblSuggestSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSuggestSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSuggestSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSuggestSearch.Location = New System.Drawing.Point(24, 336)
        Me.lblSuggestSearch.Name = "lblSuggestSearch"
        Me.lblSuggestSearch.Size = New System.Drawing.Size(440, 40)
        Me.lblSuggestSearch.TabIndex = 15
        Me.lblSuggestSearch.Text = "#"
        Me.lblSuggestSearch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSuggestSearch.Visible = False
        '
        'lblLastCheckedCapt
        '
        Me.lblLastCheckedCapt.AutoSize = True
        Me.lblLastCheckedCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastCheckedCapt.Location = New System.Drawing.Point(176, 390)
        Me.lblLastCheckedCapt.Name = "lblLastCheckedCapt"
        Me.lblLastCheckedCapt.Size = New System.Drawing.Size(146, 14)
        Me.lblLastCheckedCapt.TabIndex = 17
        Me.lblLastCheckedCapt.Text = "Letzte Überprüfung:§04014§"
        '
        'timBlink
        '
        Me.timBlink.Interval = 800
        '
        'lblLastChecked
        '
        Me.lblLastChecked.AutoSize = True
        Me.lblLastChecked.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastChecked.Location = New System.Drawing.Point(176, 405)
        Me.lblLastChecked.Name = "lblLastChecked"
        Me.lblLastChecked.Size = New System.Drawing.Size(145, 14)
        Me.lblLastChecked.TabIndex = 18
        Me.lblLastChecked.Text = "{{Letzte Überprüfung:}} vor ~1 Tagen am ~2§04015§"
        '
        'frmUpdateCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(490, 433)
        Me.Controls.Add(Me.lblAutoCheckFreq)
        Me.Controls.Add(Me.lblSuggestSearch)
        Me.Controls.Add(Me.cmdUpdateCheck)
        Me.Controls.Add(Me.txtUserShortcuts)
        Me.Controls.Add(Me.txtAutoCheckFreq)
        Me.Controls.Add(Me.lblSettings)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblLastChecked)
        Me.Controls.Add(Me.lblLastCheckedCapt)
        Me.Controls.Add(Me.lblSettingsTitle)
        Me.Controls.Add(Me.lblUserShortcutsInfo)
        Me.Controls.Add(Me.optCertainUser)
        Me.Controls.Add(Me.optAnyUser)
        Me.Controls.Add(Me.chkAutoCheck)
        Me.Controls.Add(Me.lblInfoNoSubmission)
        Me.Controls.Add(Me.lblInfoSource)
        Me.Controls.Add(Me.lblInfoFrequency)
        Me.Controls.Add(Me.lblInfoContent)
        Me.Controls.Add(Me.lblInfoFree)
        Me.Controls.Add(Me.lblTitle)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateCheck"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
