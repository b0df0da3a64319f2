Partial Class frmUnit
	Inherits System.Windows.Forms.Form

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdSaveToVoc = New System.Windows.Forms.Button
		Me.cmdPrefs = New System.Windows.Forms.Button
		Me.cmdStartUnit = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdCheat = New System.Windows.Forms.Button
		Me.tabUnit = New System.Windows.Forms.TabControl
		Me.tpgContent = New System.Windows.Forms.TabPage
		Me.pnlPuzzleForm = New System.Windows.Forms.Panel
		Me.lblType = New System.Windows.Forms.Label
		Me.cboPuzzleFieldForm = New System.Windows.Forms.ComboBox
		Me.pnlPuzzleFieldSize = New System.Windows.Forms.Panel
		Me.txtPuzzleFieldSizeY = New System.Windows.Forms.TextBox
		Me.txtPuzzleFieldSizeX = New System.Windows.Forms.TextBox
		Me.lblFieldSize = New System.Windows.Forms.Label
		Me.lblPuzzleFieldSizeUnit = New System.Windows.Forms.Label
		Me.lblPuzzleFieldSizeTimes = New System.Windows.Forms.Label
		Me.pnlHAPI = New System.Windows.Forms.Panel
		Me.cmdRecordNoise = New System.Windows.Forms.Button
		Me.cboDialect = New System.Windows.Forms.ComboBox
		Me.chkHAPIUse = New System.Windows.Forms.CheckBox
		Me.lblWarning = New System.Windows.Forms.Label
		Me.pnlCont = New System.Windows.Forms.Panel
		Me.lblContBlock = New System.Windows.Forms.Label
		Me.cboContBlock = New System.Windows.Forms.ComboBox
		Me.lblContentInfo = New System.Windows.Forms.Label
		Me.pnlLearnMode = New System.Windows.Forms.Panel
		Me.cboLearnMode = New System.Windows.Forms.ComboBox
		Me.lblLearnModeCapt = New System.Windows.Forms.Label
		Me.lblNoOptions = New System.Windows.Forms.Label
		Me.pnlDirec = New System.Windows.Forms.Panel
		Me.lblDirec_1 = New System.Windows.Forms.Label
		Me.lblDirec_0 = New System.Windows.Forms.Label
		Me.cboDirec_1 = New System.Windows.Forms.ComboBox
		Me.cboDirec_0 = New System.Windows.Forms.ComboBox
		Me.lblDirecBlock_0 = New System.Windows.Forms.Label
		Me.lblDirecBlock_1 = New System.Windows.Forms.Label
		Me.lblDirecTitle = New System.Windows.Forms.Label
		Me.tpgView = New System.Windows.Forms.TabPage
		Me.pnlAskPhr = New System.Windows.Forms.Panel
		Me.lblAsk_1 = New System.Windows.Forms.Label
		Me.chkLimitFirst_1 = New System.Windows.Forms.CheckBox
		Me.chkAskSeply_1 = New System.Windows.Forms.CheckBox
		Me.txtLimitPhr = New System.Windows.Forms.TextBox
		Me.chkShowRest_1 = New System.Windows.Forms.CheckBox
		Me.chkLimitUse_1 = New System.Windows.Forms.CheckBox
		Me.pnlShowAddWrd = New System.Windows.Forms.Panel
		Me.chkShowOtherBlock_0 = New System.Windows.Forms.CheckBox
		Me.chkShowForms_0 = New System.Windows.Forms.CheckBox
		Me.chkShowOtherBlockF_0 = New System.Windows.Forms.CheckBox
		Me.lblShowAdd_0 = New System.Windows.Forms.Label
		Me.lblDispSent = New System.Windows.Forms.Label
		Me.pnlShowAddPhr = New System.Windows.Forms.Panel
		Me.chkShowOtherBlock_1 = New System.Windows.Forms.CheckBox
		Me.chkShowOtherBlockF_1 = New System.Windows.Forms.CheckBox
		Me.chkShowForms_1 = New System.Windows.Forms.CheckBox
		Me.lblShowAdd_1 = New System.Windows.Forms.Label
		Me.lblMod_1 = New System.Windows.Forms.Label
		Me.lblMod_0 = New System.Windows.Forms.Label
		Me.pnlAskWrd = New System.Windows.Forms.Panel
		Me.lblAsk_0 = New System.Windows.Forms.Label
		Me.chkLimitFirst_0 = New System.Windows.Forms.CheckBox
		Me.chkAskSeply_0 = New System.Windows.Forms.CheckBox
		Me.txtLimitWrd = New System.Windows.Forms.TextBox
		Me.chkShowRest_0 = New System.Windows.Forms.CheckBox
		Me.chkLimitUse_0 = New System.Windows.Forms.CheckBox
		Me.tpgSys = New System.Windows.Forms.TabPage
		Me.chkMixAbfLearn = New System.Windows.Forms.CheckBox
		Me.cboLearnSys = New System.Windows.Forms.ComboBox
		Me.lblLearn = New System.Windows.Forms.Label
		Me.picBox = New System.Windows.Forms.PictureBox
		Me.lblInfoSysGroup = New System.Windows.Forms.Label
		Me.tpgLimit = New System.Windows.Forms.TabPage
		Me.chkMixAbfExam = New System.Windows.Forms.CheckBox
		Me.pnlTimeTraz = New System.Windows.Forms.Panel
		Me.lblTimeAllTraz = New System.Windows.Forms.Label
		Me.lblTimeVocTraz = New System.Windows.Forms.Label
		Me.lblTimeSentTraz = New System.Windows.Forms.Label
		Me.txtTimeAllTraz = New System.Windows.Forms.TextBox
		Me.txtTimeVocTraz = New System.Windows.Forms.TextBox
		Me.txtTimeSentTraz = New System.Windows.Forms.TextBox
		Me.chkTimeUseTraz = New System.Windows.Forms.CheckBox
		Me.optTimePartUseTraz = New System.Windows.Forms.RadioButton
		Me.optTimeAllUseTraz = New System.Windows.Forms.RadioButton
		Me.lblTimePartTraz = New System.Windows.Forms.Label
		Me.pnlTimeExam = New System.Windows.Forms.Panel
		Me.lblTimeAllExam = New System.Windows.Forms.Label
		Me.lblTimeVocExam = New System.Windows.Forms.Label
		Me.lblTimeSentExam = New System.Windows.Forms.Label
		Me.txtTimeAllExam = New System.Windows.Forms.TextBox
		Me.txtTimeVocExam = New System.Windows.Forms.TextBox
		Me.txtTimeSentExam = New System.Windows.Forms.TextBox
		Me.chkTimeUseExam = New System.Windows.Forms.CheckBox
		Me.optTimePartUseExam = New System.Windows.Forms.RadioButton
		Me.optTimeAllUseExam = New System.Windows.Forms.RadioButton
		Me.lblTimePartExam = New System.Windows.Forms.Label
		Me.pnlTimeLearn = New System.Windows.Forms.Panel
		Me.lblTimeSentLearn = New System.Windows.Forms.Label
		Me.lblTimeVocLearn = New System.Windows.Forms.Label
		Me.lblTimeAllLearn = New System.Windows.Forms.Label
		Me.txtTimeSentLearn = New System.Windows.Forms.TextBox
		Me.txtTimeVocLearn = New System.Windows.Forms.TextBox
		Me.txtTimeAllLearn = New System.Windows.Forms.TextBox
		Me.chkTimeUseLearn = New System.Windows.Forms.CheckBox
		Me.optTimeAllUseLearn = New System.Windows.Forms.RadioButton
		Me.optTimePartUseLearn = New System.Windows.Forms.RadioButton
		Me.lblTimePartLearn = New System.Windows.Forms.Label
		Me.tpgSettings = New System.Windows.Forms.TabPage
		Me.pnlWrong = New System.Windows.Forms.Panel
		Me.chkAltIfNec = New System.Windows.Forms.CheckBox
		Me.lstCatMatch = New System.Windows.Forms.CheckedListBox
		Me.chkAltWrong = New System.Windows.Forms.CheckBox
		Me.optAltOtherEntries = New System.Windows.Forms.RadioButton
		Me.optAltMisGen = New System.Windows.Forms.RadioButton
		Me.lblCatMatch = New System.Windows.Forms.Label
		Me.lblMisGenWarn = New System.Windows.Forms.Label
		Me.pnlConnect = New System.Windows.Forms.Panel
		Me.txtConWrongL = New System.Windows.Forms.TextBox
		Me.txtConWrongR = New System.Windows.Forms.TextBox
		Me.nudConPairs = New System.Windows.Forms.NumericUpDown
		Me.chkConOnlyOne = New System.Windows.Forms.CheckBox
		Me.lblConPairs = New System.Windows.Forms.Label
		Me.lblConnectSettings = New System.Windows.Forms.Label
		Me.lblConWrongSlash = New System.Windows.Forms.Label
		Me.lblConWrong = New System.Windows.Forms.Label
		Me.pnlWritten = New System.Windows.Forms.Panel
		Me.hsbGapPerc_0 = New System.Windows.Forms.HScrollBar
		Me.hsbGapPerc_1 = New System.Windows.Forms.HScrollBar
		Me.hsbGapPerc_2 = New System.Windows.Forms.HScrollBar
		Me.lblFillInWrong = New System.Windows.Forms.Label
		Me.txtGapAddWrong = New System.Windows.Forms.TextBox
		Me.txtGapFixAltNum = New System.Windows.Forms.TextBox
		Me.chkGapMisGenUse = New System.Windows.Forms.CheckBox
		Me.chkGapFixAltNumUse = New System.Windows.Forms.CheckBox
		Me.chkGapAddWrongUse = New System.Windows.Forms.CheckBox
		Me.chkGapMisGenIfNec = New System.Windows.Forms.CheckBox
		Me.lblGapPerc_2 = New System.Windows.Forms.Label
		Me.lblGapPerc_1 = New System.Windows.Forms.Label
		Me.lblGapPerc_0 = New System.Windows.Forms.Label
		Me.lblGapPercCapt_2 = New System.Windows.Forms.Label
		Me.lblGapPercCapt_1 = New System.Windows.Forms.Label
		Me.lblGapPercCapt_0 = New System.Windows.Forms.Label
		Me.lblGapSettings = New System.Windows.Forms.Label
		Me.pnlPuzzle = New System.Windows.Forms.Panel
		Me.lblPuzzleTitle = New System.Windows.Forms.Label
		Me.chkPuzzleUseAll = New System.Windows.Forms.CheckBox
		Me.chkPuzzleCutComma = New System.Windows.Forms.CheckBox
		Me.chkPuzzleAllowTwins = New System.Windows.Forms.CheckBox
		Me.chkPuzzleStyleSens = New System.Windows.Forms.CheckBox
		Me.chkPuzzleCapitals = New System.Windows.Forms.CheckBox
		Me.chkPuzzleReverse = New System.Windows.Forms.CheckBox
		Me.pnlView = New System.Windows.Forms.Panel
		Me.nudViewPairs = New System.Windows.Forms.NumericUpDown
		Me.lblViewSettings = New System.Windows.Forms.Label
		Me.lblViewPairs = New System.Windows.Forms.Label
		Me.pnlMChoice = New System.Windows.Forms.Panel
		Me.txtMCnAlt = New System.Windows.Forms.TextBox
		Me.lblMChoiceSettings = New System.Windows.Forms.Label
		Me.lblMChoiceNAlt = New System.Windows.Forms.Label
		Me.lblAltWrong = New System.Windows.Forms.Label
		Me.pnlSuper = New System.Windows.Forms.Panel
		Me.lblSuperTimeUnit_5 = New System.Windows.Forms.Label
		Me.txtSuperTime5 = New System.Windows.Forms.TextBox
		Me.lblSuperTimeCapt_5 = New System.Windows.Forms.Label
		Me.lblSuperTimeUnit_3 = New System.Windows.Forms.Label
		Me.lblSuperTimeUnit_2 = New System.Windows.Forms.Label
		Me.lblSuperTimeUnit_4 = New System.Windows.Forms.Label
		Me.lblSuperTimeUnit_0 = New System.Windows.Forms.Label
		Me.lblSuperTimeUnit_1 = New System.Windows.Forms.Label
		Me.txtSuperTime4 = New System.Windows.Forms.TextBox
		Me.txtSuperTime0 = New System.Windows.Forms.TextBox
		Me.txtSuperTime1 = New System.Windows.Forms.TextBox
		Me.txtSuperTime3 = New System.Windows.Forms.TextBox
		Me.txtSuperTime2 = New System.Windows.Forms.TextBox
		Me.chkSuperKeepQu = New System.Windows.Forms.CheckBox
		Me.lblSuperTimeCapt_4 = New System.Windows.Forms.Label
		Me.lblSuperSettings = New System.Windows.Forms.Label
		Me.lblSuperTimeCapt_0 = New System.Windows.Forms.Label
		Me.lblSuperTimeCapt_1 = New System.Windows.Forms.Label
		Me.lblSuperTimeCapt_3 = New System.Windows.Forms.Label
		Me.lblSuperTimeCapt_2 = New System.Windows.Forms.Label
		Me.lblTitle = New System.Windows.Forms.Label
		Me.tabUnit.SuspendLayout()
		Me.tpgContent.SuspendLayout()
		Me.pnlPuzzleForm.SuspendLayout()
		Me.pnlPuzzleFieldSize.SuspendLayout()
		Me.pnlHAPI.SuspendLayout()
		Me.pnlCont.SuspendLayout()
		Me.pnlLearnMode.SuspendLayout()
		Me.pnlDirec.SuspendLayout()
		Me.tpgView.SuspendLayout()
		Me.pnlAskPhr.SuspendLayout()
		Me.pnlShowAddWrd.SuspendLayout()
		Me.pnlShowAddPhr.SuspendLayout()
		Me.pnlAskWrd.SuspendLayout()
		Me.tpgSys.SuspendLayout()
		CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpgLimit.SuspendLayout()
		Me.pnlTimeTraz.SuspendLayout()
		Me.pnlTimeExam.SuspendLayout()
		Me.pnlTimeLearn.SuspendLayout()
		Me.tpgSettings.SuspendLayout()
		Me.pnlWrong.SuspendLayout()
		Me.pnlConnect.SuspendLayout()
		CType(Me.nudConPairs, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlWritten.SuspendLayout()
		Me.pnlPuzzle.SuspendLayout()
		Me.pnlView.SuspendLayout()
		CType(Me.nudViewPairs, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlMChoice.SuspendLayout()
		Me.pnlSuper.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdSaveToVoc
		'
		Me.cmdSaveToVoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdSaveToVoc.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdSaveToVoc.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSaveToVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSaveToVoc.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdSaveToVoc.Location = New System.Drawing.Point(380, 6)
		Me.cmdSaveToVoc.Name = "cmdSaveToVoc"
		Me.cmdSaveToVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSaveToVoc.Size = New System.Drawing.Size(88, 25)
		Me.cmdSaveToVoc.TabIndex = 3
		Me.cmdSaveToVoc.Text = "Speichern§03851§"
		Me.ToolTip1.SetToolTip(Me.cmdSaveToVoc, "Speichert die aktuellen Einstellungen zum aktuellen Trainingstyp in die V+datei§0" & _
				"3852§")
		Me.cmdSaveToVoc.UseVisualStyleBackColor = False
		Me.cmdSaveToVoc.Visible = False
		'
		'cmdPrefs
		'
		Me.cmdPrefs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdPrefs.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrefs.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrefs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPrefs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrefs.Location = New System.Drawing.Point(32, 420)
		Me.cmdPrefs.Name = "cmdPrefs"
		Me.cmdPrefs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrefs.Size = New System.Drawing.Size(184, 25)
		Me.cmdPrefs.TabIndex = 2
		Me.cmdPrefs.Text = "Einstellungen zurücksetzen§03853§"
		Me.ToolTip1.SetToolTip(Me.cmdPrefs, "Stellt die in der V+datei gespeicherten Voreinstellungen zu diesem Trainingstyp " & _
				"wieder her§03854§")
		Me.cmdPrefs.UseVisualStyleBackColor = False
		'
		'cmdStartUnit
		'
		Me.cmdStartUnit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdStartUnit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStartUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStartUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStartUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStartUnit.Location = New System.Drawing.Point(328, 420)
		Me.cmdStartUnit.Name = "cmdStartUnit"
		Me.cmdStartUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStartUnit.Size = New System.Drawing.Size(136, 25)
		Me.cmdStartUnit.TabIndex = 4
		Me.cmdStartUnit.Text = "Lektion beginnen§03855§"
		Me.cmdStartUnit.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(224, 420)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "Abbrechen§03856§"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdCheat
		'
		Me.cmdCheat.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdCheat.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCheat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCheat.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdCheat.Location = New System.Drawing.Point(380, 30)
		Me.cmdCheat.Name = "cmdCheat"
		Me.cmdCheat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCheat.Size = New System.Drawing.Size(88, 25)
		Me.cmdCheat.TabIndex = 2
		Me.cmdCheat.Text = "Überspringen§03857§"
		Me.cmdCheat.UseVisualStyleBackColor = False
		Me.cmdCheat.Visible = False
		'
		'tabUnit
		'
		Me.tabUnit.Controls.Add(Me.tpgContent)
		Me.tabUnit.Controls.Add(Me.tpgView)
		Me.tabUnit.Controls.Add(Me.tpgSys)
		Me.tabUnit.Controls.Add(Me.tpgLimit)
		Me.tabUnit.Controls.Add(Me.tpgSettings)
		Me.tabUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tabUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabUnit.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabUnit.Location = New System.Drawing.Point(32, 64)
		Me.tabUnit.Name = "tabUnit"
		Me.tabUnit.SelectedIndex = 3
		Me.tabUnit.Size = New System.Drawing.Size(432, 344)
		Me.tabUnit.TabIndex = 1
		'
		'tpgContent
		'
		Me.tpgContent.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgContent.Controls.Add(Me.pnlPuzzleForm)
		Me.tpgContent.Controls.Add(Me.pnlPuzzleFieldSize)
		Me.tpgContent.Controls.Add(Me.pnlHAPI)
		Me.tpgContent.Controls.Add(Me.lblWarning)
		Me.tpgContent.Controls.Add(Me.pnlCont)
		Me.tpgContent.Controls.Add(Me.pnlLearnMode)
		Me.tpgContent.Controls.Add(Me.lblNoOptions)
		Me.tpgContent.Controls.Add(Me.pnlDirec)
		Me.tpgContent.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgContent.Location = New System.Drawing.Point(4, 22)
		Me.tpgContent.Name = "tpgContent"
		Me.tpgContent.Size = New System.Drawing.Size(424, 318)
		Me.tpgContent.TabIndex = 0
		Me.tpgContent.Text = "&Lerninhalt§03858§"
		'
		'pnlPuzzleForm
		'
		Me.pnlPuzzleForm.Controls.Add(Me.lblType)
		Me.pnlPuzzleForm.Controls.Add(Me.cboPuzzleFieldForm)
		Me.pnlPuzzleForm.Location = New System.Drawing.Point(8, 216)
		Me.pnlPuzzleForm.Name = "pnlPuzzleForm"
		Me.pnlPuzzleForm.Size = New System.Drawing.Size(408, 32)
		Me.pnlPuzzleForm.TabIndex = 4
		'
		'lblType
		'
		Me.lblType.AutoSize = True
		Me.lblType.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
		Me.lblType.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblType.Location = New System.Drawing.Point(8, 8)
		Me.lblType.Name = "lblType"
		Me.lblType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblType.Size = New System.Drawing.Size(124, 16)
		Me.lblType.TabIndex = 0
		Me.lblType.Text = "Rätselfeld:§07128§"
		'
		'cboPuzzleFieldForm
		'
		Me.cboPuzzleFieldForm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPuzzleFieldForm.FormattingEnabled = True
		Me.cboPuzzleFieldForm.Location = New System.Drawing.Point(216, 7)
		Me.cboPuzzleFieldForm.Name = "cboPuzzleFieldForm"
		Me.cboPuzzleFieldForm.Size = New System.Drawing.Size(168, 22)
		Me.cboPuzzleFieldForm.TabIndex = 1
		'
		'pnlPuzzleFieldSize
		'
		Me.pnlPuzzleFieldSize.Controls.Add(Me.txtPuzzleFieldSizeY)
		Me.pnlPuzzleFieldSize.Controls.Add(Me.txtPuzzleFieldSizeX)
		Me.pnlPuzzleFieldSize.Controls.Add(Me.lblFieldSize)
		Me.pnlPuzzleFieldSize.Controls.Add(Me.lblPuzzleFieldSizeUnit)
		Me.pnlPuzzleFieldSize.Controls.Add(Me.lblPuzzleFieldSizeTimes)
		Me.pnlPuzzleFieldSize.Location = New System.Drawing.Point(8, 248)
		Me.pnlPuzzleFieldSize.Name = "pnlPuzzleFieldSize"
		Me.pnlPuzzleFieldSize.Size = New System.Drawing.Size(408, 28)
		Me.pnlPuzzleFieldSize.TabIndex = 5
		'
		'txtPuzzleFieldSizeY
		'
		Me.txtPuzzleFieldSizeY.AcceptsReturn = True
		Me.txtPuzzleFieldSizeY.BackColor = System.Drawing.SystemColors.Window
		Me.txtPuzzleFieldSizeY.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPuzzleFieldSizeY.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPuzzleFieldSizeY.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPuzzleFieldSizeY.Location = New System.Drawing.Point(264, 7)
		Me.txtPuzzleFieldSizeY.MaxLength = 0
		Me.txtPuzzleFieldSizeY.Name = "txtPuzzleFieldSizeY"
		Me.txtPuzzleFieldSizeY.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPuzzleFieldSizeY.Size = New System.Drawing.Size(33, 20)
		Me.txtPuzzleFieldSizeY.TabIndex = 2
		Me.txtPuzzleFieldSizeY.Text = "24"
		Me.txtPuzzleFieldSizeY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtPuzzleFieldSizeX
		'
		Me.txtPuzzleFieldSizeX.AcceptsReturn = True
		Me.txtPuzzleFieldSizeX.BackColor = System.Drawing.SystemColors.Window
		Me.txtPuzzleFieldSizeX.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPuzzleFieldSizeX.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPuzzleFieldSizeX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPuzzleFieldSizeX.Location = New System.Drawing.Point(216, 7)
		Me.txtPuzzleFieldSizeX.MaxLength = 0
		Me.txtPuzzleFieldSizeX.Name = "txtPuzzleFieldSizeX"
		Me.txtPuzzleFieldSizeX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPuzzleFieldSizeX.Size = New System.Drawing.Size(33, 20)
		Me.txtPuzzleFieldSizeX.TabIndex = 1
		Me.txtPuzzleFieldSizeX.Text = "32"
		Me.txtPuzzleFieldSizeX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblFieldSize
		'
		Me.lblFieldSize.AutoSize = True
		Me.lblFieldSize.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblFieldSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFieldSize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
		Me.lblFieldSize.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblFieldSize.Location = New System.Drawing.Point(8, 8)
		Me.lblFieldSize.Name = "lblFieldSize"
		Me.lblFieldSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFieldSize.Size = New System.Drawing.Size(124, 16)
		Me.lblFieldSize.TabIndex = 0
		Me.lblFieldSize.Text = "Rätselfeld:§07129§"
		Me.lblFieldSize.Visible = False
		'
		'lblPuzzleFieldSizeUnit
		'
		Me.lblPuzzleFieldSizeUnit.AutoSize = True
		Me.lblPuzzleFieldSizeUnit.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPuzzleFieldSizeUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPuzzleFieldSizeUnit.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblPuzzleFieldSizeUnit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPuzzleFieldSizeUnit.Location = New System.Drawing.Point(304, 9)
		Me.lblPuzzleFieldSizeUnit.Name = "lblPuzzleFieldSizeUnit"
		Me.lblPuzzleFieldSizeUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPuzzleFieldSizeUnit.Size = New System.Drawing.Size(206, 14)
		Me.lblPuzzleFieldSizeUnit.TabIndex = 3
		Me.lblPuzzleFieldSizeUnit.Text = "{{X * Y Kreuzworträtsel-}}Felder§07130§"
		'
		'lblPuzzleFieldSizeTimes
		'
		Me.lblPuzzleFieldSizeTimes.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPuzzleFieldSizeTimes.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPuzzleFieldSizeTimes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPuzzleFieldSizeTimes.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPuzzleFieldSizeTimes.Location = New System.Drawing.Point(250, 9)
		Me.lblPuzzleFieldSizeTimes.Name = "lblPuzzleFieldSizeTimes"
		Me.lblPuzzleFieldSizeTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPuzzleFieldSizeTimes.Size = New System.Drawing.Size(13, 17)
		Me.lblPuzzleFieldSizeTimes.TabIndex = 104
		Me.lblPuzzleFieldSizeTimes.Text = "x§00469§"
		Me.lblPuzzleFieldSizeTimes.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'pnlHAPI
		'
		Me.pnlHAPI.Controls.Add(Me.cmdRecordNoise)
		Me.pnlHAPI.Controls.Add(Me.cboDialect)
		Me.pnlHAPI.Controls.Add(Me.chkHAPIUse)
		Me.pnlHAPI.Location = New System.Drawing.Point(8, 152)
		Me.pnlHAPI.Name = "pnlHAPI"
		Me.pnlHAPI.Size = New System.Drawing.Size(408, 64)
		Me.pnlHAPI.TabIndex = 3
		Me.pnlHAPI.Visible = False
		'
		'cmdRecordNoise
		'
		Me.cmdRecordNoise.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdRecordNoise.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRecordNoise.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRecordNoise.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdRecordNoise.Location = New System.Drawing.Point(24, 32)
		Me.cmdRecordNoise.Name = "cmdRecordNoise"
		Me.cmdRecordNoise.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRecordNoise.Size = New System.Drawing.Size(144, 23)
		Me.cmdRecordNoise.TabIndex = 2
		Me.cmdRecordNoise.Text = "Rauschpegel messen§08000§"
		Me.cmdRecordNoise.UseVisualStyleBackColor = False
		'
		'cboDialect
		'
		Me.cboDialect.BackColor = System.Drawing.SystemColors.Window
		Me.cboDialect.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDialect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDialect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDialect.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDialect.FormattingEnabled = True
		Me.cboDialect.Location = New System.Drawing.Point(216, 7)
		Me.cboDialect.Name = "cboDialect"
		Me.cboDialect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDialect.Size = New System.Drawing.Size(168, 22)
		Me.cboDialect.TabIndex = 1
		'
		'chkHAPIUse
		'
		Me.chkHAPIUse.AutoSize = True
		Me.chkHAPIUse.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkHAPIUse.Checked = True
		Me.chkHAPIUse.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkHAPIUse.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHAPIUse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkHAPIUse.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkHAPIUse.Location = New System.Drawing.Point(8, 8)
		Me.chkHAPIUse.Name = "chkHAPIUse"
		Me.chkHAPIUse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHAPIUse.Size = New System.Drawing.Size(189, 20)
		Me.chkHAPIUse.TabIndex = 0
		Me.chkHAPIUse.Text = "Spracherkennung§07131§"
		Me.chkHAPIUse.UseVisualStyleBackColor = False
		'
		'lblWarning
		'
		Me.lblWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWarning.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWarning.ForeColor = System.Drawing.Color.White
		Me.lblWarning.Location = New System.Drawing.Point(8, 256)
		Me.lblWarning.Name = "lblWarning"
		Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWarning.Size = New System.Drawing.Size(408, 56)
		Me.lblWarning.TabIndex = 7
		Me.lblWarning.Text = "#"
		Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblWarning.Visible = False
		'
		'pnlCont
		'
		Me.pnlCont.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlCont.Controls.Add(Me.lblContBlock)
		Me.pnlCont.Controls.Add(Me.cboContBlock)
		Me.pnlCont.Controls.Add(Me.lblContentInfo)
		Me.pnlCont.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlCont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlCont.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlCont.Location = New System.Drawing.Point(8, 16)
		Me.pnlCont.Name = "pnlCont"
		Me.pnlCont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlCont.Size = New System.Drawing.Size(408, 32)
		Me.pnlCont.TabIndex = 0
		Me.pnlCont.Visible = False
		'
		'lblContBlock
		'
		Me.lblContBlock.AutoSize = True
		Me.lblContBlock.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblContBlock.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblContBlock.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblContBlock.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblContBlock.Location = New System.Drawing.Point(216, 10)
		Me.lblContBlock.Name = "lblContBlock"
		Me.lblContBlock.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblContBlock.Size = New System.Drawing.Size(16, 14)
		Me.lblContBlock.TabIndex = 2
		Me.lblContBlock.Text = "..."
		Me.lblContBlock.Visible = False
		'
		'cboContBlock
		'
		Me.cboContBlock.BackColor = System.Drawing.SystemColors.Window
		Me.cboContBlock.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboContBlock.DropDownHeight = 240
		Me.cboContBlock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboContBlock.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboContBlock.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboContBlock.FormattingEnabled = True
		Me.cboContBlock.IntegralHeight = False
		Me.cboContBlock.Location = New System.Drawing.Point(216, 7)
		Me.cboContBlock.Name = "cboContBlock"
		Me.cboContBlock.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboContBlock.Size = New System.Drawing.Size(168, 22)
		Me.cboContBlock.TabIndex = 1
		'
		'lblContentInfo
		'
		Me.lblContentInfo.AutoSize = True
		Me.lblContentInfo.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblContentInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblContentInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblContentInfo.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblContentInfo.Location = New System.Drawing.Point(8, 8)
		Me.lblContentInfo.Name = "lblContentInfo"
		Me.lblContentInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblContentInfo.Size = New System.Drawing.Size(126, 16)
		Me.lblContentInfo.TabIndex = 0
		Me.lblContentInfo.Text = "Lerninhalt:§07132§"
		'
		'pnlLearnMode
		'
		Me.pnlLearnMode.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlLearnMode.Controls.Add(Me.cboLearnMode)
		Me.pnlLearnMode.Controls.Add(Me.lblLearnModeCapt)
		Me.pnlLearnMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlLearnMode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlLearnMode.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlLearnMode.Location = New System.Drawing.Point(8, 104)
		Me.pnlLearnMode.Name = "pnlLearnMode"
		Me.pnlLearnMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlLearnMode.Size = New System.Drawing.Size(408, 32)
		Me.pnlLearnMode.TabIndex = 2
		Me.pnlLearnMode.Visible = False
		'
		'cboLearnMode
		'
		Me.cboLearnMode.BackColor = System.Drawing.SystemColors.Window
		Me.cboLearnMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboLearnMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLearnMode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboLearnMode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboLearnMode.FormattingEnabled = True
		Me.cboLearnMode.Location = New System.Drawing.Point(216, 7)
		Me.cboLearnMode.Name = "cboLearnMode"
		Me.cboLearnMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboLearnMode.Size = New System.Drawing.Size(168, 22)
		Me.cboLearnMode.TabIndex = 1
		'
		'lblLearnModeCapt
		'
		Me.lblLearnModeCapt.AutoSize = True
		Me.lblLearnModeCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblLearnModeCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLearnModeCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLearnModeCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblLearnModeCapt.Location = New System.Drawing.Point(8, 8)
		Me.lblLearnModeCapt.Name = "lblLearnModeCapt"
		Me.lblLearnModeCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLearnModeCapt.Size = New System.Drawing.Size(161, 16)
		Me.lblLearnModeCapt.TabIndex = 0
		Me.lblLearnModeCapt.Text = "Trainingsmodus:§03867§"
		'
		'lblNoOptions
		'
		Me.lblNoOptions.AutoSize = True
		Me.lblNoOptions.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblNoOptions.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNoOptions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNoOptions.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblNoOptions.Location = New System.Drawing.Point(16, 136)
		Me.lblNoOptions.Name = "lblNoOptions"
		Me.lblNoOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNoOptions.Size = New System.Drawing.Size(388, 16)
		Me.lblNoOptions.TabIndex = 6
		Me.lblNoOptions.Text = "(Keine weiteren Einstellungen zum Lerninhalt erforderlich)§03868§"
		Me.lblNoOptions.Visible = False
		'
		'pnlDirec
		'
		Me.pnlDirec.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlDirec.Controls.Add(Me.lblDirec_1)
		Me.pnlDirec.Controls.Add(Me.lblDirec_0)
		Me.pnlDirec.Controls.Add(Me.cboDirec_1)
		Me.pnlDirec.Controls.Add(Me.cboDirec_0)
		Me.pnlDirec.Controls.Add(Me.lblDirecBlock_0)
		Me.pnlDirec.Controls.Add(Me.lblDirecBlock_1)
		Me.pnlDirec.Controls.Add(Me.lblDirecTitle)
		Me.pnlDirec.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlDirec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlDirec.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlDirec.Location = New System.Drawing.Point(8, 48)
		Me.pnlDirec.Name = "pnlDirec"
		Me.pnlDirec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlDirec.Size = New System.Drawing.Size(408, 56)
		Me.pnlDirec.TabIndex = 1
		'
		'lblDirec_1
		'
		Me.lblDirec_1.AutoSize = True
		Me.lblDirec_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDirec_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDirec_1.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblDirec_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDirec_1.Location = New System.Drawing.Point(216, 34)
		Me.lblDirec_1.Name = "lblDirec_1"
		Me.lblDirec_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDirec_1.Size = New System.Drawing.Size(16, 14)
		Me.lblDirec_1.TabIndex = 6
		Me.lblDirec_1.Text = "..."
		Me.lblDirec_1.Visible = False
		'
		'lblDirec_0
		'
		Me.lblDirec_0.AutoSize = True
		Me.lblDirec_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDirec_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDirec_0.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblDirec_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDirec_0.Location = New System.Drawing.Point(216, 10)
		Me.lblDirec_0.Name = "lblDirec_0"
		Me.lblDirec_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDirec_0.Size = New System.Drawing.Size(16, 14)
		Me.lblDirec_0.TabIndex = 3
		Me.lblDirec_0.Text = "..."
		Me.lblDirec_0.Visible = False
		'
		'cboDirec_1
		'
		Me.cboDirec_1.BackColor = System.Drawing.SystemColors.Window
		Me.cboDirec_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDirec_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDirec_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDirec_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDirec_1.FormattingEnabled = True
		Me.cboDirec_1.Location = New System.Drawing.Point(216, 31)
		Me.cboDirec_1.Name = "cboDirec_1"
		Me.cboDirec_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDirec_1.Size = New System.Drawing.Size(168, 22)
		Me.cboDirec_1.TabIndex = 5
		'
		'cboDirec_0
		'
		Me.cboDirec_0.BackColor = System.Drawing.SystemColors.Window
		Me.cboDirec_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDirec_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDirec_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDirec_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDirec_0.FormattingEnabled = True
		Me.cboDirec_0.Location = New System.Drawing.Point(216, 7)
		Me.cboDirec_0.Name = "cboDirec_0"
		Me.cboDirec_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDirec_0.Size = New System.Drawing.Size(168, 22)
		Me.cboDirec_0.TabIndex = 2
		'
		'lblDirecBlock_0
		'
		Me.lblDirecBlock_0.AutoSize = True
		Me.lblDirecBlock_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDirecBlock_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDirecBlock_0.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblDirecBlock_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDirecBlock_0.Location = New System.Drawing.Point(144, 10)
		Me.lblDirecBlock_0.Name = "lblDirecBlock_0"
		Me.lblDirecBlock_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDirecBlock_0.Size = New System.Drawing.Size(137, 14)
		Me.lblDirecBlock_0.TabIndex = 1
		Me.lblDirecBlock_0.Text = "V+n{{keywords}}:§07134§"
		Me.lblDirecBlock_0.Visible = False
		'
		'lblDirecBlock_1
		'
		Me.lblDirecBlock_1.AutoSize = True
		Me.lblDirecBlock_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDirecBlock_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDirecBlock_1.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblDirecBlock_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDirecBlock_1.Location = New System.Drawing.Point(144, 34)
		Me.lblDirecBlock_1.Name = "lblDirecBlock_1"
		Me.lblDirecBlock_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDirecBlock_1.Size = New System.Drawing.Size(80, 14)
		Me.lblDirecBlock_1.TabIndex = 4
		Me.lblDirecBlock_1.Text = "Sätze:§07135§"
		Me.lblDirecBlock_1.Visible = False
		'
		'lblDirecTitle
		'
		Me.lblDirecTitle.AutoSize = True
		Me.lblDirecTitle.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDirecTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDirecTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDirecTitle.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDirecTitle.Location = New System.Drawing.Point(8, 8)
		Me.lblDirecTitle.Name = "lblDirecTitle"
		Me.lblDirecTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDirecTitle.Size = New System.Drawing.Size(158, 16)
		Me.lblDirecTitle.TabIndex = 0
		Me.lblDirecTitle.Text = "Sprachrichtung:§07133§"
		'
		'tpgView
		'
		Me.tpgView.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgView.Controls.Add(Me.pnlAskPhr)
		Me.tpgView.Controls.Add(Me.pnlShowAddWrd)
		Me.tpgView.Controls.Add(Me.lblDispSent)
		Me.tpgView.Controls.Add(Me.pnlShowAddPhr)
		Me.tpgView.Controls.Add(Me.lblMod_1)
		Me.tpgView.Controls.Add(Me.lblMod_0)
		Me.tpgView.Controls.Add(Me.pnlAskWrd)
		Me.tpgView.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgView.Location = New System.Drawing.Point(4, 22)
		Me.tpgView.Name = "tpgView"
		Me.tpgView.Size = New System.Drawing.Size(424, 318)
		Me.tpgView.TabIndex = 1
		Me.tpgView.Text = "&Anzeige§03871§"
		'
		'pnlAskPhr
		'
		Me.pnlAskPhr.Controls.Add(Me.lblAsk_1)
		Me.pnlAskPhr.Controls.Add(Me.chkLimitFirst_1)
		Me.pnlAskPhr.Controls.Add(Me.chkAskSeply_1)
		Me.pnlAskPhr.Controls.Add(Me.txtLimitPhr)
		Me.pnlAskPhr.Controls.Add(Me.chkShowRest_1)
		Me.pnlAskPhr.Controls.Add(Me.chkLimitUse_1)
		Me.pnlAskPhr.Location = New System.Drawing.Point(216, 144)
		Me.pnlAskPhr.Name = "pnlAskPhr"
		Me.pnlAskPhr.Size = New System.Drawing.Size(200, 96)
		Me.pnlAskPhr.TabIndex = 6
		'
		'lblAsk_1
		'
		Me.lblAsk_1.AutoSize = True
		Me.lblAsk_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblAsk_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAsk_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAsk_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblAsk_1.Location = New System.Drawing.Point(8, 8)
		Me.lblAsk_1.Name = "lblAsk_1"
		Me.lblAsk_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAsk_1.Size = New System.Drawing.Size(152, 14)
		Me.lblAsk_1.TabIndex = 4
		Me.lblAsk_1.Text = "Von jedem Eintrag:§03880§"
		Me.lblAsk_1.Visible = False
		'
		'chkLimitFirst_1
		'
		Me.chkLimitFirst_1.AutoSize = True
		Me.chkLimitFirst_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkLimitFirst_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLimitFirst_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLimitFirst_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkLimitFirst_1.Location = New System.Drawing.Point(112, 32)
		Me.chkLimitFirst_1.Name = "chkLimitFirst_1"
		Me.chkLimitFirst_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLimitFirst_1.Size = New System.Drawing.Size(163, 18)
		Me.chkLimitFirst_1.TabIndex = 7
		Me.chkLimitFirst_1.Text = "die e&rsten {{Sätze}}§03877§"
		Me.chkLimitFirst_1.UseVisualStyleBackColor = False
		Me.chkLimitFirst_1.Visible = False
		'
		'chkAskSeply_1
		'
		Me.chkAskSeply_1.AutoSize = True
		Me.chkAskSeply_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkAskSeply_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAskSeply_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAskSeply_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkAskSeply_1.Location = New System.Drawing.Point(8, 52)
		Me.chkAskSeply_1.Name = "chkAskSeply_1"
		Me.chkAskSeply_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAskSeply_1.Size = New System.Drawing.Size(180, 18)
		Me.chkAskSeply_1.TabIndex = 8
		Me.chkAskSeply_1.Text = "Sätze einzeln ab&fragen§03874§"
		Me.chkAskSeply_1.UseVisualStyleBackColor = False
		Me.chkAskSeply_1.Visible = False
		'
		'txtLimitPhr
		'
		Me.txtLimitPhr.AcceptsReturn = True
		Me.txtLimitPhr.BackColor = System.Drawing.SystemColors.Window
		Me.txtLimitPhr.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtLimitPhr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLimitPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLimitPhr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLimitPhr.Location = New System.Drawing.Point(88, 34)
		Me.txtLimitPhr.MaxLength = 0
		Me.txtLimitPhr.Name = "txtLimitPhr"
		Me.txtLimitPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLimitPhr.Size = New System.Drawing.Size(17, 13)
		Me.txtLimitPhr.TabIndex = 6
		Me.txtLimitPhr.Text = "1"
		Me.txtLimitPhr.Visible = False
		'
		'chkShowRest_1
		'
		Me.chkShowRest_1.AutoSize = True
		Me.chkShowRest_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkShowRest_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowRest_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowRest_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkShowRest_1.Location = New System.Drawing.Point(8, 72)
		Me.chkShowRest_1.Name = "chkShowRest_1"
		Me.chkShowRest_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowRest_1.Size = New System.Drawing.Size(247, 18)
		Me.chkShowRest_1.TabIndex = 9
		Me.chkShowRest_1.Text = "... die a&nderen {{Sätze}} mit anzeigen§03875§"
		Me.chkShowRest_1.UseVisualStyleBackColor = False
		Me.chkShowRest_1.Visible = False
		'
		'chkLimitUse_1
		'
		Me.chkLimitUse_1.AutoSize = True
		Me.chkLimitUse_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkLimitUse_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLimitUse_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLimitUse_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkLimitUse_1.Location = New System.Drawing.Point(8, 32)
		Me.chkLimitUse_1.Name = "chkLimitUse_1"
		Me.chkLimitUse_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLimitUse_1.Size = New System.Drawing.Size(106, 18)
		Me.chkLimitUse_1.TabIndex = 5
		Me.chkLimitUse_1.Text = "&Maximal§03876§"
		Me.chkLimitUse_1.UseVisualStyleBackColor = False
		Me.chkLimitUse_1.Visible = False
		'
		'pnlShowAddWrd
		'
		Me.pnlShowAddWrd.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlShowAddWrd.Controls.Add(Me.chkShowOtherBlock_0)
		Me.pnlShowAddWrd.Controls.Add(Me.chkShowForms_0)
		Me.pnlShowAddWrd.Controls.Add(Me.chkShowOtherBlockF_0)
		Me.pnlShowAddWrd.Controls.Add(Me.lblShowAdd_0)
		Me.pnlShowAddWrd.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlShowAddWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlShowAddWrd.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlShowAddWrd.Location = New System.Drawing.Point(8, 48)
		Me.pnlShowAddWrd.Name = "pnlShowAddWrd"
		Me.pnlShowAddWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlShowAddWrd.Size = New System.Drawing.Size(200, 88)
		Me.pnlShowAddWrd.TabIndex = 1
		'
		'chkShowOtherBlock_0
		'
		Me.chkShowOtherBlock_0.AutoSize = True
		Me.chkShowOtherBlock_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkShowOtherBlock_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowOtherBlock_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowOtherBlock_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkShowOtherBlock_0.Location = New System.Drawing.Point(8, 44)
		Me.chkShowOtherBlock_0.Name = "chkShowOtherBlock_0"
		Me.chkShowOtherBlock_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowOtherBlock_0.Size = New System.Drawing.Size(132, 18)
		Me.chkShowOtherBlock_0.TabIndex = 2
		Me.chkShowOtherBlock_0.Text = "Beispiels&ätze§03881§"
		Me.chkShowOtherBlock_0.UseVisualStyleBackColor = False
		Me.chkShowOtherBlock_0.Visible = False
		'
		'chkShowForms_0
		'
		Me.chkShowForms_0.AutoSize = True
		Me.chkShowForms_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkShowForms_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowForms_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowForms_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkShowForms_0.Location = New System.Drawing.Point(8, 24)
		Me.chkShowForms_0.Name = "chkShowForms_0"
		Me.chkShowForms_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowForms_0.Size = New System.Drawing.Size(104, 18)
		Me.chkShowForms_0.TabIndex = 1
		Me.chkShowForms_0.Text = "Formen§03882§"
		Me.chkShowForms_0.UseVisualStyleBackColor = False
		Me.chkShowForms_0.Visible = False
		'
		'chkShowOtherBlockF_0
		'
		Me.chkShowOtherBlockF_0.AutoSize = True
		Me.chkShowOtherBlockF_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkShowOtherBlockF_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowOtherBlockF_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowOtherBlockF_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkShowOtherBlockF_0.Location = New System.Drawing.Point(8, 64)
		Me.chkShowOtherBlockF_0.Name = "chkShowOtherBlockF_0"
		Me.chkShowOtherBlockF_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowOtherBlockF_0.Size = New System.Drawing.Size(127, 18)
		Me.chkShowOtherBlockF_0.TabIndex = 3
		Me.chkShowOtherBlockF_0.Text = "Lückentexte§03887§"
		Me.chkShowOtherBlockF_0.UseVisualStyleBackColor = False
		Me.chkShowOtherBlockF_0.Visible = False
		'
		'lblShowAdd_0
		'
		Me.lblShowAdd_0.AutoSize = True
		Me.lblShowAdd_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblShowAdd_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowAdd_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblShowAdd_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblShowAdd_0.Location = New System.Drawing.Point(8, 4)
		Me.lblShowAdd_0.Name = "lblShowAdd_0"
		Me.lblShowAdd_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowAdd_0.Size = New System.Drawing.Size(161, 14)
		Me.lblShowAdd_0.TabIndex = 0
		Me.lblShowAdd_0.Text = "Zusätzlich anzeigen:§03888§"
		Me.lblShowAdd_0.Visible = False
		'
		'lblDispSent
		'
		Me.lblDispSent.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.lblDispSent.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDispSent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDispSent.ForeColor = System.Drawing.Color.White
		Me.lblDispSent.Location = New System.Drawing.Point(8, 264)
		Me.lblDispSent.Name = "lblDispSent"
		Me.lblDispSent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDispSent.Size = New System.Drawing.Size(408, 48)
		Me.lblDispSent.TabIndex = 3
		Me.lblDispSent.Text = "#"
		Me.lblDispSent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblDispSent.Visible = False
		'
		'pnlShowAddPhr
		'
		Me.pnlShowAddPhr.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlShowAddPhr.Controls.Add(Me.chkShowOtherBlock_1)
		Me.pnlShowAddPhr.Controls.Add(Me.chkShowOtherBlockF_1)
		Me.pnlShowAddPhr.Controls.Add(Me.chkShowForms_1)
		Me.pnlShowAddPhr.Controls.Add(Me.lblShowAdd_1)
		Me.pnlShowAddPhr.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlShowAddPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlShowAddPhr.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlShowAddPhr.Location = New System.Drawing.Point(216, 48)
		Me.pnlShowAddPhr.Name = "pnlShowAddPhr"
		Me.pnlShowAddPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlShowAddPhr.Size = New System.Drawing.Size(200, 88)
		Me.pnlShowAddPhr.TabIndex = 2
		'
		'chkShowOtherBlock_1
		'
		Me.chkShowOtherBlock_1.AutoSize = True
		Me.chkShowOtherBlock_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkShowOtherBlock_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowOtherBlock_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowOtherBlock_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkShowOtherBlock_1.Location = New System.Drawing.Point(8, 44)
		Me.chkShowOtherBlock_1.Name = "chkShowOtherBlock_1"
		Me.chkShowOtherBlock_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowOtherBlock_1.Size = New System.Drawing.Size(153, 18)
		Me.chkShowOtherBlock_1.TabIndex = 2
		Me.chkShowOtherBlock_1.Text = "&V+n{{keywords}}§03872§"
		Me.chkShowOtherBlock_1.UseVisualStyleBackColor = False
		Me.chkShowOtherBlock_1.Visible = False
		'
		'chkShowOtherBlockF_1
		'
		Me.chkShowOtherBlockF_1.AutoSize = True
		Me.chkShowOtherBlockF_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkShowOtherBlockF_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowOtherBlockF_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowOtherBlockF_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkShowOtherBlockF_1.Location = New System.Drawing.Point(8, 64)
		Me.chkShowOtherBlockF_1.Name = "chkShowOtherBlockF_1"
		Me.chkShowOtherBlockF_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowOtherBlockF_1.Size = New System.Drawing.Size(104, 18)
		Me.chkShowOtherBlockF_1.TabIndex = 3
		Me.chkShowOtherBlockF_1.Text = "Formen§03873§"
		Me.chkShowOtherBlockF_1.UseVisualStyleBackColor = False
		Me.chkShowOtherBlockF_1.Visible = False
		'
		'chkShowForms_1
		'
		Me.chkShowForms_1.AutoSize = True
		Me.chkShowForms_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkShowForms_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowForms_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowForms_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkShowForms_1.Location = New System.Drawing.Point(8, 24)
		Me.chkShowForms_1.Name = "chkShowForms_1"
		Me.chkShowForms_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowForms_1.Size = New System.Drawing.Size(127, 18)
		Me.chkShowForms_1.TabIndex = 1
		Me.chkShowForms_1.Text = "Lückentexte§03878§"
		Me.chkShowForms_1.UseVisualStyleBackColor = False
		Me.chkShowForms_1.Visible = False
		'
		'lblShowAdd_1
		'
		Me.lblShowAdd_1.AutoSize = True
		Me.lblShowAdd_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblShowAdd_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowAdd_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblShowAdd_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblShowAdd_1.Location = New System.Drawing.Point(8, 4)
		Me.lblShowAdd_1.Name = "lblShowAdd_1"
		Me.lblShowAdd_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowAdd_1.Size = New System.Drawing.Size(161, 14)
		Me.lblShowAdd_1.TabIndex = 0
		Me.lblShowAdd_1.Text = "Zusätzlich anzeigen:§03879§"
		Me.lblShowAdd_1.Visible = False
		'
		'lblMod_1
		'
		Me.lblMod_1.AutoSize = True
		Me.lblMod_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMod_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMod_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMod_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMod_1.Location = New System.Drawing.Point(216, 16)
		Me.lblMod_1.Name = "lblMod_1"
		Me.lblMod_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMod_1.Size = New System.Drawing.Size(93, 16)
		Me.lblMod_1.TabIndex = 4
		Me.lblMod_1.Text = "Sätze§03890§"
		'
		'lblMod_0
		'
		Me.lblMod_0.AutoSize = True
		Me.lblMod_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMod_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMod_0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMod_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMod_0.Location = New System.Drawing.Point(16, 16)
		Me.lblMod_0.Name = "lblMod_0"
		Me.lblMod_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMod_0.Size = New System.Drawing.Size(162, 16)
		Me.lblMod_0.TabIndex = 0
		Me.lblMod_0.Text = "V+n{{keywords}}§03891§"
		'
		'pnlAskWrd
		'
		Me.pnlAskWrd.Controls.Add(Me.lblAsk_0)
		Me.pnlAskWrd.Controls.Add(Me.chkLimitFirst_0)
		Me.pnlAskWrd.Controls.Add(Me.chkAskSeply_0)
		Me.pnlAskWrd.Controls.Add(Me.txtLimitWrd)
		Me.pnlAskWrd.Controls.Add(Me.chkShowRest_0)
		Me.pnlAskWrd.Controls.Add(Me.chkLimitUse_0)
		Me.pnlAskWrd.Location = New System.Drawing.Point(8, 144)
		Me.pnlAskWrd.Name = "pnlAskWrd"
		Me.pnlAskWrd.Size = New System.Drawing.Size(200, 96)
		Me.pnlAskWrd.TabIndex = 5
		'
		'lblAsk_0
		'
		Me.lblAsk_0.AutoSize = True
		Me.lblAsk_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblAsk_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAsk_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAsk_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblAsk_0.Location = New System.Drawing.Point(8, 8)
		Me.lblAsk_0.Name = "lblAsk_0"
		Me.lblAsk_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAsk_0.Size = New System.Drawing.Size(152, 14)
		Me.lblAsk_0.TabIndex = 4
		Me.lblAsk_0.Text = "Von jedem Eintrag:§03889§"
		Me.lblAsk_0.Visible = False
		'
		'chkLimitFirst_0
		'
		Me.chkLimitFirst_0.AutoSize = True
		Me.chkLimitFirst_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkLimitFirst_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLimitFirst_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLimitFirst_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkLimitFirst_0.Location = New System.Drawing.Point(112, 32)
		Me.chkLimitFirst_0.Name = "chkLimitFirst_0"
		Me.chkLimitFirst_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLimitFirst_0.Size = New System.Drawing.Size(171, 18)
		Me.chkLimitFirst_0.TabIndex = 7
		Me.chkLimitFirst_0.Text = "die e&rsten {{Formen}}§03886§"
		Me.chkLimitFirst_0.UseVisualStyleBackColor = False
		Me.chkLimitFirst_0.Visible = False
		'
		'chkAskSeply_0
		'
		Me.chkAskSeply_0.AutoSize = True
		Me.chkAskSeply_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkAskSeply_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAskSeply_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAskSeply_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkAskSeply_0.Location = New System.Drawing.Point(8, 52)
		Me.chkAskSeply_0.Name = "chkAskSeply_0"
		Me.chkAskSeply_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAskSeply_0.Size = New System.Drawing.Size(188, 18)
		Me.chkAskSeply_0.TabIndex = 8
		Me.chkAskSeply_0.Text = "&Formen einzeln abfragen§03883§"
		Me.chkAskSeply_0.UseVisualStyleBackColor = False
		Me.chkAskSeply_0.Visible = False
		'
		'txtLimitWrd
		'
		Me.txtLimitWrd.AcceptsReturn = True
		Me.txtLimitWrd.BackColor = System.Drawing.SystemColors.Window
		Me.txtLimitWrd.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtLimitWrd.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLimitWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLimitWrd.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLimitWrd.Location = New System.Drawing.Point(88, 34)
		Me.txtLimitWrd.MaxLength = 0
		Me.txtLimitWrd.Name = "txtLimitWrd"
		Me.txtLimitWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLimitWrd.Size = New System.Drawing.Size(17, 13)
		Me.txtLimitWrd.TabIndex = 6
		Me.txtLimitWrd.Text = "1"
		Me.txtLimitWrd.Visible = False
		'
		'chkShowRest_0
		'
		Me.chkShowRest_0.AutoSize = True
		Me.chkShowRest_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkShowRest_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowRest_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowRest_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkShowRest_0.Location = New System.Drawing.Point(8, 72)
		Me.chkShowRest_0.Name = "chkShowRest_0"
		Me.chkShowRest_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowRest_0.Size = New System.Drawing.Size(289, 18)
		Me.chkShowRest_0.TabIndex = 9
		Me.chkShowRest_0.Text = "... die a&nderen {{Formen}} ausgefüllt anzeigen§03884§"
		Me.chkShowRest_0.UseVisualStyleBackColor = False
		Me.chkShowRest_0.Visible = False
		'
		'chkLimitUse_0
		'
		Me.chkLimitUse_0.AutoSize = True
		Me.chkLimitUse_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkLimitUse_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLimitUse_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLimitUse_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkLimitUse_0.Location = New System.Drawing.Point(8, 32)
		Me.chkLimitUse_0.Name = "chkLimitUse_0"
		Me.chkLimitUse_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLimitUse_0.Size = New System.Drawing.Size(106, 18)
		Me.chkLimitUse_0.TabIndex = 5
		Me.chkLimitUse_0.Text = "&Maximal§03885§"
		Me.chkLimitUse_0.UseVisualStyleBackColor = False
		Me.chkLimitUse_0.Visible = False
		'
		'tpgSys
		'
		Me.tpgSys.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgSys.Controls.Add(Me.chkMixAbfLearn)
		Me.tpgSys.Controls.Add(Me.cboLearnSys)
		Me.tpgSys.Controls.Add(Me.lblLearn)
		Me.tpgSys.Controls.Add(Me.picBox)
		Me.tpgSys.Controls.Add(Me.lblInfoSysGroup)
		Me.tpgSys.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgSys.Location = New System.Drawing.Point(4, 22)
		Me.tpgSys.Name = "tpgSys"
		Me.tpgSys.Size = New System.Drawing.Size(424, 318)
		Me.tpgSys.TabIndex = 2
		Me.tpgSys.Text = "Lern&system§03892§"
		'
		'chkMixAbfLearn
		'
		Me.chkMixAbfLearn.AutoSize = True
		Me.chkMixAbfLearn.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkMixAbfLearn.Checked = True
		Me.chkMixAbfLearn.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkMixAbfLearn.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMixAbfLearn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMixAbfLearn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkMixAbfLearn.Location = New System.Drawing.Point(19, 291)
		Me.chkMixAbfLearn.Name = "chkMixAbfLearn"
		Me.chkMixAbfLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMixAbfLearn.Size = New System.Drawing.Size(289, 18)
		Me.chkMixAbfLearn.TabIndex = 72
		Me.chkMixAbfLearn.Text = "V+einträge in Zufallsreihenfolge vom Vorrat nehmen§09843§"
		Me.chkMixAbfLearn.UseVisualStyleBackColor = False
		'
		'cboLearnSys
		'
		Me.cboLearnSys.BackColor = System.Drawing.SystemColors.Window
		Me.cboLearnSys.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboLearnSys.DropDownHeight = 240
		Me.cboLearnSys.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLearnSys.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboLearnSys.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboLearnSys.FormattingEnabled = True
		Me.cboLearnSys.IntegralHeight = False
		Me.cboLearnSys.Location = New System.Drawing.Point(16, 40)
		Me.cboLearnSys.Name = "cboLearnSys"
		Me.cboLearnSys.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboLearnSys.Size = New System.Drawing.Size(392, 22)
		Me.cboLearnSys.TabIndex = 1
		'
		'lblLearn
		'
		Me.lblLearn.AutoSize = True
		Me.lblLearn.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblLearn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLearn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLearn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblLearn.Location = New System.Drawing.Point(16, 16)
		Me.lblLearn.Name = "lblLearn"
		Me.lblLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLearn.Size = New System.Drawing.Size(384, 16)
		Me.lblLearn.TabIndex = 0
		Me.lblLearn.Text = "Lernsystem (&Karteikasten-System) für diese Lektion:§03893§"
		'
		'picBox
		'
		Me.picBox.BackColor = System.Drawing.SystemColors.Highlight
		Me.picBox.Cursor = System.Windows.Forms.Cursors.Default
		Me.picBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picBox.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.picBox.Location = New System.Drawing.Point(16, 72)
		Me.picBox.Name = "picBox"
		Me.picBox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picBox.Size = New System.Drawing.Size(392, 200)
		Me.picBox.TabIndex = 46
		Me.picBox.TabStop = False
		'
		'lblInfoSysGroup
		'
		Me.lblInfoSysGroup.Location = New System.Drawing.Point(16, 72)
		Me.lblInfoSysGroup.Name = "lblInfoSysGroup"
		Me.lblInfoSysGroup.Size = New System.Drawing.Size(392, 208)
		Me.lblInfoSysGroup.TabIndex = 47
		Me.lblInfoSysGroup.Text = "#"
		Me.lblInfoSysGroup.Visible = False
		'
		'tpgLimit
		'
		Me.tpgLimit.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgLimit.Controls.Add(Me.chkMixAbfExam)
		Me.tpgLimit.Controls.Add(Me.pnlTimeTraz)
		Me.tpgLimit.Controls.Add(Me.pnlTimeExam)
		Me.tpgLimit.Controls.Add(Me.pnlTimeLearn)
		Me.tpgLimit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgLimit.Location = New System.Drawing.Point(4, 22)
		Me.tpgLimit.Name = "tpgLimit"
		Me.tpgLimit.Size = New System.Drawing.Size(424, 318)
		Me.tpgLimit.TabIndex = 3
		Me.tpgLimit.Text = "&Zeitlimit§03894§"
		'
		'chkMixAbfExam
		'
		Me.chkMixAbfExam.AutoSize = True
		Me.chkMixAbfExam.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkMixAbfExam.Checked = True
		Me.chkMixAbfExam.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkMixAbfExam.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMixAbfExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMixAbfExam.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkMixAbfExam.Location = New System.Drawing.Point(16, 152)
		Me.chkMixAbfExam.Name = "chkMixAbfExam"
		Me.chkMixAbfExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMixAbfExam.Size = New System.Drawing.Size(239, 18)
		Me.chkMixAbfExam.TabIndex = 134
		Me.chkMixAbfExam.Text = "V+einträge in Zufallsreihenfolge abfragen§09844§"
		Me.chkMixAbfExam.UseVisualStyleBackColor = False
		Me.chkMixAbfExam.Visible = False
		'
		'pnlTimeTraz
		'
		Me.pnlTimeTraz.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlTimeTraz.Controls.Add(Me.lblTimeAllTraz)
		Me.pnlTimeTraz.Controls.Add(Me.lblTimeVocTraz)
		Me.pnlTimeTraz.Controls.Add(Me.lblTimeSentTraz)
		Me.pnlTimeTraz.Controls.Add(Me.txtTimeAllTraz)
		Me.pnlTimeTraz.Controls.Add(Me.txtTimeVocTraz)
		Me.pnlTimeTraz.Controls.Add(Me.txtTimeSentTraz)
		Me.pnlTimeTraz.Controls.Add(Me.chkTimeUseTraz)
		Me.pnlTimeTraz.Controls.Add(Me.optTimePartUseTraz)
		Me.pnlTimeTraz.Controls.Add(Me.optTimeAllUseTraz)
		Me.pnlTimeTraz.Controls.Add(Me.lblTimePartTraz)
		Me.pnlTimeTraz.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlTimeTraz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlTimeTraz.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlTimeTraz.Location = New System.Drawing.Point(8, 8)
		Me.pnlTimeTraz.Name = "pnlTimeTraz"
		Me.pnlTimeTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlTimeTraz.Size = New System.Drawing.Size(408, 129)
		Me.pnlTimeTraz.TabIndex = 133
		Me.pnlTimeTraz.Visible = False
		'
		'lblTimeAllTraz
		'
		Me.lblTimeAllTraz.AutoSize = True
		Me.lblTimeAllTraz.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimeAllTraz.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeAllTraz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeAllTraz.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimeAllTraz.Location = New System.Drawing.Point(184, 41)
		Me.lblTimeAllTraz.Name = "lblTimeAllTraz"
		Me.lblTimeAllTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeAllTraz.Size = New System.Drawing.Size(86, 14)
		Me.lblTimeAllTraz.TabIndex = 3
		Me.lblTimeAllTraz.Text = "&Minuten§09263§"
		'
		'lblTimeVocTraz
		'
		Me.lblTimeVocTraz.AutoSize = True
		Me.lblTimeVocTraz.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimeVocTraz.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeVocTraz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeVocTraz.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimeVocTraz.Location = New System.Drawing.Point(184, 65)
		Me.lblTimeVocTraz.Name = "lblTimeVocTraz"
		Me.lblTimeVocTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeVocTraz.Size = New System.Drawing.Size(97, 14)
		Me.lblTimeVocTraz.TabIndex = 6
		Me.lblTimeVocTraz.Text = "Se&kunden§09264§"
		'
		'lblTimeSentTraz
		'
		Me.lblTimeSentTraz.AutoSize = True
		Me.lblTimeSentTraz.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimeSentTraz.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeSentTraz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeSentTraz.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimeSentTraz.Location = New System.Drawing.Point(184, 85)
		Me.lblTimeSentTraz.Name = "lblTimeSentTraz"
		Me.lblTimeSentTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeSentTraz.Size = New System.Drawing.Size(97, 14)
		Me.lblTimeSentTraz.TabIndex = 9
		Me.lblTimeSentTraz.Text = "Sek&unden§09265§"
		'
		'txtTimeAllTraz
		'
		Me.txtTimeAllTraz.AcceptsReturn = True
		Me.txtTimeAllTraz.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeAllTraz.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTimeAllTraz.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeAllTraz.Enabled = False
		Me.txtTimeAllTraz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimeAllTraz.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeAllTraz.Location = New System.Drawing.Point(152, 41)
		Me.txtTimeAllTraz.MaxLength = 0
		Me.txtTimeAllTraz.Name = "txtTimeAllTraz"
		Me.txtTimeAllTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeAllTraz.Size = New System.Drawing.Size(25, 13)
		Me.txtTimeAllTraz.TabIndex = 2
		Me.txtTimeAllTraz.Text = "10"
		'
		'txtTimeVocTraz
		'
		Me.txtTimeVocTraz.AcceptsReturn = True
		Me.txtTimeVocTraz.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeVocTraz.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTimeVocTraz.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeVocTraz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimeVocTraz.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeVocTraz.Location = New System.Drawing.Point(152, 65)
		Me.txtTimeVocTraz.MaxLength = 0
		Me.txtTimeVocTraz.Name = "txtTimeVocTraz"
		Me.txtTimeVocTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeVocTraz.Size = New System.Drawing.Size(25, 13)
		Me.txtTimeVocTraz.TabIndex = 5
		Me.txtTimeVocTraz.Text = "20"
		'
		'txtTimeSentTraz
		'
		Me.txtTimeSentTraz.AcceptsReturn = True
		Me.txtTimeSentTraz.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeSentTraz.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTimeSentTraz.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeSentTraz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimeSentTraz.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeSentTraz.Location = New System.Drawing.Point(152, 85)
		Me.txtTimeSentTraz.MaxLength = 0
		Me.txtTimeSentTraz.Name = "txtTimeSentTraz"
		Me.txtTimeSentTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeSentTraz.Size = New System.Drawing.Size(25, 13)
		Me.txtTimeSentTraz.TabIndex = 8
		Me.txtTimeSentTraz.Text = "45"
		'
		'chkTimeUseTraz
		'
		Me.chkTimeUseTraz.AutoSize = True
		Me.chkTimeUseTraz.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkTimeUseTraz.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTimeUseTraz.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTimeUseTraz.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkTimeUseTraz.Location = New System.Drawing.Point(8, 8)
		Me.chkTimeUseTraz.Name = "chkTimeUseTraz"
		Me.chkTimeUseTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTimeUseTraz.Size = New System.Drawing.Size(176, 20)
		Me.chkTimeUseTraz.TabIndex = 0
		Me.chkTimeUseTraz.Text = "Zeitli&mit setzen:§09266§"
		Me.chkTimeUseTraz.UseVisualStyleBackColor = False
		'
		'optTimePartUseTraz
		'
		Me.optTimePartUseTraz.AutoSize = True
		Me.optTimePartUseTraz.BackColor = System.Drawing.SystemColors.Highlight
		Me.optTimePartUseTraz.Checked = True
		Me.optTimePartUseTraz.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTimePartUseTraz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTimePartUseTraz.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optTimePartUseTraz.Location = New System.Drawing.Point(24, 64)
		Me.optTimePartUseTraz.Name = "optTimePartUseTraz"
		Me.optTimePartUseTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTimePartUseTraz.Size = New System.Drawing.Size(195, 18)
		Me.optTimePartUseTraz.TabIndex = 4
		Me.optTimePartUseTraz.TabStop = True
		Me.optTimePartUseTraz.Text = "Pro &V+{{keyword}} / Form:§09267§"
		Me.optTimePartUseTraz.UseVisualStyleBackColor = False
		'
		'optTimeAllUseTraz
		'
		Me.optTimeAllUseTraz.AutoSize = True
		Me.optTimeAllUseTraz.BackColor = System.Drawing.SystemColors.Highlight
		Me.optTimeAllUseTraz.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTimeAllUseTraz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTimeAllUseTraz.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optTimeAllUseTraz.Location = New System.Drawing.Point(24, 40)
		Me.optTimeAllUseTraz.Name = "optTimeAllUseTraz"
		Me.optTimeAllUseTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTimeAllUseTraz.Size = New System.Drawing.Size(119, 18)
		Me.optTimeAllUseTraz.TabIndex = 1
		Me.optTimeAllUseTraz.Text = "I&nsgesamt:§09268§"
		Me.optTimeAllUseTraz.UseVisualStyleBackColor = False
		'
		'lblTimePartTraz
		'
		Me.lblTimePartTraz.AutoSize = True
		Me.lblTimePartTraz.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimePartTraz.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimePartTraz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimePartTraz.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimePartTraz.Location = New System.Drawing.Point(42, 85)
		Me.lblTimePartTraz.Name = "lblTimePartTraz"
		Me.lblTimePartTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimePartTraz.Size = New System.Drawing.Size(93, 14)
		Me.lblTimePartTraz.TabIndex = 7
		Me.lblTimePartTraz.Text = "&Pro Satz:§09269§"
		'
		'pnlTimeExam
		'
		Me.pnlTimeExam.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlTimeExam.Controls.Add(Me.lblTimeAllExam)
		Me.pnlTimeExam.Controls.Add(Me.lblTimeVocExam)
		Me.pnlTimeExam.Controls.Add(Me.lblTimeSentExam)
		Me.pnlTimeExam.Controls.Add(Me.txtTimeAllExam)
		Me.pnlTimeExam.Controls.Add(Me.txtTimeVocExam)
		Me.pnlTimeExam.Controls.Add(Me.txtTimeSentExam)
		Me.pnlTimeExam.Controls.Add(Me.chkTimeUseExam)
		Me.pnlTimeExam.Controls.Add(Me.optTimePartUseExam)
		Me.pnlTimeExam.Controls.Add(Me.optTimeAllUseExam)
		Me.pnlTimeExam.Controls.Add(Me.lblTimePartExam)
		Me.pnlTimeExam.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlTimeExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlTimeExam.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlTimeExam.Location = New System.Drawing.Point(8, 8)
		Me.pnlTimeExam.Name = "pnlTimeExam"
		Me.pnlTimeExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlTimeExam.Size = New System.Drawing.Size(408, 129)
		Me.pnlTimeExam.TabIndex = 132
		'
		'lblTimeAllExam
		'
		Me.lblTimeAllExam.AutoSize = True
		Me.lblTimeAllExam.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimeAllExam.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeAllExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeAllExam.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimeAllExam.Location = New System.Drawing.Point(184, 41)
		Me.lblTimeAllExam.Name = "lblTimeAllExam"
		Me.lblTimeAllExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeAllExam.Size = New System.Drawing.Size(86, 14)
		Me.lblTimeAllExam.TabIndex = 0
		Me.lblTimeAllExam.Text = "&Minuten§03895§"
		'
		'lblTimeVocExam
		'
		Me.lblTimeVocExam.AutoSize = True
		Me.lblTimeVocExam.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimeVocExam.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeVocExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeVocExam.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimeVocExam.Location = New System.Drawing.Point(184, 65)
		Me.lblTimeVocExam.Name = "lblTimeVocExam"
		Me.lblTimeVocExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeVocExam.Size = New System.Drawing.Size(97, 14)
		Me.lblTimeVocExam.TabIndex = 1
		Me.lblTimeVocExam.Text = "Se&kunden§03896§"
		'
		'lblTimeSentExam
		'
		Me.lblTimeSentExam.AutoSize = True
		Me.lblTimeSentExam.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimeSentExam.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeSentExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeSentExam.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimeSentExam.Location = New System.Drawing.Point(184, 85)
		Me.lblTimeSentExam.Name = "lblTimeSentExam"
		Me.lblTimeSentExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeSentExam.Size = New System.Drawing.Size(97, 14)
		Me.lblTimeSentExam.TabIndex = 3
		Me.lblTimeSentExam.Text = "Sek&unden§03897§"
		'
		'txtTimeAllExam
		'
		Me.txtTimeAllExam.AcceptsReturn = True
		Me.txtTimeAllExam.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeAllExam.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTimeAllExam.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeAllExam.Enabled = False
		Me.txtTimeAllExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimeAllExam.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeAllExam.Location = New System.Drawing.Point(152, 41)
		Me.txtTimeAllExam.MaxLength = 0
		Me.txtTimeAllExam.Name = "txtTimeAllExam"
		Me.txtTimeAllExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeAllExam.Size = New System.Drawing.Size(25, 13)
		Me.txtTimeAllExam.TabIndex = 50
		Me.txtTimeAllExam.Text = "10"
		'
		'txtTimeVocExam
		'
		Me.txtTimeVocExam.AcceptsReturn = True
		Me.txtTimeVocExam.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeVocExam.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTimeVocExam.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeVocExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimeVocExam.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeVocExam.Location = New System.Drawing.Point(152, 65)
		Me.txtTimeVocExam.MaxLength = 0
		Me.txtTimeVocExam.Name = "txtTimeVocExam"
		Me.txtTimeVocExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeVocExam.Size = New System.Drawing.Size(25, 13)
		Me.txtTimeVocExam.TabIndex = 53
		Me.txtTimeVocExam.Text = "20"
		'
		'txtTimeSentExam
		'
		Me.txtTimeSentExam.AcceptsReturn = True
		Me.txtTimeSentExam.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeSentExam.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTimeSentExam.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeSentExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimeSentExam.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeSentExam.Location = New System.Drawing.Point(152, 85)
		Me.txtTimeSentExam.MaxLength = 0
		Me.txtTimeSentExam.Name = "txtTimeSentExam"
		Me.txtTimeSentExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeSentExam.Size = New System.Drawing.Size(25, 13)
		Me.txtTimeSentExam.TabIndex = 56
		Me.txtTimeSentExam.Text = "45"
		'
		'chkTimeUseExam
		'
		Me.chkTimeUseExam.AutoSize = True
		Me.chkTimeUseExam.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkTimeUseExam.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTimeUseExam.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTimeUseExam.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkTimeUseExam.Location = New System.Drawing.Point(8, 8)
		Me.chkTimeUseExam.Name = "chkTimeUseExam"
		Me.chkTimeUseExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTimeUseExam.Size = New System.Drawing.Size(176, 20)
		Me.chkTimeUseExam.TabIndex = 47
		Me.chkTimeUseExam.Text = "Zeitli&mit setzen:§03898§"
		Me.chkTimeUseExam.UseVisualStyleBackColor = False
		'
		'optTimePartUseExam
		'
		Me.optTimePartUseExam.AutoSize = True
		Me.optTimePartUseExam.BackColor = System.Drawing.SystemColors.Highlight
		Me.optTimePartUseExam.Checked = True
		Me.optTimePartUseExam.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTimePartUseExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTimePartUseExam.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optTimePartUseExam.Location = New System.Drawing.Point(24, 64)
		Me.optTimePartUseExam.Name = "optTimePartUseExam"
		Me.optTimePartUseExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTimePartUseExam.Size = New System.Drawing.Size(195, 18)
		Me.optTimePartUseExam.TabIndex = 51
		Me.optTimePartUseExam.TabStop = True
		Me.optTimePartUseExam.Text = "Pro &V+{{keyword}} / Form:§03899§"
		Me.optTimePartUseExam.UseVisualStyleBackColor = False
		'
		'optTimeAllUseExam
		'
		Me.optTimeAllUseExam.AutoSize = True
		Me.optTimeAllUseExam.BackColor = System.Drawing.SystemColors.Highlight
		Me.optTimeAllUseExam.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTimeAllUseExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTimeAllUseExam.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optTimeAllUseExam.Location = New System.Drawing.Point(24, 40)
		Me.optTimeAllUseExam.Name = "optTimeAllUseExam"
		Me.optTimeAllUseExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTimeAllUseExam.Size = New System.Drawing.Size(119, 18)
		Me.optTimeAllUseExam.TabIndex = 48
		Me.optTimeAllUseExam.Text = "I&nsgesamt:§03900§"
		Me.optTimeAllUseExam.UseVisualStyleBackColor = False
		'
		'lblTimePartExam
		'
		Me.lblTimePartExam.AutoSize = True
		Me.lblTimePartExam.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimePartExam.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimePartExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimePartExam.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimePartExam.Location = New System.Drawing.Point(42, 85)
		Me.lblTimePartExam.Name = "lblTimePartExam"
		Me.lblTimePartExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimePartExam.Size = New System.Drawing.Size(93, 14)
		Me.lblTimePartExam.TabIndex = 2
		Me.lblTimePartExam.Text = "&Pro Satz:§03901§"
		'
		'pnlTimeLearn
		'
		Me.pnlTimeLearn.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlTimeLearn.Controls.Add(Me.lblTimeSentLearn)
		Me.pnlTimeLearn.Controls.Add(Me.lblTimeVocLearn)
		Me.pnlTimeLearn.Controls.Add(Me.lblTimeAllLearn)
		Me.pnlTimeLearn.Controls.Add(Me.txtTimeSentLearn)
		Me.pnlTimeLearn.Controls.Add(Me.txtTimeVocLearn)
		Me.pnlTimeLearn.Controls.Add(Me.txtTimeAllLearn)
		Me.pnlTimeLearn.Controls.Add(Me.chkTimeUseLearn)
		Me.pnlTimeLearn.Controls.Add(Me.optTimeAllUseLearn)
		Me.pnlTimeLearn.Controls.Add(Me.optTimePartUseLearn)
		Me.pnlTimeLearn.Controls.Add(Me.lblTimePartLearn)
		Me.pnlTimeLearn.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlTimeLearn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlTimeLearn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlTimeLearn.Location = New System.Drawing.Point(8, 8)
		Me.pnlTimeLearn.Name = "pnlTimeLearn"
		Me.pnlTimeLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlTimeLearn.Size = New System.Drawing.Size(408, 129)
		Me.pnlTimeLearn.TabIndex = 0
		'
		'lblTimeSentLearn
		'
		Me.lblTimeSentLearn.AutoSize = True
		Me.lblTimeSentLearn.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimeSentLearn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeSentLearn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeSentLearn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimeSentLearn.Location = New System.Drawing.Point(184, 85)
		Me.lblTimeSentLearn.Name = "lblTimeSentLearn"
		Me.lblTimeSentLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeSentLearn.Size = New System.Drawing.Size(97, 14)
		Me.lblTimeSentLearn.TabIndex = 9
		Me.lblTimeSentLearn.Text = "Sekunden§03902§"
		'
		'lblTimeVocLearn
		'
		Me.lblTimeVocLearn.AutoSize = True
		Me.lblTimeVocLearn.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimeVocLearn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeVocLearn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeVocLearn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimeVocLearn.Location = New System.Drawing.Point(184, 65)
		Me.lblTimeVocLearn.Name = "lblTimeVocLearn"
		Me.lblTimeVocLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeVocLearn.Size = New System.Drawing.Size(97, 14)
		Me.lblTimeVocLearn.TabIndex = 6
		Me.lblTimeVocLearn.Text = "Sekunden§03903§"
		'
		'lblTimeAllLearn
		'
		Me.lblTimeAllLearn.AutoSize = True
		Me.lblTimeAllLearn.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimeAllLearn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeAllLearn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeAllLearn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimeAllLearn.Location = New System.Drawing.Point(184, 41)
		Me.lblTimeAllLearn.Name = "lblTimeAllLearn"
		Me.lblTimeAllLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeAllLearn.Size = New System.Drawing.Size(86, 14)
		Me.lblTimeAllLearn.TabIndex = 3
		Me.lblTimeAllLearn.Text = "Minuten§03904§"
		'
		'txtTimeSentLearn
		'
		Me.txtTimeSentLearn.AcceptsReturn = True
		Me.txtTimeSentLearn.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeSentLearn.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTimeSentLearn.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeSentLearn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimeSentLearn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeSentLearn.Location = New System.Drawing.Point(152, 85)
		Me.txtTimeSentLearn.MaxLength = 0
		Me.txtTimeSentLearn.Name = "txtTimeSentLearn"
		Me.txtTimeSentLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeSentLearn.Size = New System.Drawing.Size(25, 13)
		Me.txtTimeSentLearn.TabIndex = 8
		Me.txtTimeSentLearn.Text = "45"
		'
		'txtTimeVocLearn
		'
		Me.txtTimeVocLearn.AcceptsReturn = True
		Me.txtTimeVocLearn.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeVocLearn.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTimeVocLearn.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeVocLearn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimeVocLearn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeVocLearn.Location = New System.Drawing.Point(152, 65)
		Me.txtTimeVocLearn.MaxLength = 0
		Me.txtTimeVocLearn.Name = "txtTimeVocLearn"
		Me.txtTimeVocLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeVocLearn.Size = New System.Drawing.Size(25, 13)
		Me.txtTimeVocLearn.TabIndex = 5
		Me.txtTimeVocLearn.Text = "20"
		'
		'txtTimeAllLearn
		'
		Me.txtTimeAllLearn.AcceptsReturn = True
		Me.txtTimeAllLearn.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeAllLearn.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTimeAllLearn.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeAllLearn.Enabled = False
		Me.txtTimeAllLearn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTimeAllLearn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeAllLearn.Location = New System.Drawing.Point(152, 41)
		Me.txtTimeAllLearn.MaxLength = 0
		Me.txtTimeAllLearn.Name = "txtTimeAllLearn"
		Me.txtTimeAllLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeAllLearn.Size = New System.Drawing.Size(25, 13)
		Me.txtTimeAllLearn.TabIndex = 2
		Me.txtTimeAllLearn.Text = "10"
		'
		'chkTimeUseLearn
		'
		Me.chkTimeUseLearn.AutoSize = True
		Me.chkTimeUseLearn.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkTimeUseLearn.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTimeUseLearn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTimeUseLearn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkTimeUseLearn.Location = New System.Drawing.Point(8, 8)
		Me.chkTimeUseLearn.Name = "chkTimeUseLearn"
		Me.chkTimeUseLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTimeUseLearn.Size = New System.Drawing.Size(176, 20)
		Me.chkTimeUseLearn.TabIndex = 0
		Me.chkTimeUseLearn.Text = "Zeitlimit setzen:§03905§"
		Me.chkTimeUseLearn.UseVisualStyleBackColor = False
		'
		'optTimeAllUseLearn
		'
		Me.optTimeAllUseLearn.AutoSize = True
		Me.optTimeAllUseLearn.BackColor = System.Drawing.SystemColors.Highlight
		Me.optTimeAllUseLearn.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTimeAllUseLearn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTimeAllUseLearn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optTimeAllUseLearn.Location = New System.Drawing.Point(24, 40)
		Me.optTimeAllUseLearn.Name = "optTimeAllUseLearn"
		Me.optTimeAllUseLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTimeAllUseLearn.Size = New System.Drawing.Size(119, 18)
		Me.optTimeAllUseLearn.TabIndex = 1
		Me.optTimeAllUseLearn.Text = "Insgesamt:§03906§"
		Me.optTimeAllUseLearn.UseVisualStyleBackColor = False
		'
		'optTimePartUseLearn
		'
		Me.optTimePartUseLearn.AutoSize = True
		Me.optTimePartUseLearn.BackColor = System.Drawing.SystemColors.Highlight
		Me.optTimePartUseLearn.Checked = True
		Me.optTimePartUseLearn.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTimePartUseLearn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTimePartUseLearn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optTimePartUseLearn.Location = New System.Drawing.Point(24, 64)
		Me.optTimePartUseLearn.Name = "optTimePartUseLearn"
		Me.optTimePartUseLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTimePartUseLearn.Size = New System.Drawing.Size(195, 18)
		Me.optTimePartUseLearn.TabIndex = 4
		Me.optTimePartUseLearn.TabStop = True
		Me.optTimePartUseLearn.Text = "Pro &V+{{keyword}} / Form:§03907§"
		Me.optTimePartUseLearn.UseVisualStyleBackColor = False
		'
		'lblTimePartLearn
		'
		Me.lblTimePartLearn.AutoSize = True
		Me.lblTimePartLearn.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimePartLearn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimePartLearn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimePartLearn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimePartLearn.Location = New System.Drawing.Point(42, 85)
		Me.lblTimePartLearn.Name = "lblTimePartLearn"
		Me.lblTimePartLearn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimePartLearn.Size = New System.Drawing.Size(93, 14)
		Me.lblTimePartLearn.TabIndex = 7
		Me.lblTimePartLearn.Text = "Pro Satz:§03908§"
		'
		'tpgSettings
		'
		Me.tpgSettings.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgSettings.Controls.Add(Me.pnlWrong)
		Me.tpgSettings.Controls.Add(Me.pnlConnect)
		Me.tpgSettings.Controls.Add(Me.pnlWritten)
		Me.tpgSettings.Controls.Add(Me.pnlPuzzle)
		Me.tpgSettings.Controls.Add(Me.pnlView)
		Me.tpgSettings.Controls.Add(Me.pnlMChoice)
		Me.tpgSettings.Controls.Add(Me.pnlSuper)
		Me.tpgSettings.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgSettings.Location = New System.Drawing.Point(4, 22)
		Me.tpgSettings.Name = "tpgSettings"
		Me.tpgSettings.Size = New System.Drawing.Size(424, 318)
		Me.tpgSettings.TabIndex = 4
		Me.tpgSettings.Text = "E&instellungen§03909§"
		'
		'pnlWrong
		'
		Me.pnlWrong.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlWrong.Controls.Add(Me.chkAltIfNec)
		Me.pnlWrong.Controls.Add(Me.lstCatMatch)
		Me.pnlWrong.Controls.Add(Me.chkAltWrong)
		Me.pnlWrong.Controls.Add(Me.optAltOtherEntries)
		Me.pnlWrong.Controls.Add(Me.optAltMisGen)
		Me.pnlWrong.Controls.Add(Me.lblCatMatch)
		Me.pnlWrong.Controls.Add(Me.lblMisGenWarn)
		Me.pnlWrong.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlWrong.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlWrong.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlWrong.Location = New System.Drawing.Point(8, 120)
		Me.pnlWrong.Name = "pnlWrong"
		Me.pnlWrong.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlWrong.Size = New System.Drawing.Size(408, 170)
		Me.pnlWrong.TabIndex = 119
		Me.pnlWrong.Visible = False
		'
		'chkAltIfNec
		'
		Me.chkAltIfNec.AutoSize = True
		Me.chkAltIfNec.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkAltIfNec.Checked = True
		Me.chkAltIfNec.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAltIfNec.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAltIfNec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAltIfNec.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkAltIfNec.Location = New System.Drawing.Point(8, 64)
		Me.chkAltIfNec.Name = "chkAltIfNec"
		Me.chkAltIfNec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAltIfNec.Size = New System.Drawing.Size(369, 18)
		Me.chkAltIfNec.TabIndex = 143
		Me.chkAltIfNec.Text = "... aber nur, wenn es gar keine vorgegebenen Alternativen gibt§06516§"
		Me.chkAltIfNec.UseVisualStyleBackColor = False
		'
		'lstCatMatch
		'
		Me.lstCatMatch.BackColor = System.Drawing.SystemColors.Window
		Me.lstCatMatch.CheckOnClick = True
		Me.lstCatMatch.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstCatMatch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstCatMatch.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstCatMatch.FormattingEnabled = True
		Me.lstCatMatch.Location = New System.Drawing.Point(24, 104)
		Me.lstCatMatch.MultiColumn = True
		Me.lstCatMatch.Name = "lstCatMatch"
		Me.lstCatMatch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstCatMatch.Size = New System.Drawing.Size(381, 64)
		Me.lstCatMatch.TabIndex = 140
		Me.lstCatMatch.Visible = False
		'
		'chkAltWrong
		'
		Me.chkAltWrong.AutoSize = True
		Me.chkAltWrong.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkAltWrong.Checked = True
		Me.chkAltWrong.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAltWrong.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAltWrong.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAltWrong.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkAltWrong.Location = New System.Drawing.Point(8, 0)
		Me.chkAltWrong.Name = "chkAltWrong"
		Me.chkAltWrong.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAltWrong.Size = New System.Drawing.Size(324, 18)
		Me.chkAltWrong.TabIndex = 71
		Me.chkAltWrong.Text = "&Vorgegebene falsche Alternativen verwenden, sonst§03919§"
		Me.chkAltWrong.UseVisualStyleBackColor = False
		'
		'optAltOtherEntries
		'
		Me.optAltOtherEntries.AutoSize = True
		Me.optAltOtherEntries.BackColor = System.Drawing.SystemColors.Highlight
		Me.optAltOtherEntries.Checked = True
		Me.optAltOtherEntries.Cursor = System.Windows.Forms.Cursors.Default
		Me.optAltOtherEntries.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optAltOtherEntries.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optAltOtherEntries.Location = New System.Drawing.Point(8, 40)
		Me.optAltOtherEntries.Name = "optAltOtherEntries"
		Me.optAltOtherEntries.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optAltOtherEntries.Size = New System.Drawing.Size(232, 18)
		Me.optAltOtherEntries.TabIndex = 73
		Me.optAltOtherEntries.TabStop = True
		Me.optAltOtherEntries.Text = "Von a&nderen V+einträgen nehmen§03920§"
		Me.optAltOtherEntries.UseVisualStyleBackColor = False
		'
		'optAltMisGen
		'
		Me.optAltMisGen.AutoSize = True
		Me.optAltMisGen.BackColor = System.Drawing.SystemColors.Highlight
		Me.optAltMisGen.Cursor = System.Windows.Forms.Cursors.Default
		Me.optAltMisGen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optAltMisGen.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optAltMisGen.Location = New System.Drawing.Point(8, 24)
		Me.optAltMisGen.Name = "optAltMisGen"
		Me.optAltMisGen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optAltMisGen.Size = New System.Drawing.Size(280, 18)
		Me.optAltMisGen.TabIndex = 72
		Me.optAltMisGen.Text = "Per &Rechtschreibfehler-Generator erzeugen§03921§"
		Me.optAltMisGen.UseVisualStyleBackColor = False
		'
		'lblCatMatch
		'
		Me.lblCatMatch.AutoSize = True
		Me.lblCatMatch.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCatMatch.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCatMatch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCatMatch.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCatMatch.Location = New System.Drawing.Point(24, 84)
		Me.lblCatMatch.Name = "lblCatMatch"
		Me.lblCatMatch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCatMatch.Size = New System.Drawing.Size(292, 14)
		Me.lblCatMatch.TabIndex = 139
		Me.lblCatMatch.Text = "Alternativen aus derselben Kategorie bevorzugen:§03923§"
		Me.lblCatMatch.Visible = False
		'
		'lblMisGenWarn
		'
		Me.lblMisGenWarn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.lblMisGenWarn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMisGenWarn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMisGenWarn.ForeColor = System.Drawing.Color.White
		Me.lblMisGenWarn.Location = New System.Drawing.Point(24, 84)
		Me.lblMisGenWarn.Name = "lblMisGenWarn"
		Me.lblMisGenWarn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMisGenWarn.Size = New System.Drawing.Size(320, 80)
		Me.lblMisGenWarn.TabIndex = 141
		Me.lblMisGenWarn.Text = "#"
		Me.lblMisGenWarn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblMisGenWarn.Visible = False
		'
		'pnlConnect
		'
		Me.pnlConnect.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlConnect.Controls.Add(Me.txtConWrongL)
		Me.pnlConnect.Controls.Add(Me.txtConWrongR)
		Me.pnlConnect.Controls.Add(Me.nudConPairs)
		Me.pnlConnect.Controls.Add(Me.chkConOnlyOne)
		Me.pnlConnect.Controls.Add(Me.lblConPairs)
		Me.pnlConnect.Controls.Add(Me.lblConnectSettings)
		Me.pnlConnect.Controls.Add(Me.lblConWrongSlash)
		Me.pnlConnect.Controls.Add(Me.lblConWrong)
		Me.pnlConnect.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlConnect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlConnect.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlConnect.Location = New System.Drawing.Point(8, 8)
		Me.pnlConnect.Name = "pnlConnect"
		Me.pnlConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlConnect.Size = New System.Drawing.Size(408, 104)
		Me.pnlConnect.TabIndex = 109
		Me.pnlConnect.Visible = False
		'
		'txtConWrongL
		'
		Me.txtConWrongL.AcceptsReturn = True
		Me.txtConWrongL.BackColor = System.Drawing.SystemColors.Window
		Me.txtConWrongL.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConWrongL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtConWrongL.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConWrongL.Location = New System.Drawing.Point(8, 61)
		Me.txtConWrongL.MaxLength = 0
		Me.txtConWrongL.Name = "txtConWrongL"
		Me.txtConWrongL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConWrongL.Size = New System.Drawing.Size(19, 20)
		Me.txtConWrongL.TabIndex = 96
		Me.txtConWrongL.Text = "0"
		'
		'txtConWrongR
		'
		Me.txtConWrongR.AcceptsReturn = True
		Me.txtConWrongR.BackColor = System.Drawing.SystemColors.Window
		Me.txtConWrongR.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConWrongR.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtConWrongR.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConWrongR.Location = New System.Drawing.Point(43, 61)
		Me.txtConWrongR.MaxLength = 0
		Me.txtConWrongR.Name = "txtConWrongR"
		Me.txtConWrongR.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConWrongR.Size = New System.Drawing.Size(19, 20)
		Me.txtConWrongR.TabIndex = 98
		Me.txtConWrongR.Text = "0"
		'
		'nudConPairs
		'
		Me.nudConPairs.InterceptArrowKeys = False
		Me.nudConPairs.Location = New System.Drawing.Point(8, 38)
		Me.nudConPairs.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
		Me.nudConPairs.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
		Me.nudConPairs.Name = "nudConPairs"
		Me.nudConPairs.Size = New System.Drawing.Size(32, 20)
		Me.nudConPairs.TabIndex = 105
		Me.nudConPairs.Value = New Decimal(New Integer() {2, 0, 0, 0})
		'
		'chkConOnlyOne
		'
		Me.chkConOnlyOne.AutoSize = True
		Me.chkConOnlyOne.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkConOnlyOne.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConOnlyOne.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkConOnlyOne.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkConOnlyOne.Location = New System.Drawing.Point(8, 88)
		Me.chkConOnlyOne.Name = "chkConOnlyOne"
		Me.chkConOnlyOne.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConOnlyOne.Size = New System.Drawing.Size(237, 18)
		Me.chkConOnlyOne.TabIndex = 104
		Me.chkConOnlyOne.Text = "Nur einen Eintra&g zur Zeit abfragen§03915§"
		Me.chkConOnlyOne.UseVisualStyleBackColor = False
		Me.chkConOnlyOne.Visible = False
		'
		'lblConPairs
		'
		Me.lblConPairs.AutoSize = True
		Me.lblConPairs.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblConPairs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblConPairs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblConPairs.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblConPairs.Location = New System.Drawing.Point(48, 40)
		Me.lblConPairs.Name = "lblConPairs"
		Me.lblConPairs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblConPairs.Size = New System.Drawing.Size(199, 14)
		Me.lblConPairs.TabIndex = 94
		Me.lblConPairs.Text = "&passende Paare pro Bildschirm§03916§"
		'
		'lblConnectSettings
		'
		Me.lblConnectSettings.AutoSize = True
		Me.lblConnectSettings.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblConnectSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblConnectSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblConnectSettings.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblConnectSettings.Location = New System.Drawing.Point(8, 8)
		Me.lblConnectSettings.Name = "lblConnectSettings"
		Me.lblConnectSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblConnectSettings.Size = New System.Drawing.Size(222, 16)
		Me.lblConnectSettings.TabIndex = 92
		Me.lblConnectSettings.Text = "{{Trainingstyp}} Zuordnen:§03917§"
		'
		'lblConWrongSlash
		'
		Me.lblConWrongSlash.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblConWrongSlash.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblConWrongSlash.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblConWrongSlash.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblConWrongSlash.Location = New System.Drawing.Point(26, 64)
		Me.lblConWrongSlash.Name = "lblConWrongSlash"
		Me.lblConWrongSlash.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblConWrongSlash.Size = New System.Drawing.Size(17, 17)
		Me.lblConWrongSlash.TabIndex = 97
		Me.lblConWrongSlash.Text = "/"
		Me.lblConWrongSlash.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblConWrong
		'
		Me.lblConWrong.AutoSize = True
		Me.lblConWrong.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblConWrong.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblConWrong.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblConWrong.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblConWrong.Location = New System.Drawing.Point(68, 64)
		Me.lblConWrong.Name = "lblConWrong"
		Me.lblConWrong.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblConWrong.Size = New System.Drawing.Size(215, 14)
		Me.lblConWrong.TabIndex = 99
		Me.lblConWrong.Text = "&unpassende Einträge links / rechts§03918§"
		'
		'pnlWritten
		'
		Me.pnlWritten.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlWritten.Controls.Add(Me.hsbGapPerc_0)
		Me.pnlWritten.Controls.Add(Me.hsbGapPerc_1)
		Me.pnlWritten.Controls.Add(Me.hsbGapPerc_2)
		Me.pnlWritten.Controls.Add(Me.lblFillInWrong)
		Me.pnlWritten.Controls.Add(Me.txtGapAddWrong)
		Me.pnlWritten.Controls.Add(Me.txtGapFixAltNum)
		Me.pnlWritten.Controls.Add(Me.chkGapMisGenUse)
		Me.pnlWritten.Controls.Add(Me.chkGapFixAltNumUse)
		Me.pnlWritten.Controls.Add(Me.chkGapAddWrongUse)
		Me.pnlWritten.Controls.Add(Me.chkGapMisGenIfNec)
		Me.pnlWritten.Controls.Add(Me.lblGapPerc_2)
		Me.pnlWritten.Controls.Add(Me.lblGapPerc_1)
		Me.pnlWritten.Controls.Add(Me.lblGapPerc_0)
		Me.pnlWritten.Controls.Add(Me.lblGapPercCapt_2)
		Me.pnlWritten.Controls.Add(Me.lblGapPercCapt_1)
		Me.pnlWritten.Controls.Add(Me.lblGapPercCapt_0)
		Me.pnlWritten.Controls.Add(Me.lblGapSettings)
		Me.pnlWritten.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlWritten.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlWritten.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlWritten.Location = New System.Drawing.Point(8, 8)
		Me.pnlWritten.Name = "pnlWritten"
		Me.pnlWritten.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlWritten.Size = New System.Drawing.Size(408, 236)
		Me.pnlWritten.TabIndex = 111
		Me.pnlWritten.Visible = False
		'
		'hsbGapPerc_0
		'
		Me.hsbGapPerc_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.hsbGapPerc_0.LargeChange = 2
		Me.hsbGapPerc_0.Location = New System.Drawing.Point(152, 40)
		Me.hsbGapPerc_0.Maximum = 11
		Me.hsbGapPerc_0.Name = "hsbGapPerc_0"
		Me.hsbGapPerc_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.hsbGapPerc_0.Size = New System.Drawing.Size(144, 13)
		Me.hsbGapPerc_0.TabIndex = 63
		Me.hsbGapPerc_0.TabStop = True
		Me.hsbGapPerc_0.Value = 6
		'
		'hsbGapPerc_1
		'
		Me.hsbGapPerc_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.hsbGapPerc_1.LargeChange = 2
		Me.hsbGapPerc_1.Location = New System.Drawing.Point(152, 64)
		Me.hsbGapPerc_1.Maximum = 11
		Me.hsbGapPerc_1.Name = "hsbGapPerc_1"
		Me.hsbGapPerc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.hsbGapPerc_1.Size = New System.Drawing.Size(144, 13)
		Me.hsbGapPerc_1.TabIndex = 66
		Me.hsbGapPerc_1.TabStop = True
		Me.hsbGapPerc_1.Value = 3
		'
		'hsbGapPerc_2
		'
		Me.hsbGapPerc_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.hsbGapPerc_2.LargeChange = 2
		Me.hsbGapPerc_2.Location = New System.Drawing.Point(152, 88)
		Me.hsbGapPerc_2.Maximum = 11
		Me.hsbGapPerc_2.Name = "hsbGapPerc_2"
		Me.hsbGapPerc_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.hsbGapPerc_2.Size = New System.Drawing.Size(144, 13)
		Me.hsbGapPerc_2.TabIndex = 69
		Me.hsbGapPerc_2.TabStop = True
		Me.hsbGapPerc_2.Value = 5
		'
		'lblFillInWrong
		'
		Me.lblFillInWrong.AutoSize = True
		Me.lblFillInWrong.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblFillInWrong.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFillInWrong.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFillInWrong.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblFillInWrong.Location = New System.Drawing.Point(312, 144)
		Me.lblFillInWrong.Name = "lblFillInWrong"
		Me.lblFillInWrong.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFillInWrong.Size = New System.Drawing.Size(17, 14)
		Me.lblFillInWrong.TabIndex = 118
		Me.lblFillInWrong.Text = "%"
		'
		'txtGapAddWrong
		'
		Me.txtGapAddWrong.AcceptsReturn = True
		Me.txtGapAddWrong.BackColor = System.Drawing.SystemColors.Window
		Me.txtGapAddWrong.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtGapAddWrong.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtGapAddWrong.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtGapAddWrong.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtGapAddWrong.Location = New System.Drawing.Point(272, 144)
		Me.txtGapAddWrong.MaxLength = 0
		Me.txtGapAddWrong.Name = "txtGapAddWrong"
		Me.txtGapAddWrong.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtGapAddWrong.Size = New System.Drawing.Size(25, 13)
		Me.txtGapAddWrong.TabIndex = 112
		Me.txtGapAddWrong.Text = "50"
		'
		'txtGapFixAltNum
		'
		Me.txtGapFixAltNum.AcceptsReturn = True
		Me.txtGapFixAltNum.BackColor = System.Drawing.SystemColors.Window
		Me.txtGapFixAltNum.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtGapFixAltNum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtGapFixAltNum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtGapFixAltNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtGapFixAltNum.Location = New System.Drawing.Point(272, 120)
		Me.txtGapFixAltNum.MaxLength = 0
		Me.txtGapFixAltNum.Name = "txtGapFixAltNum"
		Me.txtGapFixAltNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtGapFixAltNum.Size = New System.Drawing.Size(25, 13)
		Me.txtGapFixAltNum.TabIndex = 114
		Me.txtGapFixAltNum.Text = "5"
		'
		'chkGapMisGenUse
		'
		Me.chkGapMisGenUse.AutoSize = True
		Me.chkGapMisGenUse.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkGapMisGenUse.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGapMisGenUse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkGapMisGenUse.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkGapMisGenUse.Location = New System.Drawing.Point(8, 184)
		Me.chkGapMisGenUse.Name = "chkGapMisGenUse"
		Me.chkGapMisGenUse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGapMisGenUse.Size = New System.Drawing.Size(339, 18)
		Me.chkGapMisGenUse.TabIndex = 117
		Me.chkGapMisGenUse.Text = "Alternativen mit &Rechtschreibfehler-Generator erzeugen§03924§"
		Me.chkGapMisGenUse.UseVisualStyleBackColor = False
		'
		'chkGapFixAltNumUse
		'
		Me.chkGapFixAltNumUse.AutoSize = True
		Me.chkGapFixAltNumUse.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkGapFixAltNumUse.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGapFixAltNumUse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkGapFixAltNumUse.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkGapFixAltNumUse.Location = New System.Drawing.Point(8, 120)
		Me.chkGapFixAltNumUse.Name = "chkGapFixAltNumUse"
		Me.chkGapFixAltNumUse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGapFixAltNumUse.Size = New System.Drawing.Size(280, 18)
		Me.chkGapFixAltNumUse.TabIndex = 115
		Me.chkGapFixAltNumUse.Text = "&Feste Zahl von Multiple-Choice-Alternativen:§03925§"
		Me.chkGapFixAltNumUse.UseVisualStyleBackColor = False
		'
		'chkGapAddWrongUse
		'
		Me.chkGapAddWrongUse.AutoSize = True
		Me.chkGapAddWrongUse.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkGapAddWrongUse.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGapAddWrongUse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkGapAddWrongUse.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkGapAddWrongUse.Location = New System.Drawing.Point(8, 144)
		Me.chkGapAddWrongUse.Name = "chkGapAddWrongUse"
		Me.chkGapAddWrongUse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGapAddWrongUse.Size = New System.Drawing.Size(245, 18)
		Me.chkGapAddWrongUse.TabIndex = 113
		Me.chkGapAddWrongUse.Text = "Abstreichliste mit Falschen auff&üllen:§03926§"
		Me.chkGapAddWrongUse.UseVisualStyleBackColor = False
		'
		'chkGapMisGenIfNec
		'
		Me.chkGapMisGenIfNec.AutoSize = True
		Me.chkGapMisGenIfNec.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkGapMisGenIfNec.Checked = True
		Me.chkGapMisGenIfNec.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkGapMisGenIfNec.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGapMisGenIfNec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkGapMisGenIfNec.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkGapMisGenIfNec.Location = New System.Drawing.Point(8, 208)
		Me.chkGapMisGenIfNec.Name = "chkGapMisGenIfNec"
		Me.chkGapMisGenIfNec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGapMisGenIfNec.Size = New System.Drawing.Size(350, 18)
		Me.chkGapMisGenIfNec.TabIndex = 116
		Me.chkGapMisGenIfNec.Text = "... aber nur, wenn es keine vorgegebenen Alternativen gibt§06517§"
		Me.chkGapMisGenIfNec.UseVisualStyleBackColor = False
		'
		'lblGapPerc_2
		'
		Me.lblGapPerc_2.AutoSize = True
		Me.lblGapPerc_2.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblGapPerc_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGapPerc_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGapPerc_2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblGapPerc_2.Location = New System.Drawing.Point(312, 88)
		Me.lblGapPerc_2.Name = "lblGapPerc_2"
		Me.lblGapPerc_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGapPerc_2.Size = New System.Drawing.Size(29, 14)
		Me.lblGapPerc_2.TabIndex = 70
		Me.lblGapPerc_2.Text = "35%"
		'
		'lblGapPerc_1
		'
		Me.lblGapPerc_1.AutoSize = True
		Me.lblGapPerc_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblGapPerc_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGapPerc_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGapPerc_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblGapPerc_1.Location = New System.Drawing.Point(312, 64)
		Me.lblGapPerc_1.Name = "lblGapPerc_1"
		Me.lblGapPerc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGapPerc_1.Size = New System.Drawing.Size(29, 14)
		Me.lblGapPerc_1.TabIndex = 67
		Me.lblGapPerc_1.Text = "25%"
		'
		'lblGapPerc_0
		'
		Me.lblGapPerc_0.AutoSize = True
		Me.lblGapPerc_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblGapPerc_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGapPerc_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGapPerc_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblGapPerc_0.Location = New System.Drawing.Point(312, 40)
		Me.lblGapPerc_0.Name = "lblGapPerc_0"
		Me.lblGapPerc_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGapPerc_0.Size = New System.Drawing.Size(29, 14)
		Me.lblGapPerc_0.TabIndex = 64
		Me.lblGapPerc_0.Text = "40%"
		'
		'lblGapPercCapt_2
		'
		Me.lblGapPercCapt_2.AutoSize = True
		Me.lblGapPercCapt_2.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblGapPercCapt_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGapPercCapt_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGapPercCapt_2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblGapPercCapt_2.Location = New System.Drawing.Point(8, 88)
		Me.lblGapPercCapt_2.Name = "lblGapPercCapt_2"
		Me.lblGapPercCapt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGapPercCapt_2.Size = New System.Drawing.Size(172, 14)
		Me.lblGapPercCapt_2.TabIndex = 68
		Me.lblGapPercCapt_2.Text = "L&ücken für Abstreichliste:§03928§"
		'
		'lblGapPercCapt_1
		'
		Me.lblGapPercCapt_1.AutoSize = True
		Me.lblGapPercCapt_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblGapPercCapt_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGapPercCapt_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGapPercCapt_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblGapPercCapt_1.Location = New System.Drawing.Point(8, 64)
		Me.lblGapPercCapt_1.Name = "lblGapPercCapt_1"
		Me.lblGapPercCapt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGapPercCapt_1.Size = New System.Drawing.Size(163, 14)
		Me.lblGapPercCapt_1.TabIndex = 65
		Me.lblGapPercCapt_1.Text = "&Multiple-Choice-Lücken:§03929§"
		'
		'lblGapPercCapt_0
		'
		Me.lblGapPercCapt_0.AutoSize = True
		Me.lblGapPercCapt_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblGapPercCapt_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGapPercCapt_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGapPercCapt_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblGapPercCapt_0.Location = New System.Drawing.Point(8, 40)
		Me.lblGapPercCapt_0.Name = "lblGapPercCapt_0"
		Me.lblGapPercCapt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGapPercCapt_0.Size = New System.Drawing.Size(114, 14)
		Me.lblGapPercCapt_0.TabIndex = 62
		Me.lblGapPercCapt_0.Text = "Eintipplücken:§03930§"
		'
		'lblGapSettings
		'
		Me.lblGapSettings.AutoSize = True
		Me.lblGapSettings.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblGapSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGapSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGapSettings.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblGapSettings.Location = New System.Drawing.Point(8, 8)
		Me.lblGapSettings.Name = "lblGapSettings"
		Me.lblGapSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGapSettings.Size = New System.Drawing.Size(215, 16)
		Me.lblGapSettings.TabIndex = 61
		Me.lblGapSettings.Text = "Art der Lücken / Formen:§03931§"
		'
		'pnlPuzzle
		'
		Me.pnlPuzzle.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlPuzzle.Controls.Add(Me.lblPuzzleTitle)
		Me.pnlPuzzle.Controls.Add(Me.chkPuzzleUseAll)
		Me.pnlPuzzle.Controls.Add(Me.chkPuzzleCutComma)
		Me.pnlPuzzle.Controls.Add(Me.chkPuzzleAllowTwins)
		Me.pnlPuzzle.Controls.Add(Me.chkPuzzleStyleSens)
		Me.pnlPuzzle.Controls.Add(Me.chkPuzzleCapitals)
		Me.pnlPuzzle.Controls.Add(Me.chkPuzzleReverse)
		Me.pnlPuzzle.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlPuzzle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlPuzzle.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlPuzzle.Location = New System.Drawing.Point(8, 8)
		Me.pnlPuzzle.Name = "pnlPuzzle"
		Me.pnlPuzzle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlPuzzle.Size = New System.Drawing.Size(408, 178)
		Me.pnlPuzzle.TabIndex = 121
		'
		'lblPuzzleTitle
		'
		Me.lblPuzzleTitle.AutoSize = True
		Me.lblPuzzleTitle.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPuzzleTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPuzzleTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPuzzleTitle.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPuzzleTitle.Location = New System.Drawing.Point(8, 8)
		Me.lblPuzzleTitle.Name = "lblPuzzleTitle"
		Me.lblPuzzleTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPuzzleTitle.Size = New System.Drawing.Size(100, 16)
		Me.lblPuzzleTitle.TabIndex = 0
		Me.lblPuzzleTitle.Text = "Rätsel:§07136§"
		'
		'chkPuzzleUseAll
		'
		Me.chkPuzzleUseAll.AutoSize = True
		Me.chkPuzzleUseAll.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkPuzzleUseAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPuzzleUseAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPuzzleUseAll.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkPuzzleUseAll.Location = New System.Drawing.Point(8, 40)
		Me.chkPuzzleUseAll.Name = "chkPuzzleUseAll"
		Me.chkPuzzleUseAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPuzzleUseAll.Size = New System.Drawing.Size(369, 18)
		Me.chkPuzzleUseAll.TabIndex = 1
		Me.chkPuzzleUseAll.Text = "&Möglichst alle V+n{{keywords}} eintragen (Feldgröße variabel)§07137§"
		Me.chkPuzzleUseAll.UseVisualStyleBackColor = False
		'
		'chkPuzzleCutComma
		'
		Me.chkPuzzleCutComma.AutoSize = True
		Me.chkPuzzleCutComma.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkPuzzleCutComma.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPuzzleCutComma.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPuzzleCutComma.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkPuzzleCutComma.Location = New System.Drawing.Point(8, 152)
		Me.chkPuzzleCutComma.Name = "chkPuzzleCutComma"
		Me.chkPuzzleCutComma.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPuzzleCutComma.Size = New System.Drawing.Size(249, 18)
		Me.chkPuzzleCutComma.TabIndex = 6
		Me.chkPuzzleCutComma.Text = "Bei &Komma oder Semikolon abtrennen§00464§"
		Me.chkPuzzleCutComma.UseVisualStyleBackColor = False
		'
		'chkPuzzleAllowTwins
		'
		Me.chkPuzzleAllowTwins.AutoSize = True
		Me.chkPuzzleAllowTwins.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkPuzzleAllowTwins.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPuzzleAllowTwins.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPuzzleAllowTwins.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkPuzzleAllowTwins.Location = New System.Drawing.Point(8, 80)
		Me.chkPuzzleAllowTwins.Name = "chkPuzzleAllowTwins"
		Me.chkPuzzleAllowTwins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPuzzleAllowTwins.Size = New System.Drawing.Size(242, 18)
		Me.chkPuzzleAllowTwins.TabIndex = 3
		Me.chkPuzzleAllowTwins.Text = "Wörter dürfen n&ebeneinander liegen§00465§"
		Me.chkPuzzleAllowTwins.UseVisualStyleBackColor = False
		'
		'chkPuzzleStyleSens
		'
		Me.chkPuzzleStyleSens.AutoSize = True
		Me.chkPuzzleStyleSens.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkPuzzleStyleSens.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPuzzleStyleSens.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPuzzleStyleSens.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkPuzzleStyleSens.Location = New System.Drawing.Point(8, 132)
		Me.chkPuzzleStyleSens.Name = "chkPuzzleStyleSens"
		Me.chkPuzzleStyleSens.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPuzzleStyleSens.Size = New System.Drawing.Size(279, 18)
		Me.chkPuzzleStyleSens.TabIndex = 5
		Me.chkPuzzleStyleSens.Text = "&Schriftstile der V+n{{vocabulary}} beachten§00466§"
		Me.chkPuzzleStyleSens.UseVisualStyleBackColor = False
		'
		'chkPuzzleCapitals
		'
		Me.chkPuzzleCapitals.AutoSize = True
		Me.chkPuzzleCapitals.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkPuzzleCapitals.Checked = True
		Me.chkPuzzleCapitals.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkPuzzleCapitals.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPuzzleCapitals.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPuzzleCapitals.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkPuzzleCapitals.Location = New System.Drawing.Point(8, 112)
		Me.chkPuzzleCapitals.Name = "chkPuzzleCapitals"
		Me.chkPuzzleCapitals.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPuzzleCapitals.Size = New System.Drawing.Size(239, 18)
		Me.chkPuzzleCapitals.TabIndex = 4
		Me.chkPuzzleCapitals.Text = "Alles in &Großbuchstaben schreiben§00467§"
		Me.chkPuzzleCapitals.UseVisualStyleBackColor = False
		'
		'chkPuzzleReverse
		'
		Me.chkPuzzleReverse.AutoSize = True
		Me.chkPuzzleReverse.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkPuzzleReverse.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPuzzleReverse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPuzzleReverse.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkPuzzleReverse.Location = New System.Drawing.Point(8, 60)
		Me.chkPuzzleReverse.Name = "chkPuzzleReverse"
		Me.chkPuzzleReverse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPuzzleReverse.Size = New System.Drawing.Size(229, 18)
		Me.chkPuzzleReverse.TabIndex = 2
		Me.chkPuzzleReverse.Text = "&Wörter auch rückwärts eintragen§00468§"
		Me.chkPuzzleReverse.UseVisualStyleBackColor = False
		'
		'pnlView
		'
		Me.pnlView.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlView.Controls.Add(Me.nudViewPairs)
		Me.pnlView.Controls.Add(Me.lblViewSettings)
		Me.pnlView.Controls.Add(Me.lblViewPairs)
		Me.pnlView.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlView.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlView.Location = New System.Drawing.Point(8, 8)
		Me.pnlView.Name = "pnlView"
		Me.pnlView.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlView.Size = New System.Drawing.Size(408, 64)
		Me.pnlView.TabIndex = 110
		Me.pnlView.Visible = False
		'
		'nudViewPairs
		'
		Me.nudViewPairs.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.nudViewPairs.InterceptArrowKeys = False
		Me.nudViewPairs.Location = New System.Drawing.Point(16, 40)
		Me.nudViewPairs.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
		Me.nudViewPairs.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.nudViewPairs.Name = "nudViewPairs"
		Me.nudViewPairs.Size = New System.Drawing.Size(32, 16)
		Me.nudViewPairs.TabIndex = 106
		Me.nudViewPairs.Value = New Decimal(New Integer() {5, 0, 0, 0})
		'
		'lblViewSettings
		'
		Me.lblViewSettings.AutoSize = True
		Me.lblViewSettings.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblViewSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblViewSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblViewSettings.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblViewSettings.Location = New System.Drawing.Point(8, 8)
		Me.lblViewSettings.Name = "lblViewSettings"
		Me.lblViewSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblViewSettings.Size = New System.Drawing.Size(217, 16)
		Me.lblViewSettings.TabIndex = 100
		Me.lblViewSettings.Text = "{{Trainingstyp}} Ansehen:§03910§"
		'
		'lblViewPairs
		'
		Me.lblViewPairs.AutoSize = True
		Me.lblViewPairs.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblViewPairs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblViewPairs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblViewPairs.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblViewPairs.Location = New System.Drawing.Point(56, 40)
		Me.lblViewPairs.Name = "lblViewPairs"
		Me.lblViewPairs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblViewPairs.Size = New System.Drawing.Size(158, 14)
		Me.lblViewPairs.TabIndex = 101
		Me.lblViewPairs.Text = "Eintr&äge pro Bildschirm§03911§"
		'
		'pnlMChoice
		'
		Me.pnlMChoice.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlMChoice.Controls.Add(Me.txtMCnAlt)
		Me.pnlMChoice.Controls.Add(Me.lblMChoiceSettings)
		Me.pnlMChoice.Controls.Add(Me.lblMChoiceNAlt)
		Me.pnlMChoice.Controls.Add(Me.lblAltWrong)
		Me.pnlMChoice.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlMChoice.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlMChoice.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlMChoice.Location = New System.Drawing.Point(8, 8)
		Me.pnlMChoice.Name = "pnlMChoice"
		Me.pnlMChoice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlMChoice.Size = New System.Drawing.Size(408, 104)
		Me.pnlMChoice.TabIndex = 57
		Me.pnlMChoice.Visible = False
		'
		'txtMCnAlt
		'
		Me.txtMCnAlt.AcceptsReturn = True
		Me.txtMCnAlt.BackColor = System.Drawing.SystemColors.Window
		Me.txtMCnAlt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMCnAlt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMCnAlt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMCnAlt.Location = New System.Drawing.Point(11, 37)
		Me.txtMCnAlt.MaxLength = 0
		Me.txtMCnAlt.Name = "txtMCnAlt"
		Me.txtMCnAlt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMCnAlt.Size = New System.Drawing.Size(22, 20)
		Me.txtMCnAlt.TabIndex = 59
		Me.txtMCnAlt.Text = "4"
		'
		'lblMChoiceSettings
		'
		Me.lblMChoiceSettings.AutoSize = True
		Me.lblMChoiceSettings.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMChoiceSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMChoiceSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMChoiceSettings.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMChoiceSettings.Location = New System.Drawing.Point(8, 8)
		Me.lblMChoiceSettings.Name = "lblMChoiceSettings"
		Me.lblMChoiceSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMChoiceSettings.Size = New System.Drawing.Size(294, 16)
		Me.lblMChoiceSettings.TabIndex = 108
		Me.lblMChoiceSettings.Text = "Multiple-Choice: Falsche Alternativen§03912§"
		'
		'lblMChoiceNAlt
		'
		Me.lblMChoiceNAlt.AutoSize = True
		Me.lblMChoiceNAlt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMChoiceNAlt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMChoiceNAlt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMChoiceNAlt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMChoiceNAlt.Location = New System.Drawing.Point(39, 40)
		Me.lblMChoiceNAlt.Name = "lblMChoiceNAlt"
		Me.lblMChoiceNAlt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMChoiceNAlt.Size = New System.Drawing.Size(194, 14)
		Me.lblMChoiceNAlt.TabIndex = 58
		Me.lblMChoiceNAlt.Text = "&Falsche Alternativen anzeigen§03913§"
		'
		'lblAltWrong
		'
		Me.lblAltWrong.AutoSize = True
		Me.lblAltWrong.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblAltWrong.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAltWrong.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAltWrong.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblAltWrong.Location = New System.Drawing.Point(8, 72)
		Me.lblAltWrong.Name = "lblAltWrong"
		Me.lblAltWrong.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAltWrong.Size = New System.Drawing.Size(242, 14)
		Me.lblAltWrong.TabIndex = 60
		Me.lblAltWrong.Text = "Herkunft der falschen Alternativen:§03914§"
		'
		'pnlSuper
		'
		Me.pnlSuper.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeUnit_5)
		Me.pnlSuper.Controls.Add(Me.txtSuperTime5)
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeCapt_5)
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeUnit_3)
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeUnit_2)
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeUnit_4)
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeUnit_0)
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeUnit_1)
		Me.pnlSuper.Controls.Add(Me.txtSuperTime4)
		Me.pnlSuper.Controls.Add(Me.txtSuperTime0)
		Me.pnlSuper.Controls.Add(Me.txtSuperTime1)
		Me.pnlSuper.Controls.Add(Me.txtSuperTime3)
		Me.pnlSuper.Controls.Add(Me.txtSuperTime2)
		Me.pnlSuper.Controls.Add(Me.chkSuperKeepQu)
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeCapt_4)
		Me.pnlSuper.Controls.Add(Me.lblSuperSettings)
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeCapt_0)
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeCapt_1)
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeCapt_3)
		Me.pnlSuper.Controls.Add(Me.lblSuperTimeCapt_2)
		Me.pnlSuper.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlSuper.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlSuper.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlSuper.Location = New System.Drawing.Point(8, 8)
		Me.pnlSuper.Name = "pnlSuper"
		Me.pnlSuper.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlSuper.Size = New System.Drawing.Size(408, 218)
		Me.pnlSuper.TabIndex = 120
		Me.pnlSuper.Visible = False
		'
		'lblSuperTimeUnit_5
		'
		Me.lblSuperTimeUnit_5.AutoSize = True
		Me.lblSuperTimeUnit_5.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeUnit_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeUnit_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeUnit_5.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeUnit_5.Location = New System.Drawing.Point(168, 112)
		Me.lblSuperTimeUnit_5.Name = "lblSuperTimeUnit_5"
		Me.lblSuperTimeUnit_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeUnit_5.Size = New System.Drawing.Size(13, 14)
		Me.lblSuperTimeUnit_5.TabIndex = 12
		Me.lblSuperTimeUnit_5.Text = "#"
		'
		'txtSuperTime5
		'
		Me.txtSuperTime5.AcceptsReturn = True
		Me.txtSuperTime5.BackColor = System.Drawing.SystemColors.Window
		Me.txtSuperTime5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSuperTime5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSuperTime5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSuperTime5.Location = New System.Drawing.Point(128, 109)
		Me.txtSuperTime5.MaxLength = 5
		Me.txtSuperTime5.Name = "txtSuperTime5"
		Me.txtSuperTime5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSuperTime5.Size = New System.Drawing.Size(33, 20)
		Me.txtSuperTime5.TabIndex = 11
		Me.txtSuperTime5.Text = "5"
		Me.txtSuperTime5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblSuperTimeCapt_5
		'
		Me.lblSuperTimeCapt_5.AutoSize = True
		Me.lblSuperTimeCapt_5.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeCapt_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeCapt_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeCapt_5.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeCapt_5.Location = New System.Drawing.Point(8, 112)
		Me.lblSuperTimeCapt_5.Name = "lblSuperTimeCapt_5"
		Me.lblSuperTimeCapt_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeCapt_5.Size = New System.Drawing.Size(152, 14)
		Me.lblSuperTimeCapt_5.TabIndex = 10
		Me.lblSuperTimeCapt_5.Text = "Zusätzliche Lesezeit:§09498§"
		'
		'lblSuperTimeUnit_3
		'
		Me.lblSuperTimeUnit_3.AutoSize = True
		Me.lblSuperTimeUnit_3.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeUnit_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeUnit_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeUnit_3.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeUnit_3.Location = New System.Drawing.Point(168, 160)
		Me.lblSuperTimeUnit_3.Name = "lblSuperTimeUnit_3"
		Me.lblSuperTimeUnit_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeUnit_3.Size = New System.Drawing.Size(97, 14)
		Me.lblSuperTimeUnit_3.TabIndex = 18
		Me.lblSuperTimeUnit_3.Text = "Sekunden§03932§"
		'
		'lblSuperTimeUnit_2
		'
		Me.lblSuperTimeUnit_2.AutoSize = True
		Me.lblSuperTimeUnit_2.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeUnit_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeUnit_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeUnit_2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeUnit_2.Location = New System.Drawing.Point(168, 136)
		Me.lblSuperTimeUnit_2.Name = "lblSuperTimeUnit_2"
		Me.lblSuperTimeUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeUnit_2.Size = New System.Drawing.Size(97, 14)
		Me.lblSuperTimeUnit_2.TabIndex = 15
		Me.lblSuperTimeUnit_2.Text = "Sekunden§03933§"
		'
		'lblSuperTimeUnit_4
		'
		Me.lblSuperTimeUnit_4.AutoSize = True
		Me.lblSuperTimeUnit_4.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeUnit_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeUnit_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeUnit_4.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeUnit_4.Location = New System.Drawing.Point(168, 88)
		Me.lblSuperTimeUnit_4.Name = "lblSuperTimeUnit_4"
		Me.lblSuperTimeUnit_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeUnit_4.Size = New System.Drawing.Size(13, 14)
		Me.lblSuperTimeUnit_4.TabIndex = 9
		Me.lblSuperTimeUnit_4.Text = "#"
		'
		'lblSuperTimeUnit_0
		'
		Me.lblSuperTimeUnit_0.AutoSize = True
		Me.lblSuperTimeUnit_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeUnit_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeUnit_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeUnit_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeUnit_0.Location = New System.Drawing.Point(168, 40)
		Me.lblSuperTimeUnit_0.Name = "lblSuperTimeUnit_0"
		Me.lblSuperTimeUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeUnit_0.Size = New System.Drawing.Size(97, 14)
		Me.lblSuperTimeUnit_0.TabIndex = 3
		Me.lblSuperTimeUnit_0.Text = "Sekunden§03935§"
		'
		'lblSuperTimeUnit_1
		'
		Me.lblSuperTimeUnit_1.AutoSize = True
		Me.lblSuperTimeUnit_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeUnit_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeUnit_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeUnit_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeUnit_1.Location = New System.Drawing.Point(168, 64)
		Me.lblSuperTimeUnit_1.Name = "lblSuperTimeUnit_1"
		Me.lblSuperTimeUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeUnit_1.Size = New System.Drawing.Size(97, 14)
		Me.lblSuperTimeUnit_1.TabIndex = 6
		Me.lblSuperTimeUnit_1.Text = "Sekunden§03936§"
		'
		'txtSuperTime4
		'
		Me.txtSuperTime4.AcceptsReturn = True
		Me.txtSuperTime4.BackColor = System.Drawing.SystemColors.Window
		Me.txtSuperTime4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSuperTime4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSuperTime4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSuperTime4.Location = New System.Drawing.Point(127, 85)
		Me.txtSuperTime4.MaxLength = 5
		Me.txtSuperTime4.Name = "txtSuperTime4"
		Me.txtSuperTime4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSuperTime4.Size = New System.Drawing.Size(33, 20)
		Me.txtSuperTime4.TabIndex = 8
		Me.txtSuperTime4.Text = "5"
		Me.txtSuperTime4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtSuperTime0
		'
		Me.txtSuperTime0.AcceptsReturn = True
		Me.txtSuperTime0.BackColor = System.Drawing.SystemColors.Window
		Me.txtSuperTime0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSuperTime0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSuperTime0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSuperTime0.Location = New System.Drawing.Point(128, 37)
		Me.txtSuperTime0.MaxLength = 5
		Me.txtSuperTime0.Name = "txtSuperTime0"
		Me.txtSuperTime0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSuperTime0.Size = New System.Drawing.Size(33, 20)
		Me.txtSuperTime0.TabIndex = 2
		Me.txtSuperTime0.Text = "3"
		Me.txtSuperTime0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtSuperTime1
		'
		Me.txtSuperTime1.AcceptsReturn = True
		Me.txtSuperTime1.BackColor = System.Drawing.SystemColors.Window
		Me.txtSuperTime1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSuperTime1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSuperTime1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSuperTime1.Location = New System.Drawing.Point(128, 61)
		Me.txtSuperTime1.MaxLength = 5
		Me.txtSuperTime1.Name = "txtSuperTime1"
		Me.txtSuperTime1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSuperTime1.Size = New System.Drawing.Size(33, 20)
		Me.txtSuperTime1.TabIndex = 5
		Me.txtSuperTime1.Text = "3"
		Me.txtSuperTime1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtSuperTime3
		'
		Me.txtSuperTime3.AcceptsReturn = True
		Me.txtSuperTime3.BackColor = System.Drawing.SystemColors.Window
		Me.txtSuperTime3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSuperTime3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSuperTime3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSuperTime3.Location = New System.Drawing.Point(128, 157)
		Me.txtSuperTime3.MaxLength = 5
		Me.txtSuperTime3.Name = "txtSuperTime3"
		Me.txtSuperTime3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSuperTime3.Size = New System.Drawing.Size(33, 20)
		Me.txtSuperTime3.TabIndex = 17
		Me.txtSuperTime3.Text = "0.5"
		Me.txtSuperTime3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtSuperTime2
		'
		Me.txtSuperTime2.AcceptsReturn = True
		Me.txtSuperTime2.BackColor = System.Drawing.SystemColors.Window
		Me.txtSuperTime2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSuperTime2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSuperTime2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSuperTime2.Location = New System.Drawing.Point(128, 133)
		Me.txtSuperTime2.MaxLength = 5
		Me.txtSuperTime2.Name = "txtSuperTime2"
		Me.txtSuperTime2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSuperTime2.Size = New System.Drawing.Size(33, 20)
		Me.txtSuperTime2.TabIndex = 14
		Me.txtSuperTime2.Text = "2"
		Me.txtSuperTime2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkSuperKeepQu
		'
		Me.chkSuperKeepQu.AutoSize = True
		Me.chkSuperKeepQu.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkSuperKeepQu.Checked = True
		Me.chkSuperKeepQu.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSuperKeepQu.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSuperKeepQu.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSuperKeepQu.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkSuperKeepQu.Location = New System.Drawing.Point(8, 192)
		Me.chkSuperKeepQu.Name = "chkSuperKeepQu"
		Me.chkSuperKeepQu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSuperKeepQu.Size = New System.Drawing.Size(297, 18)
		Me.chkSuperKeepQu.TabIndex = 19
		Me.chkSuperKeepQu.Text = "Frage bleibt bei&m Anzeigen der Lösung sichtbar§03937§"
		Me.chkSuperKeepQu.UseVisualStyleBackColor = False
		'
		'lblSuperTimeCapt_4
		'
		Me.lblSuperTimeCapt_4.AutoSize = True
		Me.lblSuperTimeCapt_4.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeCapt_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeCapt_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeCapt_4.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeCapt_4.Location = New System.Drawing.Point(8, 88)
		Me.lblSuperTimeCapt_4.Name = "lblSuperTimeCapt_4"
		Me.lblSuperTimeCapt_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeCapt_4.Size = New System.Drawing.Size(152, 14)
		Me.lblSuperTimeCapt_4.TabIndex = 7
		Me.lblSuperTimeCapt_4.Text = "Zusätzliche Lesezeit:§03938§"
		'
		'lblSuperSettings
		'
		Me.lblSuperSettings.AutoSize = True
		Me.lblSuperSettings.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperSettings.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperSettings.Location = New System.Drawing.Point(8, 8)
		Me.lblSuperSettings.Name = "lblSuperSettings"
		Me.lblSuperSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperSettings.Size = New System.Drawing.Size(340, 16)
		Me.lblSuperSettings.TabIndex = 0
		Me.lblSuperSettings.Text = "{{Trainingstyp}} Superlearning: Zeitintervalle§03939§"
		'
		'lblSuperTimeCapt_0
		'
		Me.lblSuperTimeCapt_0.AutoSize = True
		Me.lblSuperTimeCapt_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeCapt_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeCapt_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeCapt_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeCapt_0.Location = New System.Drawing.Point(8, 40)
		Me.lblSuperTimeCapt_0.Name = "lblSuperTimeCapt_0"
		Me.lblSuperTimeCapt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeCapt_0.Size = New System.Drawing.Size(135, 14)
		Me.lblSuperTimeCapt_0.TabIndex = 1
		Me.lblSuperTimeCapt_0.Text = "&Frage einblenden:§03940§"
		'
		'lblSuperTimeCapt_1
		'
		Me.lblSuperTimeCapt_1.AutoSize = True
		Me.lblSuperTimeCapt_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeCapt_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeCapt_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeCapt_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeCapt_1.Location = New System.Drawing.Point(8, 64)
		Me.lblSuperTimeCapt_1.Name = "lblSuperTimeCapt_1"
		Me.lblSuperTimeCapt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeCapt_1.Size = New System.Drawing.Size(143, 14)
		Me.lblSuperTimeCapt_1.TabIndex = 4
		Me.lblSuperTimeCapt_1.Text = "L&ösung einblenden:§03941§"
		'
		'lblSuperTimeCapt_3
		'
		Me.lblSuperTimeCapt_3.AutoSize = True
		Me.lblSuperTimeCapt_3.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeCapt_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeCapt_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeCapt_3.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeCapt_3.Location = New System.Drawing.Point(8, 160)
		Me.lblSuperTimeCapt_3.Name = "lblSuperTimeCapt_3"
		Me.lblSuperTimeCapt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeCapt_3.Size = New System.Drawing.Size(120, 14)
		Me.lblSuperTimeCapt_3.TabIndex = 16
		Me.lblSuperTimeCapt_3.Text = "Einblendda&uer:§03942§"
		'
		'lblSuperTimeCapt_2
		'
		Me.lblSuperTimeCapt_2.AutoSize = True
		Me.lblSuperTimeCapt_2.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSuperTimeCapt_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuperTimeCapt_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuperTimeCapt_2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSuperTimeCapt_2.Location = New System.Drawing.Point(8, 136)
		Me.lblSuperTimeCapt_2.Name = "lblSuperTimeCapt_2"
		Me.lblSuperTimeCapt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuperTimeCapt_2.Size = New System.Drawing.Size(161, 14)
		Me.lblSuperTimeCapt_2.TabIndex = 13
		Me.lblSuperTimeCapt_2.Text = "&Pause zwischendurch:§03943§"
		'
		'lblTitle
		'
		Me.lblTitle.AutoSize = True
		Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
		Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTitle.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTitle.Location = New System.Drawing.Point(32, 20)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTitle.Size = New System.Drawing.Size(248, 29)
		Me.lblTitle.TabIndex = 0
		Me.lblTitle.Text = "Trainingstyp§03944§"
		Me.lblTitle.UseMnemonic = False
		'
		'frmUnit
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(495, 462)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdSaveToVoc)
		Me.Controls.Add(Me.cmdCheat)
		Me.Controls.Add(Me.cmdStartUnit)
		Me.Controls.Add(Me.cmdPrefs)
		Me.Controls.Add(Me.tabUnit)
		Me.Controls.Add(Me.lblTitle)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(-2, -8)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmUnit"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.tabUnit.ResumeLayout(False)
		Me.tpgContent.ResumeLayout(False)
		Me.tpgContent.PerformLayout()
		Me.pnlPuzzleForm.ResumeLayout(False)
		Me.pnlPuzzleForm.PerformLayout()
		Me.pnlPuzzleFieldSize.ResumeLayout(False)
		Me.pnlPuzzleFieldSize.PerformLayout()
		Me.pnlHAPI.ResumeLayout(False)
		Me.pnlHAPI.PerformLayout()
		Me.pnlCont.ResumeLayout(False)
		Me.pnlCont.PerformLayout()
		Me.pnlLearnMode.ResumeLayout(False)
		Me.pnlLearnMode.PerformLayout()
		Me.pnlDirec.ResumeLayout(False)
		Me.pnlDirec.PerformLayout()
		Me.tpgView.ResumeLayout(False)
		Me.tpgView.PerformLayout()
		Me.pnlAskPhr.ResumeLayout(False)
		Me.pnlAskPhr.PerformLayout()
		Me.pnlShowAddWrd.ResumeLayout(False)
		Me.pnlShowAddWrd.PerformLayout()
		Me.pnlShowAddPhr.ResumeLayout(False)
		Me.pnlShowAddPhr.PerformLayout()
		Me.pnlAskWrd.ResumeLayout(False)
		Me.pnlAskWrd.PerformLayout()
		Me.tpgSys.ResumeLayout(False)
		Me.tpgSys.PerformLayout()
		CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tpgLimit.ResumeLayout(False)
		Me.tpgLimit.PerformLayout()
		Me.pnlTimeTraz.ResumeLayout(False)
		Me.pnlTimeTraz.PerformLayout()
		Me.pnlTimeExam.ResumeLayout(False)
		Me.pnlTimeExam.PerformLayout()
		Me.pnlTimeLearn.ResumeLayout(False)
		Me.pnlTimeLearn.PerformLayout()
		Me.tpgSettings.ResumeLayout(False)
		Me.pnlWrong.ResumeLayout(False)
		Me.pnlWrong.PerformLayout()
		Me.pnlConnect.ResumeLayout(False)
		Me.pnlConnect.PerformLayout()
		CType(Me.nudConPairs, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlWritten.ResumeLayout(False)
		Me.pnlWritten.PerformLayout()
		Me.pnlPuzzle.ResumeLayout(False)
		Me.pnlPuzzle.PerformLayout()
		Me.pnlView.ResumeLayout(False)
		Me.pnlView.PerformLayout()
		CType(Me.nudViewPairs, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlMChoice.ResumeLayout(False)
		Me.pnlMChoice.PerformLayout()
		Me.pnlSuper.ResumeLayout(False)
		Me.pnlSuper.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
