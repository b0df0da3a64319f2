<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewShortcut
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
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtScNew As System.Windows.Forms.TextBox
	Public WithEvents txtScOld As System.Windows.Forms.TextBox
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblScNew As System.Windows.Forms.Label
	Public WithEvents lblShortcut As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtScNew = New System.Windows.Forms.TextBox
        Me.txtScOld = New System.Windows.Forms.TextBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblScNew = New System.Windows.Forms.Label
        Me.lblShortcut = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(288, 112)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(97, 33)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "&OK§02402§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'txtScNew
        '
        Me.txtScNew.AcceptsReturn = True
        Me.txtScNew.BackColor = System.Drawing.SystemColors.Window
        Me.txtScNew.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScNew.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScNew.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScNew.Location = New System.Drawing.Point(160, 112)
        Me.txtScNew.MaxLength = 8
        Me.txtScNew.Name = "txtScNew"
        Me.txtScNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScNew.Size = New System.Drawing.Size(105, 26)
        Me.txtScNew.TabIndex = 4
        '
        'txtScOld
        '
        Me.txtScOld.AcceptsReturn = True
        Me.txtScOld.BackColor = System.Drawing.SystemColors.Window
        Me.txtScOld.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScOld.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScOld.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScOld.Location = New System.Drawing.Point(160, 80)
        Me.txtScOld.MaxLength = 8
        Me.txtScOld.Name = "txtScOld"
        Me.txtScOld.ReadOnly = True
        Me.txtScOld.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScOld.Size = New System.Drawing.Size(105, 26)
        Me.txtScOld.TabIndex = 2
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo.Location = New System.Drawing.Point(16, 16)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(369, 57)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "#"
        '
        'lblScNew
        '
        Me.lblScNew.AutoSize = True
        Me.lblScNew.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblScNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScNew.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScNew.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblScNew.Location = New System.Drawing.Point(32, 114)
        Me.lblScNew.Name = "lblScNew"
        Me.lblScNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScNew.Size = New System.Drawing.Size(191, 19)
        Me.lblScNew.TabIndex = 3
        Me.lblScNew.Text = "&Neues Kürzel:§02403§"
        '
        'lblShortcut
        '
        Me.lblShortcut.AutoSize = True
        Me.lblShortcut.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblShortcut.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShortcut.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortcut.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblShortcut.Location = New System.Drawing.Point(32, 82)
        Me.lblShortcut.Name = "lblShortcut"
        Me.lblShortcut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShortcut.Size = New System.Drawing.Size(180, 19)
        Me.lblShortcut.TabIndex = 1
        Me.lblShortcut.Text = "&Altes Kürzel:§02404§"
        '
        'frmNewShortcut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(415, 164)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtScNew)
        Me.Controls.Add(Me.txtScOld)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblScNew)
        Me.Controls.Add(Me.lblShortcut)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(75, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewShortcut"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
