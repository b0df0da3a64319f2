<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBreak
#Region "Vom Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkMoreBreaks As System.Windows.Forms.CheckBox
	Public WithEvents lblMoreBreaksInfo As System.Windows.Forms.Label
	Public WithEvents lblHaveABreak As System.Windows.Forms.Label
	Public WithEvents pnlCenter As System.Windows.Forms.Panel
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlCenter = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.chkMoreBreaks = New System.Windows.Forms.CheckBox()
        Me.lblMoreBreaksInfo = New System.Windows.Forms.Label()
        Me.lblHaveABreak = New System.Windows.Forms.Label()
        Me.tmrBreak = New System.Windows.Forms.Timer(Me.components)
        Me.pnlCenter.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCenter
        '
        Me.pnlCenter.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCenter.Controls.Add(Me.cmdCancel)
        Me.pnlCenter.Controls.Add(Me.chkMoreBreaks)
        Me.pnlCenter.Controls.Add(Me.lblMoreBreaksInfo)
        Me.pnlCenter.Controls.Add(Me.lblHaveABreak)
        Me.pnlCenter.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlCenter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCenter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCenter.Location = New System.Drawing.Point(8, 8)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlCenter.Size = New System.Drawing.Size(409, 192)
        Me.pnlCenter.TabIndex = 0
        Me.pnlCenter.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(304, 56)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Abbrechen§00079§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'chkMoreBreaks
        '
        Me.chkMoreBreaks.AutoSize = True
        Me.chkMoreBreaks.BackColor = System.Drawing.SystemColors.Control
        Me.chkMoreBreaks.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMoreBreaks.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMoreBreaks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMoreBreaks.Location = New System.Drawing.Point(16, 56)
        Me.chkMoreBreaks.Name = "chkMoreBreaks"
        Me.chkMoreBreaks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMoreBreaks.Size = New System.Drawing.Size(306, 20)
        Me.chkMoreBreaks.TabIndex = 1
        Me.chkMoreBreaks.Text = "&Weitere Entspannungspausen einlegen§00080§"
        Me.chkMoreBreaks.UseVisualStyleBackColor = False
        '
        'lblMoreBreaksInfo
        '
        Me.lblMoreBreaksInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblMoreBreaksInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMoreBreaksInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoreBreaksInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMoreBreaksInfo.Location = New System.Drawing.Point(16, 96)
        Me.lblMoreBreaksInfo.Name = "lblMoreBreaksInfo"
        Me.lblMoreBreaksInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMoreBreaksInfo.Size = New System.Drawing.Size(376, 88)
        Me.lblMoreBreaksInfo.TabIndex = 3
        Me.lblMoreBreaksInfo.Text = "#"
        '
        'lblHaveABreak
        '
        Me.lblHaveABreak.BackColor = System.Drawing.SystemColors.Control
        Me.lblHaveABreak.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHaveABreak.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHaveABreak.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHaveABreak.Location = New System.Drawing.Point(16, 8)
        Me.lblHaveABreak.Name = "lblHaveABreak"
        Me.lblHaveABreak.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHaveABreak.Size = New System.Drawing.Size(377, 48)
        Me.lblHaveABreak.TabIndex = 0
        Me.lblHaveABreak.Text = "Der Trainer empfiehlt Ihnen eine Entspannungspause von ~1 Sekunden.§00081§"
        '
        'frmBreak
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(425, 234)
        Me.Controls.Add(Me.pnlCenter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.MinimizeBox = False
        Me.Name = "frmBreak"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlCenter.ResumeLayout(False)
        Me.pnlCenter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents tmrBreak As System.Windows.Forms.Timer
#End Region 
End Class
