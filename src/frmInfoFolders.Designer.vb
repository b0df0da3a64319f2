<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoFolders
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
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents lblPathAppLocal As System.Windows.Forms.Label
	Friend WithEvents txtPathAppLocal As System.Windows.Forms.TextBox
	Public WithEvents cmdPathAppLocal As System.Windows.Forms.Button
	Public WithEvents cmdPathAppRedirected As System.Windows.Forms.Button
	Friend WithEvents txtPathAppRedirected As System.Windows.Forms.TextBox
	Friend WithEvents lblPathAppRedirected As System.Windows.Forms.Label
	Public WithEvents cmdPathCommon As System.Windows.Forms.Button
	Friend WithEvents txtPathCommon As System.Windows.Forms.TextBox
	Friend WithEvents lblPathCommon As System.Windows.Forms.Label
	Public WithEvents cmdPathUser As System.Windows.Forms.Button
	Friend WithEvents txtPathUser As System.Windows.Forms.TextBox
	Friend WithEvents lblPathUser As System.Windows.Forms.Label
	Public WithEvents cmdPathLicence As System.Windows.Forms.Button
	Friend WithEvents txtPathLicence As System.Windows.Forms.TextBox
	Friend WithEvents lblPathLicence As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.cmdOK = New System.Windows.Forms.Button
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.lblPathAppLocal = New System.Windows.Forms.Label
		Me.txtPathAppLocal = New System.Windows.Forms.TextBox
		Me.cmdPathAppLocal = New System.Windows.Forms.Button
		Me.cmdPathAppRedirected = New System.Windows.Forms.Button
		Me.txtPathAppRedirected = New System.Windows.Forms.TextBox
		Me.lblPathAppRedirected = New System.Windows.Forms.Label
		Me.cmdPathCommon = New System.Windows.Forms.Button
		Me.txtPathCommon = New System.Windows.Forms.TextBox
		Me.lblPathCommon = New System.Windows.Forms.Label
		Me.cmdPathUser = New System.Windows.Forms.Button
		Me.txtPathUser = New System.Windows.Forms.TextBox
		Me.lblPathUser = New System.Windows.Forms.Label
		Me.cmdPathLicence = New System.Windows.Forms.Button
		Me.txtPathLicence = New System.Windows.Forms.TextBox
		Me.lblPathLicence = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdOK.Location = New System.Drawing.Point(682, 162)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(88, 25)
		Me.cmdOK.TabIndex = 14
		Me.cmdOK.Text = "S&chließen§02018§"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.lblPathAppLocal.AutoSize = True
		Me.lblPathAppLocal.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblPathAppLocal.Location = New System.Drawing.Point(16, 32)
		Me.lblPathAppLocal.Name = "lblPathAppLocal"
		Me.lblPathAppLocal.Size = New System.Drawing.Size(153, 14)
		Me.lblPathAppLocal.TabIndex = 15
		Me.lblPathAppLocal.Text = "Ausführbare Dateien:§02019§"
		Me.txtPathAppLocal.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.txtPathAppLocal.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtPathAppLocal.Location = New System.Drawing.Point(144, 29)
		Me.txtPathAppLocal.Name = "txtPathAppLocal"
		Me.txtPathAppLocal.ReadOnly = True
		Me.txtPathAppLocal.Size = New System.Drawing.Size(554, 20)
		Me.txtPathAppLocal.TabIndex = 16
		Me.cmdPathAppLocal.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdPathAppLocal.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdPathAppLocal.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPathAppLocal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPathAppLocal.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdPathAppLocal.Location = New System.Drawing.Point(706, 28)
		Me.cmdPathAppLocal.Name = "cmdPathAppLocal"
		Me.cmdPathAppLocal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPathAppLocal.Size = New System.Drawing.Size(64, 23)
		Me.cmdPathAppLocal.TabIndex = 17
		Me.cmdPathAppLocal.Text = "Öffnen§02020§"
		Me.cmdPathAppLocal.UseVisualStyleBackColor = False
		Me.cmdPathAppRedirected.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdPathAppRedirected.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdPathAppRedirected.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPathAppRedirected.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPathAppRedirected.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdPathAppRedirected.Location = New System.Drawing.Point(706, 52)
		Me.cmdPathAppRedirected.Name = "cmdPathAppRedirected"
		Me.cmdPathAppRedirected.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPathAppRedirected.Size = New System.Drawing.Size(64, 23)
		Me.cmdPathAppRedirected.TabIndex = 20
		Me.cmdPathAppRedirected.Text = "Öffnen§02021§"
		Me.cmdPathAppRedirected.UseVisualStyleBackColor = False
		Me.txtPathAppRedirected.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.txtPathAppRedirected.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtPathAppRedirected.Location = New System.Drawing.Point(144, 53)
		Me.txtPathAppRedirected.Name = "txtPathAppRedirected"
		Me.txtPathAppRedirected.ReadOnly = True
		Me.txtPathAppRedirected.Size = New System.Drawing.Size(554, 20)
		Me.txtPathAppRedirected.TabIndex = 19
		Me.lblPathAppRedirected.AutoSize = True
		Me.lblPathAppRedirected.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblPathAppRedirected.Location = New System.Drawing.Point(16, 56)
		Me.lblPathAppRedirected.Name = "lblPathAppRedirected"
		Me.lblPathAppRedirected.Size = New System.Drawing.Size(149, 14)
		Me.lblPathAppRedirected.TabIndex = 18
		Me.lblPathAppRedirected.Text = "Mitgelieferte Dateien:§02022§"
		Me.cmdPathCommon.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdPathCommon.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdPathCommon.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPathCommon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPathCommon.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdPathCommon.Location = New System.Drawing.Point(706, 76)
		Me.cmdPathCommon.Name = "cmdPathCommon"
		Me.cmdPathCommon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPathCommon.Size = New System.Drawing.Size(64, 23)
		Me.cmdPathCommon.TabIndex = 23
		Me.cmdPathCommon.Text = "Öffnen§02023§"
		Me.cmdPathCommon.UseVisualStyleBackColor = False
		Me.txtPathCommon.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.txtPathCommon.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtPathCommon.Location = New System.Drawing.Point(144, 77)
		Me.txtPathCommon.Name = "txtPathCommon"
		Me.txtPathCommon.ReadOnly = True
		Me.txtPathCommon.Size = New System.Drawing.Size(554, 20)
		Me.txtPathCommon.TabIndex = 22
		Me.lblPathCommon.AutoSize = True
		Me.lblPathCommon.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblPathCommon.Location = New System.Drawing.Point(16, 80)
		Me.lblPathCommon.Name = "lblPathCommon"
		Me.lblPathCommon.Size = New System.Drawing.Size(144, 14)
		Me.lblPathCommon.TabIndex = 21
		Me.lblPathCommon.Text = "Öffentliche Dateien:§02024§"
		Me.cmdPathUser.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdPathUser.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdPathUser.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPathUser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPathUser.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdPathUser.Location = New System.Drawing.Point(706, 100)
		Me.cmdPathUser.Name = "cmdPathUser"
		Me.cmdPathUser.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPathUser.Size = New System.Drawing.Size(64, 23)
		Me.cmdPathUser.TabIndex = 26
		Me.cmdPathUser.Text = "Öffnen§02025§"
		Me.cmdPathUser.UseVisualStyleBackColor = False
		Me.txtPathUser.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.txtPathUser.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtPathUser.Location = New System.Drawing.Point(144, 101)
		Me.txtPathUser.Name = "txtPathUser"
		Me.txtPathUser.ReadOnly = True
		Me.txtPathUser.Size = New System.Drawing.Size(554, 20)
		Me.txtPathUser.TabIndex = 25
		Me.lblPathUser.AutoSize = True
		Me.lblPathUser.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblPathUser.Location = New System.Drawing.Point(16, 104)
		Me.lblPathUser.Name = "lblPathUser"
		Me.lblPathUser.Size = New System.Drawing.Size(147, 14)
		Me.lblPathUser.TabIndex = 24
		Me.lblPathUser.Text = "Persönliche Dateien:§02026§"
		Me.cmdPathLicence.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdPathLicence.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdPathLicence.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPathLicence.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPathLicence.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdPathLicence.Location = New System.Drawing.Point(706, 124)
		Me.cmdPathLicence.Name = "cmdPathLicence"
		Me.cmdPathLicence.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPathLicence.Size = New System.Drawing.Size(64, 23)
		Me.cmdPathLicence.TabIndex = 29
		Me.cmdPathLicence.Text = "Öffnen§02027§"
		Me.cmdPathLicence.UseVisualStyleBackColor = False
		Me.cmdPathLicence.Visible = False
		Me.txtPathLicence.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.txtPathLicence.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtPathLicence.Location = New System.Drawing.Point(144, 125)
		Me.txtPathLicence.Name = "txtPathLicence"
		Me.txtPathLicence.ReadOnly = True
		Me.txtPathLicence.Size = New System.Drawing.Size(554, 20)
		Me.txtPathLicence.TabIndex = 28
		Me.txtPathLicence.Visible = False
		Me.lblPathLicence.AutoSize = True
		Me.lblPathLicence.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblPathLicence.Location = New System.Drawing.Point(16, 128)
		Me.lblPathLicence.Name = "lblPathLicence"
		Me.lblPathLicence.Size = New System.Drawing.Size(153, 14)
		Me.lblPathLicence.TabIndex = 27
		Me.lblPathLicence.Text = "Lizenz-Informationen:§02028§"
		Me.lblPathLicence.Visible = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96!, 96!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Highlight
		Me.ClientSize = New System.Drawing.Size(794, 204)
		Me.Controls.Add(Me.cmdPathLicence)
		Me.Controls.Add(Me.txtPathLicence)
		Me.Controls.Add(Me.lblPathLicence)
		Me.Controls.Add(Me.cmdPathUser)
		Me.Controls.Add(Me.txtPathUser)
		Me.Controls.Add(Me.lblPathUser)
		Me.Controls.Add(Me.cmdPathCommon)
		Me.Controls.Add(Me.txtPathCommon)
		Me.Controls.Add(Me.lblPathCommon)
		Me.Controls.Add(Me.cmdPathAppRedirected)
		Me.Controls.Add(Me.txtPathAppRedirected)
		Me.Controls.Add(Me.lblPathAppRedirected)
		Me.Controls.Add(Me.cmdPathAppLocal)
		Me.Controls.Add(Me.txtPathAppLocal)
		Me.Controls.Add(Me.lblPathAppLocal)
		Me.Controls.Add(Me.cmdOK)
		Me.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmInfoFolders"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = ""
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
