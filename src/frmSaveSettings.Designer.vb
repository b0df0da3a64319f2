<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSaveSettings
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSettingsFile = New System.Windows.Forms.Label
        Me.lblSettingsDescript = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.txtFileBase = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblSettingsFile
        '
        Me.lblSettingsFile.AutoSize = True
        Me.lblSettingsFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettingsFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettingsFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSettingsFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettingsFile.Location = New System.Drawing.Point(24, 48)
        Me.lblSettingsFile.Name = "lblSettingsFile"
        Me.lblSettingsFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettingsFile.Size = New System.Drawing.Size(118, 14)
        Me.lblSettingsFile.TabIndex = 1
        Me.lblSettingsFile.Text = "Speichern als:§07894§"
        Me.ToolTip1.SetToolTip(Me.lblSettingsFile, "Einstellungen speichern als:§02694§")
        '
        'lblSettingsDescript
        '
        Me.lblSettingsDescript.AutoSize = True
        Me.lblSettingsDescript.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettingsDescript.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettingsDescript.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSettingsDescript.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettingsDescript.Location = New System.Drawing.Point(24, 76)
        Me.lblSettingsDescript.Name = "lblSettingsDescript"
        Me.lblSettingsDescript.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettingsDescript.Size = New System.Drawing.Size(119, 14)
        Me.lblSettingsDescript.TabIndex = 3
        Me.lblSettingsDescript.Text = "Beschreibung:§07895§"
        Me.ToolTip1.SetToolTip(Me.lblSettingsDescript, "Beschreibung der Einstellungen:§02695§")
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTitle.Location = New System.Drawing.Point(24, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(202, 14)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Aktuelle Einstellungen speichern§09716§"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(355, 151)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Abbrechen§09717§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(251, 151)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "&OK§09718§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescription.Location = New System.Drawing.Point(144, 73)
        Me.txtDescription.MaxLength = 0
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescription.Size = New System.Drawing.Size(305, 62)
        Me.txtDescription.TabIndex = 4
        '
        'txtFileBase
        '
        Me.txtFileBase.AcceptsReturn = True
        Me.txtFileBase.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileBase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileBase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileBase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileBase.Location = New System.Drawing.Point(144, 45)
        Me.txtFileBase.MaxLength = 0
        Me.txtFileBase.Name = "txtFileBase"
        Me.txtFileBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileBase.Size = New System.Drawing.Size(144, 20)
        Me.txtFileBase.TabIndex = 2
        '
        'frmSaveSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(475, 193)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblSettingsFile)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtFileBase)
        Me.Controls.Add(Me.lblSettingsDescript)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSaveSettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents lblSettingsFile As System.Windows.Forms.Label
	Public WithEvents txtDescription As System.Windows.Forms.TextBox
	Public WithEvents txtFileBase As System.Windows.Forms.TextBox
	Public WithEvents lblSettingsDescript As System.Windows.Forms.Label
	Public WithEvents lblTitle As System.Windows.Forms.Label
#End Region 
End Class
