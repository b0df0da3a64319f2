<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmVFileCopy
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblCopy = New System.Windows.Forms.Label
        Me.optShareResults = New System.Windows.Forms.RadioButton
        Me.optNewResults = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(339, 104)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Abbrechen§06518§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(235, 104)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "&OK§06519§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblCopy
        '
        Me.lblCopy.AutoSize = True
        Me.lblCopy.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCopy.Location = New System.Drawing.Point(24, 24)
        Me.lblCopy.Name = "lblCopy"
        Me.lblCopy.Size = New System.Drawing.Size(159, 14)
        Me.lblCopy.TabIndex = 0
        Me.lblCopy.Text = "Die Kopie der Datei soll {{...}}§06520§"
        '
        'optShareResults
        '
        Me.optShareResults.AutoSize = True
        Me.optShareResults.Checked = True
        Me.optShareResults.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optShareResults.Location = New System.Drawing.Point(24, 48)
        Me.optShareResults.Name = "optShareResults"
        Me.optShareResults.Size = New System.Drawing.Size(409, 18)
        Me.optShareResults.TabIndex = 1
        Me.optShareResults.TabStop = True
        Me.optShareResults.Text = "die Einstellungen und Tutorien des Originals mitverwenden (empfohlen)§07485§"
        Me.optShareResults.UseVisualStyleBackColor = True
        '
        'optNewResults
        '
        Me.optNewResults.AutoSize = True
        Me.optNewResults.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optNewResults.Location = New System.Drawing.Point(24, 72)
        Me.optNewResults.Name = "optNewResults"
        Me.optNewResults.Size = New System.Drawing.Size(338, 18)
        Me.optNewResults.TabIndex = 2
        Me.optNewResults.Text = "eigene, unabhängige Einstellungen und Tutorien erhalten§07486§"
        Me.optNewResults.UseVisualStyleBackColor = True
        '
        'frmVFileCopy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(450, 152)
        Me.Controls.Add(Me.optNewResults)
        Me.Controls.Add(Me.optShareResults)
        Me.Controls.Add(Me.lblCopy)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVFileCopy"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblCopy As System.Windows.Forms.Label
    Friend WithEvents optShareResults As System.Windows.Forms.RadioButton
    Friend WithEvents optNewResults As System.Windows.Forms.RadioButton
End Class
