<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmTutEnd
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents lblLearned As System.Windows.Forms.Label
	Friend WithEvents lblAsked As System.Windows.Forms.Label
	Friend WithEvents lblStars As System.Windows.Forms.Label
	Friend WithEvents lblAskd As System.Windows.Forms.Label
	Friend WithEvents lblFinished As System.Windows.Forms.Label
	Friend WithEvents lblPoints As System.Windows.Forms.Label
	Friend WithEvents pnlTutEnd As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblLearned = New System.Windows.Forms.Label
        Me.lblAsked = New System.Windows.Forms.Label
        Me.lblStars = New System.Windows.Forms.Label
        Me.lblAskd = New System.Windows.Forms.Label
        Me.lblFinished = New System.Windows.Forms.Label
        Me.lblPoints = New System.Windows.Forms.Label
        Me.pnlTutEnd = New System.Windows.Forms.Panel
        Me.pnlTutEnd.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(440, 224)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(104, 25)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "&Schließen§03552§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblLearned
        '
        Me.lblLearned.BackColor = System.Drawing.SystemColors.Control
        Me.lblLearned.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLearned.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLearned.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLearned.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLearned.Location = New System.Drawing.Point(40, 60)
        Me.lblLearned.Name = "lblLearned"
        Me.lblLearned.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLearned.Size = New System.Drawing.Size(65, 25)
        Me.lblLearned.TabIndex = 4
        Me.lblLearned.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAsked
        '
        Me.lblAsked.BackColor = System.Drawing.SystemColors.Control
        Me.lblAsked.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAsked.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAsked.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAsked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAsked.Location = New System.Drawing.Point(40, 20)
        Me.lblAsked.Name = "lblAsked"
        Me.lblAsked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAsked.Size = New System.Drawing.Size(65, 25)
        Me.lblAsked.TabIndex = 2
        Me.lblAsked.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStars
        '
        Me.lblStars.AutoSize = True
        Me.lblStars.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStars.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStars.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStars.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStars.Location = New System.Drawing.Point(112, 64)
        Me.lblStars.Name = "lblStars"
        Me.lblStars.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStars.Size = New System.Drawing.Size(661, 18)
        Me.lblStars.TabIndex = 5
        Me.lblStars.Text = "{{X V+einträge wurden abgefragt; Y}} davon haben das Tutorium komplett durchlauf" & _
            "en.§03553§"
        '
        'lblAskd
        '
        Me.lblAskd.AutoSize = True
        Me.lblAskd.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAskd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAskd.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAskd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAskd.Location = New System.Drawing.Point(112, 24)
        Me.lblAskd.Name = "lblAskd"
        Me.lblAskd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAskd.Size = New System.Drawing.Size(376, 18)
        Me.lblAskd.TabIndex = 3
        Me.lblAskd.Text = "{{X}} V+einträge hat Sie der Tutor abgefragt;§03554§"
        '
        'lblFinished
        '
        Me.lblFinished.BackColor = System.Drawing.SystemColors.Control
        Me.lblFinished.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFinished.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinished.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFinished.Location = New System.Drawing.Point(48, 24)
        Me.lblFinished.Name = "lblFinished"
        Me.lblFinished.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFinished.Size = New System.Drawing.Size(473, 33)
        Me.lblFinished.TabIndex = 0
        Me.lblFinished.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPoints
        '
        Me.lblPoints.AutoSize = True
        Me.lblPoints.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPoints.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPoints.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPoints.Location = New System.Drawing.Point(40, 104)
        Me.lblPoints.Name = "lblPoints"
        Me.lblPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPoints.Size = New System.Drawing.Size(430, 18)
        Me.lblPoints.TabIndex = 6
        Me.lblPoints.Text = "Sie haben insgesamt 0 Punkte{{points}} gesammelt.§03555§"
        '
        'pnlTutEnd
        '
        Me.pnlTutEnd.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlTutEnd.Controls.Add(Me.lblPoints)
        Me.pnlTutEnd.Controls.Add(Me.lblLearned)
        Me.pnlTutEnd.Controls.Add(Me.lblAsked)
        Me.pnlTutEnd.Controls.Add(Me.lblStars)
        Me.pnlTutEnd.Controls.Add(Me.lblAskd)
        Me.pnlTutEnd.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlTutEnd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlTutEnd.Location = New System.Drawing.Point(24, 64)
        Me.pnlTutEnd.Name = "pnlTutEnd"
        Me.pnlTutEnd.Size = New System.Drawing.Size(521, 153)
        Me.pnlTutEnd.TabIndex = 8
        '
        'frmTutEnd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(569, 267)
        Me.Controls.Add(Me.pnlTutEnd)
        Me.Controls.Add(Me.lblFinished)
        Me.Controls.Add(Me.cmdOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(32, 24)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTutEnd"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlTutEnd.ResumeLayout(False)
        Me.pnlTutEnd.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
