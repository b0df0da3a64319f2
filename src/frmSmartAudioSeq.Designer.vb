<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSmartAudioSeq
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdStandardSeq As System.Windows.Forms.Button
    Friend WithEvents lstSeq As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblInfoLst As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdStandardSeq = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lstSeq = New System.Windows.Forms.CheckedListBox
        Me.lblInfoLst = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdStandardSeq
        '
        Me.cmdStandardSeq.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStandardSeq.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdStandardSeq.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStandardSeq.Location = New System.Drawing.Point(16, 368)
        Me.cmdStandardSeq.Name = "cmdStandardSeq"
        Me.cmdStandardSeq.Size = New System.Drawing.Size(184, 24)
        Me.cmdStandardSeq.TabIndex = 3
        Me.cmdStandardSeq.Text = "Standardeinstellungen setzen§03152§"
        Me.ToolTip1.SetToolTip(Me.cmdStandardSeq, "Setzt die ausgewählte Abfolge auf die Voreinstellungen zurück§03153§")
        Me.cmdStandardSeq.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(224, 368)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "S&chließen§03154§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lstSeq
        '
        Me.lstSeq.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstSeq.FormattingEnabled = True
        Me.lstSeq.Location = New System.Drawing.Point(16, 48)
        Me.lstSeq.Name = "lstSeq"
        Me.lstSeq.Size = New System.Drawing.Size(280, 214)
        Me.lstSeq.TabIndex = 1
        '
        'lblInfoLst
        '
        Me.lblInfoLst.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoLst.Location = New System.Drawing.Point(16, 272)
        Me.lblInfoLst.Name = "lblInfoLst"
        Me.lblInfoLst.Size = New System.Drawing.Size(288, 88)
        Me.lblInfoLst.TabIndex = 2
        Me.lblInfoLst.Text = "#"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(269, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Einstellungen zur Sprech-Abfolge§03155§"
        '
        'frmSmartAudioSeq
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(316, 410)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblInfoLst)
        Me.Controls.Add(Me.cmdStandardSeq)
        Me.Controls.Add(Me.lstSeq)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSmartAudioSeq"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
