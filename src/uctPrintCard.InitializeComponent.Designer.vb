Partial Class uctPrintCard
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Der Windows Form-Designer kann zum Bearbeiten dieser Prozedur verwendet werden.
    'Das Bearbeiten mit dem Code Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdStandard = New System.Windows.Forms.Button()
        Me.chkUpsideDown = New System.Windows.Forms.CheckBox()
        Me.optShowFront_0 = New System.Windows.Forms.RadioButton()
        Me.optShowFront_1 = New System.Windows.Forms.RadioButton()
        Me.tabPrintCard = New System.Windows.Forms.TabControl()
        Me.tpgLayout = New System.Windows.Forms.TabPage()
        Me.cmdLandscape = New System.Windows.Forms.Button()
        Me.cmdPortrait = New System.Windows.Forms.Button()
        Me.pnlDivision = New System.Windows.Forms.GroupBox()
        Me.nudYDiv = New System.Windows.Forms.NumericUpDown()
        Me.nudXDiv = New System.Windows.Forms.NumericUpDown()
        Me.cmdDivPreset4 = New System.Windows.Forms.Button()
        Me.cmdDivPreset3 = New System.Windows.Forms.Button()
        Me.cmdDivPreset2 = New System.Windows.Forms.Button()
        Me.cmdDivPreset1 = New System.Windows.Forms.Button()
        Me.lblXDiv = New System.Windows.Forms.Label()
        Me.lblYDiv = New System.Windows.Forms.Label()
        Me.pnlCardBorder = New System.Windows.Forms.GroupBox()
        Me.nudYBorder = New System.Windows.Forms.NumericUpDown()
        Me.nudXBorder = New System.Windows.Forms.NumericUpDown()
        Me.lblYPercent = New System.Windows.Forms.Label()
        Me.lblXPercent = New System.Windows.Forms.Label()
        Me.lblXBorder = New System.Windows.Forms.Label()
        Me.lblYBorder = New System.Windows.Forms.Label()
        Me.chkOnlyPrintable = New System.Windows.Forms.CheckBox()
        Me.chkLeaveBlank = New System.Windows.Forms.CheckBox()
        Me.tpgFont = New System.Windows.Forms.TabPage()
        Me.pnlAlignment = New System.Windows.Forms.GroupBox()
        Me.cboYAlign = New System.Windows.Forms.ComboBox()
        Me.cboXAlign = New System.Windows.Forms.ComboBox()
        Me.lblXAlign = New System.Windows.Forms.Label()
        Me.lblYAlign = New System.Windows.Forms.Label()
        Me.pnlFontExpand = New System.Windows.Forms.GroupBox()
        Me.dudExpMax = New System.Windows.Forms.DomainUpDown()
        Me.dudExpMin = New System.Windows.Forms.DomainUpDown()
        Me.lblFontExpandInfo = New System.Windows.Forms.Label()
        Me.lblExpMax = New System.Windows.Forms.Label()
        Me.lblExpMin = New System.Windows.Forms.Label()
        Me.tpgContent = New System.Windows.Forms.TabPage()
        Me.pnlBackPage = New System.Windows.Forms.Panel()
        Me.cboBackLine = New System.Windows.Forms.ComboBox()
        Me.cboBackCont = New System.Windows.Forms.ComboBox()
        Me.lblOutSimple_1 = New System.Windows.Forms.Label()
        Me.lblBackFormat = New System.Windows.Forms.Label()
        Me.lblBackCont = New System.Windows.Forms.Label()
        Me.lblBackLine = New System.Windows.Forms.Label()
        Me.cmdOutSimple_1 = New System.Windows.Forms.Button()
        Me.lblReverse = New System.Windows.Forms.Label()
        Me.pnlFrontPage = New System.Windows.Forms.Panel()
        Me.cboFrontLine = New System.Windows.Forms.ComboBox()
        Me.cboFrontCont = New System.Windows.Forms.ComboBox()
        Me.lblOutSimple_0 = New System.Windows.Forms.Label()
        Me.lblFrontFormat = New System.Windows.Forms.Label()
        Me.lblFrontCont = New System.Windows.Forms.Label()
        Me.lblFrontLine = New System.Windows.Forms.Label()
        Me.cmdOutSimple_0 = New System.Windows.Forms.Button()
        Me.lblFrontPage = New System.Windows.Forms.Label()
        Me.tpgHeader = New System.Windows.Forms.TabPage()
        Me.tpgHeaders = New System.Windows.Forms.TabControl()
        Me.tpgHeadersFront = New System.Windows.Forms.TabPage()
        Me.cmdFrontHeaderLeft = New System.Windows.Forms.Button()
        Me.cmdFrontHeaderRight = New System.Windows.Forms.Button()
        Me.cmdFrontHeaderCentre = New System.Windows.Forms.Button()
        Me.txtFrontHeaderLeft = New System.Windows.Forms.TextBox()
        Me.txtFrontHeaderCentre = New System.Windows.Forms.TextBox()
        Me.txtFrontHeaderRight = New System.Windows.Forms.TextBox()
        Me.cmdFrontFooterLeft = New System.Windows.Forms.Button()
        Me.cmdFrontFooterRight = New System.Windows.Forms.Button()
        Me.txtFrontFooterRight = New System.Windows.Forms.TextBox()
        Me.cmdFrontFooterCentre = New System.Windows.Forms.Button()
        Me.txtFrontFooterCentre = New System.Windows.Forms.TextBox()
        Me.txtFrontFooterLeft = New System.Windows.Forms.TextBox()
        Me.lblFrontHeaderCard = New System.Windows.Forms.Label()
        Me.tpgHeadersReverse = New System.Windows.Forms.TabPage()
        Me.cmdReverseHeaderLeft = New System.Windows.Forms.Button()
        Me.cmdReverseHeaderRight = New System.Windows.Forms.Button()
        Me.cmdReverseHeaderCentre = New System.Windows.Forms.Button()
        Me.txtReverseHeaderLeft = New System.Windows.Forms.TextBox()
        Me.txtReverseHeaderCentre = New System.Windows.Forms.TextBox()
        Me.txtReverseHeaderRight = New System.Windows.Forms.TextBox()
        Me.cmdReverseFooterLeft = New System.Windows.Forms.Button()
        Me.cmdReverseFooterRight = New System.Windows.Forms.Button()
        Me.txtReverseFooterRight = New System.Windows.Forms.TextBox()
        Me.cmdReverseFooterCentre = New System.Windows.Forms.Button()
        Me.txtReverseFooterCentre = New System.Windows.Forms.TextBox()
        Me.txtReverseFooterLeft = New System.Windows.Forms.TextBox()
        Me.lblReverseHeaderCard = New System.Windows.Forms.Label()
        Me.cmdHeaderReset = New System.Windows.Forms.Button()
        Me.cmdHeaderFontCommon = New System.Windows.Forms.Button()
        Me.chkHeaderLine = New System.Windows.Forms.CheckBox()
        Me.txtHeaderNum = New System.Windows.Forms.TextBox()
        Me.lblHeaderNum = New System.Windows.Forms.Label()
        Me.lblHeaderDistUnit = New System.Windows.Forms.Label()
        Me.txtHeaderDist = New System.Windows.Forms.TextBox()
        Me.lblHeaderDist = New System.Windows.Forms.Label()
        Me.lblCalcPages = New System.Windows.Forms.Label()
        Me.picPage = New System.Windows.Forms.PictureBox()
        Me.tabPrintCard.SuspendLayout()
        Me.tpgLayout.SuspendLayout()
        Me.pnlDivision.SuspendLayout()
        CType(Me.nudYDiv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudXDiv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCardBorder.SuspendLayout()
        CType(Me.nudYBorder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudXBorder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgFont.SuspendLayout()
        Me.pnlAlignment.SuspendLayout()
        Me.pnlFontExpand.SuspendLayout()
        Me.tpgContent.SuspendLayout()
        Me.pnlBackPage.SuspendLayout()
        Me.pnlFrontPage.SuspendLayout()
        Me.tpgHeader.SuspendLayout()
        Me.tpgHeaders.SuspendLayout()
        Me.tpgHeadersFront.SuspendLayout()
        Me.tpgHeadersReverse.SuspendLayout()
        CType(Me.picPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.cmdStandard.TabIndex = 4
        Me.cmdStandard.Text = "Standardeinstellungen§02788§"
        Me.ToolTip1.SetToolTip(Me.cmdStandard, "Standardeinstellungen setzen§02789§")
        Me.cmdStandard.UseVisualStyleBackColor = False
        '
        'chkUpsideDown
        '
        Me.chkUpsideDown.AutoSize = True
        Me.chkUpsideDown.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkUpsideDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUpsideDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUpsideDown.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkUpsideDown.Location = New System.Drawing.Point(24, 344)
        Me.chkUpsideDown.Name = "chkUpsideDown"
        Me.chkUpsideDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUpsideDown.Size = New System.Drawing.Size(244, 18)
        Me.chkUpsideDown.TabIndex = 6
        Me.chkUpsideDown.Text = "Rückseite auf Kopf stehend drucken§02790§"
        Me.ToolTip1.SetToolTip(Me.chkUpsideDown, "Wenn Sie diese Option aktivieren, entspricht auf jedem Kärtchen die Vorderseiten-Oberkante der Rückseiten-Unterkante§02791§")
        Me.chkUpsideDown.UseVisualStyleBackColor = False
        '
        'optShowFront_0
        '
        Me.optShowFront_0.AutoSize = True
        Me.optShowFront_0.BackColor = System.Drawing.SystemColors.Control
        Me.optShowFront_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optShowFront_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optShowFront_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optShowFront_0.Location = New System.Drawing.Point(340, 100)
        Me.optShowFront_0.Name = "optShowFront_0"
        Me.optShowFront_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optShowFront_0.Size = New System.Drawing.Size(161, 18)
        Me.optShowFront_0.TabIndex = 2
        Me.optShowFront_0.Text = "R&ückseite anzeigen§02792§"
        Me.optShowFront_0.UseVisualStyleBackColor = False
        '
        'optShowFront_1
        '
        Me.optShowFront_1.AutoSize = True
        Me.optShowFront_1.BackColor = System.Drawing.SystemColors.Control
        Me.optShowFront_1.Checked = True
        Me.optShowFront_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optShowFront_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optShowFront_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optShowFront_1.Location = New System.Drawing.Point(340, 84)
        Me.optShowFront_1.Name = "optShowFront_1"
        Me.optShowFront_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optShowFront_1.Size = New System.Drawing.Size(170, 18)
        Me.optShowFront_1.TabIndex = 1
        Me.optShowFront_1.TabStop = True
        Me.optShowFront_1.Text = "&Vorderseite anzeigen§02793§"
        Me.optShowFront_1.UseVisualStyleBackColor = False
        '
        'tabPrintCard
        '
        Me.tabPrintCard.Controls.Add(Me.tpgLayout)
        Me.tabPrintCard.Controls.Add(Me.tpgFont)
        Me.tabPrintCard.Controls.Add(Me.tpgContent)
        Me.tabPrintCard.Controls.Add(Me.tpgHeader)
        Me.tabPrintCard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabPrintCard.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabPrintCard.Location = New System.Drawing.Point(12, 12)
        Me.tabPrintCard.Name = "tabPrintCard"
        Me.tabPrintCard.SelectedIndex = 1
        Me.tabPrintCard.Size = New System.Drawing.Size(304, 416)
        Me.tabPrintCard.TabIndex = 0
        '
        'tpgLayout
        '
        Me.tpgLayout.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgLayout.Controls.Add(Me.cmdLandscape)
        Me.tpgLayout.Controls.Add(Me.cmdPortrait)
        Me.tpgLayout.Controls.Add(Me.pnlDivision)
        Me.tpgLayout.Controls.Add(Me.pnlCardBorder)
        Me.tpgLayout.Controls.Add(Me.chkOnlyPrintable)
        Me.tpgLayout.Controls.Add(Me.chkLeaveBlank)
        Me.tpgLayout.Controls.Add(Me.chkUpsideDown)
        Me.tpgLayout.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgLayout.Location = New System.Drawing.Point(4, 22)
        Me.tpgLayout.Name = "tpgLayout"
        Me.tpgLayout.Size = New System.Drawing.Size(296, 390)
        Me.tpgLayout.TabIndex = 1
        Me.tpgLayout.Text = "&Layout§02794§"
        Me.tpgLayout.UseVisualStyleBackColor = True
        '
        'cmdLandscape
        '
        Me.cmdLandscape.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdLandscape.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLandscape.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLandscape.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdLandscape.Location = New System.Drawing.Point(128, 16)
        Me.cmdLandscape.Name = "cmdLandscape"
        Me.cmdLandscape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLandscape.Size = New System.Drawing.Size(96, 29)
        Me.cmdLandscape.TabIndex = 1
        Me.cmdLandscape.Text = "&Quer§02795§"
        Me.cmdLandscape.UseVisualStyleBackColor = False
        '
        'cmdPortrait
        '
        Me.cmdPortrait.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPortrait.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPortrait.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPortrait.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPortrait.Location = New System.Drawing.Point(24, 16)
        Me.cmdPortrait.Name = "cmdPortrait"
        Me.cmdPortrait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPortrait.Size = New System.Drawing.Size(96, 29)
        Me.cmdPortrait.TabIndex = 0
        Me.cmdPortrait.Text = "&Hochkant§02796§"
        Me.cmdPortrait.UseVisualStyleBackColor = False
        '
        'pnlDivision
        '
        Me.pnlDivision.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlDivision.Controls.Add(Me.nudYDiv)
        Me.pnlDivision.Controls.Add(Me.nudXDiv)
        Me.pnlDivision.Controls.Add(Me.cmdDivPreset4)
        Me.pnlDivision.Controls.Add(Me.cmdDivPreset3)
        Me.pnlDivision.Controls.Add(Me.cmdDivPreset2)
        Me.pnlDivision.Controls.Add(Me.cmdDivPreset1)
        Me.pnlDivision.Controls.Add(Me.lblXDiv)
        Me.pnlDivision.Controls.Add(Me.lblYDiv)
        Me.pnlDivision.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlDivision.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlDivision.Location = New System.Drawing.Point(24, 56)
        Me.pnlDivision.Name = "pnlDivision"
        Me.pnlDivision.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlDivision.Size = New System.Drawing.Size(233, 129)
        Me.pnlDivision.TabIndex = 2
        Me.pnlDivision.TabStop = False
        Me.pnlDivision.Text = "Aufteilung des Blattes§02797§"
        '
        'nudYDiv
        '
        Me.nudYDiv.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudYDiv.InterceptArrowKeys = False
        Me.nudYDiv.Location = New System.Drawing.Point(112, 56)
        Me.nudYDiv.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudYDiv.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudYDiv.Name = "nudYDiv"
        Me.nudYDiv.Size = New System.Drawing.Size(40, 20)
        Me.nudYDiv.TabIndex = 3
        Me.nudYDiv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudYDiv.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'nudXDiv
        '
        Me.nudXDiv.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudXDiv.InterceptArrowKeys = False
        Me.nudXDiv.Location = New System.Drawing.Point(112, 32)
        Me.nudXDiv.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudXDiv.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudXDiv.Name = "nudXDiv"
        Me.nudXDiv.Size = New System.Drawing.Size(40, 20)
        Me.nudXDiv.TabIndex = 1
        Me.nudXDiv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudXDiv.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'cmdDivPreset4
        '
        Me.cmdDivPreset4.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDivPreset4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDivPreset4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDivPreset4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDivPreset4.Location = New System.Drawing.Point(144, 88)
        Me.cmdDivPreset4.Name = "cmdDivPreset4"
        Me.cmdDivPreset4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDivPreset4.Size = New System.Drawing.Size(40, 24)
        Me.cmdDivPreset4.TabIndex = 7
        Me.cmdDivPreset4.Text = "4 x 8§02798§"
        Me.cmdDivPreset4.UseVisualStyleBackColor = False
        '
        'cmdDivPreset3
        '
        Me.cmdDivPreset3.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDivPreset3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDivPreset3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDivPreset3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDivPreset3.Location = New System.Drawing.Point(104, 88)
        Me.cmdDivPreset3.Name = "cmdDivPreset3"
        Me.cmdDivPreset3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDivPreset3.Size = New System.Drawing.Size(40, 24)
        Me.cmdDivPreset3.TabIndex = 6
        Me.cmdDivPreset3.Text = "3 x 6§02799§"
        Me.cmdDivPreset3.UseVisualStyleBackColor = False
        '
        'cmdDivPreset2
        '
        Me.cmdDivPreset2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDivPreset2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDivPreset2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDivPreset2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDivPreset2.Location = New System.Drawing.Point(64, 88)
        Me.cmdDivPreset2.Name = "cmdDivPreset2"
        Me.cmdDivPreset2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDivPreset2.Size = New System.Drawing.Size(40, 24)
        Me.cmdDivPreset2.TabIndex = 5
        Me.cmdDivPreset2.Text = "2 x 5§02800§"
        Me.cmdDivPreset2.UseVisualStyleBackColor = False
        '
        'cmdDivPreset1
        '
        Me.cmdDivPreset1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDivPreset1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDivPreset1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDivPreset1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDivPreset1.Location = New System.Drawing.Point(24, 88)
        Me.cmdDivPreset1.Name = "cmdDivPreset1"
        Me.cmdDivPreset1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDivPreset1.Size = New System.Drawing.Size(40, 24)
        Me.cmdDivPreset1.TabIndex = 4
        Me.cmdDivPreset1.Text = "2 x 4§02801§"
        Me.cmdDivPreset1.UseVisualStyleBackColor = False
        '
        'lblXDiv
        '
        Me.lblXDiv.AutoSize = True
        Me.lblXDiv.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblXDiv.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXDiv.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXDiv.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblXDiv.Location = New System.Drawing.Point(24, 32)
        Me.lblXDiv.Name = "lblXDiv"
        Me.lblXDiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXDiv.Size = New System.Drawing.Size(119, 16)
        Me.lblXDiv.TabIndex = 0
        Me.lblXDiv.Text = "Hori&zontal:§02802§"
        '
        'lblYDiv
        '
        Me.lblYDiv.AutoSize = True
        Me.lblYDiv.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblYDiv.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblYDiv.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYDiv.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblYDiv.Location = New System.Drawing.Point(24, 57)
        Me.lblYDiv.Name = "lblYDiv"
        Me.lblYDiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblYDiv.Size = New System.Drawing.Size(104, 16)
        Me.lblYDiv.TabIndex = 2
        Me.lblYDiv.Text = "Verti&kal:§02803§"
        '
        'pnlCardBorder
        '
        Me.pnlCardBorder.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlCardBorder.Controls.Add(Me.nudYBorder)
        Me.pnlCardBorder.Controls.Add(Me.nudXBorder)
        Me.pnlCardBorder.Controls.Add(Me.lblYPercent)
        Me.pnlCardBorder.Controls.Add(Me.lblXPercent)
        Me.pnlCardBorder.Controls.Add(Me.lblXBorder)
        Me.pnlCardBorder.Controls.Add(Me.lblYBorder)
        Me.pnlCardBorder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCardBorder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlCardBorder.Location = New System.Drawing.Point(24, 196)
        Me.pnlCardBorder.Name = "pnlCardBorder"
        Me.pnlCardBorder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlCardBorder.Size = New System.Drawing.Size(233, 105)
        Me.pnlCardBorder.TabIndex = 3
        Me.pnlCardBorder.TabStop = False
        Me.pnlCardBorder.Text = "Ränder der Kärtchen§02804§"
        '
        'nudYBorder
        '
        Me.nudYBorder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudYBorder.InterceptArrowKeys = False
        Me.nudYBorder.Location = New System.Drawing.Point(112, 64)
        Me.nudYBorder.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.nudYBorder.Name = "nudYBorder"
        Me.nudYBorder.Size = New System.Drawing.Size(40, 20)
        Me.nudYBorder.TabIndex = 4
        Me.nudYBorder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudYBorder.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'nudXBorder
        '
        Me.nudXBorder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudXBorder.InterceptArrowKeys = False
        Me.nudXBorder.Location = New System.Drawing.Point(112, 32)
        Me.nudXBorder.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.nudXBorder.Name = "nudXBorder"
        Me.nudXBorder.Size = New System.Drawing.Size(40, 20)
        Me.nudXBorder.TabIndex = 1
        Me.nudXBorder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudXBorder.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblYPercent
        '
        Me.lblYPercent.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblYPercent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblYPercent.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYPercent.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblYPercent.Location = New System.Drawing.Point(160, 65)
        Me.lblYPercent.Name = "lblYPercent"
        Me.lblYPercent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblYPercent.Size = New System.Drawing.Size(24, 16)
        Me.lblYPercent.TabIndex = 5
        Me.lblYPercent.Text = "%"
        '
        'lblXPercent
        '
        Me.lblXPercent.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblXPercent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXPercent.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXPercent.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblXPercent.Location = New System.Drawing.Point(160, 33)
        Me.lblXPercent.Name = "lblXPercent"
        Me.lblXPercent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXPercent.Size = New System.Drawing.Size(24, 16)
        Me.lblXPercent.TabIndex = 2
        Me.lblXPercent.Text = "%"
        '
        'lblXBorder
        '
        Me.lblXBorder.AutoSize = True
        Me.lblXBorder.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblXBorder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXBorder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXBorder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblXBorder.Location = New System.Drawing.Point(24, 33)
        Me.lblXBorder.Name = "lblXBorder"
        Me.lblXBorder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXBorder.Size = New System.Drawing.Size(119, 16)
        Me.lblXBorder.TabIndex = 0
        Me.lblXBorder.Text = "Horizo&ntal:§02805§"
        '
        'lblYBorder
        '
        Me.lblYBorder.AutoSize = True
        Me.lblYBorder.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblYBorder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblYBorder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYBorder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblYBorder.Location = New System.Drawing.Point(24, 65)
        Me.lblYBorder.Name = "lblYBorder"
        Me.lblYBorder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblYBorder.Size = New System.Drawing.Size(104, 16)
        Me.lblYBorder.TabIndex = 3
        Me.lblYBorder.Text = "Ve&rtikal:§02806§"
        '
        'chkOnlyPrintable
        '
        Me.chkOnlyPrintable.AutoSize = True
        Me.chkOnlyPrintable.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkOnlyPrintable.Checked = True
        Me.chkOnlyPrintable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOnlyPrintable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOnlyPrintable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOnlyPrintable.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkOnlyPrintable.Location = New System.Drawing.Point(24, 312)
        Me.chkOnlyPrintable.Name = "chkOnlyPrintable"
        Me.chkOnlyPrintable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOnlyPrintable.Size = New System.Drawing.Size(250, 18)
        Me.chkOnlyPrintable.TabIndex = 4
        Me.chkOnlyPrintable.Text = "Nur i&m bedruckbaren Bereich drucken§02807§"
        Me.chkOnlyPrintable.UseVisualStyleBackColor = False
        '
        'chkLeaveBlank
        '
        Me.chkLeaveBlank.AutoSize = True
        Me.chkLeaveBlank.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkLeaveBlank.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLeaveBlank.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLeaveBlank.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkLeaveBlank.Location = New System.Drawing.Point(24, 328)
        Me.chkLeaveBlank.Name = "chkLeaveBlank"
        Me.chkLeaveBlank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLeaveBlank.Size = New System.Drawing.Size(222, 18)
        Me.chkLeaveBlank.TabIndex = 5
        Me.chkLeaveBlank.Text = "&Untere Reihe unbedruckt lassen§02808§"
        Me.chkLeaveBlank.UseVisualStyleBackColor = False
        '
        'tpgFont
        '
        Me.tpgFont.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgFont.Controls.Add(Me.pnlAlignment)
        Me.tpgFont.Controls.Add(Me.pnlFontExpand)
        Me.tpgFont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgFont.Location = New System.Drawing.Point(4, 22)
        Me.tpgFont.Name = "tpgFont"
        Me.tpgFont.Size = New System.Drawing.Size(296, 375)
        Me.tpgFont.TabIndex = 2
        Me.tpgFont.Text = "&Schrift§02809§"
        Me.tpgFont.UseVisualStyleBackColor = True
        '
        'pnlAlignment
        '
        Me.pnlAlignment.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlAlignment.Controls.Add(Me.cboYAlign)
        Me.pnlAlignment.Controls.Add(Me.cboXAlign)
        Me.pnlAlignment.Controls.Add(Me.lblXAlign)
        Me.pnlAlignment.Controls.Add(Me.lblYAlign)
        Me.pnlAlignment.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlAlignment.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlAlignment.Location = New System.Drawing.Point(16, 216)
        Me.pnlAlignment.Name = "pnlAlignment"
        Me.pnlAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlAlignment.Size = New System.Drawing.Size(249, 121)
        Me.pnlAlignment.TabIndex = 1
        Me.pnlAlignment.TabStop = False
        Me.pnlAlignment.Text = "Ausrichtung§02810§"
        '
        'cboYAlign
        '
        Me.cboYAlign.BackColor = System.Drawing.SystemColors.Window
        Me.cboYAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboYAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboYAlign.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboYAlign.FormattingEnabled = True
        Me.cboYAlign.Location = New System.Drawing.Point(112, 72)
        Me.cboYAlign.Name = "cboYAlign"
        Me.cboYAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboYAlign.Size = New System.Drawing.Size(113, 22)
        Me.cboYAlign.TabIndex = 3
        '
        'cboXAlign
        '
        Me.cboXAlign.BackColor = System.Drawing.SystemColors.Window
        Me.cboXAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboXAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboXAlign.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboXAlign.FormattingEnabled = True
        Me.cboXAlign.Location = New System.Drawing.Point(112, 40)
        Me.cboXAlign.Name = "cboXAlign"
        Me.cboXAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboXAlign.Size = New System.Drawing.Size(113, 22)
        Me.cboXAlign.TabIndex = 1
        '
        'lblXAlign
        '
        Me.lblXAlign.AutoSize = True
        Me.lblXAlign.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblXAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXAlign.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXAlign.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblXAlign.Location = New System.Drawing.Point(24, 40)
        Me.lblXAlign.Name = "lblXAlign"
        Me.lblXAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXAlign.Size = New System.Drawing.Size(118, 16)
        Me.lblXAlign.TabIndex = 0
        Me.lblXAlign.Text = "Hori&zontal:§02811§"
        '
        'lblYAlign
        '
        Me.lblYAlign.AutoSize = True
        Me.lblYAlign.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblYAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblYAlign.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYAlign.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblYAlign.Location = New System.Drawing.Point(24, 72)
        Me.lblYAlign.Name = "lblYAlign"
        Me.lblYAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblYAlign.Size = New System.Drawing.Size(104, 16)
        Me.lblYAlign.TabIndex = 2
        Me.lblYAlign.Text = "Verti&kal:§02812§"
        '
        'pnlFontExpand
        '
        Me.pnlFontExpand.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlFontExpand.Controls.Add(Me.dudExpMax)
        Me.pnlFontExpand.Controls.Add(Me.dudExpMin)
        Me.pnlFontExpand.Controls.Add(Me.lblFontExpandInfo)
        Me.pnlFontExpand.Controls.Add(Me.lblExpMax)
        Me.pnlFontExpand.Controls.Add(Me.lblExpMin)
        Me.pnlFontExpand.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFontExpand.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlFontExpand.Location = New System.Drawing.Point(16, 16)
        Me.pnlFontExpand.Name = "pnlFontExpand"
        Me.pnlFontExpand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlFontExpand.Size = New System.Drawing.Size(249, 185)
        Me.pnlFontExpand.TabIndex = 0
        Me.pnlFontExpand.TabStop = False
        Me.pnlFontExpand.Text = "Schriftgröße§02813§"
        '
        'dudExpMax
        '
        Me.dudExpMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dudExpMax.Location = New System.Drawing.Point(128, 72)
        Me.dudExpMax.Name = "dudExpMax"
        Me.dudExpMax.Size = New System.Drawing.Size(48, 20)
        Me.dudExpMax.TabIndex = 3
        Me.dudExpMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dudExpMin
        '
        Me.dudExpMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dudExpMin.Location = New System.Drawing.Point(128, 40)
        Me.dudExpMin.Name = "dudExpMin"
        Me.dudExpMin.Size = New System.Drawing.Size(48, 20)
        Me.dudExpMin.TabIndex = 1
        Me.dudExpMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFontExpandInfo
        '
        Me.lblFontExpandInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFontExpandInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontExpandInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontExpandInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFontExpandInfo.Location = New System.Drawing.Point(16, 113)
        Me.lblFontExpandInfo.Name = "lblFontExpandInfo"
        Me.lblFontExpandInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontExpandInfo.Size = New System.Drawing.Size(225, 57)
        Me.lblFontExpandInfo.TabIndex = 4
        Me.lblFontExpandInfo.Text = "Die Kärtchen werden innerhalb der hier eingegebenen Grenzen so groß wie möglich bedruckt.§02814§"
        '
        'lblExpMax
        '
        Me.lblExpMax.AutoSize = True
        Me.lblExpMax.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblExpMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpMax.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpMax.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblExpMax.Location = New System.Drawing.Point(32, 73)
        Me.lblExpMax.Name = "lblExpMax"
        Me.lblExpMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpMax.Size = New System.Drawing.Size(123, 16)
        Me.lblExpMax.TabIndex = 2
        Me.lblExpMax.Text = "&Höchstens:§02815§"
        '
        'lblExpMin
        '
        Me.lblExpMin.AutoSize = True
        Me.lblExpMin.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblExpMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpMin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpMin.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblExpMin.Location = New System.Drawing.Point(32, 41)
        Me.lblExpMin.Name = "lblExpMin"
        Me.lblExpMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpMin.Size = New System.Drawing.Size(128, 16)
        Me.lblExpMin.TabIndex = 0
        Me.lblExpMin.Text = "&Mindestens:§02816§"
        '
        'tpgContent
        '
        Me.tpgContent.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgContent.Controls.Add(Me.pnlBackPage)
        Me.tpgContent.Controls.Add(Me.pnlFrontPage)
        Me.tpgContent.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgContent.Location = New System.Drawing.Point(4, 22)
        Me.tpgContent.Name = "tpgContent"
        Me.tpgContent.Size = New System.Drawing.Size(296, 375)
        Me.tpgContent.TabIndex = 3
        Me.tpgContent.Text = "&Inhalt§02817§"
        Me.tpgContent.UseVisualStyleBackColor = True
        '
        'pnlBackPage
        '
        Me.pnlBackPage.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlBackPage.Controls.Add(Me.cboBackLine)
        Me.pnlBackPage.Controls.Add(Me.cboBackCont)
        Me.pnlBackPage.Controls.Add(Me.lblOutSimple_1)
        Me.pnlBackPage.Controls.Add(Me.lblBackFormat)
        Me.pnlBackPage.Controls.Add(Me.lblBackCont)
        Me.pnlBackPage.Controls.Add(Me.lblBackLine)
        Me.pnlBackPage.Controls.Add(Me.cmdOutSimple_1)
        Me.pnlBackPage.Controls.Add(Me.lblReverse)
        Me.pnlBackPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlBackPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlBackPage.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlBackPage.Location = New System.Drawing.Point(8, 192)
        Me.pnlBackPage.Name = "pnlBackPage"
        Me.pnlBackPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlBackPage.Size = New System.Drawing.Size(265, 169)
        Me.pnlBackPage.TabIndex = 1
        '
        'cboBackLine
        '
        Me.cboBackLine.BackColor = System.Drawing.SystemColors.Window
        Me.cboBackLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBackLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackLine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBackLine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBackLine.FormattingEnabled = True
        Me.cboBackLine.Location = New System.Drawing.Point(80, 30)
        Me.cboBackLine.Name = "cboBackLine"
        Me.cboBackLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBackLine.Size = New System.Drawing.Size(168, 22)
        Me.cboBackLine.TabIndex = 2
        '
        'cboBackCont
        '
        Me.cboBackCont.BackColor = System.Drawing.SystemColors.Window
        Me.cboBackCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBackCont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackCont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBackCont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBackCont.FormattingEnabled = True
        Me.cboBackCont.Location = New System.Drawing.Point(80, 54)
        Me.cboBackCont.Name = "cboBackCont"
        Me.cboBackCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBackCont.Size = New System.Drawing.Size(168, 22)
        Me.cboBackCont.TabIndex = 4
        '
        'lblOutSimple_1
        '
        Me.lblOutSimple_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOutSimple_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutSimple_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutSimple_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOutSimple_1.Location = New System.Drawing.Point(80, 80)
        Me.lblOutSimple_1.Name = "lblOutSimple_1"
        Me.lblOutSimple_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutSimple_1.Size = New System.Drawing.Size(184, 89)
        Me.lblOutSimple_1.TabIndex = 7
        '
        'lblBackFormat
        '
        Me.lblBackFormat.AutoSize = True
        Me.lblBackFormat.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBackFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackFormat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackFormat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBackFormat.Location = New System.Drawing.Point(16, 80)
        Me.lblBackFormat.Name = "lblBackFormat"
        Me.lblBackFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackFormat.Size = New System.Drawing.Size(102, 16)
        Me.lblBackFormat.TabIndex = 5
        Me.lblBackFormat.Text = "Format:§02819§"
        '
        'lblBackCont
        '
        Me.lblBackCont.AutoSize = True
        Me.lblBackCont.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBackCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackCont.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackCont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBackCont.Location = New System.Drawing.Point(16, 56)
        Me.lblBackCont.Name = "lblBackCont"
        Me.lblBackCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackCont.Size = New System.Drawing.Size(92, 16)
        Me.lblBackCont.TabIndex = 3
        Me.lblBackCont.Text = "Inhalt:§02821§"
        '
        'lblBackLine
        '
        Me.lblBackLine.AutoSize = True
        Me.lblBackLine.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBackLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackLine.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackLine.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBackLine.Location = New System.Drawing.Point(16, 32)
        Me.lblBackLine.Name = "lblBackLine"
        Me.lblBackLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackLine.Size = New System.Drawing.Size(95, 16)
        Me.lblBackLine.TabIndex = 1
        Me.lblBackLine.Text = "Linien:§02822§"
        '
        'cmdOutSimple_1
        '
        Me.cmdOutSimple_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOutSimple_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutSimple_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutSimple_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOutSimple_1.Location = New System.Drawing.Point(16, 104)
        Me.cmdOutSimple_1.Name = "cmdOutSimple_1"
        Me.cmdOutSimple_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutSimple_1.Size = New System.Drawing.Size(52, 25)
        Me.cmdOutSimple_1.TabIndex = 6
        Me.cmdOutSimple_1.Text = "Ände&rn§02818§"
        Me.cmdOutSimple_1.UseVisualStyleBackColor = False
        '
        'lblReverse
        '
        Me.lblReverse.AutoSize = True
        Me.lblReverse.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblReverse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReverse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReverse.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblReverse.Location = New System.Drawing.Point(8, 0)
        Me.lblReverse.Name = "lblReverse"
        Me.lblReverse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReverse.Size = New System.Drawing.Size(118, 16)
        Me.lblReverse.TabIndex = 0
        Me.lblReverse.Text = "Rückseite§02820§"
        '
        'pnlFrontPage
        '
        Me.pnlFrontPage.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlFrontPage.Controls.Add(Me.cboFrontLine)
        Me.pnlFrontPage.Controls.Add(Me.cboFrontCont)
        Me.pnlFrontPage.Controls.Add(Me.lblOutSimple_0)
        Me.pnlFrontPage.Controls.Add(Me.lblFrontFormat)
        Me.pnlFrontPage.Controls.Add(Me.lblFrontCont)
        Me.pnlFrontPage.Controls.Add(Me.lblFrontLine)
        Me.pnlFrontPage.Controls.Add(Me.cmdOutSimple_0)
        Me.pnlFrontPage.Controls.Add(Me.lblFrontPage)
        Me.pnlFrontPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlFrontPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFrontPage.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlFrontPage.Location = New System.Drawing.Point(8, 16)
        Me.pnlFrontPage.Name = "pnlFrontPage"
        Me.pnlFrontPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlFrontPage.Size = New System.Drawing.Size(265, 169)
        Me.pnlFrontPage.TabIndex = 0
        '
        'cboFrontLine
        '
        Me.cboFrontLine.BackColor = System.Drawing.SystemColors.Window
        Me.cboFrontLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFrontLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrontLine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFrontLine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFrontLine.FormattingEnabled = True
        Me.cboFrontLine.Location = New System.Drawing.Point(80, 30)
        Me.cboFrontLine.Name = "cboFrontLine"
        Me.cboFrontLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFrontLine.Size = New System.Drawing.Size(168, 22)
        Me.cboFrontLine.TabIndex = 2
        '
        'cboFrontCont
        '
        Me.cboFrontCont.BackColor = System.Drawing.SystemColors.Window
        Me.cboFrontCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFrontCont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrontCont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFrontCont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFrontCont.FormattingEnabled = True
        Me.cboFrontCont.Location = New System.Drawing.Point(80, 54)
        Me.cboFrontCont.Name = "cboFrontCont"
        Me.cboFrontCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFrontCont.Size = New System.Drawing.Size(168, 22)
        Me.cboFrontCont.TabIndex = 4
        '
        'lblOutSimple_0
        '
        Me.lblOutSimple_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOutSimple_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutSimple_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutSimple_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOutSimple_0.Location = New System.Drawing.Point(80, 80)
        Me.lblOutSimple_0.Name = "lblOutSimple_0"
        Me.lblOutSimple_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutSimple_0.Size = New System.Drawing.Size(184, 89)
        Me.lblOutSimple_0.TabIndex = 7
        '
        'lblFrontFormat
        '
        Me.lblFrontFormat.AutoSize = True
        Me.lblFrontFormat.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFrontFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrontFormat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrontFormat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFrontFormat.Location = New System.Drawing.Point(16, 80)
        Me.lblFrontFormat.Name = "lblFrontFormat"
        Me.lblFrontFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrontFormat.Size = New System.Drawing.Size(102, 16)
        Me.lblFrontFormat.TabIndex = 5
        Me.lblFrontFormat.Text = "Format:§02824§"
        '
        'lblFrontCont
        '
        Me.lblFrontCont.AutoSize = True
        Me.lblFrontCont.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFrontCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrontCont.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrontCont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFrontCont.Location = New System.Drawing.Point(16, 56)
        Me.lblFrontCont.Name = "lblFrontCont"
        Me.lblFrontCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrontCont.Size = New System.Drawing.Size(92, 16)
        Me.lblFrontCont.TabIndex = 3
        Me.lblFrontCont.Text = "In&halt:§02826§"
        '
        'lblFrontLine
        '
        Me.lblFrontLine.AutoSize = True
        Me.lblFrontLine.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFrontLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrontLine.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrontLine.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFrontLine.Location = New System.Drawing.Point(16, 32)
        Me.lblFrontLine.Name = "lblFrontLine"
        Me.lblFrontLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrontLine.Size = New System.Drawing.Size(95, 16)
        Me.lblFrontLine.TabIndex = 1
        Me.lblFrontLine.Text = "Li&nien:§02827§"
        '
        'cmdOutSimple_0
        '
        Me.cmdOutSimple_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOutSimple_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutSimple_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutSimple_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOutSimple_0.Location = New System.Drawing.Point(16, 104)
        Me.cmdOutSimple_0.Name = "cmdOutSimple_0"
        Me.cmdOutSimple_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutSimple_0.Size = New System.Drawing.Size(52, 25)
        Me.cmdOutSimple_0.TabIndex = 6
        Me.cmdOutSimple_0.Text = "&Ändern§02823§"
        Me.cmdOutSimple_0.UseVisualStyleBackColor = False
        '
        'lblFrontPage
        '
        Me.lblFrontPage.AutoSize = True
        Me.lblFrontPage.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFrontPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrontPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrontPage.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFrontPage.Location = New System.Drawing.Point(8, 0)
        Me.lblFrontPage.Name = "lblFrontPage"
        Me.lblFrontPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrontPage.Size = New System.Drawing.Size(129, 16)
        Me.lblFrontPage.TabIndex = 0
        Me.lblFrontPage.Text = "Vorderseite§02825§"
        '
        'tpgHeader
        '
        Me.tpgHeader.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgHeader.Controls.Add(Me.tpgHeaders)
        Me.tpgHeader.Controls.Add(Me.cmdHeaderReset)
        Me.tpgHeader.Controls.Add(Me.cmdHeaderFontCommon)
        Me.tpgHeader.Controls.Add(Me.chkHeaderLine)
        Me.tpgHeader.Controls.Add(Me.txtHeaderNum)
        Me.tpgHeader.Controls.Add(Me.lblHeaderNum)
        Me.tpgHeader.Controls.Add(Me.lblHeaderDistUnit)
        Me.tpgHeader.Controls.Add(Me.txtHeaderDist)
        Me.tpgHeader.Controls.Add(Me.lblHeaderDist)
        Me.tpgHeader.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgHeader.Location = New System.Drawing.Point(4, 22)
        Me.tpgHeader.Name = "tpgHeader"
        Me.tpgHeader.Size = New System.Drawing.Size(296, 375)
        Me.tpgHeader.TabIndex = 4
        Me.tpgHeader.Text = "Kopf- und Fußzeile§09558§"
        '
        'tpgHeaders
        '
        Me.tpgHeaders.Controls.Add(Me.tpgHeadersFront)
        Me.tpgHeaders.Controls.Add(Me.tpgHeadersReverse)
        Me.tpgHeaders.Location = New System.Drawing.Point(3, 7)
        Me.tpgHeaders.Name = "tpgHeaders"
        Me.tpgHeaders.SelectedIndex = 0
        Me.tpgHeaders.Size = New System.Drawing.Size(290, 232)
        Me.tpgHeaders.TabIndex = 0
        '
        'tpgHeadersFront
        '
        Me.tpgHeadersFront.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgHeadersFront.Controls.Add(Me.cmdFrontHeaderLeft)
        Me.tpgHeadersFront.Controls.Add(Me.cmdFrontHeaderRight)
        Me.tpgHeadersFront.Controls.Add(Me.cmdFrontHeaderCentre)
        Me.tpgHeadersFront.Controls.Add(Me.txtFrontHeaderLeft)
        Me.tpgHeadersFront.Controls.Add(Me.txtFrontHeaderCentre)
        Me.tpgHeadersFront.Controls.Add(Me.txtFrontHeaderRight)
        Me.tpgHeadersFront.Controls.Add(Me.cmdFrontFooterLeft)
        Me.tpgHeadersFront.Controls.Add(Me.cmdFrontFooterRight)
        Me.tpgHeadersFront.Controls.Add(Me.txtFrontFooterRight)
        Me.tpgHeadersFront.Controls.Add(Me.cmdFrontFooterCentre)
        Me.tpgHeadersFront.Controls.Add(Me.txtFrontFooterCentre)
        Me.tpgHeadersFront.Controls.Add(Me.txtFrontFooterLeft)
        Me.tpgHeadersFront.Controls.Add(Me.lblFrontHeaderCard)
        Me.tpgHeadersFront.Location = New System.Drawing.Point(4, 23)
        Me.tpgHeadersFront.Name = "tpgHeadersFront"
        Me.tpgHeadersFront.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgHeadersFront.Size = New System.Drawing.Size(282, 205)
        Me.tpgHeadersFront.TabIndex = 0
        Me.tpgHeadersFront.Text = "Vorderseite§09559§"
        '
        'cmdFrontHeaderLeft
        '
        Me.cmdFrontHeaderLeft.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFrontHeaderLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFrontHeaderLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFrontHeaderLeft.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFrontHeaderLeft.Location = New System.Drawing.Point(12, 12)
        Me.cmdFrontHeaderLeft.Name = "cmdFrontHeaderLeft"
        Me.cmdFrontHeaderLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFrontHeaderLeft.Size = New System.Drawing.Size(86, 25)
        Me.cmdFrontHeaderLeft.TabIndex = 1
        Me.cmdFrontHeaderLeft.Text = "Links ...§09560§"
        Me.cmdFrontHeaderLeft.UseVisualStyleBackColor = False
        '
        'cmdFrontHeaderRight
        '
        Me.cmdFrontHeaderRight.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFrontHeaderRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFrontHeaderRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFrontHeaderRight.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFrontHeaderRight.Location = New System.Drawing.Point(184, 12)
        Me.cmdFrontHeaderRight.Name = "cmdFrontHeaderRight"
        Me.cmdFrontHeaderRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFrontHeaderRight.Size = New System.Drawing.Size(86, 25)
        Me.cmdFrontHeaderRight.TabIndex = 3
        Me.cmdFrontHeaderRight.Text = "Rechts ...§09561§"
        Me.cmdFrontHeaderRight.UseVisualStyleBackColor = False
        '
        'cmdFrontHeaderCentre
        '
        Me.cmdFrontHeaderCentre.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFrontHeaderCentre.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFrontHeaderCentre.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFrontHeaderCentre.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFrontHeaderCentre.Location = New System.Drawing.Point(98, 12)
        Me.cmdFrontHeaderCentre.Name = "cmdFrontHeaderCentre"
        Me.cmdFrontHeaderCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFrontHeaderCentre.Size = New System.Drawing.Size(86, 25)
        Me.cmdFrontHeaderCentre.TabIndex = 2
        Me.cmdFrontHeaderCentre.Text = "Mitte ...§09562§"
        Me.cmdFrontHeaderCentre.UseVisualStyleBackColor = False
        '
        'txtFrontHeaderLeft
        '
        Me.txtFrontHeaderLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrontHeaderLeft.Location = New System.Drawing.Point(13, 41)
        Me.txtFrontHeaderLeft.Name = "txtFrontHeaderLeft"
        Me.txtFrontHeaderLeft.ReadOnly = True
        Me.txtFrontHeaderLeft.Size = New System.Drawing.Size(84, 20)
        Me.txtFrontHeaderLeft.TabIndex = 4
        '
        'txtFrontHeaderCentre
        '
        Me.txtFrontHeaderCentre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrontHeaderCentre.Location = New System.Drawing.Point(99, 41)
        Me.txtFrontHeaderCentre.Name = "txtFrontHeaderCentre"
        Me.txtFrontHeaderCentre.ReadOnly = True
        Me.txtFrontHeaderCentre.Size = New System.Drawing.Size(84, 20)
        Me.txtFrontHeaderCentre.TabIndex = 5
        Me.txtFrontHeaderCentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFrontHeaderRight
        '
        Me.txtFrontHeaderRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrontHeaderRight.Location = New System.Drawing.Point(185, 41)
        Me.txtFrontHeaderRight.Name = "txtFrontHeaderRight"
        Me.txtFrontHeaderRight.ReadOnly = True
        Me.txtFrontHeaderRight.Size = New System.Drawing.Size(84, 20)
        Me.txtFrontHeaderRight.TabIndex = 6
        Me.txtFrontHeaderRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdFrontFooterLeft
        '
        Me.cmdFrontFooterLeft.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFrontFooterLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFrontFooterLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFrontFooterLeft.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFrontFooterLeft.Location = New System.Drawing.Point(12, 171)
        Me.cmdFrontFooterLeft.Name = "cmdFrontFooterLeft"
        Me.cmdFrontFooterLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFrontFooterLeft.Size = New System.Drawing.Size(86, 25)
        Me.cmdFrontFooterLeft.TabIndex = 11
        Me.cmdFrontFooterLeft.Text = "Links ...§09563§"
        Me.cmdFrontFooterLeft.UseVisualStyleBackColor = False
        '
        'cmdFrontFooterRight
        '
        Me.cmdFrontFooterRight.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFrontFooterRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFrontFooterRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFrontFooterRight.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFrontFooterRight.Location = New System.Drawing.Point(184, 171)
        Me.cmdFrontFooterRight.Name = "cmdFrontFooterRight"
        Me.cmdFrontFooterRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFrontFooterRight.Size = New System.Drawing.Size(86, 25)
        Me.cmdFrontFooterRight.TabIndex = 13
        Me.cmdFrontFooterRight.Text = "Rechts ...§09564§"
        Me.cmdFrontFooterRight.UseVisualStyleBackColor = False
        '
        'txtFrontFooterRight
        '
        Me.txtFrontFooterRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrontFooterRight.Location = New System.Drawing.Point(185, 147)
        Me.txtFrontFooterRight.Name = "txtFrontFooterRight"
        Me.txtFrontFooterRight.ReadOnly = True
        Me.txtFrontFooterRight.Size = New System.Drawing.Size(84, 20)
        Me.txtFrontFooterRight.TabIndex = 10
        Me.txtFrontFooterRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdFrontFooterCentre
        '
        Me.cmdFrontFooterCentre.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFrontFooterCentre.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFrontFooterCentre.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFrontFooterCentre.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFrontFooterCentre.Location = New System.Drawing.Point(98, 171)
        Me.cmdFrontFooterCentre.Name = "cmdFrontFooterCentre"
        Me.cmdFrontFooterCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFrontFooterCentre.Size = New System.Drawing.Size(86, 25)
        Me.cmdFrontFooterCentre.TabIndex = 12
        Me.cmdFrontFooterCentre.Text = "Mitte ...§09565§"
        Me.cmdFrontFooterCentre.UseVisualStyleBackColor = False
        '
        'txtFrontFooterCentre
        '
        Me.txtFrontFooterCentre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrontFooterCentre.Location = New System.Drawing.Point(99, 147)
        Me.txtFrontFooterCentre.Name = "txtFrontFooterCentre"
        Me.txtFrontFooterCentre.ReadOnly = True
        Me.txtFrontFooterCentre.Size = New System.Drawing.Size(84, 20)
        Me.txtFrontFooterCentre.TabIndex = 9
        Me.txtFrontFooterCentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFrontFooterLeft
        '
        Me.txtFrontFooterLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrontFooterLeft.Location = New System.Drawing.Point(13, 147)
        Me.txtFrontFooterLeft.Name = "txtFrontFooterLeft"
        Me.txtFrontFooterLeft.ReadOnly = True
        Me.txtFrontFooterLeft.Size = New System.Drawing.Size(84, 20)
        Me.txtFrontFooterLeft.TabIndex = 8
        '
        'lblFrontHeaderCard
        '
        Me.lblFrontHeaderCard.BackColor = System.Drawing.SystemColors.Window
        Me.lblFrontHeaderCard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFrontHeaderCard.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblFrontHeaderCard.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFrontHeaderCard.Location = New System.Drawing.Point(10, 38)
        Me.lblFrontHeaderCard.Name = "lblFrontHeaderCard"
        Me.lblFrontHeaderCard.Size = New System.Drawing.Size(262, 132)
        Me.lblFrontHeaderCard.TabIndex = 7
        Me.lblFrontHeaderCard.Text = "Vorderseite des V+kärtchens§09566§"
        Me.lblFrontHeaderCard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tpgHeadersReverse
        '
        Me.tpgHeadersReverse.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgHeadersReverse.Controls.Add(Me.cmdReverseHeaderLeft)
        Me.tpgHeadersReverse.Controls.Add(Me.cmdReverseHeaderRight)
        Me.tpgHeadersReverse.Controls.Add(Me.cmdReverseHeaderCentre)
        Me.tpgHeadersReverse.Controls.Add(Me.txtReverseHeaderLeft)
        Me.tpgHeadersReverse.Controls.Add(Me.txtReverseHeaderCentre)
        Me.tpgHeadersReverse.Controls.Add(Me.txtReverseHeaderRight)
        Me.tpgHeadersReverse.Controls.Add(Me.cmdReverseFooterLeft)
        Me.tpgHeadersReverse.Controls.Add(Me.cmdReverseFooterRight)
        Me.tpgHeadersReverse.Controls.Add(Me.txtReverseFooterRight)
        Me.tpgHeadersReverse.Controls.Add(Me.cmdReverseFooterCentre)
        Me.tpgHeadersReverse.Controls.Add(Me.txtReverseFooterCentre)
        Me.tpgHeadersReverse.Controls.Add(Me.txtReverseFooterLeft)
        Me.tpgHeadersReverse.Controls.Add(Me.lblReverseHeaderCard)
        Me.tpgHeadersReverse.Location = New System.Drawing.Point(4, 23)
        Me.tpgHeadersReverse.Name = "tpgHeadersReverse"
        Me.tpgHeadersReverse.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgHeadersReverse.Size = New System.Drawing.Size(282, 205)
        Me.tpgHeadersReverse.TabIndex = 1
        Me.tpgHeadersReverse.Text = "Rückseite§09567§"
        '
        'cmdReverseHeaderLeft
        '
        Me.cmdReverseHeaderLeft.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdReverseHeaderLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReverseHeaderLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReverseHeaderLeft.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdReverseHeaderLeft.Location = New System.Drawing.Point(12, 12)
        Me.cmdReverseHeaderLeft.Name = "cmdReverseHeaderLeft"
        Me.cmdReverseHeaderLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReverseHeaderLeft.Size = New System.Drawing.Size(86, 25)
        Me.cmdReverseHeaderLeft.TabIndex = 0
        Me.cmdReverseHeaderLeft.Text = "Links ...§09568§"
        Me.cmdReverseHeaderLeft.UseVisualStyleBackColor = False
        '
        'cmdReverseHeaderRight
        '
        Me.cmdReverseHeaderRight.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdReverseHeaderRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReverseHeaderRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReverseHeaderRight.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdReverseHeaderRight.Location = New System.Drawing.Point(184, 12)
        Me.cmdReverseHeaderRight.Name = "cmdReverseHeaderRight"
        Me.cmdReverseHeaderRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReverseHeaderRight.Size = New System.Drawing.Size(86, 25)
        Me.cmdReverseHeaderRight.TabIndex = 2
        Me.cmdReverseHeaderRight.Text = "Rechts ...§09569§"
        Me.cmdReverseHeaderRight.UseVisualStyleBackColor = False
        '
        'cmdReverseHeaderCentre
        '
        Me.cmdReverseHeaderCentre.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdReverseHeaderCentre.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReverseHeaderCentre.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReverseHeaderCentre.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdReverseHeaderCentre.Location = New System.Drawing.Point(98, 12)
        Me.cmdReverseHeaderCentre.Name = "cmdReverseHeaderCentre"
        Me.cmdReverseHeaderCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReverseHeaderCentre.Size = New System.Drawing.Size(86, 25)
        Me.cmdReverseHeaderCentre.TabIndex = 1
        Me.cmdReverseHeaderCentre.Text = "Mitte ...§09570§"
        Me.cmdReverseHeaderCentre.UseVisualStyleBackColor = False
        '
        'txtReverseHeaderLeft
        '
        Me.txtReverseHeaderLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReverseHeaderLeft.Location = New System.Drawing.Point(13, 41)
        Me.txtReverseHeaderLeft.Name = "txtReverseHeaderLeft"
        Me.txtReverseHeaderLeft.ReadOnly = True
        Me.txtReverseHeaderLeft.Size = New System.Drawing.Size(84, 20)
        Me.txtReverseHeaderLeft.TabIndex = 3
        '
        'txtReverseHeaderCentre
        '
        Me.txtReverseHeaderCentre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReverseHeaderCentre.Location = New System.Drawing.Point(99, 41)
        Me.txtReverseHeaderCentre.Name = "txtReverseHeaderCentre"
        Me.txtReverseHeaderCentre.ReadOnly = True
        Me.txtReverseHeaderCentre.Size = New System.Drawing.Size(84, 20)
        Me.txtReverseHeaderCentre.TabIndex = 4
        Me.txtReverseHeaderCentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReverseHeaderRight
        '
        Me.txtReverseHeaderRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReverseHeaderRight.Location = New System.Drawing.Point(185, 41)
        Me.txtReverseHeaderRight.Name = "txtReverseHeaderRight"
        Me.txtReverseHeaderRight.ReadOnly = True
        Me.txtReverseHeaderRight.Size = New System.Drawing.Size(84, 20)
        Me.txtReverseHeaderRight.TabIndex = 5
        Me.txtReverseHeaderRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdReverseFooterLeft
        '
        Me.cmdReverseFooterLeft.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdReverseFooterLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReverseFooterLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReverseFooterLeft.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdReverseFooterLeft.Location = New System.Drawing.Point(12, 171)
        Me.cmdReverseFooterLeft.Name = "cmdReverseFooterLeft"
        Me.cmdReverseFooterLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReverseFooterLeft.Size = New System.Drawing.Size(86, 25)
        Me.cmdReverseFooterLeft.TabIndex = 10
        Me.cmdReverseFooterLeft.Text = "Links ...§09571§"
        Me.cmdReverseFooterLeft.UseVisualStyleBackColor = False
        '
        'cmdReverseFooterRight
        '
        Me.cmdReverseFooterRight.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdReverseFooterRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReverseFooterRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReverseFooterRight.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdReverseFooterRight.Location = New System.Drawing.Point(184, 171)
        Me.cmdReverseFooterRight.Name = "cmdReverseFooterRight"
        Me.cmdReverseFooterRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReverseFooterRight.Size = New System.Drawing.Size(86, 25)
        Me.cmdReverseFooterRight.TabIndex = 12
        Me.cmdReverseFooterRight.Text = "Rechts ...§09572§"
        Me.cmdReverseFooterRight.UseVisualStyleBackColor = False
        '
        'txtReverseFooterRight
        '
        Me.txtReverseFooterRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReverseFooterRight.Location = New System.Drawing.Point(185, 147)
        Me.txtReverseFooterRight.Name = "txtReverseFooterRight"
        Me.txtReverseFooterRight.ReadOnly = True
        Me.txtReverseFooterRight.Size = New System.Drawing.Size(84, 20)
        Me.txtReverseFooterRight.TabIndex = 9
        Me.txtReverseFooterRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdReverseFooterCentre
        '
        Me.cmdReverseFooterCentre.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdReverseFooterCentre.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReverseFooterCentre.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReverseFooterCentre.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdReverseFooterCentre.Location = New System.Drawing.Point(98, 171)
        Me.cmdReverseFooterCentre.Name = "cmdReverseFooterCentre"
        Me.cmdReverseFooterCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReverseFooterCentre.Size = New System.Drawing.Size(86, 25)
        Me.cmdReverseFooterCentre.TabIndex = 11
        Me.cmdReverseFooterCentre.Text = "Mitte ...§09573§"
        Me.cmdReverseFooterCentre.UseVisualStyleBackColor = False
        '
        'txtReverseFooterCentre
        '
        Me.txtReverseFooterCentre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReverseFooterCentre.Location = New System.Drawing.Point(99, 147)
        Me.txtReverseFooterCentre.Name = "txtReverseFooterCentre"
        Me.txtReverseFooterCentre.ReadOnly = True
        Me.txtReverseFooterCentre.Size = New System.Drawing.Size(84, 20)
        Me.txtReverseFooterCentre.TabIndex = 8
        Me.txtReverseFooterCentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReverseFooterLeft
        '
        Me.txtReverseFooterLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReverseFooterLeft.Location = New System.Drawing.Point(13, 147)
        Me.txtReverseFooterLeft.Name = "txtReverseFooterLeft"
        Me.txtReverseFooterLeft.ReadOnly = True
        Me.txtReverseFooterLeft.Size = New System.Drawing.Size(84, 20)
        Me.txtReverseFooterLeft.TabIndex = 7
        '
        'lblReverseHeaderCard
        '
        Me.lblReverseHeaderCard.BackColor = System.Drawing.SystemColors.Window
        Me.lblReverseHeaderCard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReverseHeaderCard.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblReverseHeaderCard.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblReverseHeaderCard.Location = New System.Drawing.Point(10, 38)
        Me.lblReverseHeaderCard.Name = "lblReverseHeaderCard"
        Me.lblReverseHeaderCard.Size = New System.Drawing.Size(262, 132)
        Me.lblReverseHeaderCard.TabIndex = 6
        Me.lblReverseHeaderCard.Text = "Rückseite des V+kärtchens§09574§"
        Me.lblReverseHeaderCard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdHeaderReset
        '
        Me.cmdHeaderReset.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdHeaderReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHeaderReset.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHeaderReset.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdHeaderReset.Location = New System.Drawing.Point(19, 343)
        Me.cmdHeaderReset.Name = "cmdHeaderReset"
        Me.cmdHeaderReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHeaderReset.Size = New System.Drawing.Size(170, 25)
        Me.cmdHeaderReset.TabIndex = 8
        Me.cmdHeaderReset.Text = "Alle zurücksetzen§09575§"
        Me.cmdHeaderReset.UseVisualStyleBackColor = False
        '
        'cmdHeaderFontCommon
        '
        Me.cmdHeaderFontCommon.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdHeaderFontCommon.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHeaderFontCommon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHeaderFontCommon.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdHeaderFontCommon.Location = New System.Drawing.Point(18, 317)
        Me.cmdHeaderFontCommon.Name = "cmdHeaderFontCommon"
        Me.cmdHeaderFontCommon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHeaderFontCommon.Size = New System.Drawing.Size(172, 25)
        Me.cmdHeaderFontCommon.TabIndex = 7
        Me.cmdHeaderFontCommon.Text = "Schriftart festlegen für alle ...§09576§"
        Me.cmdHeaderFontCommon.UseVisualStyleBackColor = False
        '
        'chkHeaderLine
        '
        Me.chkHeaderLine.AutoSize = True
        Me.chkHeaderLine.Location = New System.Drawing.Point(19, 245)
        Me.chkHeaderLine.Name = "chkHeaderLine"
        Me.chkHeaderLine.Size = New System.Drawing.Size(105, 18)
        Me.chkHeaderLine.TabIndex = 1
        Me.chkHeaderLine.Text = "Graue Trennlinie"
        Me.chkHeaderLine.UseVisualStyleBackColor = True
        '
        'txtHeaderNum
        '
        Me.txtHeaderNum.AcceptsReturn = True
        Me.txtHeaderNum.BackColor = System.Drawing.SystemColors.Window
        Me.txtHeaderNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHeaderNum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeaderNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHeaderNum.Location = New System.Drawing.Point(208, 291)
        Me.txtHeaderNum.MaxLength = 0
        Me.txtHeaderNum.Name = "txtHeaderNum"
        Me.txtHeaderNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHeaderNum.Size = New System.Drawing.Size(67, 20)
        Me.txtHeaderNum.TabIndex = 6
        Me.txtHeaderNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHeaderNum
        '
        Me.lblHeaderNum.AutoSize = True
        Me.lblHeaderNum.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHeaderNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderNum.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblHeaderNum.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHeaderNum.Location = New System.Drawing.Point(16, 294)
        Me.lblHeaderNum.Name = "lblHeaderNum"
        Me.lblHeaderNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderNum.Size = New System.Drawing.Size(210, 14)
        Me.lblHeaderNum.TabIndex = 5
        Me.lblHeaderNum.Text = "Fortlaufende Nummer beginnt bei:§09577§"
        '
        'lblHeaderDistUnit
        '
        Me.lblHeaderDistUnit.AutoSize = True
        Me.lblHeaderDistUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHeaderDistUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderDistUnit.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblHeaderDistUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHeaderDistUnit.Location = New System.Drawing.Point(242, 270)
        Me.lblHeaderDistUnit.Name = "lblHeaderDistUnit"
        Me.lblHeaderDistUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderDistUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblHeaderDistUnit.TabIndex = 4
        Me.lblHeaderDistUnit.Text = "cm§09578§"
        Me.lblHeaderDistUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtHeaderDist
        '
        Me.txtHeaderDist.AcceptsReturn = True
        Me.txtHeaderDist.BackColor = System.Drawing.SystemColors.Window
        Me.txtHeaderDist.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHeaderDist.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeaderDist.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHeaderDist.Location = New System.Drawing.Point(208, 267)
        Me.txtHeaderDist.MaxLength = 0
        Me.txtHeaderDist.Name = "txtHeaderDist"
        Me.txtHeaderDist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHeaderDist.Size = New System.Drawing.Size(32, 20)
        Me.txtHeaderDist.TabIndex = 3
        Me.txtHeaderDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHeaderDist
        '
        Me.lblHeaderDist.AutoSize = True
        Me.lblHeaderDist.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHeaderDist.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderDist.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblHeaderDist.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHeaderDist.Location = New System.Drawing.Point(16, 270)
        Me.lblHeaderDist.Name = "lblHeaderDist"
        Me.lblHeaderDist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderDist.Size = New System.Drawing.Size(180, 14)
        Me.lblHeaderDist.TabIndex = 2
        Me.lblHeaderDist.Text = "Abstand zu Kärtcheninhalt:§09579§"
        '
        'lblCalcPages
        '
        Me.lblCalcPages.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalcPages.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalcPages.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalcPages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalcPages.Location = New System.Drawing.Point(340, 356)
        Me.lblCalcPages.Name = "lblCalcPages"
        Me.lblCalcPages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalcPages.Size = New System.Drawing.Size(160, 32)
        Me.lblCalcPages.TabIndex = 3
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
        Me.picPage.TabIndex = 74
        Me.picPage.TabStop = False
        '
        'uctPrintCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.optShowFront_0)
        Me.Controls.Add(Me.optShowFront_1)
        Me.Controls.Add(Me.cmdStandard)
        Me.Controls.Add(Me.picPage)
        Me.Controls.Add(Me.tabPrintCard)
        Me.Controls.Add(Me.lblCalcPages)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.Name = "uctPrintCard"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(506, 439)
        Me.tabPrintCard.ResumeLayout(False)
        Me.tpgLayout.ResumeLayout(False)
        Me.tpgLayout.PerformLayout()
        Me.pnlDivision.ResumeLayout(False)
        Me.pnlDivision.PerformLayout()
        CType(Me.nudYDiv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudXDiv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCardBorder.ResumeLayout(False)
        Me.pnlCardBorder.PerformLayout()
        CType(Me.nudYBorder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudXBorder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgFont.ResumeLayout(False)
        Me.pnlAlignment.ResumeLayout(False)
        Me.pnlAlignment.PerformLayout()
        Me.pnlFontExpand.ResumeLayout(False)
        Me.pnlFontExpand.PerformLayout()
        Me.tpgContent.ResumeLayout(False)
        Me.pnlBackPage.ResumeLayout(False)
        Me.pnlBackPage.PerformLayout()
        Me.pnlFrontPage.ResumeLayout(False)
        Me.pnlFrontPage.PerformLayout()
        Me.tpgHeader.ResumeLayout(False)
        Me.tpgHeader.PerformLayout()
        Me.tpgHeaders.ResumeLayout(False)
        Me.tpgHeadersFront.ResumeLayout(False)
        Me.tpgHeadersFront.PerformLayout()
        Me.tpgHeadersReverse.ResumeLayout(False)
        Me.tpgHeadersReverse.PerformLayout()
        CType(Me.picPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
