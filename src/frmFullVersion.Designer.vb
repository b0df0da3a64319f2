<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFullVersion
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

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.cmdOK = New System.Windows.Forms.Button
    Me.lblAddress = New System.Windows.Forms.Label
    Me.lblPar1 = New System.Windows.Forms.Label
    Me.lblFullVersion = New System.Windows.Forms.Label
    Me.lblWellerel = New System.Windows.Forms.Label
    Me.lblPar2 = New System.Windows.Forms.Label
    Me.lblPar3 = New System.Windows.Forms.Label
    Me.cmdUserLevel_3 = New System.Windows.Forms.Button
    Me.cmdDict = New System.Windows.Forms.Button
    Me.pnlLinks = New System.Windows.Forms.Panel
    Me.pnlContact = New System.Windows.Forms.Panel
    Me.lblContactFax = New System.Windows.Forms.Label
    Me.lblContactTel = New System.Windows.Forms.Label
    Me.lblContactURL = New System.Windows.Forms.Label
    Me.lblContactEmailCapt = New System.Windows.Forms.Label
    Me.lblContactFaxCapt = New System.Windows.Forms.Label
    Me.lblContactTelCapt = New System.Windows.Forms.Label
    Me.lblContactName = New System.Windows.Forms.Label
    Me.lblContactEmail = New System.Windows.Forms.Label
    Me.pnlLinks.SuspendLayout()
    Me.pnlContact.SuspendLayout()
    Me.SuspendLayout()
    '
    'cmdOK
    '
    Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdOK.Location = New System.Drawing.Point(342, 359)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.Size = New System.Drawing.Size(96, 32)
    Me.cmdOK.TabIndex = 0
    Me.cmdOK.Text = "S&chließen§01916§"
    Me.cmdOK.UseVisualStyleBackColor = False
    '
    'lblAddress
    '
    Me.lblAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblAddress.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAddress.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblAddress.Location = New System.Drawing.Point(24, 24)
    Me.lblAddress.Name = "lblAddress"
    Me.lblAddress.Size = New System.Drawing.Size(422, 24)
    Me.lblAddress.TabIndex = 1
    Me.lblAddress.Text = "#"
    '
    'lblPar1
    '
    Me.lblPar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblPar1.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblPar1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPar1.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblPar1.Location = New System.Drawing.Point(24, 56)
    Me.lblPar1.Name = "lblPar1"
    Me.lblPar1.Size = New System.Drawing.Size(422, 128)
    Me.lblPar1.TabIndex = 2
    Me.lblPar1.Text = "#"
    '
    'lblFullVersion
    '
    Me.lblFullVersion.AutoSize = True
    Me.lblFullVersion.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblFullVersion.Cursor = System.Windows.Forms.Cursors.Hand
    Me.lblFullVersion.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblFullVersion.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblFullVersion.Location = New System.Drawing.Point(32, 8)
    Me.lblFullVersion.Name = "lblFullVersion"
    Me.lblFullVersion.Size = New System.Drawing.Size(223, 16)
    Me.lblFullVersion.TabIndex = 1
    Me.lblFullVersion.Text = "Hier geht’s zur Vollversion§01918§"
    '
    'lblWellerel
    '
    Me.lblWellerel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblWellerel.AutoSize = True
    Me.lblWellerel.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblWellerel.Cursor = System.Windows.Forms.Cursors.Hand
    Me.lblWellerel.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblWellerel.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblWellerel.Location = New System.Drawing.Point(32, 100)
    Me.lblWellerel.Name = "lblWellerel"
    Me.lblWellerel.Size = New System.Drawing.Size(15, 16)
    Me.lblWellerel.TabIndex = 4
    Me.lblWellerel.Text = "#"
    '
    'lblPar2
    '
    Me.lblPar2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblPar2.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblPar2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPar2.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblPar2.Location = New System.Drawing.Point(8, 48)
    Me.lblPar2.Name = "lblPar2"
    Me.lblPar2.Size = New System.Drawing.Size(422, 48)
    Me.lblPar2.TabIndex = 2
    Me.lblPar2.Text = "Übrigens: Weitere Wellerel-Produkte für Englisch, Französisch, Spanisch, Ita" & _
        "lienisch und Business Englisch finden Sie hier:§01920§"
    '
    'lblPar3
    '
    Me.lblPar3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblPar3.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblPar3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPar3.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblPar3.Location = New System.Drawing.Point(8, 140)
    Me.lblPar3.Name = "lblPar3"
    Me.lblPar3.Size = New System.Drawing.Size(422, 32)
    Me.lblPar3.TabIndex = 5
    Me.lblPar3.Text = "Alles per Download bei Soldezo!§01921§"
    '
    'cmdUserLevel_3
    '
    Me.cmdUserLevel_3.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.cmdUserLevel_3.Location = New System.Drawing.Point(24, 0)
    Me.cmdUserLevel_3.Name = "cmdUserLevel_3"
    Me.cmdUserLevel_3.Size = New System.Drawing.Size(38, 37)
    Me.cmdUserLevel_3.TabIndex = 0
    Me.cmdUserLevel_3.UseVisualStyleBackColor = True
    Me.cmdUserLevel_3.Visible = False
    '
    'cmdDict
    '
    Me.cmdDict.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.cmdDict.Location = New System.Drawing.Point(24, 88)
    Me.cmdDict.Name = "cmdDict"
    Me.cmdDict.Size = New System.Drawing.Size(38, 37)
    Me.cmdDict.TabIndex = 3
    Me.cmdDict.UseVisualStyleBackColor = True
    Me.cmdDict.Visible = False
    '
    'pnlLinks
    '
    Me.pnlLinks.Controls.Add(Me.cmdDict)
    Me.pnlLinks.Controls.Add(Me.cmdUserLevel_3)
    Me.pnlLinks.Controls.Add(Me.lblPar3)
    Me.pnlLinks.Controls.Add(Me.lblPar2)
    Me.pnlLinks.Controls.Add(Me.lblWellerel)
    Me.pnlLinks.Controls.Add(Me.lblFullVersion)
    Me.pnlLinks.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.pnlLinks.Location = New System.Drawing.Point(16, 184)
    Me.pnlLinks.Name = "pnlLinks"
    Me.pnlLinks.Size = New System.Drawing.Size(440, 176)
    Me.pnlLinks.TabIndex = 3
    Me.pnlLinks.Visible = False
    '
    'pnlContact
    '
    Me.pnlContact.Controls.Add(Me.lblContactFax)
    Me.pnlContact.Controls.Add(Me.lblContactTel)
    Me.pnlContact.Controls.Add(Me.lblContactURL)
    Me.pnlContact.Controls.Add(Me.lblContactEmailCapt)
    Me.pnlContact.Controls.Add(Me.lblContactFaxCapt)
    Me.pnlContact.Controls.Add(Me.lblContactTelCapt)
    Me.pnlContact.Controls.Add(Me.lblContactName)
    Me.pnlContact.Controls.Add(Me.lblContactEmail)
    Me.pnlContact.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.pnlContact.Location = New System.Drawing.Point(16, 184)
    Me.pnlContact.Name = "pnlContact"
    Me.pnlContact.Size = New System.Drawing.Size(440, 176)
    Me.pnlContact.TabIndex = 4
    Me.pnlContact.Visible = False
    '
    'lblContactFax
    '
    Me.lblContactFax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblContactFax.AutoSize = True
    Me.lblContactFax.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblContactFax.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblContactFax.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblContactFax.Location = New System.Drawing.Point(96, 56)
    Me.lblContactFax.Name = "lblContactFax"
    Me.lblContactFax.Size = New System.Drawing.Size(15, 16)
    Me.lblContactFax.TabIndex = 4
    Me.lblContactFax.Text = "#"
    '
    'lblContactTel
    '
    Me.lblContactTel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblContactTel.AutoSize = True
    Me.lblContactTel.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblContactTel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblContactTel.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblContactTel.Location = New System.Drawing.Point(96, 32)
    Me.lblContactTel.Name = "lblContactTel"
    Me.lblContactTel.Size = New System.Drawing.Size(15, 16)
    Me.lblContactTel.TabIndex = 2
    Me.lblContactTel.Text = "#"
    '
    'lblContactURL
    '
    Me.lblContactURL.AutoSize = True
    Me.lblContactURL.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblContactURL.Cursor = System.Windows.Forms.Cursors.Hand
    Me.lblContactURL.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblContactURL.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblContactURL.Location = New System.Drawing.Point(8, 112)
    Me.lblContactURL.Name = "lblContactURL"
    Me.lblContactURL.Size = New System.Drawing.Size(15, 16)
    Me.lblContactURL.TabIndex = 7
    Me.lblContactURL.Text = "#"
    '
    'lblContactEmailCapt
    '
    Me.lblContactEmailCapt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblContactEmailCapt.AutoSize = True
    Me.lblContactEmailCapt.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblContactEmailCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblContactEmailCapt.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblContactEmailCapt.Location = New System.Drawing.Point(8, 80)
    Me.lblContactEmailCapt.Name = "lblContactEmailCapt"
    Me.lblContactEmailCapt.Size = New System.Drawing.Size(63, 16)
    Me.lblContactEmailCapt.TabIndex = 5
    Me.lblContactEmailCapt.Text = "E-Mail:§09549§"
    '
    'lblContactFaxCapt
    '
    Me.lblContactFaxCapt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblContactFaxCapt.AutoSize = True
    Me.lblContactFaxCapt.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblContactFaxCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblContactFaxCapt.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblContactFaxCapt.Location = New System.Drawing.Point(8, 56)
    Me.lblContactFaxCapt.Name = "lblContactFaxCapt"
    Me.lblContactFaxCapt.Size = New System.Drawing.Size(48, 16)
    Me.lblContactFaxCapt.TabIndex = 3
    Me.lblContactFaxCapt.Text = "Fax:§09550§"
    '
    'lblContactTelCapt
    '
    Me.lblContactTelCapt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblContactTelCapt.AutoSize = True
    Me.lblContactTelCapt.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblContactTelCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblContactTelCapt.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblContactTelCapt.Location = New System.Drawing.Point(8, 32)
    Me.lblContactTelCapt.Name = "lblContactTelCapt"
    Me.lblContactTelCapt.Size = New System.Drawing.Size(46, 16)
    Me.lblContactTelCapt.TabIndex = 1
    Me.lblContactTelCapt.Text = "Tel.:§09551§"
    '
    'lblContactName
    '
    Me.lblContactName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblContactName.AutoSize = True
    Me.lblContactName.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblContactName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblContactName.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblContactName.Location = New System.Drawing.Point(8, 0)
    Me.lblContactName.Name = "lblContactName"
    Me.lblContactName.Size = New System.Drawing.Size(15, 16)
    Me.lblContactName.TabIndex = 0
    Me.lblContactName.Text = "#"
    '
    'lblContactEmail
    '
    Me.lblContactEmail.AutoSize = True
    Me.lblContactEmail.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblContactEmail.Cursor = System.Windows.Forms.Cursors.Hand
    Me.lblContactEmail.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblContactEmail.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblContactEmail.Location = New System.Drawing.Point(96, 80)
    Me.lblContactEmail.Name = "lblContactEmail"
    Me.lblContactEmail.Size = New System.Drawing.Size(15, 16)
    Me.lblContactEmail.TabIndex = 6
    Me.lblContactEmail.Text = "#"
    '
    'frmFullVersion
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.SystemColors.Highlight
    Me.ClientSize = New System.Drawing.Size(463, 409)
    Me.Controls.Add(Me.pnlContact)
    Me.Controls.Add(Me.lblPar1)
    Me.Controls.Add(Me.lblAddress)
    Me.Controls.Add(Me.cmdOK)
    Me.Controls.Add(Me.pnlLinks)
    Me.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.HelpButton = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmFullVersion"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.pnlLinks.ResumeLayout(False)
    Me.pnlLinks.PerformLayout()
    Me.pnlContact.ResumeLayout(False)
    Me.pnlContact.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
  Friend WithEvents cmdOK As System.Windows.Forms.Button
  Friend WithEvents lblAddress As System.Windows.Forms.Label
  Friend WithEvents lblPar1 As System.Windows.Forms.Label
  Friend WithEvents lblFullVersion As System.Windows.Forms.Label
  Friend WithEvents lblWellerel As System.Windows.Forms.Label
  Friend WithEvents lblPar2 As System.Windows.Forms.Label
  Friend WithEvents lblPar3 As System.Windows.Forms.Label
  Friend WithEvents cmdUserLevel_3 As System.Windows.Forms.Button
  Friend WithEvents cmdDict As System.Windows.Forms.Button
  Friend WithEvents pnlLinks As System.Windows.Forms.Panel
  Friend WithEvents pnlContact As System.Windows.Forms.Panel
  Friend WithEvents lblContactFax As System.Windows.Forms.Label
  Friend WithEvents lblContactTel As System.Windows.Forms.Label
  Friend WithEvents lblContactURL As System.Windows.Forms.Label
  Friend WithEvents lblContactEmailCapt As System.Windows.Forms.Label
  Friend WithEvents lblContactFaxCapt As System.Windows.Forms.Label
  Friend WithEvents lblContactTelCapt As System.Windows.Forms.Label
  Friend WithEvents lblContactName As System.Windows.Forms.Label
  Friend WithEvents lblContactEmail As System.Windows.Forms.Label
End Class
