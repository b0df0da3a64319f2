<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSubmitStat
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
        Me.txtSubmitStat = New System.Windows.Forms.TextBox
        Me.cmdSubmitStat = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'txtSubmitStat
        '
        Me.txtSubmitStat.BackColor = System.Drawing.SystemColors.Window
        Me.txtSubmitStat.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtSubmitStat.Location = New System.Drawing.Point(16, 16)
        Me.txtSubmitStat.Multiline = True
        Me.txtSubmitStat.Name = "txtSubmitStat"
        Me.txtSubmitStat.ReadOnly = True
        Me.txtSubmitStat.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSubmitStat.Size = New System.Drawing.Size(632, 240)
        Me.txtSubmitStat.TabIndex = 0
        Me.txtSubmitStat.Text = "#"
        '
        'cmdSubmitStat
        '
        Me.cmdSubmitStat.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSubmitStat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSubmitStat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSubmitStat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSubmitStat.Location = New System.Drawing.Point(344, 264)
        Me.cmdSubmitStat.Name = "cmdSubmitStat"
        Me.cmdSubmitStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSubmitStat.Size = New System.Drawing.Size(176, 25)
        Me.cmdSubmitStat.TabIndex = 1
        Me.cmdSubmitStat.Text = "&Statistik übertragen§03262§"
        Me.cmdSubmitStat.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(528, 264)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(120, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Abbrechen§03263§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'frmSubmitStat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(665, 302)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSubmitStat)
        Me.Controls.Add(Me.txtSubmitStat)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSubmitStat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSubmitStat As System.Windows.Forms.TextBox
    Public WithEvents cmdSubmitStat As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
