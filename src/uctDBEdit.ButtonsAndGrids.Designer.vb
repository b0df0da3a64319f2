Partial Class uctDBEdit
	Inherits System.Windows.Forms.UserControl

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdHeightSmaller = New System.Windows.Forms.Button
		Me.cmdShow = New System.Windows.Forms.Button
		Me.cmdDisplaySmaller = New System.Windows.Forms.Button
		Me.cmdNext = New System.Windows.Forms.Button
		Me.cmdPrev = New System.Windows.Forms.Button
		Me.cmdHeightNormal = New System.Windows.Forms.Button
		Me.cmdHeightLarger = New System.Windows.Forms.Button
		Me.cmdDisplayNormal = New System.Windows.Forms.Button
		Me.cmdDisplayLarger = New System.Windows.Forms.Button
		Me.txtWrdLines = New System.Windows.Forms.TextBox
		Me.txtAddLines = New System.Windows.Forms.TextBox
		Me.txtCatLines = New System.Windows.Forms.TextBox
		Me.cmdRemoveLine = New System.Windows.Forms.Button
		Me.cmdRemoveGap = New System.Windows.Forms.Button
		Me.cmdInfoTable = New System.Windows.Forms.Button
		Me.cmdAddSort = New System.Windows.Forms.Button
		Me.cmdDeleteEntry = New System.Windows.Forms.Button
		Me.cmdAddLine = New System.Windows.Forms.Button
		Me.cmdAddGap = New System.Windows.Forms.Button
		Me.cmdAddEntry = New System.Windows.Forms.Button
		Me.cmdDict = New System.Windows.Forms.Button
		Me.cmdMed0 = New System.Windows.Forms.Button
		Me.cmdMed1 = New System.Windows.Forms.Button
		Me.cmdMed2 = New System.Windows.Forms.Button
		Me.cmdStudio1 = New System.Windows.Forms.Button
		Me.cmdStudio2 = New System.Windows.Forms.Button
		Me.txtPhrLines = New System.Windows.Forms.TextBox
		Me.cmdChange = New System.Windows.Forms.Button
		Me.cmdFilter = New System.Windows.Forms.Button
		Me.cmdSort = New System.Windows.Forms.Button
		Me.cmdView = New System.Windows.Forms.Button
		Me.chkApplyFilter = New System.Windows.Forms.CheckBox
		Me.tabEdit = New System.Windows.Forms.TabControl
		Me.tpgTable = New System.Windows.Forms.TabPage
		Me.dgvVoc = New System.Windows.Forms.DataGridView
		Me.dgvCat_1 = New System.Windows.Forms.DataGridView
		Me.dgvCat_2 = New System.Windows.Forms.DataGridView
		Me.dgvCat_3 = New System.Windows.Forms.DataGridView
		Me.cboCatTable_3 = New System.Windows.Forms.ComboBox
		Me.cboCatTable_2 = New System.Windows.Forms.ComboBox
		Me.cboCatTable_1 = New System.Windows.Forms.ComboBox
		Me.tpgEntry = New System.Windows.Forms.TabPage
		Me.pnlPhr2 = New System.Windows.Forms.Panel
		Me.lblPhr2Warning = New System.Windows.Forms.Label
		Me.rtfPhr_2_1 = New System.Windows.Forms.RichTextBox
		Me.vsbPhr2 = New System.Windows.Forms.VScrollBar
		Me.txtPhrSep_2_1 = New System.Windows.Forms.TextBox
		Me.lblPhr_2_1 = New System.Windows.Forms.Label
		Me.lblPhr2Capt = New System.Windows.Forms.Label
		Me.pnlPhr1 = New System.Windows.Forms.Panel
		Me.rtfPhr_1_1 = New System.Windows.Forms.RichTextBox
		Me.vsbPhr1 = New System.Windows.Forms.VScrollBar
		Me.txtPhrSep_1_1 = New System.Windows.Forms.TextBox
		Me.lblPhr_1_1 = New System.Windows.Forms.Label
		Me.lblPhr1Capt = New System.Windows.Forms.Label
		Me.lblPhr1Warning = New System.Windows.Forms.Label
		Me.pnlStudio1 = New System.Windows.Forms.Panel
		Me.lblStudio1 = New System.Windows.Forms.Label
		Me.lblStudio1Capt = New System.Windows.Forms.Label
		Me.pnlStudio2 = New System.Windows.Forms.Panel
		Me.lblStudio2 = New System.Windows.Forms.Label
		Me.lblStudio2Capt = New System.Windows.Forms.Label
		Me.pnlEdit = New System.Windows.Forms.Panel
		Me.picSpecialChar = New System.Windows.Forms.PictureBox
		Me.cboStyle = New System.Windows.Forms.ComboBox
		Me.lblNum = New System.Windows.Forms.Label
		Me.vsbNum = New System.Windows.Forms.VScrollBar
		Me.pnlWrd2 = New System.Windows.Forms.Panel
		Me.lblWrd2Warning = New System.Windows.Forms.Label
		Me.rtfWrd_2_1 = New System.Windows.Forms.RichTextBox
		Me.vsbWrd2 = New System.Windows.Forms.VScrollBar
		Me.txtWrdSep_2_1 = New System.Windows.Forms.TextBox
		Me.lblWrd_2_1 = New System.Windows.Forms.Label
		Me.lblWrd2Capt = New System.Windows.Forms.Label
		Me.pnlWrd1 = New System.Windows.Forms.Panel
		Me.rtfWrd_1_1 = New System.Windows.Forms.RichTextBox
		Me.vsbWrd1 = New System.Windows.Forms.VScrollBar
		Me.txtWrdSep_1_1 = New System.Windows.Forms.TextBox
		Me.lblWrd_1_1 = New System.Windows.Forms.Label
		Me.lblWrd1Capt = New System.Windows.Forms.Label
		Me.lblWrd1Warning = New System.Windows.Forms.Label
		Me.pnlAdd1 = New System.Windows.Forms.Panel
		Me.lblAdd1Warning = New System.Windows.Forms.Label
		Me.rtfAdd_1_1 = New System.Windows.Forms.RichTextBox
		Me.txtAddSep_1_1 = New System.Windows.Forms.TextBox
		Me.vsbAdd1 = New System.Windows.Forms.VScrollBar
		Me.hsbAdd1 = New System.Windows.Forms.HScrollBar
		Me.lblAdd_1_1 = New System.Windows.Forms.Label
		Me.lblAdd1Num = New System.Windows.Forms.Label
		Me.lblAdd1Capt = New System.Windows.Forms.Label
		Me.pnlAdd2 = New System.Windows.Forms.Panel
		Me.lblAdd2Warning = New System.Windows.Forms.Label
		Me.rtfAdd_2_1 = New System.Windows.Forms.RichTextBox
		Me.vsbAdd2 = New System.Windows.Forms.VScrollBar
		Me.txtAddSep_2_1 = New System.Windows.Forms.TextBox
		Me.hsbAdd2 = New System.Windows.Forms.HScrollBar
		Me.lblAdd_2_1 = New System.Windows.Forms.Label
		Me.lblAdd2Num = New System.Windows.Forms.Label
		Me.lblAdd2Capt = New System.Windows.Forms.Label
		Me.pnlMed1 = New System.Windows.Forms.Panel
		Me.lblMed1Warning = New System.Windows.Forms.Label
		Me.lblMedIcon_1_4 = New System.Windows.Forms.Label
		Me.imlMedia = New System.Windows.Forms.ImageList(Me.components)
		Me.lblMedIcon_1_3 = New System.Windows.Forms.Label
		Me.lblMedIcon_1_2 = New System.Windows.Forms.Label
		Me.lblMedIcon_1_1 = New System.Windows.Forms.Label
		Me.lblMedIcon_1_0 = New System.Windows.Forms.Label
		Me.txtMed_1_4 = New System.Windows.Forms.TextBox
		Me.txtMed_1_0 = New System.Windows.Forms.TextBox
		Me.hsbMed1 = New System.Windows.Forms.HScrollBar
		Me.vsbMed1 = New System.Windows.Forms.VScrollBar
		Me.txtMed_1_1 = New System.Windows.Forms.TextBox
		Me.txtMed_1_2 = New System.Windows.Forms.TextBox
		Me.txtMed_1_3 = New System.Windows.Forms.TextBox
		Me.lblMed1Num = New System.Windows.Forms.Label
		Me.lblMed1Capt = New System.Windows.Forms.Label
		Me.pnlMed2 = New System.Windows.Forms.Panel
		Me.lblMed2Warning = New System.Windows.Forms.Label
		Me.lblMedIcon_2_4 = New System.Windows.Forms.Label
		Me.lblMedIcon_2_3 = New System.Windows.Forms.Label
		Me.lblMedIcon_2_2 = New System.Windows.Forms.Label
		Me.lblMedIcon_2_1 = New System.Windows.Forms.Label
		Me.lblMedIcon_2_0 = New System.Windows.Forms.Label
		Me.txtMed_2_4 = New System.Windows.Forms.TextBox
		Me.txtMed_2_0 = New System.Windows.Forms.TextBox
		Me.txtMed_2_1 = New System.Windows.Forms.TextBox
		Me.txtMed_2_2 = New System.Windows.Forms.TextBox
		Me.txtMed_2_3 = New System.Windows.Forms.TextBox
		Me.hsbMed2 = New System.Windows.Forms.HScrollBar
		Me.vsbMed2 = New System.Windows.Forms.VScrollBar
		Me.lblMed2Num = New System.Windows.Forms.Label
		Me.lblMed2Capt = New System.Windows.Forms.Label
		Me.pnlView1 = New System.Windows.Forms.Panel
		Me.vsbView_1 = New System.Windows.Forms.VScrollBar
		Me.picView_1 = New System.Windows.Forms.PictureBox
		Me.lblView1Capt = New System.Windows.Forms.Label
		Me.pnlView2 = New System.Windows.Forms.Panel
		Me.vsbView_2 = New System.Windows.Forms.VScrollBar
		Me.picView_2 = New System.Windows.Forms.PictureBox
		Me.lblView2Capt = New System.Windows.Forms.Label
		Me.pnlTab = New System.Windows.Forms.Panel
		Me.cboCatEntry_1 = New System.Windows.Forms.ComboBox
		Me.cboCatField_1 = New System.Windows.Forms.ComboBox
		Me.lblTabCapt = New System.Windows.Forms.Label
		Me.pnlSearch = New System.Windows.Forms.Panel
		Me.chkSearchFullWord = New System.Windows.Forms.CheckBox
		Me.txtSearch = New System.Windows.Forms.TextBox
		Me.cboSpecialChar = New System.Windows.Forms.ComboBox
		Me.chkSearchCase = New System.Windows.Forms.CheckBox
		Me.pnlSearchOpt = New System.Windows.Forms.Panel
		Me.chkSearchLang_1 = New System.Windows.Forms.CheckBox
		Me.chkSearchLang_2 = New System.Windows.Forms.CheckBox
		Me.chkSearchCat = New System.Windows.Forms.CheckBox
		Me.cmdSearch = New System.Windows.Forms.Button
		Me.cmdReplace = New System.Windows.Forms.Button
		Me.chkSearchMed = New System.Windows.Forms.CheckBox
		Me.chkSearchAdd = New System.Windows.Forms.CheckBox
		Me.chkSearchPhr = New System.Windows.Forms.CheckBox
		Me.chkSearchWrd = New System.Windows.Forms.CheckBox
		Me.cmdReplaceAll = New System.Windows.Forms.Button
		Me.lblSearchPos = New System.Windows.Forms.Label
		Me.cboSearchDirec = New System.Windows.Forms.ComboBox
		Me.cboSearchFont = New System.Windows.Forms.ComboBox
		Me.cboReplaceFont = New System.Windows.Forms.ComboBox
		Me.txtReplace = New System.Windows.Forms.TextBox
		Me.lblSearchFor = New System.Windows.Forms.Label
		Me.lblReplace = New System.Windows.Forms.Label
		Me.pnlVis = New System.Windows.Forms.Panel
		Me.pnlHeightDisplay = New System.Windows.Forms.Panel
		Me.chkShowSep = New System.Windows.Forms.CheckBox
		Me.lblHeightDisplay = New System.Windows.Forms.Label
		Me.lblHeight = New System.Windows.Forms.Label
		Me.lblDisplay = New System.Windows.Forms.Label
		Me.pnlChk = New System.Windows.Forms.Panel
		Me.lblEmptyAutoComma = New System.Windows.Forms.Label
		Me.lblChk = New System.Windows.Forms.Label
		Me.chkAutoComma = New System.Windows.Forms.CheckBox
		Me.chkWrd1 = New System.Windows.Forms.CheckBox
		Me.chkView1 = New System.Windows.Forms.CheckBox
		Me.chkPnlCat = New System.Windows.Forms.CheckBox
		Me.chkAdd1 = New System.Windows.Forms.CheckBox
		Me.chkMed1 = New System.Windows.Forms.CheckBox
		Me.chkSearch = New System.Windows.Forms.CheckBox
		Me.chkEmpty = New System.Windows.Forms.CheckBox
		Me.chkPhr1 = New System.Windows.Forms.CheckBox
		Me.lblEntry = New System.Windows.Forms.Label
		Me.lblLine = New System.Windows.Forms.Label
		Me.lblGap = New System.Windows.Forms.Label
		Me.mnsMain = New System.Windows.Forms.MenuStrip
		Me.mmuStructure = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuView = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSort = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuFilter = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepChange = New System.Windows.Forms.ToolStripSeparator
		Me.mmuChange = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuTwins = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepMove = New System.Windows.Forms.ToolStripSeparator
		Me.mmuMoveToNum = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuMoveToPos = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepOK = New System.Windows.Forms.ToolStripSeparator
		Me.mmuCancel = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuOK = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepZHebrew = New System.Windows.Forms.ToolStripSeparator
		Me.mmuZWav = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuZConvertFonts = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuConvertFontUnicodeFromBwGrkl = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuConvertFontBwGrklFromGreek = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuConvertFontUnicodeFromGreek = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuConvertFontBwGrklFromSGreek = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuConvertFontUnicodeFromSGreek = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
		Me.mmuConvertFontUnicodeFromBwHebb = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuConvertFontBwHebbFromSHebrew = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuConvertFontUnicodeFromSHebrew = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuConvertFontUnicodeFromShalomOldStyle = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepZKeyInfo = New System.Windows.Forms.ToolStripSeparator
		Me.mmuZKeyInfoRead = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuZKeyInfoWrite = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuZFreq = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepZWords = New System.Windows.Forms.ToolStripSeparator
		Me.mmuZWordsRead = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuZWordsWrite = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepZRigPuz = New System.Windows.Forms.ToolStripSeparator
		Me.mmuZInsertEntry = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuZReplace = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuWikiTextToClipboard = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuGapGuessing = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuGapImport = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuTrim = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSplitVLins = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditTable = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditTableFillDown = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditTableFillUp = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditEntry = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditCut = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditCopy = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditPaste = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditPasteNoFormat = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepEditEntry = New System.Windows.Forms.ToolStripSeparator
		Me.mmuEditAddEntry = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditAddCopy = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditDeleteEntry = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepEditLine = New System.Windows.Forms.ToolStripSeparator
		Me.mmuEditAddLine = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditRemoveLine = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepEditGap = New System.Windows.Forms.ToolStripSeparator
		Me.mmuEditAddGap = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuEditRemoveGap = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepEditInsertTable = New System.Windows.Forms.ToolStripSeparator
		Me.mmuEditInsertTable = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuInput = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuInputEmpty = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuInputAutoComma = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepInput1 = New System.Windows.Forms.ToolStripSeparator
		Me.mmuInputHeight = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuInputHeightSmaller = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuInputHeightStandard = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuInputHeightLarger = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuInputDisplay = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuInputDisplaySmaller = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuInputDisplayStandard = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuInputDisplayLarger = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuInputShowSep = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuCat = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuCatCreate = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuCatEdit = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSelStyle = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuStyleEdit = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepStyleEdit = New System.Windows.Forms.ToolStripSeparator
		Me.mmuStyle_0 = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuBook = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuBookSet = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuBookClear = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuSepBook = New System.Windows.Forms.ToolStripSeparator
		Me.mmuBookPrev = New System.Windows.Forms.ToolStripMenuItem
		Me.mmuBookNext = New System.Windows.Forms.ToolStripMenuItem
		Me.cmdSettings = New System.Windows.Forms.Button
		Me.tabEdit.SuspendLayout()
		Me.tpgTable.SuspendLayout()
		CType(Me.dgvVoc, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvCat_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvCat_2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvCat_3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpgEntry.SuspendLayout()
		Me.pnlPhr2.SuspendLayout()
		Me.pnlPhr1.SuspendLayout()
		Me.pnlStudio1.SuspendLayout()
		Me.pnlStudio2.SuspendLayout()
		Me.pnlEdit.SuspendLayout()
		CType(Me.picSpecialChar, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlWrd2.SuspendLayout()
		Me.pnlWrd1.SuspendLayout()
		Me.pnlAdd1.SuspendLayout()
		Me.pnlAdd2.SuspendLayout()
		Me.pnlMed1.SuspendLayout()
		Me.pnlMed2.SuspendLayout()
		Me.pnlView1.SuspendLayout()
		CType(Me.picView_1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlView2.SuspendLayout()
		CType(Me.picView_2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlTab.SuspendLayout()
		Me.pnlSearch.SuspendLayout()
		Me.pnlSearchOpt.SuspendLayout()
		Me.pnlVis.SuspendLayout()
		Me.pnlHeightDisplay.SuspendLayout()
		Me.pnlChk.SuspendLayout()
		Me.mnsMain.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdHeightSmaller
		'
		Me.cmdHeightSmaller.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdHeightSmaller.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHeightSmaller.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHeightSmaller.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdHeightSmaller.Location = New System.Drawing.Point(48, 28)
		Me.cmdHeightSmaller.Name = "cmdHeightSmaller"
		Me.cmdHeightSmaller.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHeightSmaller.Size = New System.Drawing.Size(16, 21)
		Me.cmdHeightSmaller.TabIndex = 2
		Me.cmdHeightSmaller.Text = "<"
		Me.ToolTip1.SetToolTip(Me.cmdHeightSmaller, "Höhe der Eingabezeilen verringern§00573§")
		Me.cmdHeightSmaller.UseVisualStyleBackColor = False
		Me.cmdHeightSmaller.Visible = False
		'
		'cmdShow
		'
		Me.cmdShow.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdShow.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdShow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdShow.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdShow.Location = New System.Drawing.Point(68, 163)
		Me.cmdShow.Name = "cmdShow"
		Me.cmdShow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdShow.Size = New System.Drawing.Size(26, 21)
		Me.cmdShow.TabIndex = 12
		Me.cmdShow.Text = "OK§00574§"
		Me.ToolTip1.SetToolTip(Me.cmdShow, "Einstellungen anzeigen§00575§")
		Me.cmdShow.UseVisualStyleBackColor = False
		Me.cmdShow.Visible = False
		'
		'cmdDisplaySmaller
		'
		Me.cmdDisplaySmaller.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDisplaySmaller.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDisplaySmaller.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDisplaySmaller.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdDisplaySmaller.Location = New System.Drawing.Point(48, 50)
		Me.cmdDisplaySmaller.Name = "cmdDisplaySmaller"
		Me.cmdDisplaySmaller.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDisplaySmaller.Size = New System.Drawing.Size(16, 21)
		Me.cmdDisplaySmaller.TabIndex = 6
		Me.cmdDisplaySmaller.Text = "<"
		Me.ToolTip1.SetToolTip(Me.cmdDisplaySmaller, "Schriftgröße der Eingabezeilen verringern§00576§")
		Me.cmdDisplaySmaller.UseVisualStyleBackColor = False
		Me.cmdDisplaySmaller.Visible = False
		'
		'cmdNext
		'
		Me.cmdNext.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNext.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNext.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdNext.Location = New System.Drawing.Point(816, 5)
		Me.cmdNext.Name = "cmdNext"
		Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNext.Size = New System.Drawing.Size(65, 22)
		Me.cmdNext.TabIndex = 3
		Me.cmdNext.Text = "&Nächste§00577§"
		Me.ToolTip1.SetToolTip(Me.cmdNext, "Nächsten Eintrag anzeigen§00578§")
		Me.cmdNext.UseVisualStyleBackColor = False
		'
		'cmdPrev
		'
		Me.cmdPrev.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPrev.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdPrev.Location = New System.Drawing.Point(752, 5)
		Me.cmdPrev.Name = "cmdPrev"
		Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrev.Size = New System.Drawing.Size(65, 22)
		Me.cmdPrev.TabIndex = 2
		Me.cmdPrev.Text = "&Vorige§00579§"
		Me.ToolTip1.SetToolTip(Me.cmdPrev, "Vorigen Eintrag anzeigen§00580§")
		Me.cmdPrev.UseVisualStyleBackColor = False
		'
		'cmdHeightNormal
		'
		Me.cmdHeightNormal.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdHeightNormal.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHeightNormal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHeightNormal.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdHeightNormal.Location = New System.Drawing.Point(63, 28)
		Me.cmdHeightNormal.Name = "cmdHeightNormal"
		Me.cmdHeightNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHeightNormal.Size = New System.Drawing.Size(16, 21)
		Me.cmdHeightNormal.TabIndex = 3
		Me.cmdHeightNormal.Text = "s{{tandard}}§00581§"
		Me.ToolTip1.SetToolTip(Me.cmdHeightNormal, "Höhe der Eingabezeilen auf Standardwert setzen§00582§")
		Me.cmdHeightNormal.UseVisualStyleBackColor = False
		Me.cmdHeightNormal.Visible = False
		'
		'cmdHeightLarger
		'
		Me.cmdHeightLarger.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdHeightLarger.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHeightLarger.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHeightLarger.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdHeightLarger.Location = New System.Drawing.Point(78, 28)
		Me.cmdHeightLarger.Name = "cmdHeightLarger"
		Me.cmdHeightLarger.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHeightLarger.Size = New System.Drawing.Size(16, 21)
		Me.cmdHeightLarger.TabIndex = 4
		Me.cmdHeightLarger.Text = ">"
		Me.ToolTip1.SetToolTip(Me.cmdHeightLarger, "Höhe der Eingabezeilen vergrößern§00583§")
		Me.cmdHeightLarger.UseVisualStyleBackColor = False
		Me.cmdHeightLarger.Visible = False
		'
		'cmdDisplayNormal
		'
		Me.cmdDisplayNormal.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDisplayNormal.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDisplayNormal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDisplayNormal.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdDisplayNormal.Location = New System.Drawing.Point(63, 50)
		Me.cmdDisplayNormal.Name = "cmdDisplayNormal"
		Me.cmdDisplayNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDisplayNormal.Size = New System.Drawing.Size(16, 21)
		Me.cmdDisplayNormal.TabIndex = 7
		Me.cmdDisplayNormal.Text = "s{{tandard}}§00584§"
		Me.ToolTip1.SetToolTip(Me.cmdDisplayNormal, "Schriftgröße der Eingabezeilen auf Standardwert setzen§00585§")
		Me.cmdDisplayNormal.UseVisualStyleBackColor = False
		Me.cmdDisplayNormal.Visible = False
		'
		'cmdDisplayLarger
		'
		Me.cmdDisplayLarger.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDisplayLarger.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDisplayLarger.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDisplayLarger.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdDisplayLarger.Location = New System.Drawing.Point(78, 50)
		Me.cmdDisplayLarger.Name = "cmdDisplayLarger"
		Me.cmdDisplayLarger.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDisplayLarger.Size = New System.Drawing.Size(16, 21)
		Me.cmdDisplayLarger.TabIndex = 8
		Me.cmdDisplayLarger.Text = ">"
		Me.ToolTip1.SetToolTip(Me.cmdDisplayLarger, "Schriftgröße der Eingabezeilen erhöhen§00586§")
		Me.cmdDisplayLarger.UseVisualStyleBackColor = False
		Me.cmdDisplayLarger.Visible = False
		'
		'txtWrdLines
		'
		Me.txtWrdLines.AcceptsReturn = True
		Me.txtWrdLines.BackColor = System.Drawing.SystemColors.Window
		Me.txtWrdLines.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtWrdLines.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWrdLines.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtWrdLines.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWrdLines.Location = New System.Drawing.Point(81, 31)
		Me.txtWrdLines.MaxLength = 1
		Me.txtWrdLines.Name = "txtWrdLines"
		Me.txtWrdLines.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtWrdLines.Size = New System.Drawing.Size(13, 20)
		Me.txtWrdLines.TabIndex = 2
		Me.txtWrdLines.Text = "5"
		Me.ToolTip1.SetToolTip(Me.txtWrdLines, "Anzahl der Eingabezeilen§00587§")
		Me.txtWrdLines.Visible = False
		'
		'txtAddLines
		'
		Me.txtAddLines.AcceptsReturn = True
		Me.txtAddLines.BackColor = System.Drawing.SystemColors.Window
		Me.txtAddLines.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtAddLines.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAddLines.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAddLines.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAddLines.Location = New System.Drawing.Point(81, 75)
		Me.txtAddLines.MaxLength = 1
		Me.txtAddLines.Name = "txtAddLines"
		Me.txtAddLines.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAddLines.Size = New System.Drawing.Size(13, 20)
		Me.txtAddLines.TabIndex = 6
		Me.txtAddLines.Text = "7"
		Me.ToolTip1.SetToolTip(Me.txtAddLines, "Anzahl der Eingabezeilen§00588§")
		Me.txtAddLines.Visible = False
		'
		'txtCatLines
		'
		Me.txtCatLines.AcceptsReturn = True
		Me.txtCatLines.BackColor = System.Drawing.SystemColors.Window
		Me.txtCatLines.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtCatLines.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCatLines.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCatLines.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCatLines.Location = New System.Drawing.Point(81, 143)
		Me.txtCatLines.MaxLength = 1
		Me.txtCatLines.Name = "txtCatLines"
		Me.txtCatLines.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCatLines.Size = New System.Drawing.Size(13, 20)
		Me.txtCatLines.TabIndex = 10
		Me.txtCatLines.Text = "3"
		Me.ToolTip1.SetToolTip(Me.txtCatLines, "Anzahl der Eingabezeilen§00589§")
		Me.txtCatLines.Visible = False
		'
		'cmdRemoveLine
		'
		Me.cmdRemoveLine.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdRemoveLine.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRemoveLine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRemoveLine.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdRemoveLine.Location = New System.Drawing.Point(8, 84)
		Me.cmdRemoveLine.Name = "cmdRemoveLine"
		Me.cmdRemoveLine.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRemoveLine.Size = New System.Drawing.Size(23, 23)
		Me.cmdRemoveLine.TabIndex = 5
		Me.cmdRemoveLine.Text = "X"
		Me.ToolTip1.SetToolTip(Me.cmdRemoveLine, "Zeile löschen§00590§")
		Me.cmdRemoveLine.UseVisualStyleBackColor = False
		'
		'cmdRemoveGap
		'
		Me.cmdRemoveGap.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdRemoveGap.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRemoveGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRemoveGap.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdRemoveGap.Location = New System.Drawing.Point(8, 109)
		Me.cmdRemoveGap.Name = "cmdRemoveGap"
		Me.cmdRemoveGap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRemoveGap.Size = New System.Drawing.Size(23, 23)
		Me.cmdRemoveGap.TabIndex = 8
		Me.cmdRemoveGap.Text = "X"
		Me.ToolTip1.SetToolTip(Me.cmdRemoveGap, "Lücke löschen§00591§")
		Me.cmdRemoveGap.UseVisualStyleBackColor = False
		Me.cmdRemoveGap.Visible = False
		'
		'cmdInfoTable
		'
		Me.cmdInfoTable.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdInfoTable.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdInfoTable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdInfoTable.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdInfoTable.Location = New System.Drawing.Point(8, 138)
		Me.cmdInfoTable.Name = "cmdInfoTable"
		Me.cmdInfoTable.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdInfoTable.Size = New System.Drawing.Size(94, 23)
		Me.cmdInfoTable.TabIndex = 11
		Me.cmdInfoTable.Text = "Tabelle ...§09864§"
		Me.ToolTip1.SetToolTip(Me.cmdInfoTable, "Öffnet den Assistenten zum Einfügen einer Tabelle an der aktuellen Cursorposition" & _
				"§09865§")
		Me.cmdInfoTable.UseVisualStyleBackColor = False
		Me.cmdInfoTable.Visible = False
		'
		'cmdAddSort
		'
		Me.cmdAddSort.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdAddSort.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddSort.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdAddSort.Location = New System.Drawing.Point(8, 163)
		Me.cmdAddSort.Name = "cmdAddSort"
		Me.cmdAddSort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddSort.Size = New System.Drawing.Size(94, 23)
		Me.cmdAddSort.TabIndex = 12
		Me.cmdAddSort.Text = "Sortier&marke§00594§"
		Me.ToolTip1.SetToolTip(Me.cmdAddSort, "Sortiermarke einfügen. Bei alphabetischer Sortierung wird der V+eintrag nach dem " & _
				"Text sortiert, der auf die Sortiermarke folgt§00595§")
		Me.cmdAddSort.UseVisualStyleBackColor = False
		Me.cmdAddSort.Visible = False
		'
		'cmdDeleteEntry
		'
		Me.cmdDeleteEntry.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDeleteEntry.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDeleteEntry.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDeleteEntry.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdDeleteEntry.Location = New System.Drawing.Point(8, 59)
		Me.cmdDeleteEntry.Name = "cmdDeleteEntry"
		Me.cmdDeleteEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDeleteEntry.Size = New System.Drawing.Size(23, 23)
		Me.cmdDeleteEntry.TabIndex = 2
		Me.cmdDeleteEntry.Text = "X"
		Me.ToolTip1.SetToolTip(Me.cmdDeleteEntry, "Eintrag löschen§00596§")
		Me.cmdDeleteEntry.UseVisualStyleBackColor = False
		'
		'cmdAddLine
		'
		Me.cmdAddLine.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdAddLine.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddLine.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddLine.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdAddLine.Location = New System.Drawing.Point(78, 84)
		Me.cmdAddLine.Name = "cmdAddLine"
		Me.cmdAddLine.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddLine.Size = New System.Drawing.Size(23, 23)
		Me.cmdAddLine.TabIndex = 7
		Me.cmdAddLine.Text = "+"
		Me.ToolTip1.SetToolTip(Me.cmdAddLine, "Zeile einfügen§00597§")
		Me.cmdAddLine.UseVisualStyleBackColor = False
		'
		'cmdAddGap
		'
		Me.cmdAddGap.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdAddGap.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddGap.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddGap.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdAddGap.Location = New System.Drawing.Point(78, 109)
		Me.cmdAddGap.Name = "cmdAddGap"
		Me.cmdAddGap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddGap.Size = New System.Drawing.Size(23, 23)
		Me.cmdAddGap.TabIndex = 10
		Me.cmdAddGap.Text = "+"
		Me.ToolTip1.SetToolTip(Me.cmdAddGap, "Gewählten Text in eine Lücke umwandeln§00598§")
		Me.cmdAddGap.UseVisualStyleBackColor = False
		Me.cmdAddGap.Visible = False
		'
		'cmdAddEntry
		'
		Me.cmdAddEntry.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdAddEntry.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddEntry.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddEntry.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdAddEntry.Location = New System.Drawing.Point(78, 59)
		Me.cmdAddEntry.Name = "cmdAddEntry"
		Me.cmdAddEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddEntry.Size = New System.Drawing.Size(23, 23)
		Me.cmdAddEntry.TabIndex = 4
		Me.cmdAddEntry.Text = "+"
		Me.ToolTip1.SetToolTip(Me.cmdAddEntry, "Eintrag anfügen§00599§")
		Me.cmdAddEntry.UseVisualStyleBackColor = False
		'
		'cmdDict
		'
		Me.cmdDict.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDict.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDict.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDict.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdDict.Location = New System.Drawing.Point(8, 5)
		Me.cmdDict.Name = "cmdDict"
		Me.cmdDict.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDict.Size = New System.Drawing.Size(94, 23)
		Me.cmdDict.TabIndex = 0
		Me.cmdDict.Text = "W&örterbuch§00600§"
		Me.ToolTip1.SetToolTip(Me.cmdDict, "Wörterbuch öffnen, um Wörter nachzuschlagen oder in die V+datei zu übernehmen§00" & _
				"601§")
		Me.cmdDict.UseVisualStyleBackColor = False
		'
		'cmdMed0
		'
		Me.cmdMed0.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMed0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMed0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMed0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMed0.Location = New System.Drawing.Point(8, 30)
		Me.cmdMed0.Name = "cmdMed0"
		Me.cmdMed0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMed0.Size = New System.Drawing.Size(94, 23)
		Me.cmdMed0.TabIndex = 1
		Me.cmdMed0.Text = "Media-Dateien§00602§"
		Me.ToolTip1.SetToolTip(Me.cmdMed0, "Fenster zur Verknüpfung des V+eintrags mit Media-Dateien öffnen§00603§")
		Me.cmdMed0.UseVisualStyleBackColor = False
		'
		'cmdMed1
		'
		Me.cmdMed1.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMed1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMed1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMed1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMed1.Location = New System.Drawing.Point(8, 72)
		Me.cmdMed1.Name = "cmdMed1"
		Me.cmdMed1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMed1.Size = New System.Drawing.Size(72, 22)
		Me.cmdMed1.TabIndex = 13
		Me.cmdMed1.Text = "Studio &1 ...§08039§"
		Me.ToolTip1.SetToolTip(Me.cmdMed1, "Text mit Media-Datei verknüpfen (Vertonung, Bild, Video, Text, Lautschrift)§07956§")
		Me.cmdMed1.UseVisualStyleBackColor = False
		'
		'cmdMed2
		'
		Me.cmdMed2.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMed2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMed2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMed2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMed2.Location = New System.Drawing.Point(8, 72)
		Me.cmdMed2.Name = "cmdMed2"
		Me.cmdMed2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMed2.Size = New System.Drawing.Size(72, 22)
		Me.cmdMed2.TabIndex = 12
		Me.cmdMed2.Text = "Studio &2 ...§08040§"
		Me.ToolTip1.SetToolTip(Me.cmdMed2, "Text mit Media-Datei verknüpfen (Vertonung, Bild, Video, Text, Lautschrift)§07958§")
		Me.cmdMed2.UseVisualStyleBackColor = False
		'
		'cmdStudio1
		'
		Me.cmdStudio1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdStudio1.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdStudio1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStudio1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStudio1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdStudio1.Location = New System.Drawing.Point(62, 22)
		Me.cmdStudio1.Name = "cmdStudio1"
		Me.cmdStudio1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStudio1.Size = New System.Drawing.Size(346, 28)
		Me.cmdStudio1.TabIndex = 2
		Me.cmdStudio1.Text = "Vertonungen, Bilder, Videos, Texte, Lautschrift ...§08041§"
		Me.ToolTip1.SetToolTip(Me.cmdStudio1, "Text mit Media-Datei verknüpfen (Vertonung, Bild, Video, Text, Lautschrift)§08042" & _
				"§")
		Me.cmdStudio1.UseVisualStyleBackColor = False
		'
		'cmdStudio2
		'
		Me.cmdStudio2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdStudio2.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdStudio2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStudio2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStudio2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdStudio2.Location = New System.Drawing.Point(62, 22)
		Me.cmdStudio2.Name = "cmdStudio2"
		Me.cmdStudio2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStudio2.Size = New System.Drawing.Size(346, 28)
		Me.cmdStudio2.TabIndex = 2
		Me.cmdStudio2.Text = "Vertonungen, Bilder, Videos, Texte, Lautschrift ...§08043§"
		Me.ToolTip1.SetToolTip(Me.cmdStudio2, "Text mit Media-Datei verknüpfen (Vertonung, Bild, Video, Text, Lautschrift)§08044" & _
				"§")
		Me.cmdStudio2.UseVisualStyleBackColor = False
		'
		'txtPhrLines
		'
		Me.txtPhrLines.AcceptsReturn = True
		Me.txtPhrLines.BackColor = System.Drawing.SystemColors.Window
		Me.txtPhrLines.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtPhrLines.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPhrLines.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPhrLines.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPhrLines.Location = New System.Drawing.Point(81, 53)
		Me.txtPhrLines.MaxLength = 1
		Me.txtPhrLines.Name = "txtPhrLines"
		Me.txtPhrLines.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPhrLines.Size = New System.Drawing.Size(13, 20)
		Me.txtPhrLines.TabIndex = 4
		Me.txtPhrLines.Text = "3"
		Me.ToolTip1.SetToolTip(Me.txtPhrLines, "Anzahl der Eingabezeilen§08215§")
		Me.txtPhrLines.Visible = False
		'
		'cmdChange
		'
		Me.cmdChange.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChange.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdChange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdChange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdChange.Location = New System.Drawing.Point(832, 710)
		Me.cmdChange.Name = "cmdChange"
		Me.cmdChange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdChange.Size = New System.Drawing.Size(88, 21)
		Me.cmdChange.TabIndex = 5
		Me.cmdChange.Text = "&Änderung§00604§"
		Me.cmdChange.UseVisualStyleBackColor = False
		'
		'cmdFilter
		'
		Me.cmdFilter.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFilter.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFilter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFilter.Location = New System.Drawing.Point(744, 710)
		Me.cmdFilter.Name = "cmdFilter"
		Me.cmdFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFilter.Size = New System.Drawing.Size(88, 21)
		Me.cmdFilter.TabIndex = 4
		Me.cmdFilter.Text = "&Filter§00605§"
		Me.cmdFilter.UseVisualStyleBackColor = False
		'
		'cmdSort
		'
		Me.cmdSort.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSort.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSort.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSort.Location = New System.Drawing.Point(656, 710)
		Me.cmdSort.Name = "cmdSort"
		Me.cmdSort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSort.Size = New System.Drawing.Size(88, 21)
		Me.cmdSort.TabIndex = 3
		Me.cmdSort.Text = "S&ortierung§00606§"
		Me.cmdSort.UseVisualStyleBackColor = False
		'
		'cmdView
		'
		Me.cmdView.BackColor = System.Drawing.SystemColors.Control
		Me.cmdView.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdView.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdView.Location = New System.Drawing.Point(568, 710)
		Me.cmdView.Name = "cmdView"
		Me.cmdView.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdView.Size = New System.Drawing.Size(88, 21)
		Me.cmdView.TabIndex = 2
		Me.cmdView.Text = "&Ansicht§00607§"
		Me.cmdView.UseVisualStyleBackColor = False
		'
		'chkApplyFilter
		'
		Me.chkApplyFilter.AutoSize = True
		Me.chkApplyFilter.BackColor = System.Drawing.SystemColors.Control
		Me.chkApplyFilter.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkApplyFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkApplyFilter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkApplyFilter.Location = New System.Drawing.Point(408, 712)
		Me.chkApplyFilter.Name = "chkApplyFilter"
		Me.chkApplyFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkApplyFilter.Size = New System.Drawing.Size(146, 18)
		Me.chkApplyFilter.TabIndex = 1
		Me.chkApplyFilter.Text = "Filter an&wenden§00608§"
		Me.chkApplyFilter.UseVisualStyleBackColor = False
		'
		'tabEdit
		'
		Me.tabEdit.Alignment = System.Windows.Forms.TabAlignment.Bottom
		Me.tabEdit.Controls.Add(Me.tpgTable)
		Me.tabEdit.Controls.Add(Me.tpgEntry)
		Me.tabEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tabEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabEdit.ItemSize = New System.Drawing.Size(80, 18)
		Me.tabEdit.Location = New System.Drawing.Point(0, 0)
		Me.tabEdit.Name = "tabEdit"
		Me.tabEdit.SelectedIndex = 1
		Me.tabEdit.Size = New System.Drawing.Size(1016, 728)
		Me.tabEdit.TabIndex = 0
		'
		'tpgTable
		'
		Me.tpgTable.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgTable.Controls.Add(Me.dgvVoc)
		Me.tpgTable.Controls.Add(Me.dgvCat_1)
		Me.tpgTable.Controls.Add(Me.dgvCat_2)
		Me.tpgTable.Controls.Add(Me.dgvCat_3)
		Me.tpgTable.Controls.Add(Me.cboCatTable_3)
		Me.tpgTable.Controls.Add(Me.cboCatTable_2)
		Me.tpgTable.Controls.Add(Me.cboCatTable_1)
		Me.tpgTable.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgTable.Location = New System.Drawing.Point(4, 4)
		Me.tpgTable.Name = "tpgTable"
		Me.tpgTable.Size = New System.Drawing.Size(1008, 702)
		Me.tpgTable.TabIndex = 0
		Me.tpgTable.Text = "&Tabelle§00609§"
		Me.tpgTable.UseVisualStyleBackColor = True
		'
		'dgvVoc
		'
		Me.dgvVoc.BackgroundColor = System.Drawing.SystemColors.Highlight
		Me.dgvVoc.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.dgvVoc.Location = New System.Drawing.Point(8, 144)
		Me.dgvVoc.Name = "dgvVoc"
		Me.dgvVoc.Size = New System.Drawing.Size(992, 552)
		Me.dgvVoc.TabIndex = 7
		Me.dgvVoc.Text = "DataGridView1"
		'
		'dgvCat_1
		'
		Me.dgvCat_1.BackgroundColor = System.Drawing.SystemColors.Highlight
		Me.dgvCat_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.dgvCat_1.Location = New System.Drawing.Point(8, 38)
		Me.dgvCat_1.Name = "dgvCat_1"
		Me.dgvCat_1.Size = New System.Drawing.Size(320, 97)
		Me.dgvCat_1.TabIndex = 4
		Me.dgvCat_1.Text = "DataGridView1"
		'
		'dgvCat_2
		'
		Me.dgvCat_2.BackgroundColor = System.Drawing.SystemColors.Highlight
		Me.dgvCat_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.dgvCat_2.Location = New System.Drawing.Point(344, 38)
		Me.dgvCat_2.Name = "dgvCat_2"
		Me.dgvCat_2.Size = New System.Drawing.Size(320, 97)
		Me.dgvCat_2.TabIndex = 5
		Me.dgvCat_2.Text = "DataGridView1"
		'
		'dgvCat_3
		'
		Me.dgvCat_3.BackgroundColor = System.Drawing.SystemColors.Highlight
		Me.dgvCat_3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.dgvCat_3.Location = New System.Drawing.Point(680, 38)
		Me.dgvCat_3.Name = "dgvCat_3"
		Me.dgvCat_3.Size = New System.Drawing.Size(320, 97)
		Me.dgvCat_3.TabIndex = 6
		Me.dgvCat_3.Text = "DataGridView1"
		'
		'cboCatTable_3
		'
		Me.cboCatTable_3.BackColor = System.Drawing.SystemColors.Window
		Me.cboCatTable_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCatTable_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCatTable_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCatTable_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCatTable_3.FormattingEnabled = True
		Me.cboCatTable_3.Location = New System.Drawing.Point(680, 10)
		Me.cboCatTable_3.Name = "cboCatTable_3"
		Me.cboCatTable_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCatTable_3.Size = New System.Drawing.Size(136, 22)
		Me.cboCatTable_3.TabIndex = 3
		Me.cboCatTable_3.Visible = False
		'
		'cboCatTable_2
		'
		Me.cboCatTable_2.BackColor = System.Drawing.SystemColors.Window
		Me.cboCatTable_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCatTable_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCatTable_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCatTable_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCatTable_2.FormattingEnabled = True
		Me.cboCatTable_2.Location = New System.Drawing.Point(344, 10)
		Me.cboCatTable_2.Name = "cboCatTable_2"
		Me.cboCatTable_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCatTable_2.Size = New System.Drawing.Size(145, 22)
		Me.cboCatTable_2.TabIndex = 2
		Me.cboCatTable_2.Visible = False
		'
		'cboCatTable_1
		'
		Me.cboCatTable_1.BackColor = System.Drawing.SystemColors.Window
		Me.cboCatTable_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.InitializeComponentPart2()
		Me.InitializeComponentPart3()
		Me.InitializeComponentPart4()
	End Sub

End Class
