Partial Friend Class frmFileInfo
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
		Me.txtAuthor.Size = New System.Drawing.Size(225, 20)
		Me.txtAuthor.TabIndex = 1
		Me.lblDateTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblDateTime.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDateTime.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDateTime.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDateTime.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDateTime.Location = New System.Drawing.Point(360, 15)
		Me.lblDateTime.Name = "lblDateTime"
		Me.lblDateTime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDateTime.Size = New System.Drawing.Size(360, 17)
		Me.lblDateTime.TabIndex = 2
		Me.lblComm.AutoSize = True
		Me.lblComm.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblComm.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblComm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblComm.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblComm.Location = New System.Drawing.Point(16, 145)
		Me.lblComm.Name = "lblComm"
		Me.lblComm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblComm.Size = New System.Drawing.Size(106, 14)
		Me.lblComm.TabIndex = 8
		Me.lblComm.Text = "K&ommentar:§01359§"
		Me.lblPathCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblPathCapt.AutoSize = True
		Me.lblPathCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPathCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPathCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPathCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPathCapt.Location = New System.Drawing.Point(16, 352)
		Me.lblPathCapt.Name = "lblPathCapt"
		Me.lblPathCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPathCapt.Size = New System.Drawing.Size(108, 14)
		Me.lblPathCapt.TabIndex = 12
		Me.lblPathCapt.Text = "Dateiordner:§01360§"
		Me.lblAbbrev.AutoSize = True
		Me.lblAbbrev.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblAbbrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAbbrev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAbbrev.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblAbbrev.Location = New System.Drawing.Point(16, 227)
		Me.lblAbbrev.Name = "lblAbbrev"
		Me.lblAbbrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAbbrev.Size = New System.Drawing.Size(117, 14)
		Me.lblAbbrev.TabIndex = 10
		Me.lblAbbrev.Text = "&Abkürzungen:§01361§"
		Me.lblContent.AutoSize = True
		Me.lblContent.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblContent.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblContent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblContent.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblContent.Location = New System.Drawing.Point(16, 83)
		Me.lblContent.Name = "lblContent"
		Me.lblContent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblContent.Size = New System.Drawing.Size(77, 14)
		Me.lblContent.TabIndex = 6
		Me.lblContent.Text = "In&halt:§01362§"
		Me.lblCopyright.AutoSize = True
		Me.lblCopyright.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCopyright.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCopyright.Location = New System.Drawing.Point(16, 36)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCopyright.Size = New System.Drawing.Size(98, 14)
		Me.lblCopyright.TabIndex = 3
		Me.lblCopyright.Text = "&Copyright:§01363§"
		Me.lblAuthor.AutoSize = True
		Me.lblAuthor.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblAuthor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAuthor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAuthor.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblAuthor.Location = New System.Drawing.Point(16, 13)
		Me.lblAuthor.Name = "lblAuthor"
		Me.lblAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAuthor.Size = New System.Drawing.Size(105, 14)
		Me.lblAuthor.TabIndex = 0
		Me.lblAuthor.Text = "&Erstellt von:§01364§"
		Me.tpgStat.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgStat.Controls.Add(Me.lvwStat)
		Me.tpgStat.Controls.Add(Me.lblStatCount)
		Me.tpgStat.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgStat.Location = New System.Drawing.Point(4, 22)
		Me.tpgStat.Name = "tpgStat"
		Me.tpgStat.Size = New System.Drawing.Size(736, 414)
		Me.tpgStat.TabIndex = 6
		Me.tpgStat.Text = "Statisti&k§01365§"
		Me.tpgStat.UseVisualStyleBackColor = True
		Me.lvwStat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lvwStat.FullRowSelect = True
		Me.lvwStat.GridLines = True
		Me.lvwStat.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvwStat.Location = New System.Drawing.Point(19, 42)
		Me.lvwStat.Name = "lvwStat"
		Me.lvwStat.Size = New System.Drawing.Size(705, 359)
		Me.lvwStat.TabIndex = 21
		Me.lvwStat.UseCompatibleStateImageBehavior = False
		Me.lvwStat.View = System.Windows.Forms.View.Details
		Me.lblStatCount.AutoSize = True
		Me.lblStatCount.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblStatCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
		Me.lblStatCount.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblStatCount.Location = New System.Drawing.Point(16, 16)
		Me.lblStatCount.Name = "lblStatCount"
		Me.lblStatCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatCount.Size = New System.Drawing.Size(188, 16)
		Me.lblStatCount.TabIndex = 0
		Me.lblStatCount.Text = "Umfang der V+datei:§09449§"
		Me.txtName.AcceptsReturn = True
		Me.txtName.BackColor = System.Drawing.SystemColors.Window
		Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtName.Location = New System.Drawing.Point(144, 31)
		Me.txtName.MaxLength = 0
		Me.txtName.Name = "txtName"
		Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtName.Size = New System.Drawing.Size(192, 20)
		Me.txtName.TabIndex = 3
		Me.txtFolder.AcceptsReturn = True
		Me.txtFolder.BackColor = System.Drawing.SystemColors.Highlight
		Me.txtFolder.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.txtFolder.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.txtFolder.Location = New System.Drawing.Point(144, 10)
		Me.txtFolder.MaxLength = 0
		Me.txtFolder.Name = "txtFolder"
		Me.txtFolder.ReadOnly = True
		Me.txtFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFolder.Size = New System.Drawing.Size(192, 13)
		Me.txtFolder.TabIndex = 1
		Me.cboAuthorType.DropDownHeight = 240
		Me.cboAuthorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAuthorType.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cboAuthorType.FormattingEnabled = True
		Me.cboAuthorType.IntegralHeight = False
		Me.cboAuthorType.Location = New System.Drawing.Point(584, 36)
		Me.cboAuthorType.Name = "cboAuthorType"
		Me.cboAuthorType.Size = New System.Drawing.Size(168, 22)
		Me.cboAuthorType.TabIndex = 8
		Me.cboAuthorType.Visible = False
		Me.chkForDemo.AutoSize = True
		Me.chkForDemo.BackColor = System.Drawing.SystemColors.Control
		Me.chkForDemo.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkForDemo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkForDemo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkForDemo.Location = New System.Drawing.Point(584, 12)
		Me.chkForDemo.Name = "chkForDemo"
		Me.chkForDemo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkForDemo.Size = New System.Drawing.Size(118, 18)
		Me.chkForDemo.TabIndex = 7
		Me.chkForDemo.Text = "&Demodatei§01374§"
		Me.chkForDemo.UseVisualStyleBackColor = False
		Me.chkForDemo.Visible = False
		Me.lblFolder.AutoSize = True
		Me.lblFolder.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblFolder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFolder.Font = New System.Drawing.Font("Arial", 9.75!)
		Me.lblFolder.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblFolder.Location = New System.Drawing.Point(8, 8)
		Me.lblFolder.Name = "lblFolder"
		Me.lblFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFolder.Size = New System.Drawing.Size(114, 16)
		Me.lblFolder.TabIndex = 0
		Me.lblFolder.Text = "S+ordner:§01375§"
		Me.lblName.AutoSize = True
		Me.lblName.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblName.Font = New System.Drawing.Font("Arial", 9.75!)
		Me.lblName.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblName.Location = New System.Drawing.Point(8, 32)
		Me.lblName.Name = "lblName"
		Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblName.Size = New System.Drawing.Size(95, 16)
		Me.lblName.TabIndex = 2
		Me.lblName.Text = "Name:§01376§"
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(688, 512)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 24)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "&Abbrechen§01378§"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(600, 512)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(81, 24)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "&OK§01379§"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.pnlUpper.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlUpper.Controls.Add(Me.txtName)
		Me.pnlUpper.Controls.Add(Me.txtFolder)
		Me.pnlUpper.Controls.Add(Me.optLocationInstalled)
		Me.pnlUpper.Controls.Add(Me.optLocationCommon)
		Me.pnlUpper.Controls.Add(Me.lblFolder)
		Me.pnlUpper.Controls.Add(Me.optLocationPrivate)
		Me.pnlUpper.Controls.Add(Me.lblName)
		Me.pnlUpper.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.pnlUpper.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlUpper.Location = New System.Drawing.Point(56, 4)
		Me.pnlUpper.Name = "pnlUpper"
		Me.pnlUpper.Size = New System.Drawing.Size(496, 60)
		Me.pnlUpper.TabIndex = 9
		Me.lblAncientLangName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.lblAncientLangName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAncientLangName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAncientLangName.ForeColor = System.Drawing.Color.White
		Me.lblAncientLangName.Location = New System.Drawing.Point(518, 4)
		Me.lblAncientLangName.Name = "lblAncientLangName"
		Me.lblAncientLangName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAncientLangName.Size = New System.Drawing.Size(199, 116)
		Me.lblAncientLangName.TabIndex = 11
		Me.lblAncientLangName.Text = "#"
		Me.lblAncientLangName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblAncientLangName.Visible = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(794, 540)
		Me.Controls.Add(Me.pnlUpper)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cboAuthorType)
		Me.Controls.Add(Me.tabInfo)
		Me.Controls.Add(Me.chkForDemo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(-4, -4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmFileInfo"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.tabInfo.ResumeLayout(False)
		Me.tpgLang.ResumeLayout(False)
		Me.pnlLangMain.ResumeLayout(False)
		Me.pnlLangMain.PerformLayout()
		Me.pnlMedia.ResumeLayout(False)
		Me.pnlMedia.PerformLayout()
		Me.tpgInput.ResumeLayout(False)
		Me.pnlVocCapt.ResumeLayout(False)
		Me.pnlVocCapt.PerformLayout()
		Me.pnlDefSty.ResumeLayout(False)
		Me.pnlDefSty.PerformLayout()
		Me.pnlInput.ResumeLayout(False)
		Me.pnlInput.PerformLayout()
		Me.pnlSty.ResumeLayout(False)
		Me.pnlSty.PerformLayout()
		Me.tpgCat.ResumeLayout(False)
		Me.pnlCatTransfer.ResumeLayout(False)
		Me.pnlCatTransfer.PerformLayout()
		Me.pnlCatCreate.ResumeLayout(False)
		Me.pnlCatCreate.PerformLayout()
		Me.tpgMed.ResumeLayout(False)
		Me.tpgMed.PerformLayout()
		Me.tpgTrain.ResumeLayout(False)
		Me.tpgTrain.PerformLayout()
		Me.pnlTrainCont.ResumeLayout(False)
		CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tpgAuto.ResumeLayout(False)
		Me.tpgAuto.PerformLayout()
		Me.tpgSort.ResumeLayout(False)
		Me.tpgSort.PerformLayout()
		Me.pnlIndex.ResumeLayout(False)
		Me.pnlIndex.PerformLayout()
		Me.tpgInfo.ResumeLayout(False)
		Me.tpgInfo.PerformLayout()
		Me.tpgStat.ResumeLayout(False)
		Me.tpgStat.PerformLayout()
		Me.pnlUpper.ResumeLayout(False)
		Me.pnlUpper.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	
End Class
