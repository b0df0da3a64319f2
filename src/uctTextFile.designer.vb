Partial Class uctTextFile
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabText = New System.Windows.Forms.TabControl()
        Me.tpgCont = New System.Windows.Forms.TabPage()
        Me.cboControls = New System.Windows.Forms.ComboBox()
        Me.lblContInsert = New System.Windows.Forms.Label()
        Me.lblLastText = New System.Windows.Forms.Label()
        Me.lblFirstText = New System.Windows.Forms.Label()
        Me.lblCont = New System.Windows.Forms.Label()
        Me.txtLast = New System.Windows.Forms.TextBox()
        Me.txtFirst = New System.Windows.Forms.TextBox()
        Me.cboCont = New System.Windows.Forms.ComboBox()
        Me.txtCont = New System.Windows.Forms.TextBox()
        Me.cmdTipp = New System.Windows.Forms.Button()
        Me.cmdStandard = New System.Windows.Forms.Button()
        Me.tpgSettings = New System.Windows.Forms.TabPage()
        Me.cboAddMarkStyle = New System.Windows.Forms.ComboBox()
        Me.chkAddMark = New System.Windows.Forms.CheckBox()
        Me.pnlLoadMode = New System.Windows.Forms.Panel()
        Me.optOverwrite = New System.Windows.Forms.RadioButton()
        Me.optAppend = New System.Windows.Forms.RadioButton()
        Me.chkAvoidTwins = New System.Windows.Forms.CheckBox()
        Me.lblPreviewChar = New System.Windows.Forms.Label()
        Me.cboEncoding = New System.Windows.Forms.ComboBox()
        Me.txtPreviewChar = New System.Windows.Forms.TextBox()
        Me.cboGapStyle = New System.Windows.Forms.ComboBox()
        Me.txtNum = New System.Windows.Forms.TextBox()
        Me.cboMedMarkStyle = New System.Windows.Forms.ComboBox()
        Me.cboMedStyle = New System.Windows.Forms.ComboBox()
        Me.cboGapMarkStyle = New System.Windows.Forms.ComboBox()
        Me.pnlShowAdd = New System.Windows.Forms.Panel()
        Me.chkShowAddPuz = New System.Windows.Forms.CheckBox()
        Me.chkShowAddRig = New System.Windows.Forms.CheckBox()
        Me.chkShowAddWro = New System.Windows.Forms.CheckBox()
        Me.chkShowAddInf = New System.Windows.Forms.CheckBox()
        Me.lblEncoding = New System.Windows.Forms.Label()
        Me.chkMedMark = New System.Windows.Forms.CheckBox()
        Me.chkShowMed = New System.Windows.Forms.CheckBox()
        Me.chkUseSep = New System.Windows.Forms.CheckBox()
        Me.chkGapMark = New System.Windows.Forms.CheckBox()
        Me.chkShowAddAdd = New System.Windows.Forms.CheckBox()
        Me.chkGapLen = New System.Windows.Forms.CheckBox()
        Me.lblPreview = New System.Windows.Forms.Label()
        Me.lblGapStyle = New System.Windows.Forms.Label()
        Me.lblNumCapt = New System.Windows.Forms.Label()
        Me.tpgSep = New System.Windows.Forms.TabPage()
        Me.chkSepProtectedSpace = New System.Windows.Forms.CheckBox()
        Me.lblSepNumOther = New System.Windows.Forms.Label()
        Me.lblSepNumRoman = New System.Windows.Forms.Label()
        Me.chkSepNumAsterisk = New System.Windows.Forms.CheckBox()
        Me.chkSepNumPlus = New System.Windows.Forms.CheckBox()
        Me.chkSepNumMinus = New System.Windows.Forms.CheckBox()
        Me.chkSepNumRomanSmBracks = New System.Windows.Forms.CheckBox()
        Me.chkSepNumRomanSmBrack = New System.Windows.Forms.CheckBox()
        Me.chkSepNumRomanSmDot = New System.Windows.Forms.CheckBox()
        Me.chkSepUseSrt = New System.Windows.Forms.CheckBox()
        Me.chkSepUseTrim = New System.Windows.Forms.CheckBox()
        Me.chkSepNumUsePar = New System.Windows.Forms.CheckBox()
        Me.chkSepNumOther = New System.Windows.Forms.CheckBox()
        Me.txtSepNumOther = New System.Windows.Forms.TextBox()
        Me.chkSepNumRomanCapBracks = New System.Windows.Forms.CheckBox()
        Me.chkSepNumRomanCapBrack = New System.Windows.Forms.CheckBox()
        Me.chkSepNumRomanCapDot = New System.Windows.Forms.CheckBox()
        Me.chkSepNumAbcBracks = New System.Windows.Forms.CheckBox()
        Me.chkSepNumAbcBrack = New System.Windows.Forms.CheckBox()
        Me.chkSepNumAbcDot = New System.Windows.Forms.CheckBox()
        Me.chkSepNum123Bracks = New System.Windows.Forms.CheckBox()
        Me.chkSepNum123Brack = New System.Windows.Forms.CheckBox()
        Me.chkSepNum123Dot = New System.Windows.Forms.CheckBox()
        Me.lblSepNum = New System.Windows.Forms.Label()
        Me.chkSepTabTag = New System.Windows.Forms.CheckBox()
        Me.chkSepTabOther = New System.Windows.Forms.CheckBox()
        Me.chkSepTabFwd = New System.Windows.Forms.CheckBox()
        Me.chkSepTabMinus = New System.Windows.Forms.CheckBox()
        Me.txtSepTabOther = New System.Windows.Forms.TextBox()
        Me.lblSepTab = New System.Windows.Forms.Label()
        Me.chkSepParTag = New System.Windows.Forms.CheckBox()
        Me.chkSepParOther = New System.Windows.Forms.CheckBox()
        Me.chkSepParParMark = New System.Windows.Forms.CheckBox()
        Me.chkSepParSlash = New System.Windows.Forms.CheckBox()
        Me.txtSepParOther = New System.Windows.Forms.TextBox()
        Me.lblSepPar = New System.Windows.Forms.Label()
        Me.chkSepWrdOther = New System.Windows.Forms.CheckBox()
        Me.chkSepWrdSlash = New System.Windows.Forms.CheckBox()
        Me.chkSepWrdSemiColon = New System.Windows.Forms.CheckBox()
        Me.chkSepWrdComma = New System.Windows.Forms.CheckBox()
        Me.txtSepWrdOther = New System.Windows.Forms.TextBox()
        Me.lblSepWrd = New System.Windows.Forms.Label()
        Me.tpgStyleImport = New System.Windows.Forms.TabPage()
        Me.cmdStyleImportReset = New System.Windows.Forms.Button()
        Me.cmdStyleImportPropsNone = New System.Windows.Forms.Button()
        Me.cmdStyleImportPropsAll = New System.Windows.Forms.Button()
        Me.lstStyleImportProps = New System.Windows.Forms.CheckedListBox()
        Me.lblStyleImportProps = New System.Windows.Forms.Label()
        Me.cmdStyleImportDown = New System.Windows.Forms.Button()
        Me.cmdStyleImportUp = New System.Windows.Forms.Button()
        Me.cmdStyleImportNone = New System.Windows.Forms.Button()
        Me.cmdStyleImportAll = New System.Windows.Forms.Button()
        Me.lstStyleImport = New System.Windows.Forms.CheckedListBox()
        Me.lblStyImport = New System.Windows.Forms.Label()
        Me.lblStyleImportInfo = New System.Windows.Forms.Label()
        Me.tpgStyleExport = New System.Windows.Forms.TabPage()
        Me.cmdStyleExportPropsNone = New System.Windows.Forms.Button()
        Me.cmdStyleExportPropsAll = New System.Windows.Forms.Button()
        Me.lstStyleExportProps = New System.Windows.Forms.CheckedListBox()
        Me.lblStyleExportProps = New System.Windows.Forms.Label()
        Me.lblStyleExportInfo = New System.Windows.Forms.Label()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.lblLoadHead = New System.Windows.Forms.Label()
        Me.lblSaveHead = New System.Windows.Forms.Label()
        Me.tabText.SuspendLayout()
        Me.tpgCont.SuspendLayout()
        Me.tpgSettings.SuspendLayout()
        Me.pnlLoadMode.SuspendLayout()
        Me.pnlShowAdd.SuspendLayout()
        Me.tpgSep.SuspendLayout()
        Me.tpgStyleImport.SuspendLayout()
        Me.tpgStyleExport.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabText
        '
        Me.tabText.Controls.Add(Me.tpgCont)
        Me.tabText.Controls.Add(Me.tpgSettings)
        Me.tabText.Controls.Add(Me.tpgSep)
        Me.tabText.Controls.Add(Me.tpgStyleImport)
        Me.tabText.Controls.Add(Me.tpgStyleExport)
        Me.tabText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabText.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabText.Location = New System.Drawing.Point(12, 56)
        Me.tabText.Name = "tabText"
        Me.tabText.SelectedIndex = 1
        Me.tabText.Size = New System.Drawing.Size(480, 372)
        Me.tabText.TabIndex = 0
        '
        'tpgCont
        '
        Me.tpgCont.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgCont.Controls.Add(Me.cboControls)
        Me.tpgCont.Controls.Add(Me.lblContInsert)
        Me.tpgCont.Controls.Add(Me.lblLastText)
        Me.tpgCont.Controls.Add(Me.lblFirstText)
        Me.tpgCont.Controls.Add(Me.lblCont)
        Me.tpgCont.Controls.Add(Me.txtLast)
        Me.tpgCont.Controls.Add(Me.txtFirst)
        Me.tpgCont.Controls.Add(Me.cboCont)
        Me.tpgCont.Controls.Add(Me.txtCont)
        Me.tpgCont.Controls.Add(Me.cmdTipp)
        Me.tpgCont.Controls.Add(Me.cmdStandard)
        Me.tpgCont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgCont.Location = New System.Drawing.Point(4, 22)
        Me.tpgCont.Name = "tpgCont"
        Me.tpgCont.Size = New System.Drawing.Size(472, 346)
        Me.tpgCont.TabIndex = 1
        Me.tpgCont.Text = "&Aufbau§03355§"
        Me.tpgCont.UseVisualStyleBackColor = True
        '
        'cboControls
        '
        Me.cboControls.BackColor = System.Drawing.SystemColors.Window
        Me.cboControls.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboControls.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboControls.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboControls.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboControls.FormattingEnabled = True
        Me.cboControls.Location = New System.Drawing.Point(16, 308)
        Me.cboControls.Name = "cboControls"
        Me.cboControls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboControls.Size = New System.Drawing.Size(240, 22)
        Me.cboControls.TabIndex = 8
        Me.cboControls.Visible = False
        '
        'lblContInsert
        '
        Me.lblContInsert.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblContInsert.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContInsert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContInsert.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblContInsert.Location = New System.Drawing.Point(168, 94)
        Me.lblContInsert.Name = "lblContInsert"
        Me.lblContInsert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContInsert.Size = New System.Drawing.Size(136, 17)
        Me.lblContInsert.TabIndex = 2
        Me.lblContInsert.Text = "Element e&infügen:§03359§"
        Me.lblContInsert.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLastText
        '
        Me.lblLastText.AutoSize = True
        Me.lblLastText.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLastText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastText.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLastText.Location = New System.Drawing.Point(16, 228)
        Me.lblLastText.Name = "lblLastText"
        Me.lblLastText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastText.Size = New System.Drawing.Size(191, 16)
        Me.lblLastText.TabIndex = 6
        Me.lblLastText.Text = "Abschließender Te&xt:§03356§"
        Me.lblLastText.Visible = False
        '
        'lblFirstText
        '
        Me.lblFirstText.AutoSize = True
        Me.lblFirstText.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFirstText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFirstText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstText.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFirstText.Location = New System.Drawing.Point(16, 16)
        Me.lblFirstText.Name = "lblFirstText"
        Me.lblFirstText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFirstText.Size = New System.Drawing.Size(174, 16)
        Me.lblFirstText.TabIndex = 0
        Me.lblFirstText.Text = "&Vorlaufender Text:§03357§"
        Me.lblFirstText.Visible = False
        '
        'lblCont
        '
        Me.lblCont.AutoSize = True
        Me.lblCont.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCont.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCont.Location = New System.Drawing.Point(16, 94)
        Me.lblCont.Name = "lblCont"
        Me.lblCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCont.Size = New System.Drawing.Size(175, 16)
        Me.lblCont.TabIndex = 4
        Me.lblCont.Text = "&Aufbau (Hauptteil):§08159§"
        '
        'txtLast
        '
        Me.txtLast.AcceptsReturn = True
        Me.txtLast.BackColor = System.Drawing.SystemColors.Window
        Me.txtLast.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLast.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLast.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLast.Location = New System.Drawing.Point(16, 252)
        Me.txtLast.MaxLength = 0
        Me.txtLast.Multiline = True
        Me.txtLast.Name = "txtLast"
        Me.txtLast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLast.Size = New System.Drawing.Size(440, 35)
        Me.txtLast.TabIndex = 7
        Me.txtLast.Visible = False
        '
        'txtFirst
        '
        Me.txtFirst.AcceptsReturn = True
        Me.txtFirst.BackColor = System.Drawing.SystemColors.Window
        Me.txtFirst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFirst.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFirst.Location = New System.Drawing.Point(16, 40)
        Me.txtFirst.MaxLength = 0
        Me.txtFirst.Multiline = True
        Me.txtFirst.Name = "txtFirst"
        Me.txtFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFirst.Size = New System.Drawing.Size(440, 36)
        Me.txtFirst.TabIndex = 1
        Me.txtFirst.Visible = False
        '
        'cboCont
        '
        Me.cboCont.BackColor = System.Drawing.SystemColors.Window
        Me.cboCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCont.DropDownHeight = 320
        Me.cboCont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCont.FormattingEnabled = True
        Me.cboCont.IntegralHeight = False
        Me.cboCont.Location = New System.Drawing.Point(312, 92)
        Me.cboCont.Name = "cboCont"
        Me.cboCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCont.Size = New System.Drawing.Size(145, 22)
        Me.cboCont.TabIndex = 3
        '
        'txtCont
        '
        Me.txtCont.AcceptsReturn = True
        Me.txtCont.BackColor = System.Drawing.SystemColors.Window
        Me.txtCont.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCont.HideSelection = False
        Me.txtCont.Location = New System.Drawing.Point(16, 118)
        Me.txtCont.MaxLength = 0
        Me.txtCont.Multiline = True
        Me.txtCont.Name = "txtCont"
        Me.txtCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCont.Size = New System.Drawing.Size(440, 96)
        Me.txtCont.TabIndex = 5
        '
        'cmdTipp
        '
        Me.cmdTipp.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdTipp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTipp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTipp.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdTipp.Location = New System.Drawing.Point(264, 308)
        Me.cmdTipp.Name = "cmdTipp"
        Me.cmdTipp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTipp.Size = New System.Drawing.Size(48, 25)
        Me.cmdTipp.TabIndex = 9
        Me.cmdTipp.Text = "&Tipp§03360§"
        Me.cmdTipp.UseVisualStyleBackColor = False
        Me.cmdTipp.Visible = False
        '
        'cmdStandard
        '
        Me.cmdStandard.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStandard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStandard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStandard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStandard.Location = New System.Drawing.Point(312, 308)
        Me.cmdStandard.Name = "cmdStandard"
        Me.cmdStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStandard.Size = New System.Drawing.Size(145, 25)
        Me.cmdStandard.TabIndex = 10
        Me.cmdStandard.Text = "&Standardeinstellungen§03361§"
        Me.cmdStandard.UseVisualStyleBackColor = False
        '
        'tpgSettings
        '
        Me.tpgSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSettings.Controls.Add(Me.cboAddMarkStyle)
        Me.tpgSettings.Controls.Add(Me.chkAddMark)
        Me.tpgSettings.Controls.Add(Me.pnlLoadMode)
        Me.tpgSettings.Controls.Add(Me.chkAvoidTwins)
        Me.tpgSettings.Controls.Add(Me.lblPreviewChar)
        Me.tpgSettings.Controls.Add(Me.cboEncoding)
        Me.tpgSettings.Controls.Add(Me.txtPreviewChar)
        Me.tpgSettings.Controls.Add(Me.cboGapStyle)
        Me.tpgSettings.Controls.Add(Me.txtNum)
        Me.tpgSettings.Controls.Add(Me.cboMedMarkStyle)
        Me.tpgSettings.Controls.Add(Me.cboMedStyle)
        Me.tpgSettings.Controls.Add(Me.cboGapMarkStyle)
        Me.tpgSettings.Controls.Add(Me.pnlShowAdd)
        Me.tpgSettings.Controls.Add(Me.lblEncoding)
        Me.tpgSettings.Controls.Add(Me.chkMedMark)
        Me.tpgSettings.Controls.Add(Me.chkShowMed)
        Me.tpgSettings.Controls.Add(Me.chkUseSep)
        Me.tpgSettings.Controls.Add(Me.chkGapMark)
        Me.tpgSettings.Controls.Add(Me.chkShowAddAdd)
        Me.tpgSettings.Controls.Add(Me.chkGapLen)
        Me.tpgSettings.Controls.Add(Me.lblPreview)
        Me.tpgSettings.Controls.Add(Me.lblGapStyle)
        Me.tpgSettings.Controls.Add(Me.lblNumCapt)
        Me.tpgSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpgSettings.Name = "tpgSettings"
        Me.tpgSettings.Size = New System.Drawing.Size(472, 346)
        Me.tpgSettings.TabIndex = 2
        Me.tpgSettings.Text = "&Einstellungen§03362§"
        Me.tpgSettings.UseVisualStyleBackColor = True
        '
        'cboAddMarkStyle
        '
        Me.cboAddMarkStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cboAddMarkStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAddMarkStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAddMarkStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAddMarkStyle.FormattingEnabled = True
        Me.cboAddMarkStyle.Location = New System.Drawing.Point(208, 204)
        Me.cboAddMarkStyle.Name = "cboAddMarkStyle"
        Me.cboAddMarkStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAddMarkStyle.Size = New System.Drawing.Size(161, 22)
        Me.cboAddMarkStyle.TabIndex = 12
        Me.cboAddMarkStyle.Text = "ComboBox1"
        '
        'chkAddMark
        '
        Me.chkAddMark.AutoSize = True
        Me.chkAddMark.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAddMark.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAddMark.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddMark.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAddMark.Location = New System.Drawing.Point(16, 206)
        Me.chkAddMark.Name = "chkAddMark"
        Me.chkAddMark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAddMark.Size = New System.Drawing.Size(174, 18)
        Me.chkAddMark.TabIndex = 11
        Me.chkAddMark.Text = "Markierung der Zusatzinfos:§09929§"
        Me.chkAddMark.UseVisualStyleBackColor = False
        '
        'pnlLoadMode
        '
        Me.pnlLoadMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLoadMode.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlLoadMode.Controls.Add(Me.optOverwrite)
        Me.pnlLoadMode.Controls.Add(Me.optAppend)
        Me.pnlLoadMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlLoadMode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlLoadMode.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlLoadMode.Location = New System.Drawing.Point(8, 8)
        Me.pnlLoadMode.Name = "pnlLoadMode"
        Me.pnlLoadMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlLoadMode.Size = New System.Drawing.Size(456, 49)
        Me.pnlLoadMode.TabIndex = 0
        '
        'optOverwrite
        '
        Me.optOverwrite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optOverwrite.AutoSize = True
        Me.optOverwrite.BackColor = System.Drawing.SystemColors.Highlight
        Me.optOverwrite.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOverwrite.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOverwrite.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optOverwrite.Location = New System.Drawing.Point(8, 32)
        Me.optOverwrite.Name = "optOverwrite"
        Me.optOverwrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOverwrite.Size = New System.Drawing.Size(270, 18)
        Me.optOverwrite.TabIndex = 1
        Me.optOverwrite.Text = "In &bestehende V+einträge hineinschreiben§03364§"
        Me.optOverwrite.UseVisualStyleBackColor = False
        '
        'optAppend
        '
        Me.optAppend.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optAppend.AutoSize = True
        Me.optAppend.BackColor = System.Drawing.SystemColors.Highlight
        Me.optAppend.Checked = True
        Me.optAppend.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAppend.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAppend.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optAppend.Location = New System.Drawing.Point(8, 8)
        Me.optAppend.Name = "optAppend"
        Me.optAppend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAppend.Size = New System.Drawing.Size(300, 18)
        Me.optAppend.TabIndex = 0
        Me.optAppend.TabStop = True
        Me.optAppend.Text = "&Neue V+einträge an bestehende Liste anhängen§03365§"
        Me.optAppend.UseVisualStyleBackColor = False
        '
        'chkAvoidTwins
        '
        Me.chkAvoidTwins.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAvoidTwins.AutoSize = True
        Me.chkAvoidTwins.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAvoidTwins.Checked = True
        Me.chkAvoidTwins.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAvoidTwins.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAvoidTwins.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAvoidTwins.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAvoidTwins.Location = New System.Drawing.Point(16, 272)
        Me.chkAvoidTwins.Name = "chkAvoidTwins"
        Me.chkAvoidTwins.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAvoidTwins.Size = New System.Drawing.Size(219, 18)
        Me.chkAvoidTwins.TabIndex = 15
        Me.chkAvoidTwins.Text = "Doppelte V+einträge vermeiden§09784§"
        Me.chkAvoidTwins.UseVisualStyleBackColor = False
        '
        'lblPreviewChar
        '
        Me.lblPreviewChar.AutoSize = True
        Me.lblPreviewChar.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPreviewChar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPreviewChar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreviewChar.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPreviewChar.Location = New System.Drawing.Point(280, 300)
        Me.lblPreviewChar.Name = "lblPreviewChar"
        Me.lblPreviewChar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPreviewChar.Size = New System.Drawing.Size(88, 14)
        Me.lblPreviewChar.TabIndex = 18
        Me.lblPreviewChar.Text = "Zeichen§03375§"
        '
        'cboEncoding
        '
        Me.cboEncoding.BackColor = System.Drawing.SystemColors.Window
        Me.cboEncoding.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboEncoding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEncoding.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEncoding.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboEncoding.FormattingEnabled = True
        Me.cboEncoding.Location = New System.Drawing.Point(208, 320)
        Me.cboEncoding.Name = "cboEncoding"
        Me.cboEncoding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboEncoding.Size = New System.Drawing.Size(161, 22)
        Me.cboEncoding.TabIndex = 20
        '
        'txtPreviewChar
        '
        Me.txtPreviewChar.AcceptsReturn = True
        Me.txtPreviewChar.BackColor = System.Drawing.SystemColors.Window
        Me.txtPreviewChar.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPreviewChar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPreviewChar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPreviewChar.Location = New System.Drawing.Point(208, 296)
        Me.txtPreviewChar.MaxLength = 0
        Me.txtPreviewChar.Name = "txtPreviewChar"
        Me.txtPreviewChar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPreviewChar.Size = New System.Drawing.Size(57, 20)
        Me.txtPreviewChar.TabIndex = 17
        Me.txtPreviewChar.Text = "1000"
        Me.txtPreviewChar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboGapStyle
        '
        Me.cboGapStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cboGapStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGapStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGapStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGapStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGapStyle.FormattingEnabled = True
        Me.cboGapStyle.Location = New System.Drawing.Point(208, 38)
        Me.cboGapStyle.Name = "cboGapStyle"
        Me.cboGapStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGapStyle.Size = New System.Drawing.Size(161, 22)
        Me.cboGapStyle.TabIndex = 2
        '
        'txtNum
        '
        Me.txtNum.AcceptsReturn = True
        Me.txtNum.BackColor = System.Drawing.SystemColors.Window
        Me.txtNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNum.Location = New System.Drawing.Point(192, 14)
        Me.txtNum.MaxLength = 0
        Me.txtNum.Name = "txtNum"
        Me.txtNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNum.Size = New System.Drawing.Size(41, 20)
        Me.txtNum.TabIndex = 1
        Me.txtNum.Text = "1"
        '
        'cboMedMarkStyle
        '
        Me.cboMedMarkStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cboMedMarkStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMedMarkStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMedMarkStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMedMarkStyle.FormattingEnabled = True
        Me.cboMedMarkStyle.Location = New System.Drawing.Point(208, 110)
        Me.cboMedMarkStyle.Name = "cboMedMarkStyle"
        Me.cboMedMarkStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMedMarkStyle.Size = New System.Drawing.Size(161, 22)
        Me.cboMedMarkStyle.TabIndex = 8
        Me.cboMedMarkStyle.Text = "cboMedMarkStyle"
        '
        'cboMedStyle
        '
        Me.cboMedStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cboMedStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMedStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMedStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMedStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMedStyle.FormattingEnabled = True
        Me.cboMedStyle.Location = New System.Drawing.Point(208, 86)
        Me.cboMedStyle.Name = "cboMedStyle"
        Me.cboMedStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMedStyle.Size = New System.Drawing.Size(161, 22)
        Me.cboMedStyle.TabIndex = 6
        Me.cboMedStyle.Visible = False
        '
        'cboGapMarkStyle
        '
        Me.cboGapMarkStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cboGapMarkStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGapMarkStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGapMarkStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGapMarkStyle.FormattingEnabled = True
        Me.cboGapMarkStyle.Location = New System.Drawing.Point(208, 62)
        Me.cboGapMarkStyle.Name = "cboGapMarkStyle"
        Me.cboGapMarkStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGapMarkStyle.Size = New System.Drawing.Size(161, 22)
        Me.cboGapMarkStyle.TabIndex = 4
        Me.cboGapMarkStyle.Text = "cboGapMarkStyle"
        '
        'pnlShowAdd
        '
        Me.pnlShowAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlShowAdd.Controls.Add(Me.chkShowAddPuz)
        Me.pnlShowAdd.Controls.Add(Me.chkShowAddRig)
        Me.pnlShowAdd.Controls.Add(Me.chkShowAddWro)
        Me.pnlShowAdd.Controls.Add(Me.chkShowAddInf)
        Me.pnlShowAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlShowAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlShowAdd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlShowAdd.Location = New System.Drawing.Point(192, 136)
        Me.pnlShowAdd.Name = "pnlShowAdd"
        Me.pnlShowAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlShowAdd.Size = New System.Drawing.Size(240, 66)
        Me.pnlShowAdd.TabIndex = 10
        Me.pnlShowAdd.Visible = False
        '
        'chkShowAddPuz
        '
        Me.chkShowAddPuz.AutoSize = True
        Me.chkShowAddPuz.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowAddPuz.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowAddPuz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAddPuz.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowAddPuz.Location = New System.Drawing.Point(16, 48)
        Me.chkShowAddPuz.Name = "chkShowAddPuz"
        Me.chkShowAddPuz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowAddPuz.Size = New System.Drawing.Size(98, 18)
        Me.chkShowAddPuz.TabIndex = 3
        Me.chkShowAddPuz.Text = "R&ätsel-Texte§09930§"
        Me.chkShowAddPuz.UseVisualStyleBackColor = False
        '
        'chkShowAddRig
        '
        Me.chkShowAddRig.AutoSize = True
        Me.chkShowAddRig.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowAddRig.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowAddRig.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAddRig.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowAddRig.Location = New System.Drawing.Point(16, 0)
        Me.chkShowAddRig.Name = "chkShowAddRig"
        Me.chkShowAddRig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowAddRig.Size = New System.Drawing.Size(166, 18)
        Me.chkShowAddRig.TabIndex = 0
        Me.chkShowAddRig.Text = "&Richtige Alternativen§03370§"
        Me.chkShowAddRig.UseVisualStyleBackColor = False
        '
        'chkShowAddWro
        '
        Me.chkShowAddWro.AutoSize = True
        Me.chkShowAddWro.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowAddWro.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowAddWro.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAddWro.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowAddWro.Location = New System.Drawing.Point(16, 16)
        Me.chkShowAddWro.Name = "chkShowAddWro"
        Me.chkShowAddWro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowAddWro.Size = New System.Drawing.Size(166, 18)
        Me.chkShowAddWro.TabIndex = 1
        Me.chkShowAddWro.Text = "&Falsche Alternativen§03371§"
        Me.chkShowAddWro.UseVisualStyleBackColor = False
        '
        'chkShowAddInf
        '
        Me.chkShowAddInf.AutoSize = True
        Me.chkShowAddInf.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowAddInf.Checked = True
        Me.chkShowAddInf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowAddInf.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowAddInf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAddInf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowAddInf.Location = New System.Drawing.Point(16, 32)
        Me.chkShowAddInf.Name = "chkShowAddInf"
        Me.chkShowAddInf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowAddInf.Size = New System.Drawing.Size(116, 18)
        Me.chkShowAddInf.TabIndex = 2
        Me.chkShowAddInf.Text = "&Lernhilfen§03372§"
        Me.chkShowAddInf.UseVisualStyleBackColor = False
        '
        'lblEncoding
        '
        Me.lblEncoding.AutoSize = True
        Me.lblEncoding.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEncoding.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEncoding.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEncoding.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEncoding.Location = New System.Drawing.Point(16, 320)
        Me.lblEncoding.Name = "lblEncoding"
        Me.lblEncoding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEncoding.Size = New System.Drawing.Size(166, 14)
        Me.lblEncoding.TabIndex = 19
        Me.lblEncoding.Text = "Codierung der Textdatei:§03363§"
        '
        'chkMedMark
        '
        Me.chkMedMark.AutoSize = True
        Me.chkMedMark.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMedMark.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMedMark.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMedMark.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMedMark.Location = New System.Drawing.Point(16, 112)
        Me.chkMedMark.Name = "chkMedMark"
        Me.chkMedMark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMedMark.Size = New System.Drawing.Size(225, 18)
        Me.chkMedMark.TabIndex = 7
        Me.chkMedMark.Text = "Markierung der Media-&Verweise:§03366§"
        Me.chkMedMark.UseVisualStyleBackColor = False
        '
        'chkShowMed
        '
        Me.chkShowMed.AutoSize = True
        Me.chkShowMed.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowMed.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowMed.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowMed.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowMed.Location = New System.Drawing.Point(16, 88)
        Me.chkShowMed.Name = "chkShowMed"
        Me.chkShowMed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowMed.Size = New System.Drawing.Size(150, 18)
        Me.chkShowMed.TabIndex = 5
        Me.chkShowMed.Text = "&Media-Verweise:§03367§"
        Me.chkShowMed.UseVisualStyleBackColor = False
        '
        'chkUseSep
        '
        Me.chkUseSep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUseSep.AutoSize = True
        Me.chkUseSep.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkUseSep.Checked = True
        Me.chkUseSep.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseSep.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseSep.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseSep.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkUseSep.Location = New System.Drawing.Point(16, 232)
        Me.chkUseSep.Name = "chkUseSep"
        Me.chkUseSep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseSep.Size = New System.Drawing.Size(335, 18)
        Me.chkUseSep.TabIndex = 13
        Me.chkUseSep.Text = "Stichwörter sind durch &Kommata und Semikola getrennt§03368§"
        Me.chkUseSep.UseVisualStyleBackColor = False
        '
        'chkGapMark
        '
        Me.chkGapMark.AutoSize = True
        Me.chkGapMark.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGapMark.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGapMark.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGapMark.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGapMark.Location = New System.Drawing.Point(16, 64)
        Me.chkGapMark.Name = "chkGapMark"
        Me.chkGapMark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGapMark.Size = New System.Drawing.Size(181, 18)
        Me.chkGapMark.TabIndex = 3
        Me.chkGapMark.Text = "Markierung der Lüc&ken:§03369§"
        Me.chkGapMark.UseVisualStyleBackColor = False
        '
        'chkShowAddAdd
        '
        Me.chkShowAddAdd.AutoSize = True
        Me.chkShowAddAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowAddAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowAddAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAddAdd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowAddAdd.Location = New System.Drawing.Point(16, 136)
        Me.chkShowAddAdd.Name = "chkShowAddAdd"
        Me.chkShowAddAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowAddAdd.Size = New System.Drawing.Size(170, 18)
        Me.chkShowAddAdd.TabIndex = 9
        Me.chkShowAddAdd.Text = "&Zusatzinformationen:§03373§"
        Me.chkShowAddAdd.UseVisualStyleBackColor = False
        '
        'chkGapLen
        '
        Me.chkGapLen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkGapLen.AutoSize = True
        Me.chkGapLen.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGapLen.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGapLen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGapLen.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGapLen.Location = New System.Drawing.Point(16, 252)
        Me.chkGapLen.Name = "chkGapLen"
        Me.chkGapLen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGapLen.Size = New System.Drawing.Size(410, 18)
        Me.chkGapLen.TabIndex = 14
        Me.chkGapLen.Text = "L&ücken: Anzahl der Unterstriche oder Punkte{{dots}} = Buchstabenzahl§03374§"
        Me.chkGapLen.UseVisualStyleBackColor = False
        '
        'lblPreview
        '
        Me.lblPreview.AutoSize = True
        Me.lblPreview.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreview.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPreview.Location = New System.Drawing.Point(16, 300)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPreview.Size = New System.Drawing.Size(151, 14)
        Me.lblPreview.TabIndex = 16
        Me.lblPreview.Text = "Länge der Vorschau:§03376§"
        '
        'lblGapStyle
        '
        Me.lblGapStyle.AutoSize = True
        Me.lblGapStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGapStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGapStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGapStyle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGapStyle.Location = New System.Drawing.Point(16, 40)
        Me.lblGapStyle.Name = "lblGapStyle"
        Me.lblGapStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGapStyle.Size = New System.Drawing.Size(134, 14)
        Me.lblGapStyle.TabIndex = 53
        Me.lblGapStyle.Text = "Inhalt der Lücken:§03377§"
        '
        'lblNumCapt
        '
        Me.lblNumCapt.AutoSize = True
        Me.lblNumCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNumCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNumCapt.Location = New System.Drawing.Point(16, 16)
        Me.lblNumCapt.Name = "lblNumCapt"
        Me.lblNumCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumCapt.Size = New System.Drawing.Size(175, 14)
        Me.lblNumCapt.TabIndex = 52
        Me.lblNumCapt.Text = "Nummerierung starten bei:§03378§"
        '
        'tpgSep
        '
        Me.tpgSep.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSep.Controls.Add(Me.chkSepProtectedSpace)
        Me.tpgSep.Controls.Add(Me.lblSepNumOther)
        Me.tpgSep.Controls.Add(Me.lblSepNumRoman)
        Me.tpgSep.Controls.Add(Me.chkSepNumAsterisk)
        Me.tpgSep.Controls.Add(Me.chkSepNumPlus)
        Me.tpgSep.Controls.Add(Me.chkSepNumMinus)
        Me.tpgSep.Controls.Add(Me.chkSepNumRomanSmBracks)
        Me.tpgSep.Controls.Add(Me.chkSepNumRomanSmBrack)
        Me.tpgSep.Controls.Add(Me.chkSepNumRomanSmDot)
        Me.tpgSep.Controls.Add(Me.chkSepUseSrt)
        Me.tpgSep.Controls.Add(Me.chkSepUseTrim)
        Me.tpgSep.Controls.Add(Me.chkSepNumUsePar)
        Me.tpgSep.Controls.Add(Me.chkSepNumOther)
        Me.tpgSep.Controls.Add(Me.txtSepNumOther)
        Me.tpgSep.Controls.Add(Me.chkSepNumRomanCapBracks)
        Me.tpgSep.Controls.Add(Me.chkSepNumRomanCapBrack)
        Me.tpgSep.Controls.Add(Me.chkSepNumRomanCapDot)
        Me.tpgSep.Controls.Add(Me.chkSepNumAbcBracks)
        Me.tpgSep.Controls.Add(Me.chkSepNumAbcBrack)
        Me.tpgSep.Controls.Add(Me.chkSepNumAbcDot)
        Me.tpgSep.Controls.Add(Me.chkSepNum123Bracks)
        Me.tpgSep.Controls.Add(Me.chkSepNum123Brack)
        Me.tpgSep.Controls.Add(Me.chkSepNum123Dot)
        Me.tpgSep.Controls.Add(Me.lblSepNum)
        Me.tpgSep.Controls.Add(Me.chkSepTabTag)
        Me.tpgSep.Controls.Add(Me.chkSepTabOther)
        Me.tpgSep.Controls.Add(Me.chkSepTabFwd)
        Me.tpgSep.Controls.Add(Me.chkSepTabMinus)
        Me.tpgSep.Controls.Add(Me.txtSepTabOther)
        Me.tpgSep.Controls.Add(Me.lblSepTab)
        Me.tpgSep.Controls.Add(Me.chkSepParTag)
        Me.tpgSep.Controls.Add(Me.chkSepParOther)
        Me.tpgSep.Controls.Add(Me.chkSepParParMark)
        Me.tpgSep.Controls.Add(Me.chkSepParSlash)
        Me.tpgSep.Controls.Add(Me.txtSepParOther)
        Me.tpgSep.Controls.Add(Me.lblSepPar)
        Me.tpgSep.Controls.Add(Me.chkSepWrdOther)
        Me.tpgSep.Controls.Add(Me.chkSepWrdSlash)
        Me.tpgSep.Controls.Add(Me.chkSepWrdSemiColon)
        Me.tpgSep.Controls.Add(Me.chkSepWrdComma)
        Me.tpgSep.Controls.Add(Me.txtSepWrdOther)
        Me.tpgSep.Controls.Add(Me.lblSepWrd)
        Me.tpgSep.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSep.Location = New System.Drawing.Point(4, 22)
        Me.tpgSep.Name = "tpgSep"
        Me.tpgSep.Size = New System.Drawing.Size(472, 346)
        Me.tpgSep.TabIndex = 5
        Me.tpgSep.Text = "&Trennzeichen§09931§"
        '
        'chkSepProtectedSpace
        '
        Me.chkSepProtectedSpace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepProtectedSpace.AutoSize = True
        Me.chkSepProtectedSpace.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepProtectedSpace.Checked = True
        Me.chkSepProtectedSpace.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepProtectedSpace.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepProtectedSpace.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepProtectedSpace.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepProtectedSpace.Location = New System.Drawing.Point(19, 304)
        Me.chkSepProtectedSpace.Name = "chkSepProtectedSpace"
        Me.chkSepProtectedSpace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepProtectedSpace.Size = New System.Drawing.Size(178, 18)
        Me.chkSepProtectedSpace.TabIndex = 40
        Me.chkSepProtectedSpace.Text = "Bei Unterstrichen nicht trennen:"
        Me.chkSepProtectedSpace.UseVisualStyleBackColor = False
        '
        'lblSepNumOther
        '
        Me.lblSepNumOther.AutoSize = True
        Me.lblSepNumOther.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSepNumOther.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSepNumOther.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSepNumOther.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSepNumOther.Location = New System.Drawing.Point(248, 176)
        Me.lblSepNumOther.Name = "lblSepNumOther"
        Me.lblSepNumOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSepNumOther.Size = New System.Drawing.Size(161, 14)
        Me.lblSepNumOther.TabIndex = 32
        Me.lblSepNumOther.Text = "Weitere Aufzählungszeichen:§09932§"
        '
        'lblSepNumRoman
        '
        Me.lblSepNumRoman.AutoSize = True
        Me.lblSepNumRoman.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSepNumRoman.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSepNumRoman.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSepNumRoman.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSepNumRoman.Location = New System.Drawing.Point(248, 96)
        Me.lblSepNumRoman.Name = "lblSepNumRoman"
        Me.lblSepNumRoman.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSepNumRoman.Size = New System.Drawing.Size(168, 14)
        Me.lblSepNumRoman.TabIndex = 25
        Me.lblSepNumRoman.Text = "Römische Zahlen (nur I bis XII):§09933§"
        '
        'chkSepNumAsterisk
        '
        Me.chkSepNumAsterisk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumAsterisk.AutoSize = True
        Me.chkSepNumAsterisk.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumAsterisk.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumAsterisk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumAsterisk.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumAsterisk.Location = New System.Drawing.Point(264, 228)
        Me.chkSepNumAsterisk.Name = "chkSepNumAsterisk"
        Me.chkSepNumAsterisk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumAsterisk.Size = New System.Drawing.Size(50, 18)
        Me.chkSepNumAsterisk.TabIndex = 35
        Me.chkSepNumAsterisk.Text = "*  *  *"
        Me.chkSepNumAsterisk.UseVisualStyleBackColor = False
        '
        'chkSepNumPlus
        '
        Me.chkSepNumPlus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumPlus.AutoSize = True
        Me.chkSepNumPlus.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumPlus.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumPlus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumPlus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumPlus.Location = New System.Drawing.Point(264, 212)
        Me.chkSepNumPlus.Name = "chkSepNumPlus"
        Me.chkSepNumPlus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumPlus.Size = New System.Drawing.Size(56, 18)
        Me.chkSepNumPlus.TabIndex = 34
        Me.chkSepNumPlus.Text = "+  +  +"
        Me.chkSepNumPlus.UseVisualStyleBackColor = False
        '
        'chkSepNumMinus
        '
        Me.chkSepNumMinus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumMinus.AutoSize = True
        Me.chkSepNumMinus.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumMinus.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumMinus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumMinus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumMinus.Location = New System.Drawing.Point(264, 196)
        Me.chkSepNumMinus.Name = "chkSepNumMinus"
        Me.chkSepNumMinus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumMinus.Size = New System.Drawing.Size(50, 18)
        Me.chkSepNumMinus.TabIndex = 33
        Me.chkSepNumMinus.Text = "-  -  -"
        Me.chkSepNumMinus.UseVisualStyleBackColor = False
        '
        'chkSepNumRomanSmBracks
        '
        Me.chkSepNumRomanSmBracks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumRomanSmBracks.AutoSize = True
        Me.chkSepNumRomanSmBracks.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumRomanSmBracks.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumRomanSmBracks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumRomanSmBracks.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumRomanSmBracks.Location = New System.Drawing.Point(360, 148)
        Me.chkSepNumRomanSmBracks.Name = "chkSepNumRomanSmBracks"
        Me.chkSepNumRomanSmBracks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumRomanSmBracks.Size = New System.Drawing.Size(74, 18)
        Me.chkSepNumRomanSmBracks.TabIndex = 31
        Me.chkSepNumRomanSmBracks.Text = "(i)  (ii)  (iii)"
        Me.chkSepNumRomanSmBracks.UseVisualStyleBackColor = False
        '
        'chkSepNumRomanSmBrack
        '
        Me.chkSepNumRomanSmBrack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumRomanSmBrack.AutoSize = True
        Me.chkSepNumRomanSmBrack.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumRomanSmBrack.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumRomanSmBrack.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumRomanSmBrack.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumRomanSmBrack.Location = New System.Drawing.Point(360, 132)
        Me.chkSepNumRomanSmBrack.Name = "chkSepNumRomanSmBrack"
        Me.chkSepNumRomanSmBrack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumRomanSmBrack.Size = New System.Drawing.Size(62, 18)
        Me.chkSepNumRomanSmBrack.TabIndex = 30
        Me.chkSepNumRomanSmBrack.Text = "i)  ii)  iii)"
        Me.chkSepNumRomanSmBrack.UseVisualStyleBackColor = False
        '
        'chkSepNumRomanSmDot
        '
        Me.chkSepNumRomanSmDot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumRomanSmDot.AutoSize = True
        Me.chkSepNumRomanSmDot.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumRomanSmDot.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumRomanSmDot.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumRomanSmDot.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumRomanSmDot.Location = New System.Drawing.Point(360, 116)
        Me.chkSepNumRomanSmDot.Name = "chkSepNumRomanSmDot"
        Me.chkSepNumRomanSmDot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumRomanSmDot.Size = New System.Drawing.Size(59, 18)
        Me.chkSepNumRomanSmDot.TabIndex = 29
        Me.chkSepNumRomanSmDot.Text = "i.  ii.  iii."
        Me.chkSepNumRomanSmDot.UseVisualStyleBackColor = False
        '
        'chkSepUseSrt
        '
        Me.chkSepUseSrt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepUseSrt.AutoSize = True
        Me.chkSepUseSrt.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepUseSrt.Checked = True
        Me.chkSepUseSrt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepUseSrt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepUseSrt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepUseSrt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepUseSrt.Location = New System.Drawing.Point(19, 324)
        Me.chkSepUseSrt.Name = "chkSepUseSrt"
        Me.chkSepUseSrt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepUseSrt.Size = New System.Drawing.Size(196, 18)
        Me.chkSepUseSrt.TabIndex = 41
        Me.chkSepUseSrt.Text = "Sortiermarke automatisch setzen§09934§"
        Me.chkSepUseSrt.UseVisualStyleBackColor = False
        '
        'chkSepUseTrim
        '
        Me.chkSepUseTrim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepUseTrim.AutoSize = True
        Me.chkSepUseTrim.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepUseTrim.Checked = True
        Me.chkSepUseTrim.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepUseTrim.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepUseTrim.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepUseTrim.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepUseTrim.Location = New System.Drawing.Point(19, 284)
        Me.chkSepUseTrim.Name = "chkSepUseTrim"
        Me.chkSepUseTrim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepUseTrim.Size = New System.Drawing.Size(251, 18)
        Me.chkSepUseTrim.TabIndex = 39
        Me.chkSepUseTrim.Text = "Leerzeichen am Anfang und Ende entfernen§09935§"
        Me.chkSepUseTrim.UseVisualStyleBackColor = False
        '
        'chkSepNumUsePar
        '
        Me.chkSepNumUsePar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumUsePar.AutoSize = True
        Me.chkSepNumUsePar.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumUsePar.Checked = True
        Me.chkSepNumUsePar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepNumUsePar.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumUsePar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumUsePar.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumUsePar.Location = New System.Drawing.Point(19, 264)
        Me.chkSepNumUsePar.Name = "chkSepNumUsePar"
        Me.chkSepNumUsePar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumUsePar.Size = New System.Drawing.Size(295, 18)
        Me.chkSepNumUsePar.TabIndex = 38
        Me.chkSepNumUsePar.Text = "Bei Aufzählungen automatisch Absatzmarke einfügen§09936§"
        Me.chkSepNumUsePar.UseVisualStyleBackColor = False
        '
        'chkSepNumOther
        '
        Me.chkSepNumOther.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumOther.AutoSize = True
        Me.chkSepNumOther.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumOther.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumOther.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumOther.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumOther.Location = New System.Drawing.Point(360, 196)
        Me.chkSepNumOther.Name = "chkSepNumOther"
        Me.chkSepNumOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumOther.Size = New System.Drawing.Size(15, 14)
        Me.chkSepNumOther.TabIndex = 36
        Me.chkSepNumOther.UseVisualStyleBackColor = False
        '
        'txtSepNumOther
        '
        Me.txtSepNumOther.AcceptsReturn = True
        Me.txtSepNumOther.BackColor = System.Drawing.SystemColors.Window
        Me.txtSepNumOther.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSepNumOther.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSepNumOther.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSepNumOther.Location = New System.Drawing.Point(384, 194)
        Me.txtSepNumOther.MaxLength = 0
        Me.txtSepNumOther.Multiline = True
        Me.txtSepNumOther.Name = "txtSepNumOther"
        Me.txtSepNumOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSepNumOther.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSepNumOther.Size = New System.Drawing.Size(69, 52)
        Me.txtSepNumOther.TabIndex = 37
        Me.txtSepNumOther.Visible = False
        '
        'chkSepNumRomanCapBracks
        '
        Me.chkSepNumRomanCapBracks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumRomanCapBracks.AutoSize = True
        Me.chkSepNumRomanCapBracks.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumRomanCapBracks.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumRomanCapBracks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumRomanCapBracks.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumRomanCapBracks.Location = New System.Drawing.Point(264, 148)
        Me.chkSepNumRomanCapBracks.Name = "chkSepNumRomanCapBracks"
        Me.chkSepNumRomanCapBracks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumRomanCapBracks.Size = New System.Drawing.Size(74, 18)
        Me.chkSepNumRomanCapBracks.TabIndex = 28
        Me.chkSepNumRomanCapBracks.Text = "(I)  (II)  (III)"
        Me.chkSepNumRomanCapBracks.UseVisualStyleBackColor = False
        '
        'chkSepNumRomanCapBrack
        '
        Me.chkSepNumRomanCapBrack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumRomanCapBrack.AutoSize = True
        Me.chkSepNumRomanCapBrack.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumRomanCapBrack.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumRomanCapBrack.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumRomanCapBrack.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumRomanCapBrack.Location = New System.Drawing.Point(264, 132)
        Me.chkSepNumRomanCapBrack.Name = "chkSepNumRomanCapBrack"
        Me.chkSepNumRomanCapBrack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumRomanCapBrack.Size = New System.Drawing.Size(62, 18)
        Me.chkSepNumRomanCapBrack.TabIndex = 27
        Me.chkSepNumRomanCapBrack.Text = "I)  II)  III)"
        Me.chkSepNumRomanCapBrack.UseVisualStyleBackColor = False
        '
        'chkSepNumRomanCapDot
        '
        Me.chkSepNumRomanCapDot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumRomanCapDot.AutoSize = True
        Me.chkSepNumRomanCapDot.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumRomanCapDot.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumRomanCapDot.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumRomanCapDot.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumRomanCapDot.Location = New System.Drawing.Point(264, 116)
        Me.chkSepNumRomanCapDot.Name = "chkSepNumRomanCapDot"
        Me.chkSepNumRomanCapDot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumRomanCapDot.Size = New System.Drawing.Size(59, 18)
        Me.chkSepNumRomanCapDot.TabIndex = 26
        Me.chkSepNumRomanCapDot.Text = "I.  II.  III."
        Me.chkSepNumRomanCapDot.UseVisualStyleBackColor = False
        '
        'chkSepNumAbcBracks
        '
        Me.chkSepNumAbcBracks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumAbcBracks.AutoSize = True
        Me.chkSepNumAbcBracks.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumAbcBracks.Checked = True
        Me.chkSepNumAbcBracks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepNumAbcBracks.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumAbcBracks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumAbcBracks.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumAbcBracks.Location = New System.Drawing.Point(360, 68)
        Me.chkSepNumAbcBracks.Name = "chkSepNumAbcBracks"
        Me.chkSepNumAbcBracks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumAbcBracks.Size = New System.Drawing.Size(80, 18)
        Me.chkSepNumAbcBracks.TabIndex = 24
        Me.chkSepNumAbcBracks.Text = "(a)  (b)  (c)"
        Me.chkSepNumAbcBracks.UseVisualStyleBackColor = False
        '
        'chkSepNumAbcBrack
        '
        Me.chkSepNumAbcBrack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumAbcBrack.AutoSize = True
        Me.chkSepNumAbcBrack.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumAbcBrack.Checked = True
        Me.chkSepNumAbcBrack.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepNumAbcBrack.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumAbcBrack.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumAbcBrack.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumAbcBrack.Location = New System.Drawing.Point(360, 52)
        Me.chkSepNumAbcBrack.Name = "chkSepNumAbcBrack"
        Me.chkSepNumAbcBrack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumAbcBrack.Size = New System.Drawing.Size(68, 18)
        Me.chkSepNumAbcBrack.TabIndex = 23
        Me.chkSepNumAbcBrack.Text = "a)  b)  c)"
        Me.chkSepNumAbcBrack.UseVisualStyleBackColor = False
        '
        'chkSepNumAbcDot
        '
        Me.chkSepNumAbcDot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNumAbcDot.AutoSize = True
        Me.chkSepNumAbcDot.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNumAbcDot.Checked = True
        Me.chkSepNumAbcDot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepNumAbcDot.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNumAbcDot.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNumAbcDot.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNumAbcDot.Location = New System.Drawing.Point(360, 36)
        Me.chkSepNumAbcDot.Name = "chkSepNumAbcDot"
        Me.chkSepNumAbcDot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNumAbcDot.Size = New System.Drawing.Size(65, 18)
        Me.chkSepNumAbcDot.TabIndex = 22
        Me.chkSepNumAbcDot.Text = "a.  b.  c."
        Me.chkSepNumAbcDot.UseVisualStyleBackColor = False
        '
        'chkSepNum123Bracks
        '
        Me.chkSepNum123Bracks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNum123Bracks.AutoSize = True
        Me.chkSepNum123Bracks.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNum123Bracks.Checked = True
        Me.chkSepNum123Bracks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepNum123Bracks.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNum123Bracks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNum123Bracks.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNum123Bracks.Location = New System.Drawing.Point(264, 68)
        Me.chkSepNum123Bracks.Name = "chkSepNum123Bracks"
        Me.chkSepNum123Bracks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNum123Bracks.Size = New System.Drawing.Size(80, 18)
        Me.chkSepNum123Bracks.TabIndex = 21
        Me.chkSepNum123Bracks.Text = "(1)  (2)  (3)"
        Me.chkSepNum123Bracks.UseVisualStyleBackColor = False
        '
        'chkSepNum123Brack
        '
        Me.chkSepNum123Brack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNum123Brack.AutoSize = True
        Me.chkSepNum123Brack.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNum123Brack.Checked = True
        Me.chkSepNum123Brack.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepNum123Brack.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNum123Brack.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNum123Brack.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNum123Brack.Location = New System.Drawing.Point(264, 52)
        Me.chkSepNum123Brack.Name = "chkSepNum123Brack"
        Me.chkSepNum123Brack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNum123Brack.Size = New System.Drawing.Size(68, 18)
        Me.chkSepNum123Brack.TabIndex = 20
        Me.chkSepNum123Brack.Text = "1)  2)  3)"
        Me.chkSepNum123Brack.UseVisualStyleBackColor = False
        '
        'chkSepNum123Dot
        '
        Me.chkSepNum123Dot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepNum123Dot.AutoSize = True
        Me.chkSepNum123Dot.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepNum123Dot.Checked = True
        Me.chkSepNum123Dot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepNum123Dot.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepNum123Dot.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepNum123Dot.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepNum123Dot.Location = New System.Drawing.Point(264, 36)
        Me.chkSepNum123Dot.Name = "chkSepNum123Dot"
        Me.chkSepNum123Dot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepNum123Dot.Size = New System.Drawing.Size(65, 18)
        Me.chkSepNum123Dot.TabIndex = 19
        Me.chkSepNum123Dot.Text = "1.  2.  3."
        Me.chkSepNum123Dot.UseVisualStyleBackColor = False
        '
        'lblSepNum
        '
        Me.lblSepNum.AutoSize = True
        Me.lblSepNum.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSepNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSepNum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSepNum.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSepNum.Location = New System.Drawing.Point(248, 16)
        Me.lblSepNum.Name = "lblSepNum"
        Me.lblSepNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSepNum.Size = New System.Drawing.Size(221, 14)
        Me.lblSepNum.TabIndex = 18
        Me.lblSepNum.Text = "Als Aufzählungszeichen verwenden:§09937§"
        '
        'chkSepTabTag
        '
        Me.chkSepTabTag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepTabTag.AutoSize = True
        Me.chkSepTabTag.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepTabTag.Checked = True
        Me.chkSepTabTag.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepTabTag.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepTabTag.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepTabTag.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepTabTag.Location = New System.Drawing.Point(32, 228)
        Me.chkSepTabTag.Name = "chkSepTabTag"
        Me.chkSepTabTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepTabTag.Size = New System.Drawing.Size(59, 18)
        Me.chkSepTabTag.TabIndex = 15
        Me.chkSepTabTag.Text = "a[tab]b"
        Me.chkSepTabTag.UseVisualStyleBackColor = False
        '
        'chkSepTabOther
        '
        Me.chkSepTabOther.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepTabOther.AutoSize = True
        Me.chkSepTabOther.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepTabOther.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepTabOther.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepTabOther.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepTabOther.Location = New System.Drawing.Point(128, 196)
        Me.chkSepTabOther.Name = "chkSepTabOther"
        Me.chkSepTabOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepTabOther.Size = New System.Drawing.Size(15, 14)
        Me.chkSepTabOther.TabIndex = 16
        Me.chkSepTabOther.UseVisualStyleBackColor = False
        '
        'chkSepTabFwd
        '
        Me.chkSepTabFwd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepTabFwd.AutoSize = True
        Me.chkSepTabFwd.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepTabFwd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepTabFwd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepTabFwd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepTabFwd.Location = New System.Drawing.Point(32, 212)
        Me.chkSepTabFwd.Name = "chkSepTabFwd"
        Me.chkSepTabFwd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepTabFwd.Size = New System.Drawing.Size(44, 18)
        Me.chkSepTabFwd.TabIndex = 14
        Me.chkSepTabFwd.Text = "a»b"
        Me.chkSepTabFwd.UseVisualStyleBackColor = False
        '
        'chkSepTabMinus
        '
        Me.chkSepTabMinus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepTabMinus.AutoSize = True
        Me.chkSepTabMinus.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepTabMinus.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepTabMinus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepTabMinus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepTabMinus.Location = New System.Drawing.Point(32, 196)
        Me.chkSepTabMinus.Name = "chkSepTabMinus"
        Me.chkSepTabMinus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepTabMinus.Size = New System.Drawing.Size(48, 18)
        Me.chkSepTabMinus.TabIndex = 13
        Me.chkSepTabMinus.Text = "a - b"
        Me.chkSepTabMinus.UseVisualStyleBackColor = False
        '
        'txtSepTabOther
        '
        Me.txtSepTabOther.AcceptsReturn = True
        Me.txtSepTabOther.BackColor = System.Drawing.SystemColors.Window
        Me.txtSepTabOther.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSepTabOther.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSepTabOther.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSepTabOther.Location = New System.Drawing.Point(152, 194)
        Me.txtSepTabOther.MaxLength = 0
        Me.txtSepTabOther.Multiline = True
        Me.txtSepTabOther.Name = "txtSepTabOther"
        Me.txtSepTabOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSepTabOther.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSepTabOther.Size = New System.Drawing.Size(69, 52)
        Me.txtSepTabOther.TabIndex = 17
        Me.txtSepTabOther.Visible = False
        '
        'lblSepTab
        '
        Me.lblSepTab.AutoSize = True
        Me.lblSepTab.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSepTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSepTab.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSepTab.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSepTab.Location = New System.Drawing.Point(16, 176)
        Me.lblSepTab.Name = "lblSepTab"
        Me.lblSepTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSepTab.Size = New System.Drawing.Size(136, 14)
        Me.lblSepTab.TabIndex = 12
        Me.lblSepTab.Text = "In Tabulator umwandeln:§09938§"
        '
        'chkSepParTag
        '
        Me.chkSepParTag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepParTag.AutoSize = True
        Me.chkSepParTag.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepParTag.Checked = True
        Me.chkSepParTag.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepParTag.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepParTag.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepParTag.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepParTag.Location = New System.Drawing.Point(32, 148)
        Me.chkSepParTag.Name = "chkSepParTag"
        Me.chkSepParTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepParTag.Size = New System.Drawing.Size(60, 18)
        Me.chkSepParTag.TabIndex = 9
        Me.chkSepParTag.Text = "a[par]b"
        Me.chkSepParTag.UseVisualStyleBackColor = False
        '
        'chkSepParOther
        '
        Me.chkSepParOther.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepParOther.AutoSize = True
        Me.chkSepParOther.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepParOther.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepParOther.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepParOther.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepParOther.Location = New System.Drawing.Point(128, 116)
        Me.chkSepParOther.Name = "chkSepParOther"
        Me.chkSepParOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepParOther.Size = New System.Drawing.Size(15, 14)
        Me.chkSepParOther.TabIndex = 10
        Me.chkSepParOther.UseVisualStyleBackColor = False
        '
        'chkSepParParMark
        '
        Me.chkSepParParMark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepParParMark.AutoSize = True
        Me.chkSepParParMark.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepParParMark.Checked = True
        Me.chkSepParParMark.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepParParMark.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepParParMark.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepParParMark.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepParParMark.Location = New System.Drawing.Point(32, 132)
        Me.chkSepParParMark.Name = "chkSepParParMark"
        Me.chkSepParParMark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepParParMark.Size = New System.Drawing.Size(44, 18)
        Me.chkSepParParMark.TabIndex = 8
        Me.chkSepParParMark.Text = "a¶b"
        Me.chkSepParParMark.UseVisualStyleBackColor = False
        '
        'chkSepParSlash
        '
        Me.chkSepParSlash.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepParSlash.AutoSize = True
        Me.chkSepParSlash.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepParSlash.Checked = True
        Me.chkSepParSlash.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepParSlash.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepParSlash.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepParSlash.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepParSlash.Location = New System.Drawing.Point(32, 116)
        Me.chkSepParSlash.Name = "chkSepParSlash"
        Me.chkSepParSlash.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepParSlash.Size = New System.Drawing.Size(50, 18)
        Me.chkSepParSlash.TabIndex = 7
        Me.chkSepParSlash.Text = "a // b"
        Me.chkSepParSlash.UseVisualStyleBackColor = False
        '
        'txtSepParOther
        '
        Me.txtSepParOther.AcceptsReturn = True
        Me.txtSepParOther.BackColor = System.Drawing.SystemColors.Window
        Me.txtSepParOther.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSepParOther.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSepParOther.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSepParOther.Location = New System.Drawing.Point(152, 114)
        Me.txtSepParOther.MaxLength = 0
        Me.txtSepParOther.Multiline = True
        Me.txtSepParOther.Name = "txtSepParOther"
        Me.txtSepParOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSepParOther.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSepParOther.Size = New System.Drawing.Size(69, 52)
        Me.txtSepParOther.TabIndex = 11
        Me.txtSepParOther.Visible = False
        '
        'lblSepPar
        '
        Me.lblSepPar.AutoSize = True
        Me.lblSepPar.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSepPar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSepPar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSepPar.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSepPar.Location = New System.Drawing.Point(16, 96)
        Me.lblSepPar.Name = "lblSepPar"
        Me.lblSepPar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSepPar.Size = New System.Drawing.Size(155, 14)
        Me.lblSepPar.TabIndex = 6
        Me.lblSepPar.Text = "In Absatzmarke umwandeln:§09939§"
        '
        'chkSepWrdOther
        '
        Me.chkSepWrdOther.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepWrdOther.AutoSize = True
        Me.chkSepWrdOther.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepWrdOther.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepWrdOther.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepWrdOther.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepWrdOther.Location = New System.Drawing.Point(128, 38)
        Me.chkSepWrdOther.Name = "chkSepWrdOther"
        Me.chkSepWrdOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepWrdOther.Size = New System.Drawing.Size(15, 14)
        Me.chkSepWrdOther.TabIndex = 4
        Me.chkSepWrdOther.UseVisualStyleBackColor = False
        '
        'chkSepWrdSlash
        '
        Me.chkSepWrdSlash.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepWrdSlash.AutoSize = True
        Me.chkSepWrdSlash.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepWrdSlash.Checked = True
        Me.chkSepWrdSlash.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepWrdSlash.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepWrdSlash.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepWrdSlash.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepWrdSlash.Location = New System.Drawing.Point(32, 68)
        Me.chkSepWrdSlash.Name = "chkSepWrdSlash"
        Me.chkSepWrdSlash.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepWrdSlash.Size = New System.Drawing.Size(47, 18)
        Me.chkSepWrdSlash.TabIndex = 3
        Me.chkSepWrdSlash.Text = "a / b"
        Me.chkSepWrdSlash.UseVisualStyleBackColor = False
        '
        'chkSepWrdSemiColon
        '
        Me.chkSepWrdSemiColon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepWrdSemiColon.AutoSize = True
        Me.chkSepWrdSemiColon.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepWrdSemiColon.Checked = True
        Me.chkSepWrdSemiColon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepWrdSemiColon.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepWrdSemiColon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepWrdSemiColon.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepWrdSemiColon.Location = New System.Drawing.Point(32, 52)
        Me.chkSepWrdSemiColon.Name = "chkSepWrdSemiColon"
        Me.chkSepWrdSemiColon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepWrdSemiColon.Size = New System.Drawing.Size(44, 18)
        Me.chkSepWrdSemiColon.TabIndex = 2
        Me.chkSepWrdSemiColon.Text = "a; b"
        Me.chkSepWrdSemiColon.UseVisualStyleBackColor = False
        '
        'chkSepWrdComma
        '
        Me.chkSepWrdComma.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSepWrdComma.AutoSize = True
        Me.chkSepWrdComma.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepWrdComma.Checked = True
        Me.chkSepWrdComma.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepWrdComma.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepWrdComma.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepWrdComma.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepWrdComma.Location = New System.Drawing.Point(32, 36)
        Me.chkSepWrdComma.Name = "chkSepWrdComma"
        Me.chkSepWrdComma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepWrdComma.Size = New System.Drawing.Size(44, 18)
        Me.chkSepWrdComma.TabIndex = 1
        Me.chkSepWrdComma.Text = "a, b"
        Me.chkSepWrdComma.UseVisualStyleBackColor = False
        '
        'txtSepWrdOther
        '
        Me.txtSepWrdOther.AcceptsReturn = True
        Me.txtSepWrdOther.BackColor = System.Drawing.SystemColors.Window
        Me.txtSepWrdOther.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSepWrdOther.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSepWrdOther.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSepWrdOther.Location = New System.Drawing.Point(152, 34)
        Me.txtSepWrdOther.MaxLength = 0
        Me.txtSepWrdOther.Multiline = True
        Me.txtSepWrdOther.Name = "txtSepWrdOther"
        Me.txtSepWrdOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSepWrdOther.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSepWrdOther.Size = New System.Drawing.Size(69, 52)
        Me.txtSepWrdOther.TabIndex = 5
        Me.txtSepWrdOther.Visible = False
        '
        'lblSepWrd
        '
        Me.lblSepWrd.AutoSize = True
        Me.lblSepWrd.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSepWrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSepWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSepWrd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSepWrd.Location = New System.Drawing.Point(16, 16)
        Me.lblSepWrd.Name = "lblSepWrd"
        Me.lblSepWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSepWrd.Size = New System.Drawing.Size(228, 14)
        Me.lblSepWrd.TabIndex = 0
        Me.lblSepWrd.Text = "Trennzeichen zwischen Stichwörtern:§09940§"
        '
        'tpgStyleImport
        '
        Me.tpgStyleImport.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgStyleImport.Controls.Add(Me.cmdStyleImportReset)
        Me.tpgStyleImport.Controls.Add(Me.cmdStyleImportPropsNone)
        Me.tpgStyleImport.Controls.Add(Me.cmdStyleImportPropsAll)
        Me.tpgStyleImport.Controls.Add(Me.lstStyleImportProps)
        Me.tpgStyleImport.Controls.Add(Me.lblStyleImportProps)
        Me.tpgStyleImport.Controls.Add(Me.cmdStyleImportDown)
        Me.tpgStyleImport.Controls.Add(Me.cmdStyleImportUp)
        Me.tpgStyleImport.Controls.Add(Me.cmdStyleImportNone)
        Me.tpgStyleImport.Controls.Add(Me.cmdStyleImportAll)
        Me.tpgStyleImport.Controls.Add(Me.lstStyleImport)
        Me.tpgStyleImport.Controls.Add(Me.lblStyImport)
        Me.tpgStyleImport.Controls.Add(Me.lblStyleImportInfo)
        Me.tpgStyleImport.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgStyleImport.Location = New System.Drawing.Point(4, 22)
        Me.tpgStyleImport.Name = "tpgStyleImport"
        Me.tpgStyleImport.Size = New System.Drawing.Size(472, 346)
        Me.tpgStyleImport.TabIndex = 3
        Me.tpgStyleImport.Text = "Schriftstile§09808§"
        Me.tpgStyleImport.UseVisualStyleBackColor = True
        '
        'cmdStyleImportReset
        '
        Me.cmdStyleImportReset.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStyleImportReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStyleImportReset.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStyleImportReset.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStyleImportReset.Location = New System.Drawing.Point(183, 149)
        Me.cmdStyleImportReset.Name = "cmdStyleImportReset"
        Me.cmdStyleImportReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStyleImportReset.Size = New System.Drawing.Size(92, 25)
        Me.cmdStyleImportReset.TabIndex = 11
        Me.cmdStyleImportReset.Text = "Zurücksetzen§09809§"
        Me.cmdStyleImportReset.UseVisualStyleBackColor = False
        '
        'cmdStyleImportPropsNone
        '
        Me.cmdStyleImportPropsNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStyleImportPropsNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStyleImportPropsNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStyleImportPropsNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStyleImportPropsNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStyleImportPropsNone.Location = New System.Drawing.Point(382, 310)
        Me.cmdStyleImportPropsNone.Name = "cmdStyleImportPropsNone"
        Me.cmdStyleImportPropsNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStyleImportPropsNone.Size = New System.Drawing.Size(76, 25)
        Me.cmdStyleImportPropsNone.TabIndex = 10
        Me.cmdStyleImportPropsNone.Text = "Keinen {{Schriftstil}}§09810§"
        Me.cmdStyleImportPropsNone.UseVisualStyleBackColor = False
        '
        'cmdStyleImportPropsAll
        '
        Me.cmdStyleImportPropsAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStyleImportPropsAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStyleImportPropsAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStyleImportPropsAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStyleImportPropsAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStyleImportPropsAll.Location = New System.Drawing.Point(300, 310)
        Me.cmdStyleImportPropsAll.Name = "cmdStyleImportPropsAll"
        Me.cmdStyleImportPropsAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStyleImportPropsAll.Size = New System.Drawing.Size(76, 25)
        Me.cmdStyleImportPropsAll.TabIndex = 9
        Me.cmdStyleImportPropsAll.Text = "Alle {{Schriftstile}}§09811§"
        Me.cmdStyleImportPropsAll.UseVisualStyleBackColor = False
        '
        'lstStyleImportProps
        '
        Me.lstStyleImportProps.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstStyleImportProps.CheckOnClick = True
        Me.lstStyleImportProps.FormattingEnabled = True
        Me.lstStyleImportProps.IntegralHeight = False
        Me.lstStyleImportProps.Location = New System.Drawing.Point(300, 87)
        Me.lstStyleImportProps.Name = "lstStyleImportProps"
        Me.lstStyleImportProps.Size = New System.Drawing.Size(161, 217)
        Me.lstStyleImportProps.TabIndex = 8
        '
        'lblStyleImportProps
        '
        Me.lblStyleImportProps.AutoSize = True
        Me.lblStyleImportProps.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStyleImportProps.Location = New System.Drawing.Point(300, 66)
        Me.lblStyleImportProps.Name = "lblStyleImportProps"
        Me.lblStyleImportProps.Size = New System.Drawing.Size(126, 14)
        Me.lblStyleImportProps.TabIndex = 7
        Me.lblStyleImportProps.Text = "Stilmerkmale:§09812§"
        '
        'cmdStyleImportDown
        '
        Me.cmdStyleImportDown.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStyleImportDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStyleImportDown.Enabled = False
        Me.cmdStyleImportDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStyleImportDown.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStyleImportDown.Location = New System.Drawing.Point(183, 118)
        Me.cmdStyleImportDown.Name = "cmdStyleImportDown"
        Me.cmdStyleImportDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStyleImportDown.Size = New System.Drawing.Size(92, 25)
        Me.cmdStyleImportDown.TabIndex = 4
        Me.cmdStyleImportDown.Text = "Ab{{wärts}}§09813§"
        Me.cmdStyleImportDown.UseVisualStyleBackColor = False
        '
        'cmdStyleImportUp
        '
        Me.cmdStyleImportUp.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStyleImportUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStyleImportUp.Enabled = False
        Me.cmdStyleImportUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStyleImportUp.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStyleImportUp.Location = New System.Drawing.Point(183, 87)
        Me.cmdStyleImportUp.Name = "cmdStyleImportUp"
        Me.cmdStyleImportUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStyleImportUp.Size = New System.Drawing.Size(92, 25)
        Me.cmdStyleImportUp.TabIndex = 3
        Me.cmdStyleImportUp.Text = "Auf{{wärts}}§09814§"
        Me.cmdStyleImportUp.UseVisualStyleBackColor = False
        '
        'cmdStyleImportNone
        '
        Me.cmdStyleImportNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStyleImportNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStyleImportNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStyleImportNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStyleImportNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStyleImportNone.Location = New System.Drawing.Point(98, 310)
        Me.cmdStyleImportNone.Name = "cmdStyleImportNone"
        Me.cmdStyleImportNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStyleImportNone.Size = New System.Drawing.Size(76, 25)
        Me.cmdStyleImportNone.TabIndex = 6
        Me.cmdStyleImportNone.Text = "Keinen {{Schriftstil}}§09815§"
        Me.cmdStyleImportNone.UseVisualStyleBackColor = False
        '
        'cmdStyleImportAll
        '
        Me.cmdStyleImportAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStyleImportAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStyleImportAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStyleImportAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStyleImportAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStyleImportAll.Location = New System.Drawing.Point(16, 310)
        Me.cmdStyleImportAll.Name = "cmdStyleImportAll"
        Me.cmdStyleImportAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStyleImportAll.Size = New System.Drawing.Size(76, 25)
        Me.cmdStyleImportAll.TabIndex = 5
        Me.cmdStyleImportAll.Text = "Alle {{Schriftstile}}§09816§"
        Me.cmdStyleImportAll.UseVisualStyleBackColor = False
        '
        'lstStyleImport
        '
        Me.lstStyleImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstStyleImport.FormattingEnabled = True
        Me.lstStyleImport.IntegralHeight = False
        Me.lstStyleImport.Location = New System.Drawing.Point(16, 87)
        Me.lstStyleImport.Name = "lstStyleImport"
        Me.lstStyleImport.Size = New System.Drawing.Size(161, 217)
        Me.lstStyleImport.TabIndex = 2
        '
        'lblStyImport
        '
        Me.lblStyImport.AutoSize = True
        Me.lblStyImport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStyImport.Location = New System.Drawing.Point(16, 66)
        Me.lblStyImport.Name = "lblStyImport"
        Me.lblStyImport.Size = New System.Drawing.Size(112, 14)
        Me.lblStyImport.TabIndex = 1
        Me.lblStyImport.Text = "Schriftstile:§09817§"
        '
        'lblStyleImportInfo
        '
        Me.lblStyleImportInfo.Location = New System.Drawing.Point(16, 16)
        Me.lblStyleImportInfo.Name = "lblStyleImportInfo"
        Me.lblStyleImportInfo.Size = New System.Drawing.Size(445, 42)
        Me.lblStyleImportInfo.TabIndex = 0
        Me.lblStyleImportInfo.Text = "#"
        '
        'tpgStyleExport
        '
        Me.tpgStyleExport.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgStyleExport.Controls.Add(Me.cmdStyleExportPropsNone)
        Me.tpgStyleExport.Controls.Add(Me.cmdStyleExportPropsAll)
        Me.tpgStyleExport.Controls.Add(Me.lstStyleExportProps)
        Me.tpgStyleExport.Controls.Add(Me.lblStyleExportProps)
        Me.tpgStyleExport.Controls.Add(Me.lblStyleExportInfo)
        Me.tpgStyleExport.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgStyleExport.Location = New System.Drawing.Point(4, 22)
        Me.tpgStyleExport.Name = "tpgStyleExport"
        Me.tpgStyleExport.Size = New System.Drawing.Size(472, 346)
        Me.tpgStyleExport.TabIndex = 4
        Me.tpgStyleExport.Text = "Schriftstile§09818§"
        Me.tpgStyleExport.UseVisualStyleBackColor = True
        '
        'cmdStyleExportPropsNone
        '
        Me.cmdStyleExportPropsNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStyleExportPropsNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStyleExportPropsNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStyleExportPropsNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStyleExportPropsNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStyleExportPropsNone.Location = New System.Drawing.Point(98, 310)
        Me.cmdStyleExportPropsNone.Name = "cmdStyleExportPropsNone"
        Me.cmdStyleExportPropsNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStyleExportPropsNone.Size = New System.Drawing.Size(76, 25)
        Me.cmdStyleExportPropsNone.TabIndex = 15
        Me.cmdStyleExportPropsNone.Text = "Keinen {{Schriftstil}}§09819§"
        Me.cmdStyleExportPropsNone.UseVisualStyleBackColor = False
        '
        'cmdStyleExportPropsAll
        '
        Me.cmdStyleExportPropsAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStyleExportPropsAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStyleExportPropsAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStyleExportPropsAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStyleExportPropsAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStyleExportPropsAll.Location = New System.Drawing.Point(16, 310)
        Me.cmdStyleExportPropsAll.Name = "cmdStyleExportPropsAll"
        Me.cmdStyleExportPropsAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStyleExportPropsAll.Size = New System.Drawing.Size(76, 25)
        Me.cmdStyleExportPropsAll.TabIndex = 14
        Me.cmdStyleExportPropsAll.Text = "Alle {{Schriftstile}}§09820§"
        Me.cmdStyleExportPropsAll.UseVisualStyleBackColor = False
        '
        'lstStyleExportProps
        '
        Me.lstStyleExportProps.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstStyleExportProps.CheckOnClick = True
        Me.lstStyleExportProps.FormattingEnabled = True
        Me.lstStyleExportProps.IntegralHeight = False
        Me.lstStyleExportProps.Location = New System.Drawing.Point(16, 87)
        Me.lstStyleExportProps.Name = "lstStyleExportProps"
        Me.lstStyleExportProps.Size = New System.Drawing.Size(161, 217)
        Me.lstStyleExportProps.TabIndex = 13
        '
        'lblStyleExportProps
        '
        Me.lblStyleExportProps.AutoSize = True
        Me.lblStyleExportProps.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStyleExportProps.Location = New System.Drawing.Point(16, 66)
        Me.lblStyleExportProps.Name = "lblStyleExportProps"
        Me.lblStyleExportProps.Size = New System.Drawing.Size(126, 14)
        Me.lblStyleExportProps.TabIndex = 12
        Me.lblStyleExportProps.Text = "Stilmerkmale:§09821§"
        '
        'lblStyleExportInfo
        '
        Me.lblStyleExportInfo.Location = New System.Drawing.Point(16, 16)
        Me.lblStyleExportInfo.Name = "lblStyleExportInfo"
        Me.lblStyleExportInfo.Size = New System.Drawing.Size(445, 42)
        Me.lblStyleExportInfo.TabIndex = 11
        Me.lblStyleExportInfo.Text = "#"
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWarning.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.White
        Me.lblWarning.Location = New System.Drawing.Point(12, 8)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWarning.Size = New System.Drawing.Size(476, 44)
        Me.lblWarning.TabIndex = 3
        Me.lblWarning.Text = "#"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'lblLoadHead
        '
        Me.lblLoadHead.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoadHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLoadHead.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoadHead.Location = New System.Drawing.Point(12, 12)
        Me.lblLoadHead.Name = "lblLoadHead"
        Me.lblLoadHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLoadHead.Size = New System.Drawing.Size(480, 41)
        Me.lblLoadHead.TabIndex = 5
        Me.lblLoadHead.Text = "Bitte geben Sie den Aufbau der Textdatei an. Klicken Sie anschließend auf das Tex" & _
            "tblatt-Symbol, um die Datei zu laden.§07973§"
        '
        'lblSaveHead
        '
        Me.lblSaveHead.BackColor = System.Drawing.SystemColors.Control
        Me.lblSaveHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaveHead.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaveHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSaveHead.Location = New System.Drawing.Point(12, 12)
        Me.lblSaveHead.Name = "lblSaveHead"
        Me.lblSaveHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaveHead.Size = New System.Drawing.Size(480, 41)
        Me.lblSaveHead.TabIndex = 4
        Me.lblSaveHead.Text = "Bitte geben Sie ein, wie die Textdatei aufgebaut sein soll und klicken Sie auf da" & _
            "s Disketten-Symbol, um die Datei zu speichern.§03381§"
        '
        'uctTextFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.tabText)
        Me.Controls.Add(Me.lblLoadHead)
        Me.Controls.Add(Me.lblSaveHead)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(-4, 0)
        Me.Name = "uctTextFile"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(506, 439)
        Me.tabText.ResumeLayout(False)
        Me.tpgCont.ResumeLayout(False)
        Me.tpgCont.PerformLayout()
        Me.tpgSettings.ResumeLayout(False)
        Me.tpgSettings.PerformLayout()
        Me.pnlLoadMode.ResumeLayout(False)
        Me.pnlLoadMode.PerformLayout()
        Me.pnlShowAdd.ResumeLayout(False)
        Me.pnlShowAdd.PerformLayout()
        Me.tpgSep.ResumeLayout(False)
        Me.tpgSep.PerformLayout()
        Me.tpgStyleImport.ResumeLayout(False)
        Me.tpgStyleImport.PerformLayout()
        Me.tpgStyleExport.ResumeLayout(False)
        Me.tpgStyleExport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
