Option Strict On
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDBTables
#Region "Code zur Formularanpassung (Windows Forms-Designer)"
      Inherits System.Windows.Forms.Form

      'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip

      'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
      <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
          If disposing Then
              If Not (components Is Nothing) Then
                  components.Dispose()
              End If
          End If
          MyBase.Dispose(disposing)
      End Sub
      Public WithEvents cmdOK As System.Windows.Forms.Button
      Public WithEvents cboName As System.Windows.Forms.ComboBox
      Public WithEvents cmdAdd As System.Windows.Forms.Button
      Public WithEvents cboType As System.Windows.Forms.ComboBox
      Public WithEvents chkAllowChapDir As System.Windows.Forms.CheckBox
      Public WithEvents chkShowNow As System.Windows.Forms.CheckBox
      Public WithEvents lblDescription As System.Windows.Forms.Label
      Public WithEvents lblDescriptionCapt As System.Windows.Forms.Label
      Public WithEvents lblTypeCapt As System.Windows.Forms.Label
      Public WithEvents lblNameCapt As System.Windows.Forms.Label
      Public WithEvents pnlNewTable As System.Windows.Forms.GroupBox
      Public WithEvents cmdDelete As System.Windows.Forms.Button
      Public WithEvents lblInfo As System.Windows.Forms.Label
      Public WithEvents lblTables As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.pnlNewTable = New System.Windows.Forms.GroupBox()
        Me.cboName = New System.Windows.Forms.ComboBox()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.chkAllowChapDir = New System.Windows.Forms.CheckBox()
        Me.chkShowNow = New System.Windows.Forms.CheckBox()
        Me.lblDescriptionCapt = New System.Windows.Forms.Label()
        Me.lblTypeCapt = New System.Windows.Forms.Label()
        Me.lblNameCapt = New System.Windows.Forms.Label()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblTables = New System.Windows.Forms.Label()
        Me.lvwTables = New System.Windows.Forms.ListView()
        Me.pnlNewTable.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(464, 288)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "&OK§00800§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'pnlNewTable
        '
        Me.pnlNewTable.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlNewTable.Controls.Add(Me.cboName)
        Me.pnlNewTable.Controls.Add(Me.cboType)
        Me.pnlNewTable.Controls.Add(Me.lblDescription)
        Me.pnlNewTable.Controls.Add(Me.cmdAdd)
        Me.pnlNewTable.Controls.Add(Me.chkAllowChapDir)
        Me.pnlNewTable.Controls.Add(Me.chkShowNow)
        Me.pnlNewTable.Controls.Add(Me.lblDescriptionCapt)
        Me.pnlNewTable.Controls.Add(Me.lblTypeCapt)
        Me.pnlNewTable.Controls.Add(Me.lblNameCapt)
        Me.pnlNewTable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlNewTable.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlNewTable.Location = New System.Drawing.Point(16, 16)
        Me.pnlNewTable.Name = "pnlNewTable"
        Me.pnlNewTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlNewTable.Size = New System.Drawing.Size(313, 297)
        Me.pnlNewTable.TabIndex = 0
        Me.pnlNewTable.TabStop = False
        Me.pnlNewTable.Text = "Neue Kategorie:§00801§"
        '
        'cboName
        '
        Me.cboName.BackColor = System.Drawing.SystemColors.Window
        Me.cboName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboName.DropDownHeight = 240
        Me.cboName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboName.IntegralHeight = False
        Me.cboName.Location = New System.Drawing.Point(96, 32)
        Me.cboName.Name = "cboName"
        Me.cboName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboName.Size = New System.Drawing.Size(105, 22)
        Me.cboName.Sorted = True
        Me.cboName.TabIndex = 2
        Me.cboName.Text = "cboName"
        '
        'cboType
        '
        Me.cboType.BackColor = System.Drawing.SystemColors.Window
        Me.cboType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboType.DropDownHeight = 240
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboType.IntegralHeight = False
        Me.cboType.Location = New System.Drawing.Point(96, 56)
        Me.cboType.Name = "cboType"
        Me.cboType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboType.Size = New System.Drawing.Size(201, 22)
        Me.cboType.TabIndex = 4
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDescription.Location = New System.Drawing.Point(96, 82)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(201, 145)
        Me.lblDescription.TabIndex = 7
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAdd.Location = New System.Drawing.Point(208, 32)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(89, 22)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.Text = "{{Zusatzkategorie}} &Hinzufügen§00802§"
        Me.cmdAdd.UseVisualStyleBackColor = False
        Me.cmdAdd.Visible = False
        '
        'chkAllowChapDir
        '
        Me.chkAllowChapDir.AutoSize = True
        Me.chkAllowChapDir.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAllowChapDir.Checked = True
        Me.chkAllowChapDir.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllowChapDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAllowChapDir.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowChapDir.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAllowChapDir.Location = New System.Drawing.Point(16, 264)
        Me.chkAllowChapDir.Name = "chkAllowChapDir"
        Me.chkAllowChapDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAllowChapDir.Size = New System.Drawing.Size(222, 18)
        Me.chkAllowChapDir.TabIndex = 9
        Me.chkAllowChapDir.Text = "Für &Kapitelauswahl bereitstellen§00803§"
        Me.chkAllowChapDir.UseVisualStyleBackColor = False
        '
        'chkShowNow
        '
        Me.chkShowNow.AutoSize = True
        Me.chkShowNow.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowNow.Checked = True
        Me.chkShowNow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowNow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowNow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowNow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowNow.Location = New System.Drawing.Point(16, 240)
        Me.chkShowNow.Name = "chkShowNow"
        Me.chkShowNow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowNow.Size = New System.Drawing.Size(274, 18)
        Me.chkShowNow.TabIndex = 8
        Me.chkShowNow.Text = "Beim Bearbeiten gleich als &Spalte anzeigen§00804§"
        Me.chkShowNow.UseVisualStyleBackColor = False
        '
        'lblDescriptionCapt
        '
        Me.lblDescriptionCapt.AutoSize = True
        Me.lblDescriptionCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDescriptionCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescriptionCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescriptionCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDescriptionCapt.Location = New System.Drawing.Point(16, 82)
        Me.lblDescriptionCapt.Name = "lblDescriptionCapt"
        Me.lblDescriptionCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescriptionCapt.Size = New System.Drawing.Size(119, 14)
        Me.lblDescriptionCapt.TabIndex = 6
        Me.lblDescriptionCapt.Text = "Beschreibung:§00805§"
        Me.lblDescriptionCapt.Visible = False
        '
        'lblTypeCapt
        '
        Me.lblTypeCapt.AutoSize = True
        Me.lblTypeCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTypeCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTypeCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTypeCapt.Location = New System.Drawing.Point(16, 58)
        Me.lblTypeCapt.Name = "lblTypeCapt"
        Me.lblTypeCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTypeCapt.Size = New System.Drawing.Size(69, 14)
        Me.lblTypeCapt.TabIndex = 3
        Me.lblTypeCapt.Text = "Typ:§00806§"
        '
        'lblNameCapt
        '
        Me.lblNameCapt.AutoSize = True
        Me.lblNameCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNameCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNameCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNameCapt.Location = New System.Drawing.Point(16, 34)
        Me.lblNameCapt.Name = "lblNameCapt"
        Me.lblNameCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNameCapt.Size = New System.Drawing.Size(79, 14)
        Me.lblNameCapt.TabIndex = 1
        Me.lblNameCapt.Text = "Name:§00807§"
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDelete.Location = New System.Drawing.Point(344, 288)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(113, 25)
        Me.cmdDelete.TabIndex = 12
        Me.cmdDelete.Text = "Kategorie &löschen§00808§"
        Me.cmdDelete.UseVisualStyleBackColor = False
        Me.cmdDelete.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo.Location = New System.Drawing.Point(16, 328)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(529, 65)
        Me.lblInfo.TabIndex = 14
        Me.lblInfo.Text = "#"
        '
        'lblTables
        '
        Me.lblTables.AutoSize = True
        Me.lblTables.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTables.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTables.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTables.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTables.Location = New System.Drawing.Point(344, 16)
        Me.lblTables.Name = "lblTables"
        Me.lblTables.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTables.Size = New System.Drawing.Size(212, 16)
        Me.lblTables.TabIndex = 10
        Me.lblTables.Text = "Vorhandene Kategorien:§00809§"
        '
        'lvwTables
        '
        Me.lvwTables.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lvwTables.FullRowSelect = True
        Me.lvwTables.GridLines = True
        Me.lvwTables.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTables.HideSelection = False
        Me.lvwTables.Location = New System.Drawing.Point(344, 48)
        Me.lvwTables.MultiSelect = False
        Me.lvwTables.Name = "lvwTables"
        Me.lvwTables.Size = New System.Drawing.Size(201, 228)
        Me.lvwTables.TabIndex = 15
        Me.lvwTables.UseCompatibleStateImageBehavior = False
        Me.lvwTables.View = System.Windows.Forms.View.Details
        '
        'frmDBTables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(567, 395)
        Me.Controls.Add(Me.lvwTables)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.pnlNewTable)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblTables)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(75, 141)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBTables"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.pnlNewTable.ResumeLayout(False)
        Me.pnlNewTable.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwTables As System.Windows.Forms.ListView
#End Region 
End Class
