<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateLoad
	Inherits System.Windows.Forms.Form

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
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
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdLoadUpdate = New System.Windows.Forms.Button
		Me.txtUpdateVersion = New System.Windows.Forms.TextBox
		Me.txtCurVersion = New System.Windows.Forms.TextBox
		Me.lblUpdateVersion = New System.Windows.Forms.Label
		Me.lblCurVersion = New System.Windows.Forms.Label
		Me.chkShowHistory = New System.Windows.Forms.CheckBox
		Me.picProgress = New System.Windows.Forms.PictureBox
		Me.cmdCancelDownload = New System.Windows.Forms.Button
		CType(Me.picProgress, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cmdCancel.Location = New System.Drawing.Point(592, 410)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(144, 26)
		Me.cmdCancel.TabIndex = 1
		Me.cmdCancel.Text = "S&chließen§04027§"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdLoadUpdate
		'
		Me.cmdLoadUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdLoadUpdate.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cmdLoadUpdate.Location = New System.Drawing.Point(384, 410)
		Me.cmdLoadUpdate.Name = "cmdLoadUpdate"
		Me.cmdLoadUpdate.Size = New System.Drawing.Size(208, 26)
		Me.cmdLoadUpdate.TabIndex = 6
		Me.cmdLoadUpdate.Text = "Update laden und installieren§04028§"
		Me.cmdLoadUpdate.UseVisualStyleBackColor = False
		'
		'txtUpdateVersion
		'
		Me.txtUpdateVersion.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtUpdateVersion.Location = New System.Drawing.Point(560, 13)
		Me.txtUpdateVersion.Name = "txtUpdateVersion"
		Me.txtUpdateVersion.ReadOnly = True
		Me.txtUpdateVersion.Size = New System.Drawing.Size(184, 20)
		Me.txtUpdateVersion.TabIndex = 3
		Me.txtUpdateVersion.Text = "Version 3.0.0 vom 1.10.2006§04029§"
		Me.txtUpdateVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCurVersion
		'
		Me.txtCurVersion.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtCurVersion.Location = New System.Drawing.Point(160, 13)
		Me.txtCurVersion.Name = "txtCurVersion"
		Me.txtCurVersion.ReadOnly = True
		Me.txtCurVersion.Size = New System.Drawing.Size(184, 20)
		Me.txtCurVersion.TabIndex = 1
		Me.txtCurVersion.Text = "Version 3.0.0 vom 1.10.2006§04030§"
		Me.txtCurVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblUpdateVersion
		'
		Me.lblUpdateVersion.AutoSize = True
		Me.lblUpdateVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUpdateVersion.Location = New System.Drawing.Point(360, 16)
		Me.lblUpdateVersion.Name = "lblUpdateVersion"
		Me.lblUpdateVersion.Size = New System.Drawing.Size(201, 14)
		Me.lblUpdateVersion.TabIndex = 2
		Me.lblUpdateVersion.Text = "Im Internet verfügbares Update:§04031§"
		'
		'lblCurVersion
		'
		Me.lblCurVersion.AutoSize = True
		Me.lblCurVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCurVersion.Location = New System.Drawing.Point(8, 16)
		Me.lblCurVersion.Name = "lblCurVersion"
		Me.lblCurVersion.Size = New System.Drawing.Size(160, 14)
		Me.lblCurVersion.TabIndex = 0
		Me.lblCurVersion.Text = "Gegenwärtig installiert:§04032§"
		'
		'chkShowHistory
		'
		Me.chkShowHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.chkShowHistory.AutoSize = True
		Me.chkShowHistory.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.chkShowHistory.Location = New System.Drawing.Point(16, 407)
		Me.chkShowHistory.Name = "chkShowHistory"
		Me.chkShowHistory.Size = New System.Drawing.Size(212, 18)
		Me.chkShowHistory.TabIndex = 5
		Me.chkShowHistory.Text = "Versionsgeschichte anzeigen§04033§"
		Me.chkShowHistory.UseVisualStyleBackColor = True
		Me.chkShowHistory.Visible = False
		'
		'picProgress
		'
		Me.picProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.picProgress.BackColor = System.Drawing.SystemColors.Control
		Me.picProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picProgress.Cursor = System.Windows.Forms.Cursors.Default
		Me.picProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picProgress.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picProgress.Location = New System.Drawing.Point(16, 414)
		Me.picProgress.Name = "picProgress"
		Me.picProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picProgress.Size = New System.Drawing.Size(344, 19)
		Me.picProgress.TabIndex = 20
		Me.picProgress.TabStop = False
		Me.picProgress.Visible = False
		'
		'cmdCancelDownload
		'
		Me.cmdCancelDownload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancelDownload.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cmdCancelDownload.Location = New System.Drawing.Point(592, 410)
		Me.cmdCancelDownload.Name = "cmdCancelDownload"
		Me.cmdCancelDownload.Size = New System.Drawing.Size(144, 26)
		Me.cmdCancelDownload.TabIndex = 7
		Me.cmdCancelDownload.Text = "Download &abbrechen§04034§"
		Me.cmdCancelDownload.UseVisualStyleBackColor = False
		Me.cmdCancelDownload.Visible = False
		'
		'frmUpdateLoad
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Highlight
		Me.ClientSize = New System.Drawing.Size(752, 446)
		Me.Controls.Add(Me.cmdLoadUpdate)
		Me.Controls.Add(Me.picProgress)
		Me.Controls.Add(Me.chkShowHistory)
		Me.Controls.Add(Me.txtUpdateVersion)
		Me.Controls.Add(Me.txtCurVersion)
		Me.Controls.Add(Me.lblCurVersion)
		Me.Controls.Add(Me.lblUpdateVersion)
		Me.Controls.Add(Me.cmdCancelDownload)
		Me.Controls.Add(Me.cmdCancel)
		Me.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.MinimizeBox = False
		Me.Name = "frmUpdateLoad"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = ""
		CType(Me.picProgress, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents lblCurVersion As System.Windows.Forms.Label
	Friend WithEvents lblUpdateVersion As System.Windows.Forms.Label
	Friend WithEvents txtUpdateVersion As System.Windows.Forms.TextBox
	Friend WithEvents txtCurVersion As System.Windows.Forms.TextBox
	Friend WithEvents cmdLoadUpdate As System.Windows.Forms.Button
	Friend WithEvents chkShowHistory As System.Windows.Forms.CheckBox
	Public WithEvents picProgress As System.Windows.Forms.PictureBox
	Friend WithEvents cmdCancelDownload As System.Windows.Forms.Button
End Class
