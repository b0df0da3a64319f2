<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaveAs
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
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
	Public WithEvents optPublic As System.Windows.Forms.RadioButton
	Public WithEvents optPrivate As System.Windows.Forms.RadioButton
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents lblPublicInfo As System.Windows.Forms.Label
	Public WithEvents lblPrivateInfo As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.optPublic = New System.Windows.Forms.RadioButton
Me.optPrivate = New System.Windows.Forms.RadioButton
Me.cmdOK = New System.Windows.Forms.Button
Me.cmdCancel = New System.Windows.Forms.Button
Me.lblPublicInfo = New System.Windows.Forms.Label
Me.lblPrivateInfo = New System.Windows.Forms.Label
Me.SuspendLayout()
'
'optPublic
'
Me.optPublic.AutoSize = True
Me.optPublic.BackColor = System.Drawing.SystemColors.Highlight
Me.optPublic.Cursor = System.Windows.Forms.Cursors.Default
Me.optPublic.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optPublic.ForeColor = System.Drawing.SystemColors.HighlightText
Me.optPublic.Location = New System.Drawing.Point(16, 112)
Me.optPublic.Name = "optPublic"
Me.optPublic.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optPublic.Size = New System.Drawing.Size(374, 20)
Me.optPublic.TabIndex = 2
Me.optPublic.TabStop = True
Me.optPublic.Text = "&Öffentliche Kopie der V+datei anfertigen§03021§"
Me.optPublic.UseVisualStyleBackColor = False
'
'optPrivate
'
Me.optPrivate.AutoSize = True
Me.optPrivate.BackColor = System.Drawing.SystemColors.Highlight
Me.optPrivate.Checked = True
Me.optPrivate.Cursor = System.Windows.Forms.Cursors.Default
Me.optPrivate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optPrivate.ForeColor = System.Drawing.SystemColors.HighlightText
Me.optPrivate.Location = New System.Drawing.Point(16, 16)
Me.optPrivate.Name = "optPrivate"
Me.optPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optPrivate.Size = New System.Drawing.Size(350, 20)
Me.optPrivate.TabIndex = 0
Me.optPrivate.TabStop = True
Me.optPrivate.Text = "&Persönliche Kopie der V+datei anfertigen§03022§"
Me.optPrivate.UseVisualStyleBackColor = False
'
'cmdOK
'
Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
Me.cmdOK.Location = New System.Drawing.Point(408, 208)
Me.cmdOK.Name = "cmdOK"
Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdOK.Size = New System.Drawing.Size(73, 25)
Me.cmdOK.TabIndex = 5
Me.cmdOK.Text = "&OK§03023§"
Me.cmdOK.UseVisualStyleBackColor = False
'
'cmdCancel
'
Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
Me.cmdCancel.Location = New System.Drawing.Point(328, 208)
Me.cmdCancel.Name = "cmdCancel"
Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
Me.cmdCancel.TabIndex = 4
Me.cmdCancel.Text = "&Abbrechen§03024§"
Me.cmdCancel.UseVisualStyleBackColor = False
'
'lblPublicInfo
'
Me.lblPublicInfo.BackColor = System.Drawing.SystemColors.Highlight
Me.lblPublicInfo.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPublicInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPublicInfo.ForeColor = System.Drawing.SystemColors.HighlightText
Me.lblPublicInfo.Location = New System.Drawing.Point(32, 136)
Me.lblPublicInfo.Name = "lblPublicInfo"
Me.lblPublicInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPublicInfo.Size = New System.Drawing.Size(448, 64)
Me.lblPublicInfo.TabIndex = 3
Me.lblPublicInfo.Text = "Öffentliche V+dateien§03025§"
'
'lblPrivateInfo
'
Me.lblPrivateInfo.BackColor = System.Drawing.SystemColors.Highlight
Me.lblPrivateInfo.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPrivateInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPrivateInfo.ForeColor = System.Drawing.SystemColors.HighlightText
Me.lblPrivateInfo.Location = New System.Drawing.Point(32, 40)
Me.lblPrivateInfo.Name = "lblPrivateInfo"
Me.lblPrivateInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPrivateInfo.Size = New System.Drawing.Size(448, 64)
Me.lblPrivateInfo.TabIndex = 1
Me.lblPrivateInfo.Text = "Persönliche V+dateien§03026§"
'
'frmSaveAs
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(96!, 96!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
Me.BackColor = System.Drawing.SystemColors.Highlight
Me.ClientSize = New System.Drawing.Size(503, 244)
Me.Controls.Add(Me.optPublic)
Me.Controls.Add(Me.optPrivate)
Me.Controls.Add(Me.cmdOK)
Me.Controls.Add(Me.cmdCancel)
Me.Controls.Add(Me.lblPublicInfo)
Me.Controls.Add(Me.lblPrivateInfo)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.ForeColor = System.Drawing.SystemColors.HighlightText
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.HelpButton = True
Me.KeyPreview = True
Me.Location = New System.Drawing.Point(3, 22)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmSaveAs"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = ""
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
#End Region
End Class
