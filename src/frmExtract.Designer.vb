<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExtract
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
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
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.picFiles = New System.Windows.Forms.PictureBox
        Me.picDataPacks = New System.Windows.Forms.PictureBox
        Me.lblFiles = New System.Windows.Forms.Label
        Me.lblDataPacks = New System.Windows.Forms.Label
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.timDuration = New System.Windows.Forms.Timer(Me.components)
        Me.bgwExtract = New System.ComponentModel.BackgroundWorker
        Me.lblTask = New System.Windows.Forms.Label
        CType(Me.picFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDataPacks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(520, 405)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 20
        Me.cmdCancel.Text = "&Abbrechen§08098§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(520, 405)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 21
        Me.cmdOK.Text = "S&chließen§08099§"
        Me.cmdOK.UseVisualStyleBackColor = False
        Me.cmdOK.Visible = False
        '
        'picFiles
        '
        Me.picFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFiles.BackColor = System.Drawing.SystemColors.Control
        Me.picFiles.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.picFiles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picFiles.Location = New System.Drawing.Point(16, 80)
        Me.picFiles.Name = "picFiles"
        Me.picFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picFiles.Size = New System.Drawing.Size(600, 19)
        Me.picFiles.TabIndex = 24
        Me.picFiles.TabStop = False
        '
        'picDataPacks
        '
        Me.picDataPacks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picDataPacks.BackColor = System.Drawing.SystemColors.Control
        Me.picDataPacks.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDataPacks.Cursor = System.Windows.Forms.Cursors.Default
        Me.picDataPacks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picDataPacks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picDataPacks.Location = New System.Drawing.Point(16, 36)
        Me.picDataPacks.Name = "picDataPacks"
        Me.picDataPacks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picDataPacks.Size = New System.Drawing.Size(600, 19)
        Me.picDataPacks.TabIndex = 23
        Me.picDataPacks.TabStop = False
        '
        'lblFiles
        '
        Me.lblFiles.AutoSize = True
        Me.lblFiles.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFiles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiles.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFiles.Location = New System.Drawing.Point(16, 64)
        Me.lblFiles.Name = "lblFiles"
        Me.lblFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFiles.Size = New System.Drawing.Size(43, 14)
        Me.lblFiles.TabIndex = 26
        Me.lblFiles.Text = "Datei§08100§"
        '
        'lblDataPacks
        '
        Me.lblDataPacks.AutoSize = True
        Me.lblDataPacks.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDataPacks.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataPacks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataPacks.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDataPacks.Location = New System.Drawing.Point(16, 16)
        Me.lblDataPacks.Name = "lblDataPacks"
        Me.lblDataPacks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataPacks.Size = New System.Drawing.Size(68, 14)
        Me.lblDataPacks.TabIndex = 25
        Me.lblDataPacks.Text = "Download§08101§"
        '
        'txtLog
        '
        Me.txtLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLog.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLog.Location = New System.Drawing.Point(16, 112)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(600, 280)
        Me.txtLog.TabIndex = 27
        '
        'timDuration
        '
        '
        'bgwExtract
        '
        Me.bgwExtract.WorkerReportsProgress = True
        Me.bgwExtract.WorkerSupportsCancellation = True
        '
        'lblTask
        '
        Me.lblTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTask.AutoSize = True
        Me.lblTask.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTask.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTask.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTask.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTask.Location = New System.Drawing.Point(16, 408)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTask.Size = New System.Drawing.Size(22, 14)
        Me.lblTask.TabIndex = 28
        Me.lblTask.Text = "     "
        '
        'frmExtract
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(634, 448)
        Me.Controls.Add(Me.lblTask)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.picFiles)
        Me.Controls.Add(Me.picDataPacks)
        Me.Controls.Add(Me.lblFiles)
        Me.Controls.Add(Me.lblDataPacks)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExtract"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDataPacks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents picFiles As System.Windows.Forms.PictureBox
    Public WithEvents picDataPacks As System.Windows.Forms.PictureBox
    Public WithEvents lblFiles As System.Windows.Forms.Label
    Public WithEvents lblDataPacks As System.Windows.Forms.Label
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents timDuration As System.Windows.Forms.Timer
    Friend WithEvents bgwExtract As System.ComponentModel.BackgroundWorker
    Public WithEvents lblTask As System.Windows.Forms.Label
#End Region
End Class
