<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompileMediaInfo
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDuration = New System.Windows.Forms.Label()
        Me.lblDurationCapt = New System.Windows.Forms.Label()
        Me.txtDestPathFile = New System.Windows.Forms.TextBox()
        Me.txtEntry = New System.Windows.Forms.TextBox()
        Me.txtSourcePos = New System.Windows.Forms.TextBox()
        Me.lblEntryCapt = New System.Windows.Forms.Label()
        Me.lblVFAndPosCapt = New System.Windows.Forms.Label()
        Me.lblMedCollPathFileCapt = New System.Windows.Forms.Label()
        Me.lblTotalSize = New System.Windows.Forms.Label()
        Me.lblTotalSizeCapt = New System.Windows.Forms.Label()
        Me.lblMedFileCount = New System.Windows.Forms.Label()
        Me.lblMedCollFileCountCapt = New System.Windows.Forms.Label()
        Me.picProgress = New System.Windows.Forms.PictureBox()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.lblTask = New System.Windows.Forms.Label()
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(464, 211)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 24)
        Me.cmdOK.TabIndex = 16
        Me.cmdOK.Text = "S&chließen§00130§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStart.Location = New System.Drawing.Point(464, 152)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(96, 24)
        Me.cmdStart.TabIndex = 14
        Me.cmdStart.Text = "Start§00131§"
        Me.cmdStart.UseVisualStyleBackColor = False
        Me.cmdStart.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(464, 184)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 24)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "&Abbrechen§00132§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.cmdCancel.Visible = False
        '
        'lblDuration
        '
        Me.lblDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDuration.Location = New System.Drawing.Point(272, 176)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(80, 17)
        Me.lblDuration.TabIndex = 12
        Me.lblDuration.Text = "0:00 Min§00133§"
        Me.lblDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDurationCapt
        '
        Me.lblDurationCapt.AutoSize = True
        Me.lblDurationCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationCapt.Location = New System.Drawing.Point(16, 176)
        Me.lblDurationCapt.Name = "lblDurationCapt"
        Me.lblDurationCapt.Size = New System.Drawing.Size(148, 14)
        Me.lblDurationCapt.TabIndex = 11
        Me.lblDurationCapt.Text = "Berechnungsdauer bisher:§00134§"
        '
        'txtDestPathFile
        '
        Me.txtDestPathFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestPathFile.BackColor = System.Drawing.SystemColors.Control
        Me.txtDestPathFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestPathFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDestPathFile.Location = New System.Drawing.Point(120, 48)
        Me.txtDestPathFile.Name = "txtMedCollPathFile"
        Me.txtDestPathFile.ReadOnly = True
        Me.txtDestPathFile.Size = New System.Drawing.Size(440, 20)
        Me.txtDestPathFile.TabIndex = 2
        '
        'txtEntry
        '
        Me.txtEntry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEntry.BackColor = System.Drawing.SystemColors.Control
        Me.txtEntry.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEntry.Location = New System.Drawing.Point(120, 96)
        Me.txtEntry.Name = "txtEntry"
        Me.txtEntry.ReadOnly = True
        Me.txtEntry.Size = New System.Drawing.Size(440, 20)
        Me.txtEntry.TabIndex = 6
        '
        'txtSourcePos
        '
        Me.txtSourcePos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSourcePos.BackColor = System.Drawing.SystemColors.Control
        Me.txtSourcePos.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtSourcePos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSourcePos.Location = New System.Drawing.Point(120, 72)
        Me.txtSourcePos.Name = "txtVFAndPos"
        Me.txtSourcePos.ReadOnly = True
        Me.txtSourcePos.Size = New System.Drawing.Size(440, 20)
        Me.txtSourcePos.TabIndex = 4
        '
        'lblEntryCapt
        '
        Me.lblEntryCapt.AutoSize = True
        Me.lblEntryCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryCapt.Location = New System.Drawing.Point(16, 96)
        Me.lblEntryCapt.Name = "lblEntryCapt"
        Me.lblEntryCapt.Size = New System.Drawing.Size(102, 14)
        Me.lblEntryCapt.TabIndex = 5
        Me.lblEntryCapt.Text = "Aktuelle V+{{keyword}}:§00135§"
        '
        'lblVFAndPosCapt
        '
        Me.lblVFAndPosCapt.AutoSize = True
        Me.lblVFAndPosCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVFAndPosCapt.Location = New System.Drawing.Point(16, 72)
        Me.lblVFAndPosCapt.Name = "lblVFAndPosCapt"
        Me.lblVFAndPosCapt.Size = New System.Drawing.Size(100, 14)
        Me.lblVFAndPosCapt.TabIndex = 3
        Me.lblVFAndPosCapt.Text = "Aktueller Eintrag:§00136§"
        '
        'lblMedCollPathFileCapt
        '
        Me.lblMedCollPathFileCapt.AutoSize = True
        Me.lblMedCollPathFileCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedCollPathFileCapt.Location = New System.Drawing.Point(16, 48)
        Me.lblMedCollPathFileCapt.Name = "lblMedCollPathFileCapt"
        Me.lblMedCollPathFileCapt.Size = New System.Drawing.Size(62, 14)
        Me.lblMedCollPathFileCapt.TabIndex = 1
        Me.lblMedCollPathFileCapt.Text = "Zieldatei:§00137§"
        '
        'lblTotalSize
        '
        Me.lblTotalSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalSize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalSize.Location = New System.Drawing.Point(272, 152)
        Me.lblTotalSize.Name = "lblTotalSize"
        Me.lblTotalSize.Size = New System.Drawing.Size(80, 17)
        Me.lblTotalSize.TabIndex = 10
        Me.lblTotalSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalSizeCapt
        '
        Me.lblTotalSizeCapt.AutoSize = True
        Me.lblTotalSizeCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeCapt.Location = New System.Drawing.Point(16, 152)
        Me.lblTotalSizeCapt.Name = "lblTotalSizeCapt"
        Me.lblTotalSizeCapt.Size = New System.Drawing.Size(191, 14)
        Me.lblTotalSizeCapt.TabIndex = 9
        Me.lblTotalSizeCapt.Text = "Gesamtgröße der Media-Sammlung:§00138§"
        '
        'lblMedFileCount
        '
        Me.lblMedFileCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblMedFileCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMedFileCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedFileCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedFileCount.Location = New System.Drawing.Point(272, 128)
        Me.lblMedFileCount.Name = "lblMedCollFileCount"
        Me.lblMedFileCount.Size = New System.Drawing.Size(80, 17)
        Me.lblMedFileCount.TabIndex = 8
        Me.lblMedFileCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMedCollFileCountCapt
        '
        Me.lblMedCollFileCountCapt.AutoSize = True
        Me.lblMedCollFileCountCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedCollFileCountCapt.Location = New System.Drawing.Point(16, 128)
        Me.lblMedCollFileCountCapt.Name = "lblMedCollFileCountCapt"
        Me.lblMedCollFileCountCapt.Size = New System.Drawing.Size(239, 14)
        Me.lblMedCollFileCountCapt.TabIndex = 7
        Me.lblMedCollFileCountCapt.Text = "Anzahl der neu eingetragenen Media-Dateien:§00139§"
        '
        'picProgress
        '
        Me.picProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picProgress.BackColor = System.Drawing.SystemColors.Control
        Me.picProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProgress.Location = New System.Drawing.Point(120, 24)
        Me.picProgress.Name = "picProgress"
        Me.picProgress.Size = New System.Drawing.Size(440, 20)
        Me.picProgress.TabIndex = 239
        Me.picProgress.TabStop = False
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(16, 24)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(80, 14)
        Me.lblProgress.TabIndex = 0
        Me.lblProgress.Text = "Fortschritt:§00140§"
        '
        'lblTask
        '
        Me.lblTask.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTask.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTask.Location = New System.Drawing.Point(16, 216)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.Size = New System.Drawing.Size(440, 32)
        Me.lblTask.TabIndex = 13
        '
        'frmCompileMediaInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(578, 250)
        Me.Controls.Add(Me.picProgress)
        Me.Controls.Add(Me.lblMedFileCount)
        Me.Controls.Add(Me.lblTotalSize)
        Me.Controls.Add(Me.txtDestPathFile)
        Me.Controls.Add(Me.txtEntry)
        Me.Controls.Add(Me.txtSourcePos)
        Me.Controls.Add(Me.lblDuration)
        Me.Controls.Add(Me.lblTask)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblMedCollFileCountCapt)
        Me.Controls.Add(Me.lblTotalSizeCapt)
        Me.Controls.Add(Me.lblEntryCapt)
        Me.Controls.Add(Me.lblVFAndPosCapt)
        Me.Controls.Add(Me.lblMedCollPathFileCapt)
        Me.Controls.Add(Me.lblDurationCapt)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.cmdCancel)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompileMediaInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdStart As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents lblDuration As System.Windows.Forms.Label
	Friend WithEvents lblDurationCapt As System.Windows.Forms.Label
	Friend WithEvents txtDestPathFile As System.Windows.Forms.TextBox
	Friend WithEvents txtEntry As System.Windows.Forms.TextBox
	Friend WithEvents txtSourcePos As System.Windows.Forms.TextBox
	Friend WithEvents lblEntryCapt As System.Windows.Forms.Label
	Friend WithEvents lblVFAndPosCapt As System.Windows.Forms.Label
	Friend WithEvents lblMedCollPathFileCapt As System.Windows.Forms.Label
	Friend WithEvents lblTotalSize As System.Windows.Forms.Label
	Friend WithEvents lblTotalSizeCapt As System.Windows.Forms.Label
	Friend WithEvents lblMedFileCount As System.Windows.Forms.Label
	Friend WithEvents lblMedCollFileCountCapt As System.Windows.Forms.Label
	Friend WithEvents picProgress As System.Windows.Forms.PictureBox
	Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents lblTask As System.Windows.Forms.Label
End Class
