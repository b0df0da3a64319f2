<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAskConvert
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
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
        Me.cmdNoOldVersion = New System.Windows.Forms.Button
        Me.cmdConvert = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.cboConvertSource = New System.Windows.Forms.ComboBox
        Me.lblConvertSource = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdNoOldVersion
        '
        Me.cmdNoOldVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNoOldVersion.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdNoOldVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNoOldVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNoOldVersion.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdNoOldVersion.Location = New System.Drawing.Point(256, 152)
        Me.cmdNoOldVersion.Name = "cmdNoOldVersion"
        Me.cmdNoOldVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNoOldVersion.Size = New System.Drawing.Size(224, 33)
        Me.cmdNoOldVersion.TabIndex = 5
        Me.cmdNoOldVersion.Text = "&Keine alte Version installiert§00073§"
        Me.cmdNoOldVersion.UseVisualStyleBackColor = False
        '
        'cmdConvert
        '
        Me.cmdConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdConvert.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdConvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConvert.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConvert.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdConvert.Location = New System.Drawing.Point(16, 152)
        Me.cmdConvert.Name = "cmdConvert"
        Me.cmdConvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConvert.Size = New System.Drawing.Size(232, 33)
        Me.cmdConvert.TabIndex = 4
        Me.cmdConvert.Text = "&Daten übertragen§00074§"
        Me.cmdConvert.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(15, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "#"
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo.Location = New System.Drawing.Point(16, 48)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(464, 72)
        Me.lblInfo.TabIndex = 1
        Me.lblInfo.Text = "#"
        '
        'cboConvertSource
        '
        Me.cboConvertSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboConvertSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConvertSource.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboConvertSource.FormattingEnabled = True
        Me.cboConvertSource.Location = New System.Drawing.Point(120, 121)
        Me.cboConvertSource.Name = "cboConvertSource"
        Me.cboConvertSource.Size = New System.Drawing.Size(128, 22)
        Me.cboConvertSource.TabIndex = 3
        '
        'lblConvertSource
        '
        Me.lblConvertSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblConvertSource.AutoSize = True
        Me.lblConvertSource.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblConvertSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConvertSource.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblConvertSource.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblConvertSource.Location = New System.Drawing.Point(16, 124)
        Me.lblConvertSource.Name = "lblConvertSource"
        Me.lblConvertSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConvertSource.Size = New System.Drawing.Size(82, 14)
        Me.lblConvertSource.TabIndex = 2
        Me.lblConvertSource.Text = "Alte Version:§08561§"
        '
        'frmAskConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(497, 201)
        Me.Controls.Add(Me.cboConvertSource)
        Me.Controls.Add(Me.lblConvertSource)
        Me.Controls.Add(Me.cmdNoOldVersion)
        Me.Controls.Add(Me.cmdConvert)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(72, 78)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAskConvert"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdNoOldVersion As System.Windows.Forms.Button
    Friend WithEvents cmdConvert As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboConvertSource As System.Windows.Forms.ComboBox
    Friend WithEvents lblConvertSource As System.Windows.Forms.Label
End Class
