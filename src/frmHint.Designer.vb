<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHint
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents cmdShowHelp As System.Windows.Forms.Button
    Public WithEvents chkAutoHints As System.Windows.Forms.CheckBox
    Public WithEvents chkHintAuto As System.Windows.Forms.CheckBox
    Public WithEvents lblLinLine As System.Windows.Forms.Label
    Public WithEvents pnlOptions As System.Windows.Forms.Panel
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents txtHint As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.pnlOptions = New System.Windows.Forms.Panel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdShowHelp = New System.Windows.Forms.Button()
        Me.chkAutoHints = New System.Windows.Forms.CheckBox()
        Me.chkHintAuto = New System.Windows.Forms.CheckBox()
        Me.lblLinLine = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtHint = New System.Windows.Forms.TextBox()
        Me.pnlOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlOptions
        '
        Me.pnlOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlOptions.Controls.Add(cmdOK)
        Me.pnlOptions.Controls.Add(cmdShowHelp)
        Me.pnlOptions.Controls.Add(chkAutoHints)
        Me.pnlOptions.Controls.Add(chkHintAuto)
        Me.pnlOptions.Controls.Add(lblLinLine)
        Me.pnlOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlOptions.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlOptions.Location = New System.Drawing.Point(16, 208)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlOptions.Size = New System.Drawing.Size(376, 73)
        Me.pnlOptions.TabIndex = 4
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(296, 48)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK§01945§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdShowHelp
        '
        Me.cmdShowHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdShowHelp.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdShowHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShowHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowHelp.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdShowHelp.Location = New System.Drawing.Point(0, 48)
        Me.cmdShowHelp.Name = "cmdShowHelp"
        Me.cmdShowHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShowHelp.Size = New System.Drawing.Size(288, 25)
        Me.cmdShowHelp.TabIndex = 3
        Me.cmdShowHelp.Text = "Ausführliche &Hilfe zu diesem Kontext anzeigen§01946§"
        Me.cmdShowHelp.UseVisualStyleBackColor = False
        '
        'chkAutoHints
        '
        Me.chkAutoHints.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAutoHints.AutoSize = True
        Me.chkAutoHints.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAutoHints.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoHints.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoHints.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAutoHints.Location = New System.Drawing.Point(0, 24)
        Me.chkAutoHints.Name = "chkAutoHints"
        Me.chkAutoHints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoHints.Size = New System.Drawing.Size(367, 18)
        Me.chkAutoHints.TabIndex = 2
        Me.chkAutoHints.Text = "Kurzinformationen zu neuen Funktionen &automatisch anzeigen§07705§"
        Me.chkAutoHints.UseVisualStyleBackColor = False
        '
        'chkHintAuto
        '
        Me.chkHintAuto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHintAuto.AutoSize = True
        Me.chkHintAuto.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkHintAuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHintAuto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHintAuto.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkHintAuto.Location = New System.Drawing.Point(0, 8)
        Me.chkHintAuto.Name = "chkHintAuto"
        Me.chkHintAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHintAuto.Size = New System.Drawing.Size(392, 18)
        Me.chkHintAuto.TabIndex = 1
        Me.chkHintAuto.Text = "Kurzinformation zu diesem Thema &nicht mehr automatisch anzeigen§01948§"
        Me.chkHintAuto.UseVisualStyleBackColor = False
        '
        'lblLinLine
        '
        Me.lblLinLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLinLine.BackColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinLine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinLine.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblLinLine.Location = New System.Drawing.Point(0, 0)
        Me.lblLinLine.Name = "lblLinLine"
        Me.lblLinLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinLine.Size = New System.Drawing.Size(376, 1)
        Me.lblLinLine.TabIndex = 7
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(376, 17)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblTitle.UseMnemonic = False
        '
        'txtHint
        '
        Me.txtHint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txtHint.BackColor = System.Drawing.SystemColors.Highlight
        Me.txtHint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHint.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtHint.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.txtHint.Location = New System.Drawing.Point(16, 48)
        Me.txtHint.Multiline = True
        Me.txtHint.Name = "txtHint"
        Me.txtHint.ReadOnly = True
        Me.txtHint.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHint.Size = New System.Drawing.Size(376, 144)
        Me.txtHint.TabIndex = 7
        '
        'frmHint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(409, 296)
        Me.Controls.Add(txtHint)
        Me.Controls.Add(pnlOptions)
        Me.Controls.Add(lblTitle)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHint"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "#"
        Me.TopMost = True
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
