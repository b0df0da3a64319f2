#If TARGET_OS <> "MACOS" Then
Option Explicit On
Option Strict On
#End If

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNetLicence
#Region "Windows Form Designer generated code"
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
  Public WithEvents cmdNewLicence As System.Windows.Forms.Button
  Public WithEvents txtCustomerID As System.Windows.Forms.TextBox
  Public WithEvents txtPassword As System.Windows.Forms.TextBox
  Public WithEvents lblTitle As System.Windows.Forms.Label
  Public WithEvents pnlLicence As System.Windows.Forms.GroupBox
  Public WithEvents cmdOK As System.Windows.Forms.Button
  Public WithEvents lblWebInfo As System.Windows.Forms.Label
  Public WithEvents lblInfo As System.Windows.Forms.Label
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
    Me.cmdNewLicence = New System.Windows.Forms.Button
    Me.txtCustomerID = New System.Windows.Forms.TextBox
    Me.txtPassword = New System.Windows.Forms.TextBox
    Me.pnlLicence = New System.Windows.Forms.GroupBox
    Me.lvwLicence = New System.Windows.Forms.ListView
    Me.lblTitle = New System.Windows.Forms.Label
    Me.cmdOK = New System.Windows.Forms.Button
    Me.lblWebInfo = New System.Windows.Forms.Label
    Me.lblInfo = New System.Windows.Forms.Label
    Me.lblURL = New System.Windows.Forms.Label
    Me.pnlLicence.SuspendLayout()
    Me.SuspendLayout()
    '
    'cmdNewLicence
    '
    Me.cmdNewLicence.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdNewLicence.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdNewLicence.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdNewLicence.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdNewLicence.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdNewLicence.Location = New System.Drawing.Point(352, 104)
    Me.cmdNewLicence.Name = "cmdNewLicence"
    Me.cmdNewLicence.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdNewLicence.Size = New System.Drawing.Size(49, 25)
    Me.cmdNewLicence.TabIndex = 5
    Me.cmdNewLicence.Text = "&OK§02377§"
    Me.cmdNewLicence.UseVisualStyleBackColor = False
    '
    'txtCustomerID
    '
    Me.txtCustomerID.AcceptsReturn = True
    Me.txtCustomerID.BackColor = System.Drawing.SystemColors.Window
    Me.txtCustomerID.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtCustomerID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCustomerID.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtCustomerID.Location = New System.Drawing.Point(16, 104)
    Me.txtCustomerID.MaxLength = 0
    Me.txtCustomerID.Name = "txtCustomerID"
    Me.txtCustomerID.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtCustomerID.Size = New System.Drawing.Size(88, 22)
    Me.txtCustomerID.TabIndex = 3
    '
    'txtPassword
    '
    Me.txtPassword.AcceptsReturn = True
    Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
    Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtPassword.Location = New System.Drawing.Point(112, 104)
    Me.txtPassword.MaxLength = 0
    Me.txtPassword.Name = "txtPassword"
    Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtPassword.Size = New System.Drawing.Size(232, 22)
    Me.txtPassword.TabIndex = 4
    '
    'pnlLicence
    '
    Me.pnlLicence.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnlLicence.BackColor = System.Drawing.SystemColors.Highlight
    Me.pnlLicence.Controls.Add(Me.lvwLicence)
    Me.pnlLicence.Controls.Add(Me.lblTitle)
    Me.pnlLicence.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.pnlLicence.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.pnlLicence.Location = New System.Drawing.Point(16, 136)
    Me.pnlLicence.Name = "pnlLicence"
    Me.pnlLicence.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.pnlLicence.Size = New System.Drawing.Size(384, 312)
    Me.pnlLicence.TabIndex = 6
    Me.pnlLicence.TabStop = False
    '
    'lvwLicence
    '
    Me.lvwLicence.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lvwLicence.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
    Me.lvwLicence.FullRowSelect = True
    Me.lvwLicence.GridLines = True
    Me.lvwLicence.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.lvwLicence.HideSelection = False
    Me.lvwLicence.Location = New System.Drawing.Point(16, 64)
    Me.lvwLicence.MultiSelect = False
    Me.lvwLicence.Name = "lvwLicence"
    Me.lvwLicence.ShowGroups = False
    Me.lvwLicence.Size = New System.Drawing.Size(352, 240)
    Me.lvwLicence.TabIndex = 1
    Me.lvwLicence.UseCompatibleStateImageBehavior = False
    Me.lvwLicence.View = System.Windows.Forms.View.Details
    '
    'lblTitle
    '
    Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblTitle.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblTitle.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTitle.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblTitle.Location = New System.Drawing.Point(16, 24)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblTitle.Size = New System.Drawing.Size(352, 25)
    Me.lblTitle.TabIndex = 0
    Me.lblTitle.Text = "Anzahl der Lizenzen§02378§"
    Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'cmdOK
    '
    Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdOK.Location = New System.Drawing.Point(304, 456)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdOK.Size = New System.Drawing.Size(97, 25)
    Me.cmdOK.TabIndex = 7
    Me.cmdOK.Text = "&OK§02380§"
    Me.cmdOK.UseVisualStyleBackColor = False
    '
    'lblWebInfo
    '
    Me.lblWebInfo.AutoSize = True
    Me.lblWebInfo.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblWebInfo.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblWebInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblWebInfo.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblWebInfo.Location = New System.Drawing.Point(16, 16)
    Me.lblWebInfo.Name = "lblWebInfo"
    Me.lblWebInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblWebInfo.Size = New System.Drawing.Size(425, 16)
    Me.lblWebInfo.TabIndex = 0
    Me.lblWebInfo.Text = "Informationen zu Netzwerk-Lizenzen finden Sie im Internet unter§02381§"
    '
    'lblInfo
    '
    Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblInfo.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblInfo.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblInfo.Location = New System.Drawing.Point(16, 64)
    Me.lblInfo.Name = "lblInfo"
    Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblInfo.Size = New System.Drawing.Size(384, 33)
    Me.lblInfo.TabIndex = 2
    Me.lblInfo.Text = "Bitte geben Sie Ihre Kundennummer und Ihr Passwort ein, um weitere Netzwerkteilne" & _
        "hmer freizuschalten:§02382§"
    '
    'lblURL
    '
    Me.lblURL.AutoSize = True
    Me.lblURL.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblURL.Cursor = System.Windows.Forms.Cursors.Hand
    Me.lblURL.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblURL.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblURL.Location = New System.Drawing.Point(16, 32)
    Me.lblURL.Name = "lblURL"
    Me.lblURL.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblURL.Size = New System.Drawing.Size(42, 16)
    Me.lblURL.TabIndex = 1
    Me.lblURL.Text = "http://"
    '
    'frmNetLicence
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.SystemColors.Highlight
    Me.ClientSize = New System.Drawing.Size(418, 496)
    Me.Controls.Add(Me.lblURL)
    Me.Controls.Add(Me.cmdNewLicence)
    Me.Controls.Add(Me.txtCustomerID)
    Me.Controls.Add(Me.txtPassword)
    Me.Controls.Add(Me.pnlLicence)
    Me.Controls.Add(Me.cmdOK)
    Me.Controls.Add(Me.lblWebInfo)
    Me.Controls.Add(Me.lblInfo)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.HelpButton = True
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(3, 29)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmNetLicence"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.pnlLicence.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Public WithEvents lblURL As System.Windows.Forms.Label
  Friend WithEvents lvwLicence As System.Windows.Forms.ListView
#End Region 
End Class
