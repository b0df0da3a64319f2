<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmZMerge
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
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
	Public WithEvents cmdRename As System.Windows.Forms.Button
	Public WithEvents cmdEnd As System.Windows.Forms.Button
	Public WithEvents txtFName As System.Windows.Forms.TextBox
	Public WithEvents cmdMerge As System.Windows.Forms.Button
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents picMerge As System.Windows.Forms.PictureBox
	Public WithEvents lblFilename As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdRename = New System.Windows.Forms.Button
		Me.cmdEnd = New System.Windows.Forms.Button
		Me.txtFName = New System.Windows.Forms.TextBox
		Me.cmdMerge = New System.Windows.Forms.Button
		Me.lblInfo = New System.Windows.Forms.Label
		Me.picMerge = New System.Windows.Forms.PictureBox
		Me.lblFilename = New System.Windows.Forms.Label
		Me.lstMerge = New System.Windows.Forms.ListBox
		Me.cmdMergePath = New System.Windows.Forms.Button
		Me.txtMergePath = New System.Windows.Forms.TextBox
		CType(Me.picMerge, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmdRename.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
		Me.cmdRename.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRename.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRename.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRename.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRename.Location = New System.Drawing.Point(16, 404)
		Me.cmdRename.Name = "cmdRename"
		Me.cmdRename.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRename.Size = New System.Drawing.Size(185, 25)
		Me.cmdRename.TabIndex = 3
		Me.cmdRename.Text = "Dateinamen kürzen§§§§"
		Me.cmdRename.UseVisualStyleBackColor = False
		Me.cmdEnd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEnd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEnd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEnd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEnd.Location = New System.Drawing.Point(400, 48)
		Me.cmdEnd.Name = "cmdEnd"
		Me.cmdEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEnd.Size = New System.Drawing.Size(169, 25)
		Me.cmdEnd.TabIndex = 7
		Me.cmdEnd.Text = "Programm beenden§§§§"
		Me.cmdEnd.UseVisualStyleBackColor = False
		Me.txtFName.AcceptsReturn = True
		Me.txtFName.BackColor = System.Drawing.SystemColors.Window
		Me.txtFName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFName.Location = New System.Drawing.Point(344, 16)
		Me.txtFName.MaxLength = 0
		Me.txtFName.Name = "txtFName"
		Me.txtFName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFName.Size = New System.Drawing.Size(225, 20)
		Me.txtFName.TabIndex = 5
		Me.txtFName.Text = "Merge§§§§"
		Me.cmdMerge.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMerge.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMerge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMerge.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMerge.Location = New System.Drawing.Point(224, 48)
		Me.cmdMerge.Name = "cmdMerge"
		Me.cmdMerge.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMerge.Size = New System.Drawing.Size(169, 25)
		Me.cmdMerge.TabIndex = 6
		Me.cmdMerge.Text = "Dateien zusammenfassen§§§§"
		Me.cmdMerge.UseVisualStyleBackColor = False
		Me.lblInfo.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo.Location = New System.Drawing.Point(24, 444)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(185, 81)
		Me.lblInfo.TabIndex = 8
		Me.lblInfo.Text = "#"
		Me.picMerge.Cursor = System.Windows.Forms.Cursors.Default
		Me.picMerge.Location = New System.Drawing.Point(224, 88)
		Me.picMerge.Name = "picMerge"
		Me.picMerge.Size = New System.Drawing.Size(73, 65)
		Me.picMerge.TabIndex = 9
		Me.picMerge.TabStop = False
		Me.lblFilename.AutoSize = True
		Me.lblFilename.BackColor = System.Drawing.SystemColors.Control
		Me.lblFilename.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFilename.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFilename.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFilename.Location = New System.Drawing.Point(224, 19)
		Me.lblFilename.Name = "lblFilename"
		Me.lblFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFilename.Size = New System.Drawing.Size(129, 14)
		Me.lblFilename.TabIndex = 4
		Me.lblFilename.Text = "Name der .dat-Datei:§§§§"
		Me.lstMerge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lstMerge.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lstMerge.FormattingEnabled = True
		Me.lstMerge.IntegralHeight = False
		Me.lstMerge.ItemHeight = 14
		Me.lstMerge.Location = New System.Drawing.Point(16, 44)
		Me.lstMerge.Name = "lstMerge"
		Me.lstMerge.Size = New System.Drawing.Size(184, 346)
		Me.lstMerge.TabIndex = 2
		Me.cmdMergePath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdMergePath.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMergePath.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMergePath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMergePath.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMergePath.Location = New System.Drawing.Point(160, 16)
		Me.cmdMergePath.Name = "cmdMergePath"
		Me.cmdMergePath.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMergePath.Size = New System.Drawing.Size(32, 22)
		Me.cmdMergePath.TabIndex = 1
		Me.cmdMergePath.Text = "..."
		Me.cmdMergePath.UseVisualStyleBackColor = False
		Me.txtMergePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtMergePath.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtMergePath.Location = New System.Drawing.Point(16, 16)
		Me.txtMergePath.Name = "txtMergePath"
		Me.txtMergePath.Size = New System.Drawing.Size(136, 20)
		Me.txtMergePath.TabIndex = 0
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(784, 530)
		Me.Controls.Add(Me.lstMerge)
		Me.Controls.Add(Me.cmdMergePath)
		Me.Controls.Add(Me.txtMergePath)
		Me.Controls.Add(Me.txtFName)
		Me.Controls.Add(Me.cmdRename)
		Me.Controls.Add(Me.cmdEnd)
		Me.Controls.Add(Me.cmdMerge)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.picMerge)
		Me.Controls.Add(Me.lblFilename)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(7, 22)
		Me.Name = "frmZMerge"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		CType(Me.picMerge, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents lstMerge As System.Windows.Forms.ListBox
	Public WithEvents cmdMergePath As System.Windows.Forms.Button
	Friend WithEvents txtMergePath As System.Windows.Forms.TextBox
#End Region 
End Class
