<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSmartAudioPreview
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

    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents picHint As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lvwSmartAudio As System.Windows.Forms.ListView
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents cmdStop As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.picHint = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lvwSmartAudio = New System.Windows.Forms.ListView
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmdStop = New System.Windows.Forms.Button
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(536, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 24)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "S&chließen§03144§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'picHint
        '
        Me.picHint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Location = New System.Drawing.Point(629, 8)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 14
        Me.picHint.TabStop = False
        '
        'lvwSmartAudio
        '
        Me.lvwSmartAudio.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwSmartAudio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwSmartAudio.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lvwSmartAudio.FullRowSelect = True
        Me.lvwSmartAudio.GridLines = True
        Me.lvwSmartAudio.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwSmartAudio.HideSelection = False
        Me.lvwSmartAudio.Location = New System.Drawing.Point(16, 48)
        Me.lvwSmartAudio.MultiSelect = False
        Me.lvwSmartAudio.Name = "lvwSmartAudio"
        Me.lvwSmartAudio.ShowGroups = False
        Me.lvwSmartAudio.Size = New System.Drawing.Size(616, 320)
        Me.lvwSmartAudio.TabIndex = 15
        Me.lvwSmartAudio.UseCompatibleStateImageBehavior = False
        Me.lvwSmartAudio.View = System.Windows.Forms.View.Details
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(359, 14)
        Me.lblTitle.TabIndex = 16
        Me.lblTitle.Text = "Ablauf einer Hörlektion mit den gegenwärtigen Einstellungen:§03145§"
        '
        'cmdStop
        '
        Me.cmdStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStop.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStop.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStop.Location = New System.Drawing.Point(456, 8)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStop.Size = New System.Drawing.Size(80, 24)
        Me.cmdStop.TabIndex = 17
        Me.cmdStop.Text = "&Stopp§03146§"
        Me.cmdStop.UseVisualStyleBackColor = False
        '
        'frmSmartAudioPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(649, 387)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lvwSmartAudio)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.picHint)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmSmartAudioPreview"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
