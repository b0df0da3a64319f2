<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class uctPrintDoc
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.cboFontTable = New System.Windows.Forms.ComboBox
        Me.optLandscape = New System.Windows.Forms.RadioButton
        Me.optPortrait = New System.Windows.Forms.RadioButton
        Me.txtBrdLeft = New System.Windows.Forms.TextBox
        Me.txtBrdBottom = New System.Windows.Forms.TextBox
        Me.txtBrdTop = New System.Windows.Forms.TextBox
        Me.txtBrdRight = New System.Windows.Forms.TextBox
        Me.lblDirection = New System.Windows.Forms.Label
        Me.lblFontTitle = New System.Windows.Forms.Label
        Me.lblFonts = New System.Windows.Forms.Label
        Me.lblBrdTopUnit = New System.Windows.Forms.Label
        Me.lblBrdBottomUnit = New System.Windows.Forms.Label
        Me.lblBrdLeftUnit = New System.Windows.Forms.Label
        Me.lblBrdRightUnit = New System.Windows.Forms.Label
        Me.lblBrd = New System.Windows.Forms.Label
        Me.lblBrdLeft = New System.Windows.Forms.Label
        Me.lblBrdRight = New System.Windows.Forms.Label
        Me.lblBrdTop = New System.Windows.Forms.Label
        Me.lblBrdBottom = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdFontTitle = New System.Windows.Forms.Button
        Me.cmdFontFooter = New System.Windows.Forms.Button
        Me.cmdFontTable = New System.Windows.Forms.Button
        Me.cmdStandard = New System.Windows.Forms.Button
        Me.tabDoc = New System.Windows.Forms.TabControl
        Me.tpgSettings = New System.Windows.Forms.TabPage
        Me.pnlResultsTut = New System.Windows.Forms.Panel
        Me.lblGroup = New System.Windows.Forms.Label
        Me.chkChapDirGroupByTutor = New System.Windows.Forms.CheckBox
        Me.chkChapDirGroupByChapters = New System.Windows.Forms.CheckBox
        Me.pnlResults = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboChapDirOpen = New System.Windows.Forms.ComboBox
        Me.chkChapDirResultsInColor = New System.Windows.Forms.CheckBox
        Me.lblSettings = New System.Windows.Forms.Label
        Me.chkFrame = New System.Windows.Forms.CheckBox
        Me.tpgFonts = New System.Windows.Forms.TabPage
        Me.lblFontTable = New System.Windows.Forms.Label
        Me.lblFontFooter = New System.Windows.Forms.Label
        Me.chkFontFooter = New System.Windows.Forms.CheckBox
        Me.chkFontTitle = New System.Windows.Forms.CheckBox
        Me.tpgLayout = New System.Windows.Forms.TabPage
        Me.lblColsTitle = New System.Windows.Forms.Label
        Me.lblRowDistUnit = New System.Windows.Forms.Label
        Me.txtCols = New System.Windows.Forms.TextBox
        Me.txtRowDist = New System.Windows.Forms.TextBox
        Me.lblCols = New System.Windows.Forms.Label
        Me.lblRowDist = New System.Windows.Forms.Label
        Me.chkLine = New System.Windows.Forms.CheckBox
        Me.lblPage = New System.Windows.Forms.Label
        Me.picPage = New System.Windows.Forms.PictureBox
        Me.tabDoc.SuspendLayout()
        Me.tpgSettings.SuspendLayout()
        Me.pnlResultsTut.SuspendLayout()
        Me.pnlResults.SuspendLayout()
        Me.tpgFonts.SuspendLayout()
        Me.tpgLayout.SuspendLayout()
        CType(Me.picPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboFontTable
        '
        Me.cboFontTable.BackColor = System.Drawing.SystemColors.Window
        Me.cboFontTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFontTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontTable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cboFontTable.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFontTable.FormattingEnabled = True
        Me.cboFontTable.Location = New System.Drawing.Point(11, 166)
        Me.cboFontTable.Name = "cboFontTable"
        Me.cboFontTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFontTable.Size = New System.Drawing.Size(159, 22)
        Me.cboFontTable.TabIndex = 7
        Me.cboFontTable.Visible = False
        '
        'optLandscape
        '
        Me.optLandscape.AutoSize = True
        Me.optLandscape.BackColor = System.Drawing.SystemColors.Highlight
        Me.optLandscape.Checked = True
        Me.optLandscape.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLandscape.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLandscape.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optLandscape.Location = New System.Drawing.Point(168, 72)
        Me.optLandscape.Name = "optLandscape"
        Me.optLandscape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLandscape.Size = New System.Drawing.Size(91, 18)
        Me.optLandscape.TabIndex = 15
        Me.optLandscape.TabStop = True
        Me.optLandscape.Text = "&Quer§09177§"
        Me.optLandscape.UseVisualStyleBackColor = False
        '
        'optPortrait
        '
        Me.optPortrait.AutoSize = True
        Me.optPortrait.BackColor = System.Drawing.SystemColors.Highlight
        Me.optPortrait.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPortrait.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPortrait.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optPortrait.Location = New System.Drawing.Point(168, 48)
        Me.optPortrait.Name = "optPortrait"
        Me.optPortrait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPortrait.Size = New System.Drawing.Size(112, 18)
        Me.optPortrait.TabIndex = 14
        Me.optPortrait.Text = "&Hochkant§09178§"
        Me.optPortrait.UseVisualStyleBackColor = False
        '
        'txtBrdLeft
        '
        Me.txtBrdLeft.AcceptsReturn = True
        Me.txtBrdLeft.BackColor = System.Drawing.SystemColors.Window
        Me.txtBrdLeft.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBrdLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBrdLeft.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBrdLeft.Location = New System.Drawing.Point(72, 45)
        Me.txtBrdLeft.MaxLength = 0
        Me.txtBrdLeft.Name = "txtBrdLeft"
        Me.txtBrdLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBrdLeft.Size = New System.Drawing.Size(33, 20)
        Me.txtBrdLeft.TabIndex = 2
        Me.txtBrdLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBrdBottom
        '
        Me.txtBrdBottom.AcceptsReturn = True
        Me.txtBrdBottom.BackColor = System.Drawing.SystemColors.Window
        Me.txtBrdBottom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBrdBottom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBrdBottom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBrdBottom.Location = New System.Drawing.Point(72, 117)
        Me.txtBrdBottom.MaxLength = 0
        Me.txtBrdBottom.Name = "txtBrdBottom"
        Me.txtBrdBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBrdBottom.Size = New System.Drawing.Size(33, 20)
        Me.txtBrdBottom.TabIndex = 11
        Me.txtBrdBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBrdTop
        '
        Me.txtBrdTop.AcceptsReturn = True
        Me.txtBrdTop.BackColor = System.Drawing.SystemColors.Window
        Me.txtBrdTop.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBrdTop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBrdTop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBrdTop.Location = New System.Drawing.Point(72, 93)
        Me.txtBrdTop.MaxLength = 0
        Me.txtBrdTop.Name = "txtBrdTop"
        Me.txtBrdTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBrdTop.Size = New System.Drawing.Size(33, 20)
        Me.txtBrdTop.TabIndex = 8
        Me.txtBrdTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBrdRight
        '
        Me.txtBrdRight.AcceptsReturn = True
        Me.txtBrdRight.BackColor = System.Drawing.SystemColors.Window
        Me.txtBrdRight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBrdRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBrdRight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBrdRight.Location = New System.Drawing.Point(72, 69)
        Me.txtBrdRight.MaxLength = 0
        Me.txtBrdRight.Name = "txtBrdRight"
        Me.txtBrdRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBrdRight.Size = New System.Drawing.Size(33, 20)
        Me.txtBrdRight.TabIndex = 5
        Me.txtBrdRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDirection
        '
        Me.lblDirection.AutoSize = True
        Me.lblDirection.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDirection.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirection.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDirection.Location = New System.Drawing.Point(168, 16)
        Me.lblDirection.Name = "lblDirection"
        Me.lblDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDirection.Size = New System.Drawing.Size(132, 16)
        Me.lblDirection.TabIndex = 13
        Me.lblDirection.Text = "Ausrichtung§09179§"
        '
        'lblFontTitle
        '
        Me.lblFontTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFontTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFontTitle.Location = New System.Drawing.Point(8, 69)
        Me.lblFontTitle.Name = "lblFontTitle"
        Me.lblFontTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontTitle.Size = New System.Drawing.Size(196, 36)
        Me.lblFontTitle.TabIndex = 2
        Me.lblFontTitle.Visible = False
        '
        'lblFonts
        '
        Me.lblFonts.AutoSize = True
        Me.lblFonts.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFonts.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFonts.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFonts.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFonts.Location = New System.Drawing.Point(8, 16)
        Me.lblFonts.Name = "lblFonts"
        Me.lblFonts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFonts.Size = New System.Drawing.Size(131, 16)
        Me.lblFonts.TabIndex = 0
        Me.lblFonts.Text = "Schriftarten§09180§"
        '
        'lblBrdTopUnit
        '
        Me.lblBrdTopUnit.AutoSize = True
        Me.lblBrdTopUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdTopUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdTopUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdTopUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdTopUnit.Location = New System.Drawing.Point(112, 96)
        Me.lblBrdTopUnit.Name = "lblBrdTopUnit"
        Me.lblBrdTopUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdTopUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblBrdTopUnit.TabIndex = 9
        Me.lblBrdTopUnit.Text = "cm§09181§"
        '
        'lblBrdBottomUnit
        '
        Me.lblBrdBottomUnit.AutoSize = True
        Me.lblBrdBottomUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdBottomUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdBottomUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdBottomUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdBottomUnit.Location = New System.Drawing.Point(112, 120)
        Me.lblBrdBottomUnit.Name = "lblBrdBottomUnit"
        Me.lblBrdBottomUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdBottomUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblBrdBottomUnit.TabIndex = 12
        Me.lblBrdBottomUnit.Text = "cm§09182§"
        '
        'lblBrdLeftUnit
        '
        Me.lblBrdLeftUnit.AutoSize = True
        Me.lblBrdLeftUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdLeftUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdLeftUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdLeftUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdLeftUnit.Location = New System.Drawing.Point(112, 48)
        Me.lblBrdLeftUnit.Name = "lblBrdLeftUnit"
        Me.lblBrdLeftUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdLeftUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblBrdLeftUnit.TabIndex = 3
        Me.lblBrdLeftUnit.Text = "cm§09183§"
        '
        'lblBrdRightUnit
        '
        Me.lblBrdRightUnit.AutoSize = True
        Me.lblBrdRightUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdRightUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdRightUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdRightUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdRightUnit.Location = New System.Drawing.Point(112, 72)
        Me.lblBrdRightUnit.Name = "lblBrdRightUnit"
        Me.lblBrdRightUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdRightUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblBrdRightUnit.TabIndex = 6
        Me.lblBrdRightUnit.Text = "cm§09184§"
        '
        'lblBrd
        '
        Me.lblBrd.AutoSize = True
        Me.lblBrd.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrd.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrd.Location = New System.Drawing.Point(8, 16)
        Me.lblBrd.Name = "lblBrd"
        Me.lblBrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrd.Size = New System.Drawing.Size(135, 16)
        Me.lblBrd.TabIndex = 0
        Me.lblBrd.Text = "Druckränder§09185§"
        '
        'lblBrdLeft
        '
        Me.lblBrdLeft.AutoSize = True
        Me.lblBrdLeft.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdLeft.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdLeft.Location = New System.Drawing.Point(8, 48)
        Me.lblBrdLeft.Name = "lblBrdLeft"
        Me.lblBrdLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdLeft.Size = New System.Drawing.Size(77, 14)
        Me.lblBrdLeft.TabIndex = 1
        Me.lblBrdLeft.Text = "&Links:§09186§"
        '
        'lblBrdRight
        '
        Me.lblBrdRight.AutoSize = True
        Me.lblBrdRight.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdRight.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdRight.Location = New System.Drawing.Point(8, 72)
        Me.lblBrdRight.Name = "lblBrdRight"
        Me.lblBrdRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdRight.Size = New System.Drawing.Size(86, 14)
        Me.lblBrdRight.TabIndex = 4
        Me.lblBrdRight.Text = "R&echts:§09187§"
        '
        'lblBrdTop
        '
        Me.lblBrdTop.AutoSize = True
        Me.lblBrdTop.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdTop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdTop.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdTop.Location = New System.Drawing.Point(8, 96)
        Me.lblBrdTop.Name = "lblBrdTop"
        Me.lblBrdTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdTop.Size = New System.Drawing.Size(78, 14)
        Me.lblBrdTop.TabIndex = 7
        Me.lblBrdTop.Text = "&Oben:§09188§"
        '
        'lblBrdBottom
        '
        Me.lblBrdBottom.AutoSize = True
        Me.lblBrdBottom.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdBottom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdBottom.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdBottom.Location = New System.Drawing.Point(8, 120)
        Me.lblBrdBottom.Name = "lblBrdBottom"
        Me.lblBrdBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdBottom.Size = New System.Drawing.Size(80, 14)
        Me.lblBrdBottom.TabIndex = 10
        Me.lblBrdBottom.Text = "&Unten:§09189§"
        '
        'cmdFontTitle
        '
        Me.cmdFontTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFontTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFontTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFontTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFontTitle.Location = New System.Drawing.Point(208, 66)
        Me.cmdFontTitle.Name = "cmdFontTitle"
        Me.cmdFontTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFontTitle.Size = New System.Drawing.Size(72, 23)
        Me.cmdFontTitle.TabIndex = 3
        Me.cmdFontTitle.Text = "Ändern§09190§"
        Me.ToolTip1.SetToolTip(Me.cmdFontTitle, "Löscht das Element, das in der (Muster-)Zeile gerade ausgewählt ist§09191§")
        Me.cmdFontTitle.UseVisualStyleBackColor = False
        Me.cmdFontTitle.Visible = False
        '
        'cmdFontFooter
        '
        Me.cmdFontFooter.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFontFooter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFontFooter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFontFooter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFontFooter.Location = New System.Drawing.Point(208, 126)
        Me.cmdFontFooter.Name = "cmdFontFooter"
        Me.cmdFontFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFontFooter.Size = New System.Drawing.Size(72, 23)
        Me.cmdFontFooter.TabIndex = 6
        Me.cmdFontFooter.Text = "Ändern§09192§"
        Me.ToolTip1.SetToolTip(Me.cmdFontFooter, "Löscht das Element, das in der (Muster-)Zeile gerade ausgewählt ist§09193§")
        Me.cmdFontFooter.UseVisualStyleBackColor = False
        Me.cmdFontFooter.Visible = False
        '
        'cmdFontTable
        '
        Me.cmdFontTable.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFontTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFontTable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFontTable.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFontTable.Location = New System.Drawing.Point(208, 190)
        Me.cmdFontTable.Name = "cmdFontTable"
        Me.cmdFontTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFontTable.Size = New System.Drawing.Size(72, 23)
        Me.cmdFontTable.TabIndex = 9
        Me.cmdFontTable.Text = "Ändern§09194§"
        Me.ToolTip1.SetToolTip(Me.cmdFontTable, "Löscht das Element, das in der (Muster-)Zeile gerade ausgewählt ist§09195§")
        Me.cmdFontTable.UseVisualStyleBackColor = False
        Me.cmdFontTable.Visible = False
        '
        'cmdStandard
        '
        Me.cmdStandard.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStandard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStandard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStandard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStandard.Location = New System.Drawing.Point(340, 388)
        Me.cmdStandard.Name = "cmdStandard"
        Me.cmdStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStandard.Size = New System.Drawing.Size(153, 25)
        Me.cmdStandard.TabIndex = 0
        Me.cmdStandard.Text = "Standardeinstellungen§09196§"
        Me.ToolTip1.SetToolTip(Me.cmdStandard, "Standardeinstellungen setzen§09197§")
        Me.cmdStandard.UseVisualStyleBackColor = False
        '
        'tabDoc
        '
        Me.tabDoc.Controls.Add(Me.tpgSettings)
        Me.tabDoc.Controls.Add(Me.tpgFonts)
        Me.tabDoc.Controls.Add(Me.tpgLayout)
        Me.tabDoc.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabDoc.Location = New System.Drawing.Point(12, 12)
        Me.tabDoc.Name = "tabDoc"
        Me.tabDoc.SelectedIndex = 0
        Me.tabDoc.Size = New System.Drawing.Size(304, 416)
        Me.tabDoc.TabIndex = 0
        '
        'tpgSettings
        '
        Me.tpgSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSettings.Controls.Add(Me.pnlResultsTut)
        Me.tpgSettings.Controls.Add(Me.pnlResults)
        Me.tpgSettings.Controls.Add(Me.lblSettings)
        Me.tpgSettings.Controls.Add(Me.chkFrame)
        Me.tpgSettings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tpgSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSettings.Location = New System.Drawing.Point(4, 23)
        Me.tpgSettings.Name = "tpgSettings"
        Me.tpgSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSettings.Size = New System.Drawing.Size(296, 389)
        Me.tpgSettings.TabIndex = 1
        Me.tpgSettings.Text = "Einstellungen§09198§"
        '
        'pnlResultsTut
        '
        Me.pnlResultsTut.Controls.Add(Me.lblGroup)
        Me.pnlResultsTut.Controls.Add(Me.chkChapDirGroupByTutor)
        Me.pnlResultsTut.Controls.Add(Me.chkChapDirGroupByChapters)
        Me.pnlResultsTut.Location = New System.Drawing.Point(1, 188)
        Me.pnlResultsTut.Name = "pnlResultsTut"
        Me.pnlResultsTut.Size = New System.Drawing.Size(290, 73)
        Me.pnlResultsTut.TabIndex = 4
        '
        'lblGroup
        '
        Me.lblGroup.AutoSize = True
        Me.lblGroup.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroup.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroup.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGroup.Location = New System.Drawing.Point(12, 0)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroup.Size = New System.Drawing.Size(137, 16)
        Me.lblGroup.TabIndex = 0
        Me.lblGroup.Text = "Gruppierung§09199§"
        '
        'chkChapDirGroupByTutor
        '
        Me.chkChapDirGroupByTutor.AutoSize = True
        Me.chkChapDirGroupByTutor.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkChapDirGroupByTutor.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkChapDirGroupByTutor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChapDirGroupByTutor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkChapDirGroupByTutor.Location = New System.Drawing.Point(11, 32)
        Me.chkChapDirGroupByTutor.Name = "chkChapDirGroupByTutor"
        Me.chkChapDirGroupByTutor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkChapDirGroupByTutor.Size = New System.Drawing.Size(383, 18)
        Me.chkChapDirGroupByTutor.TabIndex = 1
        Me.chkChapDirGroupByTutor.Text = "Nach Position im Tutorsystem {{gruppieren}} (Vorrat, Fläche 1, ...)§09200§"
        Me.chkChapDirGroupByTutor.UseVisualStyleBackColor = False
        '
        'chkChapDirGroupByChapters
        '
        Me.chkChapDirGroupByChapters.AutoSize = True
        Me.chkChapDirGroupByChapters.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkChapDirGroupByChapters.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkChapDirGroupByChapters.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChapDirGroupByChapters.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkChapDirGroupByChapters.Location = New System.Drawing.Point(11, 52)
        Me.chkChapDirGroupByChapters.Name = "chkChapDirGroupByChapters"
        Me.chkChapDirGroupByChapters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkChapDirGroupByChapters.Size = New System.Drawing.Size(341, 18)
        Me.chkChapDirGroupByChapters.TabIndex = 2
        Me.chkChapDirGroupByChapters.Text = "Nach Kapiteln {{gruppieren}} (wie in der Kapitelauswahl)§09201§"
        Me.chkChapDirGroupByChapters.UseVisualStyleBackColor = False
        '
        'pnlResults
        '
        Me.pnlResults.Controls.Add(Me.Label1)
        Me.pnlResults.Controls.Add(Me.cboChapDirOpen)
        Me.pnlResults.Controls.Add(Me.chkChapDirResultsInColor)
        Me.pnlResults.Location = New System.Drawing.Point(0, 68)
        Me.pnlResults.Name = "pnlResults"
        Me.pnlResults.Size = New System.Drawing.Size(291, 104)
        Me.pnlResults.TabIndex = 2
        Me.pnlResults.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(93, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Inhalt§09202§"
        '
        'cboChapDirOpen
        '
        Me.cboChapDirOpen.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapDirOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapDirOpen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapDirOpen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapDirOpen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapDirOpen.FormattingEnabled = True
        Me.cboChapDirOpen.Location = New System.Drawing.Point(11, 72)
        Me.cboChapDirOpen.Name = "cboChapDirOpen"
        Me.cboChapDirOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapDirOpen.Size = New System.Drawing.Size(271, 22)
        Me.cboChapDirOpen.TabIndex = 2
        '
        'chkChapDirResultsInColor
        '
        Me.chkChapDirResultsInColor.AutoSize = True
        Me.chkChapDirResultsInColor.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkChapDirResultsInColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkChapDirResultsInColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChapDirResultsInColor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkChapDirResultsInColor.Location = New System.Drawing.Point(11, 0)
        Me.chkChapDirResultsInColor.Name = "chkChapDirResultsInColor"
        Me.chkChapDirResultsInColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkChapDirResultsInColor.Size = New System.Drawing.Size(190, 18)
        Me.chkChapDirResultsInColor.TabIndex = 0
        Me.chkChapDirResultsInColor.Text = "Wertung farbig markieren§09203§"
        Me.chkChapDirResultsInColor.UseVisualStyleBackColor = False
        '
        'lblSettings
        '
        Me.lblSettings.AutoSize = True
        Me.lblSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettings.Location = New System.Drawing.Point(8, 16)
        Me.lblSettings.Name = "lblSettings"
        Me.lblSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettings.Size = New System.Drawing.Size(174, 16)
        Me.lblSettings.TabIndex = 0
        Me.lblSettings.Text = "Linien und Farben§09204§"
        '
        'chkFrame
        '
        Me.chkFrame.AutoSize = True
        Me.chkFrame.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFrame.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFrame.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFrame.Location = New System.Drawing.Point(11, 48)
        Me.chkFrame.Name = "chkFrame"
        Me.chkFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFrame.Size = New System.Drawing.Size(178, 18)
        Me.chkFrame.TabIndex = 1
        Me.chkFrame.Text = "Rahmenlinien zeichnen§09205§"
        Me.chkFrame.UseVisualStyleBackColor = False
        '
        'tpgFonts
        '
        Me.tpgFonts.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgFonts.Controls.Add(Me.cboFontTable)
        Me.tpgFonts.Controls.Add(Me.lblFonts)
        Me.tpgFonts.Controls.Add(Me.lblFontTable)
        Me.tpgFonts.Controls.Add(Me.cmdFontFooter)
        Me.tpgFonts.Controls.Add(Me.cmdFontTable)
        Me.tpgFonts.Controls.Add(Me.lblFontFooter)
        Me.tpgFonts.Controls.Add(Me.cmdFontTitle)
        Me.tpgFonts.Controls.Add(Me.chkFontFooter)
        Me.tpgFonts.Controls.Add(Me.lblFontTitle)
        Me.tpgFonts.Controls.Add(Me.chkFontTitle)
        Me.tpgFonts.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgFonts.Location = New System.Drawing.Point(4, 23)
        Me.tpgFonts.Name = "tpgFonts"
        Me.tpgFonts.Size = New System.Drawing.Size(296, 374)
        Me.tpgFonts.TabIndex = 3
        Me.tpgFonts.Text = "Schriftarten§09206§"
        '
        'lblFontTable
        '
        Me.lblFontTable.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFontTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontTable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontTable.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFontTable.Location = New System.Drawing.Point(8, 193)
        Me.lblFontTable.Name = "lblFontTable"
        Me.lblFontTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontTable.Size = New System.Drawing.Size(196, 36)
        Me.lblFontTable.TabIndex = 8
        Me.lblFontTable.Visible = False
        '
        'lblFontFooter
        '
        Me.lblFontFooter.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFontFooter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontFooter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontFooter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFontFooter.Location = New System.Drawing.Point(8, 129)
        Me.lblFontFooter.Name = "lblFontFooter"
        Me.lblFontFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontFooter.Size = New System.Drawing.Size(196, 36)
        Me.lblFontFooter.TabIndex = 5
        Me.lblFontFooter.Visible = False
        '
        'chkFontFooter
        '
        Me.chkFontFooter.AutoSize = True
        Me.chkFontFooter.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFontFooter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFontFooter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkFontFooter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFontFooter.Location = New System.Drawing.Point(11, 108)
        Me.chkFontFooter.Name = "chkFontFooter"
        Me.chkFontFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFontFooter.Size = New System.Drawing.Size(121, 18)
        Me.chkFontFooter.TabIndex = 4
        Me.chkFontFooter.Text = "Fußzeilen§09207§"
        Me.chkFontFooter.UseVisualStyleBackColor = False
        '
        'chkFontTitle
        '
        Me.chkFontTitle.AutoSize = True
        Me.chkFontTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFontTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFontTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkFontTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFontTitle.Location = New System.Drawing.Point(11, 48)
        Me.chkFontTitle.Name = "chkFontTitle"
        Me.chkFontTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFontTitle.Size = New System.Drawing.Size(144, 18)
        Me.chkFontTitle.TabIndex = 1
        Me.chkFontTitle.Text = "Überschriften§09208§"
        Me.chkFontTitle.UseVisualStyleBackColor = False
        '
        'tpgLayout
        '
        Me.tpgLayout.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgLayout.Controls.Add(Me.optPortrait)
        Me.tpgLayout.Controls.Add(Me.optLandscape)
        Me.tpgLayout.Controls.Add(Me.lblColsTitle)
        Me.tpgLayout.Controls.Add(Me.lblRowDistUnit)
        Me.tpgLayout.Controls.Add(Me.txtCols)
        Me.tpgLayout.Controls.Add(Me.txtRowDist)
        Me.tpgLayout.Controls.Add(Me.lblCols)
        Me.tpgLayout.Controls.Add(Me.lblRowDist)
        Me.tpgLayout.Controls.Add(Me.chkLine)
        Me.tpgLayout.Controls.Add(Me.lblBrdRightUnit)
        Me.tpgLayout.Controls.Add(Me.lblBrdLeftUnit)
        Me.tpgLayout.Controls.Add(Me.lblBrdBottomUnit)
        Me.tpgLayout.Controls.Add(Me.lblBrdTopUnit)
        Me.tpgLayout.Controls.Add(Me.txtBrdLeft)
        Me.tpgLayout.Controls.Add(Me.txtBrdBottom)
        Me.tpgLayout.Controls.Add(Me.txtBrdTop)
        Me.tpgLayout.Controls.Add(Me.txtBrdRight)
        Me.tpgLayout.Controls.Add(Me.lblBrd)
        Me.tpgLayout.Controls.Add(Me.lblBrdBottom)
        Me.tpgLayout.Controls.Add(Me.lblDirection)
        Me.tpgLayout.Controls.Add(Me.lblBrdTop)
        Me.tpgLayout.Controls.Add(Me.lblBrdRight)
        Me.tpgLayout.Controls.Add(Me.lblBrdLeft)
        Me.tpgLayout.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tpgLayout.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgLayout.Location = New System.Drawing.Point(4, 23)
        Me.tpgLayout.Name = "tpgLayout"
        Me.tpgLayout.Size = New System.Drawing.Size(296, 374)
        Me.tpgLayout.TabIndex = 2
        Me.tpgLayout.Text = "Layout§09209§"
        '
        'lblColsTitle
        '
        Me.lblColsTitle.AutoSize = True
        Me.lblColsTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColsTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColsTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColsTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColsTitle.Location = New System.Drawing.Point(8, 160)
        Me.lblColsTitle.Name = "lblColsTitle"
        Me.lblColsTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColsTitle.Size = New System.Drawing.Size(118, 16)
        Me.lblColsTitle.TabIndex = 16
        Me.lblColsTitle.Text = "Sonstiges§09210§"
        '
        'lblRowDistUnit
        '
        Me.lblRowDistUnit.AutoSize = True
        Me.lblRowDistUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRowDistUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRowDistUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowDistUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRowDistUnit.Location = New System.Drawing.Point(152, 192)
        Me.lblRowDistUnit.Name = "lblRowDistUnit"
        Me.lblRowDistUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRowDistUnit.Size = New System.Drawing.Size(204, 14)
        Me.lblRowDistUnit.TabIndex = 19
        Me.lblRowDistUnit.Text = "{{Zeilenabstand:}} cm zusätzlich§09211§"
        '
        'txtCols
        '
        Me.txtCols.AcceptsReturn = True
        Me.txtCols.BackColor = System.Drawing.SystemColors.Window
        Me.txtCols.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCols.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCols.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCols.Location = New System.Drawing.Point(112, 213)
        Me.txtCols.MaxLength = 0
        Me.txtCols.Name = "txtCols"
        Me.txtCols.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCols.Size = New System.Drawing.Size(33, 20)
        Me.txtCols.TabIndex = 21
        Me.txtCols.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRowDist
        '
        Me.txtRowDist.AcceptsReturn = True
        Me.txtRowDist.BackColor = System.Drawing.SystemColors.Window
        Me.txtRowDist.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRowDist.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRowDist.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRowDist.Location = New System.Drawing.Point(112, 189)
        Me.txtRowDist.MaxLength = 0
        Me.txtRowDist.Name = "txtRowDist"
        Me.txtRowDist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRowDist.Size = New System.Drawing.Size(33, 20)
        Me.txtRowDist.TabIndex = 18
        Me.txtRowDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCols
        '
        Me.lblCols.AutoSize = True
        Me.lblCols.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCols.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCols.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCols.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCols.Location = New System.Drawing.Point(8, 216)
        Me.lblCols.Name = "lblCols"
        Me.lblCols.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCols.Size = New System.Drawing.Size(99, 14)
        Me.lblCols.TabIndex = 20
        Me.lblCols.Text = "Kolum&nen:§09212§"
        '
        'lblRowDist
        '
        Me.lblRowDist.AutoSize = True
        Me.lblRowDist.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRowDist.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRowDist.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowDist.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRowDist.Location = New System.Drawing.Point(8, 192)
        Me.lblRowDist.Name = "lblRowDist"
        Me.lblRowDist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRowDist.Size = New System.Drawing.Size(120, 14)
        Me.lblRowDist.TabIndex = 17
        Me.lblRowDist.Text = "Ze&ilenabstand:§09213§"
        '
        'chkLine
        '
        Me.chkLine.AutoSize = True
        Me.chkLine.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLine.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkLine.Location = New System.Drawing.Point(8, 240)
        Me.chkLine.Name = "chkLine"
        Me.chkLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLine.Size = New System.Drawing.Size(273, 18)
        Me.chkLine.TabIndex = 22
        Me.chkLine.Text = "Senkre&chte Trennlinie zwischen Kolumnen§09214§"
        Me.chkLine.UseVisualStyleBackColor = False
        '
        'lblPage
        '
        Me.lblPage.AutoSize = True
        Me.lblPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblPage.Location = New System.Drawing.Point(340, 100)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(103, 16)
        Me.lblPage.TabIndex = 23
        Me.lblPage.Text = "Skizze:§09215§"
        Me.lblPage.Visible = False
        '
        'picPage
        '
        Me.picPage.BackColor = System.Drawing.SystemColors.Window
        Me.picPage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picPage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picPage.Location = New System.Drawing.Point(340, 124)
        Me.picPage.Name = "picPage"
        Me.picPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPage.Size = New System.Drawing.Size(153, 217)
        Me.picPage.TabIndex = 181
        Me.picPage.TabStop = False
        '
        'uctPrintDoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.tabDoc)
        Me.Controls.Add(Me.cmdStandard)
        Me.Controls.Add(Me.lblPage)
        Me.Controls.Add(Me.picPage)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.Name = "uctPrintDoc"
        Me.Size = New System.Drawing.Size(506, 439)
        Me.tabDoc.ResumeLayout(False)
        Me.tpgSettings.ResumeLayout(False)
        Me.tpgSettings.PerformLayout()
        Me.pnlResultsTut.ResumeLayout(False)
        Me.pnlResultsTut.PerformLayout()
        Me.pnlResults.ResumeLayout(False)
        Me.pnlResults.PerformLayout()
        Me.tpgFonts.ResumeLayout(False)
        Me.tpgFonts.PerformLayout()
        Me.tpgLayout.ResumeLayout(False)
        Me.tpgLayout.PerformLayout()
        CType(Me.picPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboFontTable As System.Windows.Forms.ComboBox
    Friend WithEvents optLandscape As System.Windows.Forms.RadioButton
    Friend WithEvents optPortrait As System.Windows.Forms.RadioButton
    Friend WithEvents txtBrdLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtBrdBottom As System.Windows.Forms.TextBox
    Friend WithEvents txtBrdTop As System.Windows.Forms.TextBox
    Friend WithEvents txtBrdRight As System.Windows.Forms.TextBox
    Friend WithEvents lblDirection As System.Windows.Forms.Label
    Friend WithEvents lblFontTitle As System.Windows.Forms.Label
    Friend WithEvents lblFonts As System.Windows.Forms.Label
    Friend WithEvents lblBrdTopUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrdBottomUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrdLeftUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrdRightUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrd As System.Windows.Forms.Label
    Friend WithEvents lblBrdLeft As System.Windows.Forms.Label
    Friend WithEvents lblBrdRight As System.Windows.Forms.Label
    Friend WithEvents lblBrdTop As System.Windows.Forms.Label
    Friend WithEvents lblBrdBottom As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tabDoc As System.Windows.Forms.TabControl
    Friend WithEvents tpgSettings As System.Windows.Forms.TabPage
    Friend WithEvents tpgLayout As System.Windows.Forms.TabPage
    Public WithEvents picPage As System.Windows.Forms.PictureBox
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents chkChapDirResultsInColor As System.Windows.Forms.CheckBox
    Friend WithEvents chkFrame As System.Windows.Forms.CheckBox
    Friend WithEvents chkFontFooter As System.Windows.Forms.CheckBox
    Friend WithEvents chkFontTitle As System.Windows.Forms.CheckBox
    Public WithEvents chkChapDirGroupByChapters As System.Windows.Forms.CheckBox
    Public WithEvents chkChapDirGroupByTutor As System.Windows.Forms.CheckBox
    Public WithEvents cboChapDirOpen As System.Windows.Forms.ComboBox
    Public WithEvents cmdFontTitle As System.Windows.Forms.Button
    Public WithEvents cmdFontTable As System.Windows.Forms.Button
    Friend WithEvents lblFontTable As System.Windows.Forms.Label
    Public WithEvents cmdFontFooter As System.Windows.Forms.Button
    Friend WithEvents lblFontFooter As System.Windows.Forms.Label
    Friend WithEvents lblSettings As System.Windows.Forms.Label
    Friend WithEvents pnlResults As System.Windows.Forms.Panel
    Friend WithEvents lblColsTitle As System.Windows.Forms.Label
    Friend WithEvents lblRowDistUnit As System.Windows.Forms.Label
    Friend WithEvents txtCols As System.Windows.Forms.TextBox
    Friend WithEvents txtRowDist As System.Windows.Forms.TextBox
    Friend WithEvents lblCols As System.Windows.Forms.Label
    Friend WithEvents lblRowDist As System.Windows.Forms.Label
    Friend WithEvents chkLine As System.Windows.Forms.CheckBox
    Public WithEvents cmdStandard As System.Windows.Forms.Button
    Friend WithEvents tpgFonts As System.Windows.Forms.TabPage
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlResultsTut As System.Windows.Forms.Panel

End Class
