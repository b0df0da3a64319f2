<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAudioCutInfo
#Region "Windows Form Designer generated code "
		<System.Diagnostics.DebuggerNonUserCode()>
		Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Friend WithEvents pnlFileInfo As System.Windows.Forms.Panel
	Public WithEvents txtCopyright As System.Windows.Forms.TextBox
	Public WithEvents txtSoftware As System.Windows.Forms.TextBox
	Public WithEvents txtComment As System.Windows.Forms.TextBox
	Public WithEvents txtArtist As System.Windows.Forms.TextBox
	Public WithEvents txtTitle As System.Windows.Forms.TextBox
	Public WithEvents txtDateTime As System.Windows.Forms.TextBox
	Public WithEvents lblCopyright As System.Windows.Forms.Label
	Public WithEvents lblSoftware As System.Windows.Forms.Label
	Public WithEvents lblComment As System.Windows.Forms.Label
	Public WithEvents lblArtist As System.Windows.Forms.Label
	Public WithEvents lblTitle As System.Windows.Forms.Label
	Public WithEvents chkSetFileDate As System.Windows.Forms.CheckBox
	Public WithEvents lblFileInfo As System.Windows.Forms.Label
	Public WithEvents lblStatus As System.Windows.Forms.Label
	Public WithEvents lblDest As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblDestFile As System.Windows.Forms.Label
	Friend WithEvents cboDestFile As System.Windows.Forms.ComboBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdStart = New System.Windows.Forms.Button
		Me.pnlFileInfo = New System.Windows.Forms.Panel
		Me.txtCopyright = New System.Windows.Forms.TextBox
		Me.txtSoftware = New System.Windows.Forms.TextBox
		Me.txtComment = New System.Windows.Forms.TextBox
		Me.txtArtist = New System.Windows.Forms.TextBox
		Me.txtTitle = New System.Windows.Forms.TextBox
		Me.txtDateTime = New System.Windows.Forms.TextBox
		Me.lblCopyright = New System.Windows.Forms.Label
		Me.lblSoftware = New System.Windows.Forms.Label
		Me.lblComment = New System.Windows.Forms.Label
		Me.lblArtist = New System.Windows.Forms.Label
		Me.lblTitle = New System.Windows.Forms.Label
		Me.chkSetFileDate = New System.Windows.Forms.CheckBox
		Me.lblFileInfo = New System.Windows.Forms.Label
		Me.lblStatus = New System.Windows.Forms.Label
		Me.lblDest = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblDestFile = New System.Windows.Forms.Label
		Me.cboDestFile = New System.Windows.Forms.ComboBox
		Me.pnlFileInfo.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdCancel.Location = New System.Drawing.Point(349, 351)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
		Me.cmdCancel.TabIndex = 7
		Me.cmdCancel.Text = "S&chließen§06121§"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdStart
		'
		Me.cmdStart.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmdStart.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.cmdStart.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdStart.Location = New System.Drawing.Point(24, 351)
		Me.cmdStart.Name = "cmdStart"
		Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStart.Size = New System.Drawing.Size(256, 25)
		Me.cmdStart.TabIndex = 6
		Me.cmdStart.Text = "Geschnittene Vertonungen speichern§06122§"
		Me.cmdStart.UseVisualStyleBackColor = False
		'
		'pnlFileInfo
		'
		Me.pnlFileInfo.Controls.Add(Me.txtCopyright)
		Me.pnlFileInfo.Controls.Add(Me.txtSoftware)
		Me.pnlFileInfo.Controls.Add(Me.txtComment)
		Me.pnlFileInfo.Controls.Add(Me.txtArtist)
		Me.pnlFileInfo.Controls.Add(Me.txtTitle)
		Me.pnlFileInfo.Controls.Add(Me.txtDateTime)
		Me.pnlFileInfo.Controls.Add(Me.lblCopyright)
		Me.pnlFileInfo.Controls.Add(Me.lblSoftware)
		Me.pnlFileInfo.Controls.Add(Me.lblComment)
		Me.pnlFileInfo.Controls.Add(Me.lblArtist)
		Me.pnlFileInfo.Controls.Add(Me.lblTitle)
		Me.pnlFileInfo.Controls.Add(Me.chkSetFileDate)
		Me.pnlFileInfo.Controls.Add(Me.lblFileInfo)
		Me.pnlFileInfo.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.pnlFileInfo.Location = New System.Drawing.Point(16, 136)
		Me.pnlFileInfo.Name = "pnlFileInfo"
		Me.pnlFileInfo.Size = New System.Drawing.Size(424, 184)
		Me.pnlFileInfo.TabIndex = 4
		'
		'txtCopyright
		'
		Me.txtCopyright.AcceptsReturn = True
		Me.txtCopyright.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right))
		Me.txtCopyright.BackColor = System.Drawing.SystemColors.Window
		Me.txtCopyright.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCopyright.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtCopyright.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCopyright.Location = New System.Drawing.Point(112, 109)
		Me.txtCopyright.MaxLength = 0
		Me.txtCopyright.Name = "txtCopyright"
		Me.txtCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCopyright.Size = New System.Drawing.Size(304, 20)
		Me.txtCopyright.TabIndex = 8
		'
		'txtSoftware
		'
		Me.txtSoftware.AcceptsReturn = True
		Me.txtSoftware.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right))
		Me.txtSoftware.BackColor = System.Drawing.SystemColors.Window
		Me.txtSoftware.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSoftware.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtSoftware.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSoftware.Location = New System.Drawing.Point(112, 133)
		Me.txtSoftware.MaxLength = 0
		Me.txtSoftware.Name = "txtSoftware"
		Me.txtSoftware.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSoftware.Size = New System.Drawing.Size(304, 20)
		Me.txtSoftware.TabIndex = 10
		'
		'txtComment
		'
		Me.txtComment.AcceptsReturn = True
		Me.txtComment.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right))
		Me.txtComment.BackColor = System.Drawing.SystemColors.Window
		Me.txtComment.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtComment.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtComment.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtComment.Location = New System.Drawing.Point(112, 85)
		Me.txtComment.MaxLength = 0
		Me.txtComment.Name = "txtComment"
		Me.txtComment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtComment.Size = New System.Drawing.Size(304, 20)
		Me.txtComment.TabIndex = 6
		'
		'txtArtist
		'
		Me.txtArtist.AcceptsReturn = True
		Me.txtArtist.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right))
		Me.txtArtist.BackColor = System.Drawing.SystemColors.Window
		Me.txtArtist.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtArtist.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtArtist.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArtist.Location = New System.Drawing.Point(112, 61)
		Me.txtArtist.MaxLength = 0
		Me.txtArtist.Name = "txtArtist"
		Me.txtArtist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtArtist.Size = New System.Drawing.Size(304, 20)
		Me.txtArtist.TabIndex = 4
		'
		'txtTitle
		'
		Me.txtTitle.AcceptsReturn = True
		Me.txtTitle.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right))
		Me.txtTitle.BackColor = System.Drawing.SystemColors.Window
		Me.txtTitle.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTitle.Enabled = False
		Me.txtTitle.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtTitle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTitle.Location = New System.Drawing.Point(112, 37)
		Me.txtTitle.MaxLength = 0
		Me.txtTitle.Name = "txtTitle"
		Me.txtTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTitle.Size = New System.Drawing.Size(304, 20)
		Me.txtTitle.TabIndex = 2
		Me.txtTitle.Text = "(hier wird automatisch der vertonte Text eingetragen)§04129§"
		'
		'txtDateTime
		'
		Me.txtDateTime.AcceptsReturn = True
		Me.txtDateTime.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right))
		Me.txtDateTime.BackColor = System.Drawing.SystemColors.Window
		Me.txtDateTime.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDateTime.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtDateTime.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDateTime.Location = New System.Drawing.Point(192, 157)
		Me.txtDateTime.MaxLength = 0
		Me.txtDateTime.Name = "txtDateTime"
		Me.txtDateTime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDateTime.Size = New System.Drawing.Size(223, 20)
		Me.txtDateTime.TabIndex = 12
		Me.txtDateTime.Visible = False
		'
		'lblCopyright
		'
		Me.lblCopyright.AutoSize = True
		Me.lblCopyright.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCopyright.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCopyright.Location = New System.Drawing.Point(8, 112)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCopyright.Size = New System.Drawing.Size(98, 14)
		Me.lblCopyright.TabIndex = 7
		Me.lblCopyright.Text = "Copyright:§04140§"
		'
		'lblSoftware
		'
		Me.lblSoftware.AutoSize = True
		Me.lblSoftware.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSoftware.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSoftware.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSoftware.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSoftware.Location = New System.Drawing.Point(8, 136)
		Me.lblSoftware.Name = "lblSoftware"
		Me.lblSoftware.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSoftware.Size = New System.Drawing.Size(98, 14)
		Me.lblSoftware.TabIndex = 9
		Me.lblSoftware.Text = "Software:§04139§"
		'
		'lblComment
		'
		Me.lblComment.AutoSize = True
		Me.lblComment.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblComment.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblComment.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblComment.Location = New System.Drawing.Point(8, 88)
		Me.lblComment.Name = "lblComment"
		Me.lblComment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblComment.Size = New System.Drawing.Size(119, 14)
		Me.lblComment.TabIndex = 5
		Me.lblComment.Text = "Beschreibung:§04138§"
		'
		'lblArtist
		'
		Me.lblArtist.AutoSize = True
		Me.lblArtist.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblArtist.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblArtist.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblArtist.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblArtist.Location = New System.Drawing.Point(8, 64)
		Me.lblArtist.Name = "lblArtist"
		Me.lblArtist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblArtist.Size = New System.Drawing.Size(79, 14)
		Me.lblArtist.TabIndex = 3
		Me.lblArtist.Text = "Autor:§04137§"
		'
		'lblTitle
		'
		Me.lblTitle.AutoSize = True
		Me.lblTitle.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTitle.Location = New System.Drawing.Point(8, 40)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTitle.Size = New System.Drawing.Size(71, 14)
		Me.lblTitle.TabIndex = 1
		Me.lblTitle.Text = "Titel:§04136§"
		'
		'chkSetFileDate
		'
		Me.chkSetFileDate.AutoSize = True
		Me.chkSetFileDate.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkSetFileDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSetFileDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSetFileDate.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkSetFileDate.Location = New System.Drawing.Point(8, 162)
		Me.chkSetFileDate.Name = "chkSetFileDate"
		Me.chkSetFileDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSetFileDate.Size = New System.Drawing.Size(186, 18)
		Me.chkSetFileDate.TabIndex = 11
		Me.chkSetFileDate.Text = "Einheitliches Dateidatum:§04128§"
		Me.chkSetFileDate.UseVisualStyleBackColor = False
		Me.chkSetFileDate.Visible = False
		'
		'lblFileInfo
		'
		Me.lblFileInfo.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right))
		Me.lblFileInfo.AutoSize = True
		Me.lblFileInfo.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblFileInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFileInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFileInfo.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblFileInfo.Location = New System.Drawing.Point(8, 8)
		Me.lblFileInfo.Name = "lblFileInfo"
		Me.lblFileInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFileInfo.Size = New System.Drawing.Size(333, 14)
		Me.lblFileInfo.TabIndex = 0
		Me.lblFileInfo.Text = "Datei-Info für die geschnittenen Vertonungsdateien§04132§"
		'
		'lblStatus
		'
		Me.lblStatus.Anchor = (((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right))
		Me.lblStatus.AutoSize = True
		Me.lblStatus.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblStatus.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblStatus.Location = New System.Drawing.Point(24, 329)
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatus.Size = New System.Drawing.Size(22, 14)
		Me.lblStatus.TabIndex = 5
		Me.lblStatus.Text = "     "
		'
		'lblDest
		'
		Me.lblDest.AutoSize = True
		Me.lblDest.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDest.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDest.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDest.Location = New System.Drawing.Point(24, 32)
		Me.lblDest.Name = "lblDest"
		Me.lblDest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDest.Size = New System.Drawing.Size(96, 14)
		Me.lblDest.TabIndex = 0
		Me.lblDest.Text = "Zieldatei§06123§"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.Label1.Location = New System.Drawing.Point(24, 56)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(416, 32)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Bitte wählen Sie eine Media-Sammlung aus bzw. geben Sie den Namen einer neuen Me" & _
			"dia-Sammlung ein:§06124§"
		'
		'lblDestFile
		'
		Me.lblDestFile.AutoSize = True
		Me.lblDestFile.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDestFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDestFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDestFile.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDestFile.Location = New System.Drawing.Point(24, 96)
		Me.lblDestFile.Name = "lblDestFile"
		Me.lblDestFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDestFile.Size = New System.Drawing.Size(133, 14)
		Me.lblDestFile.TabIndex = 2
		Me.lblDestFile.Text = "Media-Sammlung:§06125§"
		'
		'cboDestFile
		'
		Me.cboDestFile.DropDownHeight = 240
		Me.cboDestFile.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cboDestFile.FormattingEnabled = True
		Me.cboDestFile.IntegralHeight = False
		Me.cboDestFile.Location = New System.Drawing.Point(128, 96)
		Me.cboDestFile.Name = "cboDestFile"
		Me.cboDestFile.Size = New System.Drawing.Size(144, 22)
		Me.cboDestFile.Sorted = True
		Me.cboDestFile.TabIndex = 3
		'
		'frmAudioCutInfo
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96!, 96!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Highlight
		Me.ClientSize = New System.Drawing.Size(465, 401)
		Me.Controls.Add(Me.cboDestFile)
		Me.Controls.Add(Me.lblDestFile)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblDest)
		Me.Controls.Add(Me.lblStatus)
		Me.Controls.Add(Me.pnlFileInfo)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdStart)
		Me.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAudioCutInfo"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = ""
		Me.pnlFileInfo.ResumeLayout(False)
		Me.pnlFileInfo.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
