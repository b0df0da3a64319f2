<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUserLevel
	Inherits System.Windows.Forms.Form

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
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
        Me.cmdUserLevel_1 = New System.Windows.Forms.Button
        Me.cmdUserLevel_2 = New System.Windows.Forms.Button
        Me.cmdUserLevel_3 = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.optUserLevel_2 = New System.Windows.Forms.RadioButton
        Me.optUserLevel_1 = New System.Windows.Forms.RadioButton
        Me.lblUserLevel_2 = New System.Windows.Forms.Label
        Me.lblUserLevel_1 = New System.Windows.Forms.Label
        Me.optUserLevel_3 = New System.Windows.Forms.RadioButton
        Me.lblUserLevel_3 = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblInfo2 = New System.Windows.Forms.Label
        Me.lblInfo1 = New System.Windows.Forms.Label
        Me.cmdUserLevel_0 = New System.Windows.Forms.Button
        Me.optUserLevel_0 = New System.Windows.Forms.RadioButton
        Me.lblUserLevel_0 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdUserLevel_1
        '
        Me.cmdUserLevel_1.Enabled = False
        Me.cmdUserLevel_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdUserLevel_1.Location = New System.Drawing.Point(56, 219)
        Me.cmdUserLevel_1.Name = "cmdUserLevel_1"
        Me.cmdUserLevel_1.Size = New System.Drawing.Size(38, 37)
        Me.cmdUserLevel_1.TabIndex = 7
        Me.cmdUserLevel_1.UseVisualStyleBackColor = True
        '
        'cmdUserLevel_2
        '
        Me.cmdUserLevel_2.Enabled = False
        Me.cmdUserLevel_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdUserLevel_2.Location = New System.Drawing.Point(56, 301)
        Me.cmdUserLevel_2.Name = "cmdUserLevel_2"
        Me.cmdUserLevel_2.Size = New System.Drawing.Size(38, 37)
        Me.cmdUserLevel_2.TabIndex = 10
        Me.cmdUserLevel_2.UseVisualStyleBackColor = True
        '
        'cmdUserLevel_3
        '
        Me.cmdUserLevel_3.Enabled = False
        Me.cmdUserLevel_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdUserLevel_3.Location = New System.Drawing.Point(56, 383)
        Me.cmdUserLevel_3.Name = "cmdUserLevel_3"
        Me.cmdUserLevel_3.Size = New System.Drawing.Size(38, 37)
        Me.cmdUserLevel_3.TabIndex = 13
        Me.cmdUserLevel_3.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(272, 507)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "Abbre&chen§07472§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.cmdCancel.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(384, 507)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 16
        Me.cmdOK.Text = "&OK§07473§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'optUserLevel_2
        '
        Me.optUserLevel_2.AutoSize = True
        Me.optUserLevel_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.optUserLevel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optUserLevel_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUserLevel_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optUserLevel_2.Location = New System.Drawing.Point(40, 272)
        Me.optUserLevel_2.Name = "optUserLevel_2"
        Me.optUserLevel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optUserLevel_2.Size = New System.Drawing.Size(163, 20)
        Me.optUserLevel_2.TabIndex = 8
        Me.optUserLevel_2.Text = "&Normalmodus§07474§"
        Me.optUserLevel_2.UseVisualStyleBackColor = False
        '
        'optUserLevel_1
        '
        Me.optUserLevel_1.AutoSize = True
        Me.optUserLevel_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.optUserLevel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optUserLevel_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUserLevel_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optUserLevel_1.Location = New System.Drawing.Point(40, 190)
        Me.optUserLevel_1.Name = "optUserLevel_1"
        Me.optUserLevel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optUserLevel_1.Size = New System.Drawing.Size(180, 20)
        Me.optUserLevel_1.TabIndex = 5
        Me.optUserLevel_1.Text = "&Einsteigermodus§07475§"
        Me.optUserLevel_1.UseVisualStyleBackColor = False
        '
        'lblUserLevel_2
        '
        Me.lblUserLevel_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserLevel_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUserLevel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserLevel_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserLevel_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUserLevel_2.Location = New System.Drawing.Point(104, 296)
        Me.lblUserLevel_2.Name = "lblUserLevel_2"
        Me.lblUserLevel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserLevel_2.Size = New System.Drawing.Size(377, 48)
        Me.lblUserLevel_2.TabIndex = 9
        Me.lblUserLevel_2.Text = "Alle Trainingstypen, Eingabemöglichkeit für eigene V+n{{vocabulary}}, Druckfunkti" & _
            "onen und Smart Audio.§07476§"
        Me.lblUserLevel_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUserLevel_1
        '
        Me.lblUserLevel_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserLevel_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUserLevel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserLevel_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserLevel_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUserLevel_1.Location = New System.Drawing.Point(104, 214)
        Me.lblUserLevel_1.Name = "lblUserLevel_1"
        Me.lblUserLevel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserLevel_1.Size = New System.Drawing.Size(377, 48)
        Me.lblUserLevel_1.TabIndex = 6
        Me.lblUserLevel_1.Text = "Die wichtigsten Trainingsfunktionen, einfache und übersichtliche Menüs.§07477§"
        Me.lblUserLevel_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optUserLevel_3
        '
        Me.optUserLevel_3.AutoSize = True
        Me.optUserLevel_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.optUserLevel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optUserLevel_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUserLevel_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optUserLevel_3.Location = New System.Drawing.Point(40, 354)
        Me.optUserLevel_3.Name = "optUserLevel_3"
        Me.optUserLevel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optUserLevel_3.Size = New System.Drawing.Size(174, 20)
        Me.optUserLevel_3.TabIndex = 11
        Me.optUserLevel_3.Text = "E&xpertenmodus§07478§"
        Me.optUserLevel_3.UseVisualStyleBackColor = False
        '
        'lblUserLevel_3
        '
        Me.lblUserLevel_3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserLevel_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUserLevel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserLevel_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserLevel_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUserLevel_3.Location = New System.Drawing.Point(104, 378)
        Me.lblUserLevel_3.Name = "lblUserLevel_3"
        Me.lblUserLevel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserLevel_3.Size = New System.Drawing.Size(377, 48)
        Me.lblUserLevel_3.TabIndex = 12
        Me.lblUserLevel_3.Text = "#"
        Me.lblUserLevel_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo.Location = New System.Drawing.Point(24, 22)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(15, 16)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "#"
        '
        'lblInfo2
        '
        Me.lblInfo2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo2.Location = New System.Drawing.Point(24, 443)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo2.Size = New System.Drawing.Size(441, 64)
        Me.lblInfo2.TabIndex = 14
        Me.lblInfo2.Text = "#"
        '
        'lblInfo1
        '
        Me.lblInfo1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo1.Location = New System.Drawing.Point(24, 52)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo1.Size = New System.Drawing.Size(456, 48)
        Me.lblInfo1.TabIndex = 1
        Me.lblInfo1.Text = "#"
        '
        'cmdUserLevel_0
        '
        Me.cmdUserLevel_0.Enabled = False
        Me.cmdUserLevel_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdUserLevel_0.Location = New System.Drawing.Point(56, 137)
        Me.cmdUserLevel_0.Name = "cmdUserLevel_0"
        Me.cmdUserLevel_0.Size = New System.Drawing.Size(38, 37)
        Me.cmdUserLevel_0.TabIndex = 4
        Me.cmdUserLevel_0.UseVisualStyleBackColor = True
        '
        'optUserLevel_0
        '
        Me.optUserLevel_0.AutoSize = True
        Me.optUserLevel_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.optUserLevel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optUserLevel_0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUserLevel_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optUserLevel_0.Location = New System.Drawing.Point(40, 108)
        Me.optUserLevel_0.Name = "optUserLevel_0"
        Me.optUserLevel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optUserLevel_0.Size = New System.Drawing.Size(153, 20)
        Me.optUserLevel_0.TabIndex = 2
        Me.optUserLevel_0.Text = "&Basis-Modus§08423§"
        Me.optUserLevel_0.UseVisualStyleBackColor = False
        '
        'lblUserLevel_0
        '
        Me.lblUserLevel_0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserLevel_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUserLevel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserLevel_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserLevel_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUserLevel_0.Location = New System.Drawing.Point(104, 132)
        Me.lblUserLevel_0.Name = "lblUserLevel_0"
        Me.lblUserLevel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserLevel_0.Size = New System.Drawing.Size(377, 48)
        Me.lblUserLevel_0.TabIndex = 3
        Me.lblUserLevel_0.Text = "Nichts einstellen, einfach loslernen!§08424§"
        Me.lblUserLevel_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmUserLevel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(497, 540)
        Me.Controls.Add(Me.cmdUserLevel_0)
        Me.Controls.Add(Me.optUserLevel_0)
        Me.Controls.Add(Me.lblUserLevel_0)
        Me.Controls.Add(Me.lblInfo1)
        Me.Controls.Add(Me.lblInfo2)
        Me.Controls.Add(Me.cmdUserLevel_3)
        Me.Controls.Add(Me.cmdUserLevel_2)
        Me.Controls.Add(Me.cmdUserLevel_1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblUserLevel_3)
        Me.Controls.Add(Me.optUserLevel_3)
        Me.Controls.Add(Me.optUserLevel_2)
        Me.Controls.Add(Me.optUserLevel_1)
        Me.Controls.Add(Me.lblUserLevel_2)
        Me.Controls.Add(Me.lblUserLevel_1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserLevel"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents optUserLevel_2 As System.Windows.Forms.RadioButton
    Public WithEvents optUserLevel_1 As System.Windows.Forms.RadioButton
    Public WithEvents lblUserLevel_2 As System.Windows.Forms.Label
    Public WithEvents lblUserLevel_1 As System.Windows.Forms.Label
    Public WithEvents optUserLevel_3 As System.Windows.Forms.RadioButton
    Public WithEvents lblUserLevel_3 As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents cmdUserLevel_1 As System.Windows.Forms.Button
    Friend WithEvents cmdUserLevel_2 As System.Windows.Forms.Button
    Friend WithEvents cmdUserLevel_3 As System.Windows.Forms.Button
    Public WithEvents lblInfo2 As System.Windows.Forms.Label
    Public WithEvents lblInfo1 As System.Windows.Forms.Label
    Friend WithEvents cmdUserLevel_0 As System.Windows.Forms.Button
    Public WithEvents optUserLevel_0 As System.Windows.Forms.RadioButton
    Public WithEvents lblUserLevel_0 As System.Windows.Forms.Label
End Class
