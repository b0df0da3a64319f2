Partial Class uctFilter
    Inherits System.Windows.Forms.UserControl

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSelNothing = New System.Windows.Forms.Button
        Me.cmdSelAll = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdChangeDouble = New System.Windows.Forms.Button
        Me.cmdFilterCount = New System.Windows.Forms.Button
        Me.chkFilterCount = New System.Windows.Forms.CheckBox
        Me.cmdCheat = New System.Windows.Forms.Button
        Me.pnlSel = New System.Windows.Forms.Panel
        Me.lblSel = New System.Windows.Forms.Label
        Me.pnlLimit = New System.Windows.Forms.Panel
        Me.lblLimit = New System.Windows.Forms.Label
        Me.cboLimitCrit = New System.Windows.Forms.ComboBox
        Me.lblLimitCapt2 = New System.Windows.Forms.Label
        Me.txtLimit = New System.Windows.Forms.TextBox
        Me.lblLimitCapt = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOptions = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblSelCapt = New System.Windows.Forms.Label
        Me.lblSelCapt2 = New System.Windows.Forms.Label
        Me.pnlChapDir = New System.Windows.Forms.Panel
        Me.pnlFurtherFilter2 = New System.Windows.Forms.Panel
        Me.cboUnitCount = New System.Windows.Forms.ComboBox
        Me.cboVal = New System.Windows.Forms.ComboBox
        Me.cboAge = New System.Windows.Forms.ComboBox
        Me.pnlChapter = New System.Windows.Forms.Panel
        Me.cboChapter_0 = New System.Windows.Forms.ComboBox
        Me.cboChapter_3 = New System.Windows.Forms.ComboBox
        Me.cboChapter_1 = New System.Windows.Forms.ComboBox
        Me.cboChapter_2 = New System.Windows.Forms.ComboBox
        Me.vsbChapDir = New System.Windows.Forms.VScrollBar
        Me.picChapDir = New System.Windows.Forms.PictureBox
        Me.pnlFurtherFilter1 = New System.Windows.Forms.Panel
        Me.lblValFrom = New System.Windows.Forms.Label
        Me.txtUnitCountTo = New System.Windows.Forms.TextBox
        Me.txtValTo = New System.Windows.Forms.TextBox
        Me.txtAgeTo = New System.Windows.Forms.TextBox
        Me.txtAgeFrom = New System.Windows.Forms.TextBox
        Me.txtValFrom = New System.Windows.Forms.TextBox
        Me.lblAgeFrom = New System.Windows.Forms.Label
        Me.lblVal = New System.Windows.Forms.Label
        Me.lblAge = New System.Windows.Forms.Label
        Me.lblUnitCountFrom = New System.Windows.Forms.Label
        Me.txtUnitCountFrom = New System.Windows.Forms.TextBox
        Me.lblUnitCountTo = New System.Windows.Forms.Label
        Me.lblAgeTo = New System.Windows.Forms.Label
        Me.lblValTo = New System.Windows.Forms.Label
        Me.chkShowFilter = New System.Windows.Forms.CheckBox
        Me.chkShowChapter = New System.Windows.Forms.CheckBox
        Me.pnlCrit = New System.Windows.Forms.Panel
        Me.dgvFilter = New System.Windows.Forms.DataGridView
        Me.cboBoole = New System.Windows.Forms.ComboBox
        Me.cmdChangeReset = New System.Windows.Forms.Button
        Me.cmdRangeRefresh = New System.Windows.Forms.Button
        Me.cmdResetFilter = New System.Windows.Forms.Button
        Me.pnlChange = New System.Windows.Forms.Panel
        Me.cmdChangeApply = New System.Windows.Forms.Button
        Me.cmdChangeDelete = New System.Windows.Forms.Button
        Me.lblAction = New System.Windows.Forms.Label
        Me.lblBoole = New System.Windows.Forms.Label
        Me.lblFilterHelp = New System.Windows.Forms.Label
        Me.cmdTutor = New System.Windows.Forms.Button
        Me.cmdChapDir = New System.Windows.Forms.Button
        Me.cmdCrit = New System.Windows.Forms.Button
        Me.pnlSel.SuspendLayout()
        Me.pnlLimit.SuspendLayout()
        Me.pnlChapDir.SuspendLayout()
        Me.pnlFurtherFilter2.SuspendLayout()
        Me.pnlChapter.SuspendLayout()
        CType(Me.picChapDir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFurtherFilter1.SuspendLayout()
        Me.pnlCrit.SuspendLayout()
        CType(Me.dgvFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChange.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSelNothing
        '
        Me.cmdSelNothing.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelNothing.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelNothing.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelNothing.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelNothing.Location = New System.Drawing.Point(224, 5)
        Me.cmdSelNothing.Name = "cmdSelNothing"
        Me.cmdSelNothing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelNothing.Size = New System.Drawing.Size(72, 21)
        Me.cmdSelNothing.TabIndex = 40
        Me.cmdSelNothing.Text = "ni&chts {{auswählen}}§01453§"
        Me.ToolTip1.SetToolTip(Me.cmdSelNothing, "Auswahl löschen§01454§")
        Me.cmdSelNothing.UseVisualStyleBackColor = False
        '
        'cmdSelAll
        '
        Me.cmdSelAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelAll.Location = New System.Drawing.Point(152, 5)
        Me.cmdSelAll.Name = "cmdSelAll"
        Me.cmdSelAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelAll.Size = New System.Drawing.Size(72, 21)
        Me.cmdSelAll.TabIndex = 39
        Me.cmdSelAll.Text = "&alles {{auswählen}}§01455§"
        Me.ToolTip1.SetToolTip(Me.cmdSelAll, "Alles auswählen§01456§")
        Me.cmdSelAll.UseVisualStyleBackColor = False
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReset.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset.Location = New System.Drawing.Point(496, 0)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReset.Size = New System.Drawing.Size(52, 21)
        Me.cmdReset.TabIndex = 75
        Me.cmdReset.Text = "alles {{zurücksetzen}}§01457§"
        Me.ToolTip1.SetToolTip(Me.cmdReset, "Filter zurücksetzen§01458§")
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdApply.Location = New System.Drawing.Point(336, 36)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApply.Size = New System.Drawing.Size(296, 22)
        Me.cmdApply.TabIndex = 36
        Me.cmdApply.Text = "Ergebnis in den Zwischenspeicher (x) schreiben§01459§"
        Me.ToolTip1.SetToolTip(Me.cmdApply, "Ergebnis der Verknüpfung nach x schreiben (so dass x mit einer weiteren Auswahl v" & _
                "erknüpft werden kann)§01460§")
        Me.cmdApply.UseVisualStyleBackColor = False
        '
        'cmdChangeDouble
        '
        Me.cmdChangeDouble.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangeDouble.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeDouble.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangeDouble.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangeDouble.Location = New System.Drawing.Point(80, 0)
        Me.cmdChangeDouble.Name = "cmdChangeDouble"
        Me.cmdChangeDouble.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeDouble.Size = New System.Drawing.Size(168, 21)
        Me.cmdChangeDouble.TabIndex = 32
        Me.cmdChangeDouble.Text = "V+einträge verdoppeln§01461§"
        Me.ToolTip1.SetToolTip(Me.cmdChangeDouble, "Kopie der ausgewählten V+einträge ans Ende der V+liste anfügen§01462§")
        Me.cmdChangeDouble.UseVisualStyleBackColor = False
        '
        'cmdFilterCount
        '
        Me.cmdFilterCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFilterCount.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFilterCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFilterCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFilterCount.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFilterCount.Location = New System.Drawing.Point(536, 3)
        Me.cmdFilterCount.Name = "cmdFilterCount"
        Me.cmdFilterCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFilterCount.Size = New System.Drawing.Size(89, 21)
        Me.cmdFilterCount.TabIndex = 124
        Me.cmdFilterCount.Text = "Jetzt zählen§01471§"
        Me.ToolTip1.SetToolTip(Me.cmdFilterCount, "Zählt, wie viele V+einträge zu den aktuell eingegebenen Filterkriterien passen (= " & _
                "'aktuelle Auswahl')§07701§")
        Me.cmdFilterCount.UseVisualStyleBackColor = False
        Me.cmdFilterCount.Visible = False
        '
        'chkFilterCount
        '
        Me.chkFilterCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterCount.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFilterCount.Checked = True
        Me.chkFilterCount.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFilterCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilterCount.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFilterCount.Location = New System.Drawing.Point(440, 6)
        Me.chkFilterCount.Name = "chkFilterCount"
        Me.chkFilterCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterCount.Size = New System.Drawing.Size(184, 18)
        Me.chkFilterCount.TabIndex = 123
        Me.chkFilterCount.Text = "Dauernd zählen§01472§"
        Me.chkFilterCount.UseVisualStyleBackColor = False
        '
        'cmdCheat
        '
        Me.cmdCheat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCheat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCheat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCheat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCheat.Location = New System.Drawing.Point(528, 8)
        Me.cmdCheat.Name = "cmdCheat"
        Me.cmdCheat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCheat.Size = New System.Drawing.Size(136, 23)
        Me.cmdCheat.TabIndex = 62
        Me.cmdCheat.Text = "Werte erfinden§01463§"
        Me.cmdCheat.UseVisualStyleBackColor = False
        Me.cmdCheat.Visible = False
        '
        'pnlSel
        '
        Me.pnlSel.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlSel.Controls.Add(Me.lblSel)
        Me.pnlSel.Controls.Add(Me.pnlLimit)
        Me.pnlSel.Controls.Add(Me.cmdSelNothing)
        Me.pnlSel.Controls.Add(Me.cmdSelAll)
        Me.pnlSel.Controls.Add(Me.cmdCancel)
        Me.pnlSel.Controls.Add(Me.cmdFilterCount)
        Me.pnlSel.Controls.Add(Me.cmdOptions)
        Me.pnlSel.Controls.Add(Me.cmdOK)
        Me.pnlSel.Controls.Add(Me.chkFilterCount)
        Me.pnlSel.Controls.Add(Me.lblSelCapt)
        Me.pnlSel.Controls.Add(Me.lblSelCapt2)
        Me.pnlSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlSel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlSel.Location = New System.Drawing.Point(16, 612)
        Me.pnlSel.Name = "pnlSel"
        Me.pnlSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlSel.Size = New System.Drawing.Size(649, 52)
        Me.pnlSel.TabIndex = 58
        '
        'lblSel
        '
        Me.lblSel.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSel.Location = New System.Drawing.Point(304, 7)
        Me.lblSel.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSel.Name = "lblSel"
        Me.lblSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSel.Size = New System.Drawing.Size(59, 15)
        Me.lblSel.TabIndex = 41
        Me.lblSel.Text = "0"
        Me.lblSel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlLimit
        '
        Me.pnlLimit.Controls.Add(Me.lblLimit)
        Me.pnlLimit.Controls.Add(Me.cboLimitCrit)
        Me.pnlLimit.Controls.Add(Me.lblLimitCapt2)
        Me.pnlLimit.Controls.Add(Me.txtLimit)
        Me.pnlLimit.Controls.Add(Me.lblLimitCapt)
        Me.pnlLimit.Location = New System.Drawing.Point(16, 27)
        Me.pnlLimit.Name = "pnlLimit"
        Me.pnlLimit.Size = New System.Drawing.Size(424, 24)
        Me.pnlLimit.TabIndex = 126
        '
        'lblLimit
        '
        Me.lblLimit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLimit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLimit.Location = New System.Drawing.Point(288, 2)
        Me.lblLimit.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLimit.Name = "lblLimit"
        Me.lblLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLimit.Size = New System.Drawing.Size(59, 15)
        Me.lblLimit.TabIndex = 139
        Me.lblLimit.Text = "0"
        Me.lblLimit.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLimit.Visible = False
        '
        'cboLimitCrit
        '
        Me.cboLimitCrit.BackColor = System.Drawing.SystemColors.Window
        Me.cboLimitCrit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLimitCrit.DropDownHeight = 240
        Me.cboLimitCrit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLimitCrit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLimitCrit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLimitCrit.FormattingEnabled = True
        Me.cboLimitCrit.IntegralHeight = False
        Me.cboLimitCrit.Location = New System.Drawing.Point(136, 0)
        Me.cboLimitCrit.Name = "cboLimitCrit"
        Me.cboLimitCrit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLimitCrit.Size = New System.Drawing.Size(144, 22)
        Me.cboLimitCrit.TabIndex = 44
        '
        'lblLimitCapt2
        '
        Me.lblLimitCapt2.AutoSize = True
        Me.lblLimitCapt2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLimitCapt2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLimitCapt2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimitCapt2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLimitCapt2.Location = New System.Drawing.Point(352, 2)
        Me.lblLimitCapt2.Name = "lblLimitCapt2"
        Me.lblLimitCapt2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLimitCapt2.Size = New System.Drawing.Size(88, 14)
        Me.lblLimitCapt2.TabIndex = 45
        Me.lblLimitCapt2.Text = "Einträge§07427§"
        '
        'txtLimit
        '
        Me.txtLimit.AcceptsReturn = True
        Me.txtLimit.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLimit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimit.Location = New System.Drawing.Point(288, 2)
        Me.txtLimit.Margin = New System.Windows.Forms.Padding(0)
        Me.txtLimit.MaxLength = 0
        Me.txtLimit.Name = "txtLimit"
        Me.txtLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimit.Size = New System.Drawing.Size(56, 15)
        Me.txtLimit.TabIndex = 46
        Me.txtLimit.Text = "25"
        Me.txtLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLimitCapt
        '
        Me.lblLimitCapt.AutoSize = True
        Me.lblLimitCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLimitCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLimitCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimitCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLimitCapt.Location = New System.Drawing.Point(0, 1)
        Me.lblLimitCapt.Name = "lblLimitCapt"
        Me.lblLimitCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLimitCapt.Size = New System.Drawing.Size(438, 16)
        Me.lblLimitCapt.TabIndex = 43
        Me.lblLimitCapt.Text = "Da&von {{= von den ausgewählten V+einträgen}} verwenden:§01467§"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(536, 24)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 21)
        Me.cmdCancel.TabIndex = 140
        Me.cmdCancel.Text = "Abbrechen§01464§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.cmdCancel.Visible = False
        '
        'cmdOptions
        '
        Me.cmdOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOptions.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOptions.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOptions.Location = New System.Drawing.Point(536, 3)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOptions.Size = New System.Drawing.Size(89, 21)
        Me.cmdOptions.TabIndex = 125
        Me.cmdOptions.Text = "&Optionen§01470§"
        Me.cmdOptions.UseVisualStyleBackColor = False
        Me.cmdOptions.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(440, 25)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(92, 21)
        Me.cmdOK.TabIndex = 126
        Me.cmdOK.Text = "&OK§01465§"
        Me.cmdOK.UseVisualStyleBackColor = False
        Me.cmdOK.Visible = False
        '
        'lblSelCapt
        '
        Me.lblSelCapt.AutoSize = True
        Me.lblSelCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelCapt.Location = New System.Drawing.Point(16, 6)
        Me.lblSelCapt.Name = "lblSelCapt"
        Me.lblSelCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelCapt.Size = New System.Drawing.Size(171, 16)
        Me.lblSelCapt.TabIndex = 38
        Me.lblSelCapt.Text = "Aktuelle Auswahl:§01468§"
        '
        'lblSelCapt2
        '
        Me.lblSelCapt2.AutoSize = True
        Me.lblSelCapt2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelCapt2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelCapt2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelCapt2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelCapt2.Location = New System.Drawing.Point(368, 7)
        Me.lblSelCapt2.Name = "lblSelCapt2"
        Me.lblSelCapt2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelCapt2.Size = New System.Drawing.Size(88, 14)
        Me.lblSelCapt2.TabIndex = 42
        Me.lblSelCapt2.Text = "Einträge§07428§"
        '
        'pnlChapDir
        '
        Me.pnlChapDir.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlChapDir.Controls.Add(Me.pnlChapter)
        Me.pnlChapDir.Controls.Add(Me.vsbChapDir)
        Me.pnlChapDir.Controls.Add(Me.picChapDir)
        Me.pnlChapDir.Controls.Add(Me.chkShowChapter)
        Me.pnlChapDir.Controls.Add(Me.pnlFurtherFilter2)
        Me.pnlChapDir.Controls.Add(Me.pnlFurtherFilter1)
        Me.pnlChapDir.Controls.Add(Me.chkShowFilter)
        Me.pnlChapDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlChapDir.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlChapDir.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlChapDir.Location = New System.Drawing.Point(16, 32)
        Me.pnlChapDir.Name = "pnlChapDir"
        Me.pnlChapDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlChapDir.Size = New System.Drawing.Size(mintPNL_CHAP_DIR_WIDTH_PX, 580)
        Me.pnlChapDir.TabIndex = 63
        '
        'pnlFurtherFilter2
        '
        Me.pnlFurtherFilter2.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlFurtherFilter2.Controls.Add(Me.cboUnitCount)
        Me.pnlFurtherFilter2.Controls.Add(Me.cboVal)
        Me.pnlFurtherFilter2.Controls.Add(Me.cboAge)
        Me.pnlFurtherFilter2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlFurtherFilter2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFurtherFilter2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlFurtherFilter2.Location = New System.Drawing.Point(96, 11)
        Me.pnlFurtherFilter2.Name = "pnlFurtherFilter2"
        Me.pnlFurtherFilter2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlFurtherFilter2.Size = New System.Drawing.Size(mintPNL_FURTHER_FILTER2_WIDTH_PX, 24)
        Me.pnlFurtherFilter2.TabIndex = 76
        Me.pnlFurtherFilter2.Visible = False
        '
        'cboUnitCount
        '
        Me.cboUnitCount.BackColor = System.Drawing.SystemColors.Window
        Me.cboUnitCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUnitCount.DropDownHeight = 240
        Me.cboUnitCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnitCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUnitCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUnitCount.FormattingEnabled = True
        Me.cboUnitCount.IntegralHeight = False
        Me.cboUnitCount.Location = New System.Drawing.Point(0, 0)
        Me.cboUnitCount.Name = "cboUnitCount"
        Me.cboUnitCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUnitCount.Size = New System.Drawing.Size(132, 22)
        Me.cboUnitCount.TabIndex = 80
        '
        'cboVal
        '
        Me.cboVal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboVal.BackColor = System.Drawing.SystemColors.Window
        Me.cboVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVal.DropDownHeight = 240
        Me.cboVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVal.FormattingEnabled = True
        Me.cboVal.IntegralHeight = False
        Me.cboVal.Location = New System.Drawing.Point(136, 0)
        Me.cboVal.Name = "cboVal"
        Me.cboVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVal.Size = New System.Drawing.Size(268, 22)
        Me.cboVal.TabIndex = 78
        '
        'cboAge
        '
        Me.cboAge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAge.BackColor = System.Drawing.SystemColors.Window
        Me.cboAge.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAge.DropDownHeight = 240
        Me.cboAge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAge.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAge.FormattingEnabled = True
        Me.cboAge.IntegralHeight = False
        Me.cboAge.Location = New System.Drawing.Point(408, 0)
        Me.cboAge.Name = "cboAge"
        Me.cboAge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAge.Size = New System.Drawing.Size(132, 22)
        Me.cboAge.TabIndex = 79
        '
        'pnlChapter
        '
        Me.pnlChapter.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlChapter.Controls.Add(Me.cboChapter_0)
        Me.pnlChapter.Controls.Add(Me.cboChapter_3)
        Me.pnlChapter.Controls.Add(Me.cboChapter_1)
        Me.pnlChapter.Controls.Add(Me.cboChapter_2)
        Me.pnlChapter.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlChapter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlChapter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlChapter.Location = New System.Drawing.Point(96, 36)
        Me.pnlChapter.Name = "pnlChapter"
        Me.pnlChapter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlChapter.Size = New System.Drawing.Size(552, 25)
        Me.pnlChapter.TabIndex = 80
        Me.pnlChapter.Visible = False
        '
        'cboChapter_0
        '
        Me.cboChapter_0.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_0.DropDownHeight = 320
        Me.cboChapter_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_0.FormattingEnabled = True
        Me.cboChapter_0.IntegralHeight = False
        Me.cboChapter_0.Location = New System.Drawing.Point(0, 0)
        Me.cboChapter_0.Name = "cboChapter_0"
        Me.cboChapter_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_0.Size = New System.Drawing.Size(132, 22)
        Me.cboChapter_0.TabIndex = 82
        '
        'cboChapter_3
        '
        Me.cboChapter_3.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_3.DropDownHeight = 320
        Me.cboChapter_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_3.FormattingEnabled = True
        Me.cboChapter_3.IntegralHeight = False
        Me.cboChapter_3.Location = New System.Drawing.Point(408, 0)
        Me.cboChapter_3.Name = "cboChapter_3"
        Me.cboChapter_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_3.Size = New System.Drawing.Size(132, 22)
        Me.cboChapter_3.TabIndex = 85
        '
        'cboChapter_1
        '
        Me.cboChapter_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_1.DropDownHeight = 320
        Me.cboChapter_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_1.FormattingEnabled = True
        Me.cboChapter_1.IntegralHeight = False
        Me.cboChapter_1.Location = New System.Drawing.Point(136, 0)
        Me.cboChapter_1.Name = "cboChapter_1"
        Me.cboChapter_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_1.Size = New System.Drawing.Size(132, 22)
        Me.cboChapter_1.TabIndex = 83
        '
        'cboChapter_2
        '
        Me.cboChapter_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_2.DropDownHeight = 320
        Me.cboChapter_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_2.FormattingEnabled = True
        Me.cboChapter_2.IntegralHeight = False
        Me.cboChapter_2.Location = New System.Drawing.Point(272, 0)
        Me.cboChapter_2.Name = "cboChapter_2"
        Me.cboChapter_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_2.Size = New System.Drawing.Size(132, 22)
        Me.cboChapter_2.TabIndex = 84
        '
        'vsbChapDir
        '
        Me.vsbChapDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbChapDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbChapDir.LargeChange = 1
        Me.vsbChapDir.Location = New System.Drawing.Point(624, 64)
        Me.vsbChapDir.Maximum = 32767
        Me.vsbChapDir.Minimum = 1
        Me.vsbChapDir.Name = "vsbChapDir"
        Me.vsbChapDir.Size = New System.Drawing.Size(14, 512)
        Me.vsbChapDir.TabIndex = 86
        Me.vsbChapDir.TabStop = True
        Me.vsbChapDir.Value = 1
        Me.vsbChapDir.Visible = False
        '
        'picChapDir
        '
        Me.picChapDir.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picChapDir.BackColor = System.Drawing.SystemColors.Window
        Me.picChapDir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picChapDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.picChapDir.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picChapDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picChapDir.Location = New System.Drawing.Point(16, 64)
        Me.picChapDir.Name = "picChapDir"
        Me.picChapDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picChapDir.Size = New System.Drawing.Size(608, 512)
        Me.picChapDir.TabIndex = 85
        Me.picChapDir.TabStop = False
        '
        'pnlFurtherFilter1
        '
        Me.pnlFurtherFilter1.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlFurtherFilter1.Controls.Add(Me.lblValFrom)
        Me.pnlFurtherFilter1.Controls.Add(Me.txtUnitCountTo)
        Me.pnlFurtherFilter1.Controls.Add(Me.cmdReset)
        Me.pnlFurtherFilter1.Controls.Add(Me.txtValTo)
        Me.pnlFurtherFilter1.Controls.Add(Me.txtAgeTo)
        Me.pnlFurtherFilter1.Controls.Add(Me.txtAgeFrom)
        Me.pnlFurtherFilter1.Controls.Add(Me.txtValFrom)
        Me.pnlFurtherFilter1.Controls.Add(Me.lblAgeFrom)
        Me.pnlFurtherFilter1.Controls.Add(Me.lblVal)
        Me.pnlFurtherFilter1.Controls.Add(Me.lblAge)
        Me.pnlFurtherFilter1.Controls.Add(Me.lblUnitCountFrom)
        Me.pnlFurtherFilter1.Controls.Add(Me.txtUnitCountFrom)
        Me.pnlFurtherFilter1.Controls.Add(Me.lblUnitCountTo)
        Me.pnlFurtherFilter1.Controls.Add(Me.lblAgeTo)
        Me.pnlFurtherFilter1.Controls.Add(Me.lblValTo)
        Me.pnlFurtherFilter1.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlFurtherFilter1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFurtherFilter1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlFurtherFilter1.Location = New System.Drawing.Point(96, 11)
        Me.pnlFurtherFilter1.Name = "pnlFurtherFilter1"
        Me.pnlFurtherFilter1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlFurtherFilter1.Size = New System.Drawing.Size(552, 24)
        Me.pnlFurtherFilter1.TabIndex = 64
        Me.pnlFurtherFilter1.Visible = False
        '
        'lblValFrom
        '
        Me.lblValFrom.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblValFrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblValFrom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValFrom.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblValFrom.Location = New System.Drawing.Point(328, 3)
        Me.lblValFrom.Name = "lblValFrom"
        Me.lblValFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblValFrom.Size = New System.Drawing.Size(63, 21)
        Me.lblValFrom.TabIndex = 65
        Me.lblValFrom.Text = "&Wertung:§01475§"
        Me.lblValFrom.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUnitCountTo
        '
        Me.txtUnitCountTo.AcceptsReturn = True
        Me.txtUnitCountTo.BackColor = System.Drawing.SystemColors.Window
        Me.txtUnitCountTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnitCountTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnitCountTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUnitCountTo.Location = New System.Drawing.Point(104, 0)
        Me.txtUnitCountTo.MaxLength = 0
        Me.txtUnitCountTo.Name = "txtUnitCountTo"
        Me.txtUnitCountTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnitCountTo.Size = New System.Drawing.Size(33, 20)
        Me.txtUnitCountTo.TabIndex = 79
        Me.txtUnitCountTo.Text = "999"
        Me.txtUnitCountTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValTo
        '
        Me.txtValTo.AcceptsReturn = True
        Me.txtValTo.BackColor = System.Drawing.SystemColors.Window
        Me.txtValTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValTo.Location = New System.Drawing.Point(440, 0)
        Me.txtValTo.MaxLength = 0
        Me.txtValTo.Name = "txtValTo"
        Me.txtValTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValTo.Size = New System.Drawing.Size(33, 20)
        Me.txtValTo.TabIndex = 68
        Me.txtValTo.Text = "100"
        Me.txtValTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAgeTo
        '
        Me.txtAgeTo.AcceptsReturn = True
        Me.txtAgeTo.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgeTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAgeTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgeTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgeTo.Location = New System.Drawing.Point(244, 0)
        Me.txtAgeTo.MaxLength = 0
        Me.txtAgeTo.Name = "txtAgeTo"
        Me.txtAgeTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAgeTo.Size = New System.Drawing.Size(33, 20)
        Me.txtAgeTo.TabIndex = 73
        Me.txtAgeTo.Text = "9999"
        Me.txtAgeTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAgeFrom
        '
        Me.txtAgeFrom.AcceptsReturn = True
        Me.txtAgeFrom.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgeFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAgeFrom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgeFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgeFrom.Location = New System.Drawing.Point(196, 0)
        Me.txtAgeFrom.MaxLength = 0
        Me.txtAgeFrom.Name = "txtAgeFrom"
        Me.txtAgeFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAgeFrom.Size = New System.Drawing.Size(33, 20)
        Me.txtAgeFrom.TabIndex = 71
        Me.txtAgeFrom.Text = "0"
        Me.txtAgeFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValFrom
        '
        Me.txtValFrom.AcceptsReturn = True
        Me.txtValFrom.BackColor = System.Drawing.SystemColors.Window
        Me.txtValFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValFrom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValFrom.Location = New System.Drawing.Point(392, 0)
        Me.txtValFrom.MaxLength = 0
        Me.txtValFrom.Name = "txtValFrom"
        Me.txtValFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValFrom.Size = New System.Drawing.Size(33, 20)
        Me.txtValFrom.TabIndex = 66
        Me.txtValFrom.Text = "0"
        Me.txtValFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAgeFrom
        '
        Me.lblAgeFrom.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAgeFrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAgeFrom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgeFrom.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAgeFrom.Location = New System.Drawing.Point(140, 3)
        Me.lblAgeFrom.Name = "lblAgeFrom"
        Me.lblAgeFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAgeFrom.Size = New System.Drawing.Size(55, 21)
        Me.lblAgeFrom.TabIndex = 70
        Me.lblAgeFrom.Text = "A&lter:§01476§"
        Me.lblAgeFrom.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVal
        '
        Me.lblVal.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVal.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVal.Location = New System.Drawing.Point(476, 3)
        Me.lblVal.Name = "lblVal"
        Me.lblVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVal.Size = New System.Drawing.Size(12, 17)
        Me.lblVal.TabIndex = 69
        Me.lblVal.Text = "%"
        '
        'lblAge
        '
        Me.lblAge.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAge.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAge.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAge.Location = New System.Drawing.Point(280, 4)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAge.Size = New System.Drawing.Size(44, 17)
        Me.lblAge.TabIndex = 74
        Me.lblAge.Text = "{{Alter: x}} Tage§01477§"
        '
        'lblUnitCountFrom
        '
        Me.lblUnitCountFrom.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUnitCountFrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitCountFrom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitCountFrom.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUnitCountFrom.Location = New System.Drawing.Point(0, 3)
        Me.lblUnitCountFrom.Name = "lblUnitCountFrom"
        Me.lblUnitCountFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitCountFrom.Size = New System.Drawing.Size(55, 21)
        Me.lblUnitCountFrom.TabIndex = 76
        Me.lblUnitCountFrom.Text = "Lektionen:§01478§"
        Me.lblUnitCountFrom.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUnitCountFrom
        '
        Me.txtUnitCountFrom.AcceptsReturn = True
        Me.txtUnitCountFrom.BackColor = System.Drawing.SystemColors.Window
        Me.txtUnitCountFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnitCountFrom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnitCountFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUnitCountFrom.Location = New System.Drawing.Point(56, 0)
        Me.txtUnitCountFrom.MaxLength = 0
        Me.txtUnitCountFrom.Name = "txtUnitCountFrom"
        Me.txtUnitCountFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnitCountFrom.Size = New System.Drawing.Size(33, 20)
        Me.txtUnitCountFrom.TabIndex = 77
        Me.txtUnitCountFrom.Text = "0"
        Me.txtUnitCountFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUnitCountTo
        '
        Me.lblUnitCountTo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUnitCountTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitCountTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitCountTo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUnitCountTo.Location = New System.Drawing.Point(90, 3)
        Me.lblUnitCountTo.Name = "lblUnitCountTo"
        Me.lblUnitCountTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitCountTo.Size = New System.Drawing.Size(13, 17)
        Me.lblUnitCountTo.TabIndex = 78
        Me.lblUnitCountTo.Text = "-"
        Me.lblUnitCountTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAgeTo
        '
        Me.lblAgeTo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAgeTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAgeTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgeTo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAgeTo.Location = New System.Drawing.Point(230, 3)
        Me.lblAgeTo.Name = "lblAgeTo"
        Me.lblAgeTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAgeTo.Size = New System.Drawing.Size(13, 17)
        Me.lblAgeTo.TabIndex = 72
        Me.lblAgeTo.Text = "-"
        Me.lblAgeTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblValTo
        '
        Me.lblValTo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblValTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblValTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValTo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblValTo.Location = New System.Drawing.Point(426, 3)
        Me.lblValTo.Name = "lblValTo"
        Me.lblValTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblValTo.Size = New System.Drawing.Size(13, 17)
        Me.lblValTo.TabIndex = 67
        Me.lblValTo.Text = "-"
        Me.lblValTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkShowFilter
        '
        Me.chkShowFilter.AutoSize = True
        Me.chkShowFilter.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowFilter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowFilter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowFilter.Location = New System.Drawing.Point(16, 13)
        Me.chkShowFilter.Name = "chkShowFilter"
        Me.chkShowFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowFilter.Size = New System.Drawing.Size(109, 20)
        Me.chkShowFilter.TabIndex = 124
        Me.chkShowFilter.Text = "Filter§01474§"
        Me.chkShowFilter.UseVisualStyleBackColor = False
        '
        'chkShowChapter
        '
        Me.chkShowChapter.AutoSize = True
        Me.chkShowChapter.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowChapter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowChapter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowChapter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowChapter.Location = New System.Drawing.Point(16, 37)
        Me.chkShowChapter.Name = "chkShowChapter"
        Me.chkShowChapter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowChapter.Size = New System.Drawing.Size(124, 20)
        Me.chkShowChapter.TabIndex = 125
        Me.chkShowChapter.Text = "Ebenen§01473§"
        Me.chkShowChapter.UseVisualStyleBackColor = False
        '
        'pnlCrit
        '
        Me.pnlCrit.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlCrit.Controls.Add(Me.dgvFilter)
        Me.pnlCrit.Controls.Add(Me.cboBoole)
        Me.pnlCrit.Controls.Add(Me.cmdApply)
        Me.pnlCrit.Controls.Add(Me.cmdChangeReset)
        Me.pnlCrit.Controls.Add(Me.cmdRangeRefresh)
        Me.pnlCrit.Controls.Add(Me.cmdResetFilter)
        Me.pnlCrit.Controls.Add(Me.pnlChange)
        Me.pnlCrit.Controls.Add(Me.lblBoole)
        Me.pnlCrit.Controls.Add(Me.lblFilterHelp)
        Me.pnlCrit.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlCrit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCrit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlCrit.Location = New System.Drawing.Point(16, 32)
        Me.pnlCrit.Name = "pnlCrit"
        Me.pnlCrit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlCrit.Size = New System.Drawing.Size(649, 580)
        Me.pnlCrit.TabIndex = 48
        Me.pnlCrit.Visible = False
        '
        'dgvFilter
        '
        Me.dgvFilter.AllowUserToAddRows = False
        Me.dgvFilter.AllowUserToDeleteRows = False
        Me.dgvFilter.AllowUserToResizeRows = False
        Me.dgvFilter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFilter.BackgroundColor = System.Drawing.SystemColors.Highlight
        Me.dgvFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvFilter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFilter.Location = New System.Drawing.Point(16, 96)
        Me.dgvFilter.MultiSelect = False
        Me.dgvFilter.Name = "dgvFilter"
        Me.dgvFilter.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvFilter.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvFilter.Size = New System.Drawing.Size(616, 416)
        Me.dgvFilter.TabIndex = 155
        '
        'cboBoole
        '
        Me.cboBoole.BackColor = System.Drawing.SystemColors.Window
        Me.cboBoole.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBoole.DropDownHeight = 300
        Me.cboBoole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBoole.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBoole.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBoole.FormattingEnabled = True
        Me.cboBoole.IntegralHeight = False
        Me.cboBoole.Location = New System.Drawing.Point(16, 36)
        Me.cboBoole.Name = "cboBoole"
        Me.cboBoole.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBoole.Size = New System.Drawing.Size(312, 22)
        Me.cboBoole.TabIndex = 35
        '
        'cmdChangeReset
        '
        Me.cmdChangeReset.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangeReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeReset.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangeReset.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangeReset.Location = New System.Drawing.Point(488, 68)
        Me.cmdChangeReset.Name = "cmdChangeReset"
        Me.cmdChangeReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeReset.Size = New System.Drawing.Size(144, 21)
        Me.cmdChangeReset.TabIndex = 23
        Me.cmdChangeReset.Text = "Alle Zeilen zurücksetzen§01479§"
        Me.cmdChangeReset.UseVisualStyleBackColor = False
        '
        'cmdRangeRefresh
        '
        Me.cmdRangeRefresh.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRangeRefresh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRangeRefresh.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRangeRefresh.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRangeRefresh.Location = New System.Drawing.Point(296, 68)
        Me.cmdRangeRefresh.Name = "cmdRangeRefresh"
        Me.cmdRangeRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRangeRefresh.Size = New System.Drawing.Size(176, 21)
        Me.cmdRangeRefresh.TabIndex = 21
        Me.cmdRangeRefresh.Text = "Werte aktualisieren§01480§"
        Me.cmdRangeRefresh.UseVisualStyleBackColor = False
        '
        'cmdResetFilter
        '
        Me.cmdResetFilter.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdResetFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResetFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResetFilter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdResetFilter.Location = New System.Drawing.Point(128, 68)
        Me.cmdResetFilter.Name = "cmdResetFilter"
        Me.cmdResetFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResetFilter.Size = New System.Drawing.Size(161, 21)
        Me.cmdResetFilter.TabIndex = 5
        Me.cmdResetFilter.Text = "Alle Zeilen zurücksetzen§01481§"
        Me.cmdResetFilter.UseVisualStyleBackColor = False
        '
        'pnlChange
        '
        Me.pnlChange.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlChange.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlChange.Controls.Add(Me.cmdChangeDouble)
        Me.pnlChange.Controls.Add(Me.cmdChangeApply)
        Me.pnlChange.Controls.Add(Me.cmdChangeDelete)
        Me.pnlChange.Controls.Add(Me.lblAction)
        Me.pnlChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlChange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlChange.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlChange.Location = New System.Drawing.Point(16, 520)
        Me.pnlChange.Name = "pnlChange"
        Me.pnlChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlChange.Size = New System.Drawing.Size(624, 22)
        Me.pnlChange.TabIndex = 61
        '
        'cmdChangeApply
        '
        Me.cmdChangeApply.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangeApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeApply.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangeApply.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangeApply.Location = New System.Drawing.Point(448, 0)
        Me.cmdChangeApply.Name = "cmdChangeApply"
        Me.cmdChangeApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeApply.Size = New System.Drawing.Size(168, 21)
        Me.cmdChangeApply.TabIndex = 37
        Me.cmdChangeApply.Text = "Neue Werte eintragen§01482§"
        Me.cmdChangeApply.UseVisualStyleBackColor = False
        '
        'cmdChangeDelete
        '
        Me.cmdChangeDelete.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangeDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangeDelete.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangeDelete.Location = New System.Drawing.Point(256, 0)
        Me.cmdChangeDelete.Name = "cmdChangeDelete"
        Me.cmdChangeDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeDelete.Size = New System.Drawing.Size(184, 21)
        Me.cmdChangeDelete.TabIndex = 33
        Me.cmdChangeDelete.Text = "V+einträge löschen§01483§"
        Me.cmdChangeDelete.UseVisualStyleBackColor = False
        '
        'lblAction
        '
        Me.lblAction.AutoSize = True
        Me.lblAction.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAction.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAction.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAction.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAction.Location = New System.Drawing.Point(0, 4)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAction.Size = New System.Drawing.Size(88, 14)
        Me.lblAction.TabIndex = 31
        Me.lblAction.Text = "Aktion:§01484§"
        '
        'lblBoole
        '
        Me.lblBoole.AutoSize = True
        Me.lblBoole.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBoole.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBoole.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBoole.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBoole.Location = New System.Drawing.Point(16, 16)
        Me.lblBoole.Name = "lblBoole"
        Me.lblBoole.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBoole.Size = New System.Drawing.Size(440, 14)
        Me.lblBoole.TabIndex = 34
        Me.lblBoole.Text = "Verknüpfung des Zwischenspeichers (x) mit der oben eingestellten Auswahl (y):§014" & _
            "85§"
        '
        'lblFilterHelp
        '
        Me.lblFilterHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFilterHelp.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilterHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterHelp.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilterHelp.Location = New System.Drawing.Point(16, 548)
        Me.lblFilterHelp.Name = "lblFilterHelp"
        Me.lblFilterHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterHelp.Size = New System.Drawing.Size(616, 28)
        Me.lblFilterHelp.TabIndex = 49
        '
        'cmdTutor
        '
        Me.cmdTutor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTutor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTutor.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmdTutor.FlatAppearance.BorderSize = 0
        Me.cmdTutor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTutor.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTutor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTutor.Location = New System.Drawing.Point(16, 8)
        Me.cmdTutor.Name = "cmdTutor"
        Me.cmdTutor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTutor.Size = New System.Drawing.Size(96, 28)
        Me.cmdTutor.TabIndex = 138
        Me.cmdTutor.Text = "Tutor§01486§"
        Me.cmdTutor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTutor.UseVisualStyleBackColor = False
        '
        'cmdChapDir
        '
        Me.cmdChapDir.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChapDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChapDir.FlatAppearance.BorderSize = 0
        Me.cmdChapDir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdChapDir.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapDir.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChapDir.Location = New System.Drawing.Point(108, 8)
        Me.cmdChapDir.Name = "cmdChapDir"
        Me.cmdChapDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChapDir.Size = New System.Drawing.Size(176, 28)
        Me.cmdChapDir.TabIndex = 137
        Me.cmdChapDir.Text = "Kapitelauswahl§01487§"
        Me.cmdChapDir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdChapDir.UseVisualStyleBackColor = False
        '
        'cmdCrit
        '
        Me.cmdCrit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCrit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCrit.FlatAppearance.BorderSize = 0
        Me.cmdCrit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCrit.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCrit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCrit.Location = New System.Drawing.Point(280, 8)
        Me.cmdCrit.Name = "cmdCrit"
        Me.cmdCrit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCrit.Size = New System.Drawing.Size(192, 28)
        Me.cmdCrit.TabIndex = 136
        Me.cmdCrit.Text = "Datenbankauswahl§01488§"
        Me.cmdCrit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCrit.UseVisualStyleBackColor = False
        '
        'uctFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlChapDir)
        Me.Controls.Add(Me.cmdCheat)
        Me.Controls.Add(Me.pnlSel)
        Me.Controls.Add(Me.cmdChapDir)
        Me.Controls.Add(Me.cmdTutor)
        Me.Controls.Add(Me.cmdCrit)
        Me.Controls.Add(Me.pnlCrit)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.Name = "uctFilter"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(681, 666)
        Me.pnlSel.ResumeLayout(False)
        Me.pnlSel.PerformLayout()
        Me.pnlLimit.ResumeLayout(False)
        Me.pnlLimit.PerformLayout()
        Me.pnlChapDir.ResumeLayout(False)
        Me.pnlChapDir.PerformLayout()
        Me.pnlFurtherFilter2.ResumeLayout(False)
        Me.pnlChapter.ResumeLayout(False)
        CType(Me.picChapDir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFurtherFilter1.ResumeLayout(False)
        Me.pnlFurtherFilter1.PerformLayout()
        Me.pnlCrit.ResumeLayout(False)
        Me.pnlCrit.PerformLayout()
        CType(Me.dgvFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChange.ResumeLayout(False)
        Me.pnlChange.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
