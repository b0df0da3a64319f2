<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInternet
#Region "Vom Windows Form Designer generierter Code "
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub
  Private components As System.ComponentModel.IContainer
  Public ToolTip1 As System.Windows.Forms.ToolTip
  Public WithEvents cmdCancel As System.Windows.Forms.Button
  Public WithEvents lblImportWeb As System.Windows.Forms.Label
  Public WithEvents lblInfo As System.Windows.Forms.Label
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
    Me.cmdCancel = New System.Windows.Forms.Button
    Me.lblImportWeb = New System.Windows.Forms.Label
    Me.lblInfo = New System.Windows.Forms.Label
    Me.lblURLPublisher = New System.Windows.Forms.Label
    Me.lblUpdate = New System.Windows.Forms.Label
    Me.lblURLDeveloper = New System.Windows.Forms.Label
    Me.lblDeveloper = New System.Windows.Forms.Label
    Me.lblPublisher = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'cmdCancel
    '
    Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdCancel.Location = New System.Drawing.Point(304, 296)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdCancel.Size = New System.Drawing.Size(96, 24)
    Me.cmdCancel.TabIndex = 2
    Me.cmdCancel.Text = "S&chließen§02113§"
    Me.cmdCancel.UseVisualStyleBackColor = False
    '
    'lblImportWeb
    '
    Me.lblImportWeb.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblImportWeb.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblImportWeb.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblImportWeb.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblImportWeb.Location = New System.Drawing.Point(16, 168)
    Me.lblImportWeb.Name = "lblImportWeb"
    Me.lblImportWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblImportWeb.Size = New System.Drawing.Size(384, 49)
    Me.lblImportWeb.TabIndex = 3
    Me.lblImportWeb.Text = "#"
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
    Me.lblInfo.Size = New System.Drawing.Size(384, 33)
    Me.lblInfo.TabIndex = 0
    Me.lblInfo.Text = "#"
    '
    'lblURLPublisher
    '
    Me.lblURLPublisher.AutoSize = True
    Me.lblURLPublisher.Cursor = System.Windows.Forms.Cursors.Hand
    Me.lblURLPublisher.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblURLPublisher.Location = New System.Drawing.Point(24, 84)
    Me.lblURLPublisher.Name = "lblURLPublisher"
    Me.lblURLPublisher.Size = New System.Drawing.Size(81, 16)
    Me.lblURLPublisher.TabIndex = 4
    Me.lblURLPublisher.Text = "http://www."
    '
    'lblUpdate
    '
    Me.lblUpdate.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblUpdate.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblUpdate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblUpdate.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblUpdate.Location = New System.Drawing.Point(16, 232)
    Me.lblUpdate.Name = "lblUpdate"
    Me.lblUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblUpdate.Size = New System.Drawing.Size(384, 49)
    Me.lblUpdate.TabIndex = 5
    Me.lblUpdate.Text = "#"
    '
    'lblURLDeveloper
    '
    Me.lblURLDeveloper.AutoSize = True
    Me.lblURLDeveloper.Cursor = System.Windows.Forms.Cursors.Hand
    Me.lblURLDeveloper.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblURLDeveloper.Location = New System.Drawing.Point(24, 132)
    Me.lblURLDeveloper.Name = "lblURLDeveloper"
    Me.lblURLDeveloper.Size = New System.Drawing.Size(81, 16)
    Me.lblURLDeveloper.TabIndex = 6
    Me.lblURLDeveloper.Text = "http://www."
    '
    'lblDeveloper
    '
    Me.lblDeveloper.AutoSize = True
    Me.lblDeveloper.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblDeveloper.Font = New System.Drawing.Font("Arial", 9.75!)
    Me.lblDeveloper.Location = New System.Drawing.Point(24, 112)
    Me.lblDeveloper.Name = "lblDeveloper"
    Me.lblDeveloper.Size = New System.Drawing.Size(240, 16)
    Me.lblDeveloper.TabIndex = 8
    Me.lblDeveloper.Text = "Seite des Software-Entwicklers:§02114§"
    '
    'lblPublisher
    '
    Me.lblPublisher.AutoSize = True
    Me.lblPublisher.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPublisher.Font = New System.Drawing.Font("Arial", 9.75!)
    Me.lblPublisher.Location = New System.Drawing.Point(24, 64)
    Me.lblPublisher.Name = "lblPublisher"
    Me.lblPublisher.Size = New System.Drawing.Size(181, 16)
    Me.lblPublisher.TabIndex = 7
    Me.lblPublisher.Text = "Seite des Herstellers:§02115§"
    '
    'frmInternet
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.SystemColors.Highlight
    Me.ClientSize = New System.Drawing.Size(418, 337)
    Me.Controls.Add(Me.lblDeveloper)
    Me.Controls.Add(Me.lblPublisher)
    Me.Controls.Add(Me.lblURLDeveloper)
    Me.Controls.Add(Me.lblUpdate)
    Me.Controls.Add(Me.lblURLPublisher)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.lblImportWeb)
    Me.Controls.Add(Me.lblInfo)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.HelpButton = True
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmInternet"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = ""
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblURLPublisher As System.Windows.Forms.Label
  Public WithEvents lblUpdate As System.Windows.Forms.Label
  Friend WithEvents lblURLDeveloper As System.Windows.Forms.Label
  Friend WithEvents lblDeveloper As System.Windows.Forms.Label
  Friend WithEvents lblPublisher As System.Windows.Forms.Label
#End Region
End Class
