Partial Class frmDict
	Inherits System.Windows.Forms.Form
#Region "Vom Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdEnterToVocAll = New System.Windows.Forms.Button
		Me.cmdClipRTF = New System.Windows.Forms.Button
		Me.cmdClipText = New System.Windows.Forms.Button
		Me.cmdTextClear = New System.Windows.Forms.Button
		Me.cmdMoveUp = New System.Windows.Forms.Button
		Me.cmdMoveDown = New System.Windows.Forms.Button
		Me.cmdDictSelAll = New System.Windows.Forms.Button
		Me.cmdDictSelNone = New System.Windows.Forms.Button
		Me.txtChoiceAdd = New System.Windows.Forms.TextBox
		Me.cmdChoiceNone = New System.Windows.Forms.Button
		Me.cmdChoiceAll = New System.Windows.Forms.Button
		Me.cmdEnterToVoc = New System.Windows.Forms.Button
		Me.cboChapter = New System.Windows.Forms.ComboBox
		Me.lblChoiceAdd = New System.Windows.Forms.Label
		Me.cboDestVFile = New System.Windows.Forms.ComboBox
		Me.cmdSearch = New System.Windows.Forms.Button
		Me.cboSearch = New System.Windows.Forms.ComboBox
		Me.cmdEnterToVocAllCancel = New System.Windows.Forms.Button
		Me.picSpecialChar = New System.Windows.Forms.PictureBox
		Me.tabDict = New System.Windows.Forms.TabControl
		Me.tpgDictSource = New System.Windows.Forms.TabPage
		Me.cboFolder = New System.Windows.Forms.ComboBox
		Me.lblFolder = New System.Windows.Forms.Label
		Me.lstDict = New System.Windows.Forms.CheckedListBox
		Me.lblNoDict = New System.Windows.Forms.Label
		Me.tpgDictResult = New System.Windows.Forms.TabPage
		Me.lvwResult = New System.Windows.Forms.ListView
		Me.lblURLDownloadDict = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.chkShowEnterToVoc = New System.Windows.Forms.CheckBox
		Me.lstChoice = New System.Windows.Forms.CheckedListBox
		Me.lstScroll = New System.Windows.Forms.ListBox
		Me.picHint = New System.Windows.Forms.PictureBox
		Me.lblEntry = New System.Windows.Forms.Label
		Me.lblScroll = New System.Windows.Forms.Label
		Me.lblSearch = New System.Windows.Forms.Label
		Me.rtfSearch = New System.Windows.Forms.RichTextBox
		Me.rtfText_3 = New System.Windows.Forms.RichTextBox
		Me.rtfText_2 = New System.Windows.Forms.RichTextBox
		Me.rtfText_1 = New System.Windows.Forms.RichTextBox
		Me.rtfAbbrev = New System.Windows.Forms.RichTextBox
		Me.cmdOptions = New System.Windows.Forms.Button
		Me.pnlSearch = New System.Windows.Forms.Panel
		Me.spcContent = New System.Windows.Forms.SplitContainer
		Me.pnlEnterToVoc = New System.Windows.Forms.Panel
		Me.lblDestVFile = New System.Windows.Forms.Label
		Me.lblChapter = New System.Windows.Forms.Label
		Me.lblEnterID = New System.Windows.Forms.Label
		Me.tabEnterToVoc = New System.Windows.Forms.TabControl
		Me.tpgEnterToVocEntry = New System.Windows.Forms.TabPage
		Me.lblChoiceCapt = New System.Windows.Forms.Label
		Me.tpgEnterToVocInput = New System.Windows.Forms.TabPage
		Me.txtEnterLang2 = New System.Windows.Forms.TextBox
		Me.txtEnterLang1 = New System.Windows.Forms.TextBox
		Me.lblEnterLang1 = New System.Windows.Forms.Label
		Me.lblEnterLang2 = New System.Windows.Forms.Label
		Me.pnlTextSource = New System.Windows.Forms.Panel
		Me.chkTextSource = New System.Windows.Forms.CheckBox
		CType(Me.picSpecialChar, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabDict.SuspendLayout()
		Me.tpgDictSource.SuspendLayout()
		Me.tpgDictResult.SuspendLayout()
		CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlSearch.SuspendLayout()
		Me.spcContent.Panel1.SuspendLayout()
		Me.spcContent.Panel2.SuspendLayout()
		Me.spcContent.SuspendLayout()
		Me.pnlEnterToVoc.SuspendLayout()
		Me.tabEnterToVoc.SuspendLayout()
		Me.tpgEnterToVocEntry.SuspendLayout()
		Me.tpgEnterToVocInput.SuspendLayout()
		Me.pnlTextSource.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdEnterToVocAll
		'
		Me.cmdEnterToVocAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdEnterToVocAll.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdEnterToVocAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEnterToVocAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEnterToVocAll.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdEnterToVocAll.Location = New System.Drawing.Point(224, 88)
		Me.cmdEnterToVocAll.Name = "cmdEnterToVocAll"
		Me.cmdEnterToVocAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEnterToVocAll.Size = New System.Drawing.Size(84, 21)
		Me.cmdEnterToVocAll.TabIndex = 4
		Me.cmdEnterToVocAll.Text = "Alle übern.§00900§"
		Me.ToolTip1.SetToolTip(Me.cmdEnterToVocAll, "Übernimmt die Wörterbuch-Einträge aller auffindbaren Wörter aus dem Textquellen-" & _
		"Feld in die V+datei§00901§")
		Me.cmdEnterToVocAll.UseVisualStyleBackColor = False
		Me.cmdEnterToVocAll.Visible = False
		'
		'cmdClipRTF
		'
		Me.cmdClipRTF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdClipRTF.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdClipRTF.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClipRTF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClipRTF.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdClipRTF.Location = New System.Drawing.Point(144, 88)
		Me.cmdClipRTF.Name = "cmdClipRTF"
		Me.cmdClipRTF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClipRTF.Size = New System.Drawing.Size(80, 21)
		Me.cmdClipRTF.TabIndex = 3
		Me.cmdClipRTF.Text = "{{Text}} Mit Format {{einfügen}}§00902§"
		Me.ToolTip1.SetToolTip(Me.cmdClipRTF, "Fügt Text aus der Zwischenablage in das Textquellen-Feld ein (mit Formatierung)§" & _
		"00903§")
		Me.cmdClipRTF.UseVisualStyleBackColor = False
		'
		'cmdClipText
		'
		Me.cmdClipText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdClipText.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdClipText.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClipText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClipText.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdClipText.Location = New System.Drawing.Point(72, 88)
		Me.cmdClipText.Name = "cmdClipText"
		Me.cmdClipText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClipText.Size = New System.Drawing.Size(72, 21)
		Me.cmdClipText.TabIndex = 2
		Me.cmdClipText.Text = "{{Text}} Einfügen§00904§"
		Me.ToolTip1.SetToolTip(Me.cmdClipText, "Fügt Text aus der Zwischenablage in das Textquellen-Feld ein (ohne Formatierung)§" & _
		"00905§")
		Me.cmdClipText.UseVisualStyleBackColor = False
		'
		'cmdTextClear
		'
		Me.cmdTextClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdTextClear.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdTextClear.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTextClear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdTextClear.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdTextClear.Location = New System.Drawing.Point(8, 88)
		Me.cmdTextClear.Name = "cmdTextClear"
		Me.cmdTextClear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTextClear.Size = New System.Drawing.Size(64, 21)
		Me.cmdTextClear.TabIndex = 1
		Me.cmdTextClear.Text = "{{Textfeld}} Löschen§00906§"
		Me.ToolTip1.SetToolTip(Me.cmdTextClear, "Löscht das Textquellen-Feld§00907§")
		Me.cmdTextClear.UseVisualStyleBackColor = False
		'
		'cmdMoveUp
		'
		Me.cmdMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdMoveUp.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMoveUp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMoveUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMoveUp.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMoveUp.Location = New System.Drawing.Point(144, 180)
		Me.cmdMoveUp.Name = "cmdMoveUp"
		Me.cmdMoveUp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMoveUp.Size = New System.Drawing.Size(72, 25)
		Me.cmdMoveUp.TabIndex = 8
		Me.cmdMoveUp.Text = "Aufwärts {{bewegen}}§00908§"
		Me.ToolTip1.SetToolTip(Me.cmdMoveUp, "Wörterbuch wird in der Liste der Suchergebnisse weiter oben angezeigt§00909§")
		Me.cmdMoveUp.UseVisualStyleBackColor = False
		'
		'cmdMoveDown
		'
		Me.cmdMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdMoveDown.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMoveDown.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMoveDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMoveDown.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMoveDown.Location = New System.Drawing.Point(216, 180)
		Me.cmdMoveDown.Name = "cmdMoveDown"
		Me.cmdMoveDown.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMoveDown.Size = New System.Drawing.Size(72, 25)
		Me.cmdMoveDown.TabIndex = 9
		Me.cmdMoveDown.Text = "Abwärts {{bewegen}}§00910§"
		Me.ToolTip1.SetToolTip(Me.cmdMoveDown, "Wörterbuch wird in der Liste der Suchergebnisse weiter unten angezeigt§00911§")
		Me.cmdMoveDown.UseVisualStyleBackColor = False
		'
		'cmdDictSelAll
		'
		Me.cmdDictSelAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdDictSelAll.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDictSelAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDictSelAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDictSelAll.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdDictSelAll.Location = New System.Drawing.Point(8, 180)
		Me.cmdDictSelAll.Name = "cmdDictSelAll"
		Me.cmdDictSelAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDictSelAll.Size = New System.Drawing.Size(68, 25)
		Me.cmdDictSelAll.TabIndex = 6
		Me.cmdDictSelAll.Text = "Alle {{Wörterbücher auswählen}}§00912§"
		Me.ToolTip1.SetToolTip(Me.cmdDictSelAll, "Alle Wörterbücher in der Liste auswählen§00913§")
		Me.cmdDictSelAll.UseVisualStyleBackColor = False
		'
		'cmdDictSelNone
		'
		Me.cmdDictSelNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdDictSelNone.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDictSelNone.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDictSelNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDictSelNone.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdDictSelNone.Location = New System.Drawing.Point(76, 180)
		Me.cmdDictSelNone.Name = "cmdDictSelNone"
		Me.cmdDictSelNone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDictSelNone.Size = New System.Drawing.Size(68, 25)
		Me.cmdDictSelNone.TabIndex = 7
		Me.cmdDictSelNone.Text = "Keines {{der Wörterbücher auswählen}}§00914§"
		Me.ToolTip1.SetToolTip(Me.cmdDictSelNone, "Keines der Wörterbücher in der Liste auswählen§00915§")
		Me.cmdDictSelNone.UseVisualStyleBackColor = False
		'
		'txtChoiceAdd
		'
		Me.txtChoiceAdd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtChoiceAdd.Location = New System.Drawing.Point(72, 118)
		Me.txtChoiceAdd.Name = "txtChoiceAdd"
		Me.txtChoiceAdd.Size = New System.Drawing.Size(208, 20)
		Me.txtChoiceAdd.TabIndex = 5
		Me.ToolTip1.SetToolTip(Me.txtChoiceAdd, "In dieses Textfeld können Sie zusätzliche Übersetzungen eingeben, die mit in den " & _
		"V+eintrag übernommen werden sollen§08049§")
		'
		'cmdChoiceNone
		'
		Me.cmdChoiceNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdChoiceNone.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdChoiceNone.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdChoiceNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdChoiceNone.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdChoiceNone.Location = New System.Drawing.Point(208, 3)
		Me.cmdChoiceNone.Name = "cmdChoiceNone"
		Me.cmdChoiceNone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdChoiceNone.Size = New System.Drawing.Size(72, 23)
		Me.cmdChoiceNone.TabIndex = 3
		Me.cmdChoiceNone.Text = "Nichts {{auswählen}}§07739§"
		Me.ToolTip1.SetToolTip(Me.cmdChoiceNone, "Keines der angezeigten Stichwörter und Sätze auswählen§08050§")
		Me.cmdChoiceNone.UseVisualStyleBackColor = False
		'
		'cmdChoiceAll
		'
		Me.cmdChoiceAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdChoiceAll.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdChoiceAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdChoiceAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdChoiceAll.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdChoiceAll.Location = New System.Drawing.Point(144, 3)
		Me.cmdChoiceAll.Name = "cmdChoiceAll"
		Me.cmdChoiceAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdChoiceAll.Size = New System.Drawing.Size(64, 23)
		Me.cmdChoiceAll.TabIndex = 2
		Me.cmdChoiceAll.Text = "Alles {{auswählen}}§07740§"
		Me.ToolTip1.SetToolTip(Me.cmdChoiceAll, "Alle angezeigten Stichwörter und Sätze auswählen, um sie in die V+datei zu überneh" & _
		"men§08051§")
		Me.cmdChoiceAll.UseVisualStyleBackColor = False
		'
		'cmdEnterToVoc
		'
		Me.cmdEnterToVoc.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdEnterToVoc.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEnterToVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.cmdEnterToVoc.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdEnterToVoc.Location = New System.Drawing.Point(0, 56)
		Me.cmdEnterToVoc.Name = "cmdEnterToVoc"
		Me.cmdEnterToVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEnterToVoc.Size = New System.Drawing.Size(144, 23)
		Me.cmdEnterToVoc.TabIndex = 4
		Me.cmdEnterToVoc.Text = "Eintrag speicher&n§08052§"
		Me.ToolTip1.SetToolTip(Me.cmdEnterToVoc, "Speichert die ausgewählten Übersetzungen bzw. Sätze des angezeigten Wörterbuchein" & _
		"trags in die V+datei§08053§")
		Me.cmdEnterToVoc.UseVisualStyleBackColor = False
		Me.cmdEnterToVoc.Visible = False
		'
		'cboChapter
		'
		Me.cboChapter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboChapter.BackColor = System.Drawing.SystemColors.Window
		Me.cboChapter.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboChapter.DropDownHeight = 400
		Me.cboChapter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboChapter.DropDownWidth = 240
		Me.cboChapter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboChapter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboChapter.FormattingEnabled = True
		Me.cboChapter.IntegralHeight = False
		Me.cboChapter.Location = New System.Drawing.Point(80, 28)
		Me.cboChapter.Name = "cboChapter"
		Me.cboChapter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboChapter.Size = New System.Drawing.Size(214, 22)
		Me.cboChapter.TabIndex = 3
		Me.ToolTip1.SetToolTip(Me.cboChapter, "Stellen Sie hier ein, unter welchem Kapitel bzw. welcher Lektion{{unit}} der Eint" & _
		"rag gespeichert werden soll§08054§")
		Me.cboChapter.Visible = False
		'
		'lblChoiceAdd
		'
		Me.lblChoiceAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblChoiceAdd.AutoSize = True
		Me.lblChoiceAdd.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblChoiceAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblChoiceAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblChoiceAdd.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblChoiceAdd.Location = New System.Drawing.Point(8, 120)
		Me.lblChoiceAdd.Name = "lblChoiceAdd"
		Me.lblChoiceAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblChoiceAdd.Size = New System.Drawing.Size(98, 14)
		Me.lblChoiceAdd.TabIndex = 4
		Me.lblChoiceAdd.Text = "Ergän&zen:§08055§"
		Me.ToolTip1.SetToolTip(Me.lblChoiceAdd, "In dieses Textfeld können Sie zusätzliche Übersetzungen eingeben, die mit in den " & _
		"V+eintrag übernommen werden sollen§08056§")
		'
		'cboDestVFile
		'
		Me.cboDestVFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboDestVFile.BackColor = System.Drawing.SystemColors.Window
		Me.cboDestVFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDestVFile.DropDownHeight = 400
		Me.cboDestVFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDestVFile.DropDownWidth = 200
		Me.cboDestVFile.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cboDestVFile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDestVFile.FormattingEnabled = True
		Me.cboDestVFile.IntegralHeight = False
		Me.cboDestVFile.Location = New System.Drawing.Point(80, 4)
		Me.cboDestVFile.Name = "cboDestVFile"
		Me.cboDestVFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDestVFile.Size = New System.Drawing.Size(214, 22)
		Me.cboDestVFile.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.cboDestVFile, "Wählen Sie hier die V+datei aus, in die Sie den Wörterbucheintrag speichern möcht" & _
		"en§08057§")
		'
		'cmdSearch
		'
		Me.cmdSearch.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSearch.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdSearch.Location = New System.Drawing.Point(236, 24)
		Me.cmdSearch.Name = "cmdSearch"
		Me.cmdSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSearch.Size = New System.Drawing.Size(64, 24)
		Me.cmdSearch.TabIndex = 3
		Me.cmdSearch.Text = "&Suchen§00918§"
		Me.cmdSearch.UseVisualStyleBackColor = False
		'
		'cboSearch
		'
		Me.cboSearch.BackColor = System.Drawing.SystemColors.Window
		Me.cboSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSearch.DropDownHeight = 240
		Me.cboSearch.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboSearch.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSearch.FormattingEnabled = True
		Me.cboSearch.IntegralHeight = False
		Me.cboSearch.Location = New System.Drawing.Point(120, 24)
		Me.cboSearch.Name = "cboSearch"
		Me.cboSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboSearch.Size = New System.Drawing.Size(112, 24)
		Me.cboSearch.TabIndex = 2
		'
		'cmdEnterToVocAllCancel
		'
		Me.cmdEnterToVocAllCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdEnterToVocAllCancel.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdEnterToVocAllCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEnterToVocAllCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEnterToVocAllCancel.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdEnterToVocAllCancel.Location = New System.Drawing.Point(224, 88)
		Me.cmdEnterToVocAllCancel.Name = "cmdEnterToVocAllCancel"
		Me.cmdEnterToVocAllCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEnterToVocAllCancel.Size = New System.Drawing.Size(80, 21)
		Me.cmdEnterToVocAllCancel.TabIndex = 7
		Me.cmdEnterToVocAllCancel.Text = "Stopp§00919§"
		Me.cmdEnterToVocAllCancel.UseVisualStyleBackColor = False
		Me.cmdEnterToVocAllCancel.Visible = False
		'
		'picSpecialChar
		'
		Me.picSpecialChar.BackColor = System.Drawing.SystemColors.Window
		Me.picSpecialChar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.picSpecialChar.Cursor = System.Windows.Forms.Cursors.Default
		Me.picSpecialChar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picSpecialChar.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picSpecialChar.Location = New System.Drawing.Point(8, 0)
		Me.picSpecialChar.Name = "picSpecialChar"
		Me.picSpecialChar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picSpecialChar.Size = New System.Drawing.Size(232, 18)
		Me.picSpecialChar.TabIndex = 65
		Me.picSpecialChar.TabStop = False
		Me.picSpecialChar.Visible = False
		'
		'tabDict
		'
		Me.tabDict.Controls.Add(Me.tpgDictSource)
		Me.tabDict.Controls.Add(Me.tpgDictResult)
		Me.tabDict.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tabDict.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabDict.Location = New System.Drawing.Point(8, 192)
		Me.tabDict.Name = "tabDict"
		Me.tabDict.SelectedIndex = 1
		Me.tabDict.Size = New System.Drawing.Size(304, 240)
		Me.tabDict.TabIndex = 2
		'
		'tpgDictSource
		'
		Me.tpgDictSource.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgDictSource.Controls.Add(Me.cboFolder)
		Me.tpgDictSource.Controls.Add(Me.cmdDictSelAll)
		Me.tpgDictSource.Controls.Add(Me.cmdDictSelNone)
		Me.tpgDictSource.Controls.Add(Me.lblFolder)
		Me.tpgDictSource.Controls.Add(Me.cmdMoveUp)
		Me.tpgDictSource.Controls.Add(Me.cmdMoveDown)
		Me.tpgDictSource.Controls.Add(Me.lstDict)
		Me.tpgDictSource.Controls.Add(Me.lblNoDict)
		Me.tpgDictSource.Location = New System.Drawing.Point(4, 22)
		Me.tpgDictSource.Name = "tpgDictSource"
		Me.tpgDictSource.Size = New System.Drawing.Size(296, 214)
		Me.tpgDictSource.TabIndex = 1
		Me.tpgDictSource.Text = "Wörterbücher§00922§"
		Me.tpgDictSource.UseVisualStyleBackColor = True
		'
		'cboFolder
		'
		Me.cboFolder.BackColor = System.Drawing.SystemColors.Window
		Me.cboFolder.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboFolder.DropDownHeight = 240
		Me.cboFolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.cboFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboFolder.FormattingEnabled = True
		Me.cboFolder.IntegralHeight = False
		Me.cboFolder.Location = New System.Drawing.Point(112, 8)
		Me.cboFolder.Name = "cboFolder"
		Me.cboFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboFolder.Size = New System.Drawing.Size(176, 22)
		Me.cboFolder.Sorted = True
		Me.cboFolder.TabIndex = 1
		'
		'lblFolder
		'
		Me.lblFolder.AutoSize = True
		Me.lblFolder.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblFolder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblFolder.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblFolder.Location = New System.Drawing.Point(8, 12)
		Me.lblFolder.Name = "lblFolder"
		Me.lblFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFolder.Size = New System.Drawing.Size(103, 14)
		Me.lblFolder.TabIndex = 0
		Me.lblFolder.Text = "S+ordner:§00923§"
		'
		'lstDict
		'
		Me.lstDict.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstDict.BackColor = System.Drawing.SystemColors.Window
		Me.lstDict.CheckOnClick = True
		Me.lstDict.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstDict.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstDict.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstDict.FormattingEnabled = True
		Me.lstDict.IntegralHeight = False
		Me.lstDict.Location = New System.Drawing.Point(8, 38)
		Me.lstDict.Name = "lstDict"
		Me.lstDict.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstDict.Size = New System.Drawing.Size(281, 136)
		Me.lstDict.TabIndex = 5
		'
		'lblNoDict
		'
		Me.lblNoDict.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblNoDict.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblNoDict.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNoDict.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNoDict.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblNoDict.Location = New System.Drawing.Point(8, 40)
		Me.lblNoDict.Name = "lblNoDict"
		Me.lblNoDict.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNoDict.Size = New System.Drawing.Size(280, 160)
		Me.lblNoDict.TabIndex = 10
		Me.lblNoDict.Text = "#"
		Me.lblNoDict.Visible = False
		'
		'tpgDictResult
		'
		Me.tpgDictResult.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgDictResult.Controls.Add(Me.lvwResult)
		Me.tpgDictResult.Location = New System.Drawing.Point(4, 22)
		Me.tpgDictResult.Name = "tpgDictResult"
		Me.tpgDictResult.Size = New System.Drawing.Size(296, 214)
		Me.tpgDictResult.TabIndex = 0
		Me.tpgDictResult.Text = "Suchergebnisse§00921§"
		Me.tpgDictResult.UseVisualStyleBackColor = True
		'
		'lvwResult
		'
		Me.lvwResult.FullRowSelect = True
		Me.lvwResult.GridLines = True
		Me.lvwResult.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvwResult.HideSelection = False
		Me.lvwResult.Location = New System.Drawing.Point(0, 0)
		Me.lvwResult.MultiSelect = False
		Me.lvwResult.Name = "lvwResult"
		Me.lvwResult.ShowGroups = False
		Me.lvwResult.Size = New System.Drawing.Size(296, 232)
		Me.lvwResult.TabIndex = 0
		Me.lvwResult.UseCompatibleStateImageBehavior = False
		Me.lvwResult.View = System.Windows.Forms.View.Details
		'
		'lblURLDownloadDict
		'
		Me.lblURLDownloadDict.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblURLDownloadDict.AutoSize = True
		Me.lblURLDownloadDict.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblURLDownloadDict.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline)
		Me.lblURLDownloadDict.Location = New System.Drawing.Point(8, 439)
		Me.lblURLDownloadDict.Name = "lblURLDownloadDict"
		Me.lblURLDownloadDict.Size = New System.Drawing.Size(290, 14)
		Me.lblURLDownloadDict.TabIndex = 11
		Me.lblURLDownloadDict.Text = "Weitere e-Wörterbücher aus dem Internet laden ...§09161§"
		Me.lblURLDownloadDict.Visible = False
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdOK.Location = New System.Drawing.Point(662, 456)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(104, 24)
		Me.cmdOK.TabIndex = 6
		Me.cmdOK.Text = "S&chließen§00944§"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'chkShowEnterToVoc
		'
		Me.chkShowEnterToVoc.AutoSize = True
		Me.chkShowEnterToVoc.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkShowEnterToVoc.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowEnterToVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.chkShowEnterToVoc.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkShowEnterToVoc.Location = New System.Drawing.Point(8, 191)
		Me.chkShowEnterToVoc.Name = "chkShowEnterToVoc"
		Me.chkShowEnterToVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowEnterToVoc.Size = New System.Drawing.Size(249, 18)
		Me.chkShowEnterToVoc.TabIndex = 4
		Me.chkShowEnterToVoc.Text = "&Eintrag in eine V+datei speichern§08058§"
		Me.chkShowEnterToVoc.UseVisualStyleBackColor = False
		Me.chkShowEnterToVoc.Visible = False
		'
		'lstChoice
		'
		Me.lstChoice.BackColor = System.Drawing.SystemColors.Window
		Me.lstChoice.CheckOnClick = True
		Me.lstChoice.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstChoice.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstChoice.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstChoice.FormattingEnabled = True
		Me.lstChoice.Location = New System.Drawing.Point(8, 28)
		Me.lstChoice.Name = "lstChoice"
		Me.lstChoice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstChoice.Size = New System.Drawing.Size(272, 79)
		Me.lstChoice.TabIndex = 1
		'
		'lstScroll
		'
		Me.lstScroll.BackColor = System.Drawing.SystemColors.Window
		Me.lstScroll.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstScroll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstScroll.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstScroll.FormattingEnabled = True
		Me.lstScroll.ItemHeight = 14
		Me.lstScroll.Location = New System.Drawing.Point(8, 40)
		Me.lstScroll.Name = "lstScroll"
		Me.lstScroll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstScroll.Size = New System.Drawing.Size(124, 410)
		Me.lstScroll.TabIndex = 1
		Me.lstScroll.Visible = False
		'
		'picHint
		'
		Me.picHint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
		Me.picHint.Location = New System.Drawing.Point(752, 3)
		Me.picHint.Name = "picHint"
		Me.picHint.Size = New System.Drawing.Size(16, 16)
		Me.picHint.TabIndex = 66
		Me.picHint.TabStop = False
		'
		'lblEntry
		'
		Me.lblEntry.AutoSize = True
		Me.lblEntry.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblEntry.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEntry.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEntry.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblEntry.Location = New System.Drawing.Point(8, 16)
		Me.lblEntry.Name = "lblEntry"
		Me.lblEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEntry.Size = New System.Drawing.Size(156, 14)
		Me.lblEntry.TabIndex = 0
		Me.lblEntry.Text = "Wörterbucheintrag:§00949§"
		Me.lblEntry.Visible = False
		'
		'lblScroll
		'
		Me.lblScroll.AutoSize = True
		Me.lblScroll.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblScroll.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblScroll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblScroll.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblScroll.Location = New System.Drawing.Point(8, 16)
		Me.lblScroll.Name = "lblScroll"
		Me.lblScroll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblScroll.Size = New System.Drawing.Size(95, 14)
		Me.lblScroll.TabIndex = 0
		Me.lblScroll.Text = "&Blättern:§00950§"
		Me.lblScroll.Visible = False
		'
		'lblSearch
		'
		Me.lblSearch.AutoSize = True
		Me.lblSearch.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSearch.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSearch.Location = New System.Drawing.Point(0, 0)
		Me.lblSearch.Name = "lblSearch"
		Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSearch.Size = New System.Drawing.Size(116, 14)
		Me.lblSearch.TabIndex = 0
		Me.lblSearch.Text = "S&uchbegriff:§00951§"
		'
		'rtfSearch
		'
		Me.rtfSearch.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.rtfSearch.Location = New System.Drawing.Point(0, 24)
		Me.rtfSearch.Multiline = False
		Me.rtfSearch.Name = "rtfSearch"
		Me.rtfSearch.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
		Me.rtfSearch.Size = New System.Drawing.Size(119, 24)
		Me.rtfSearch.TabIndex = 1
		Me.rtfSearch.Text = ""
		'
		'rtfText_3
		'
		Me.rtfText_3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.rtfText_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.rtfText_3.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.rtfText_3.HideSelection = False
		Me.rtfText_3.Location = New System.Drawing.Point(8, 0)
		Me.rtfText_3.Name = "rtfText_3"
		Me.rtfText_3.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
		Me.rtfText_3.Size = New System.Drawing.Size(300, 84)
		Me.rtfText_3.TabIndex = 0
		Me.rtfText_3.Text = ""
		'
		'rtfText_2
		'
		Me.rtfText_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtfText_2.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.rtfText_2.Location = New System.Drawing.Point(8, 88)
		Me.rtfText_2.Name = "rtfText_2"
		Me.rtfText_2.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
		Me.rtfText_2.Size = New System.Drawing.Size(292, 40)
		Me.rtfText_2.TabIndex = 2
		Me.rtfText_2.Text = ""
		'
		'rtfText_1
		'
		Me.rtfText_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtfText_1.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.rtfText_1.Location = New System.Drawing.Point(8, 40)
		Me.rtfText_1.Name = "rtfText_1"
		Me.rtfText_1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
		Me.rtfText_1.Size = New System.Drawing.Size(292, 40)
		Me.rtfText_1.TabIndex = 1
		Me.rtfText_1.Text = ""
		'
		'rtfAbbrev
		'
		Me.rtfAbbrev.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtfAbbrev.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.rtfAbbrev.Location = New System.Drawing.Point(8, 136)
		Me.rtfAbbrev.Name = "rtfAbbrev"
		Me.rtfAbbrev.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
		Me.rtfAbbrev.Size = New System.Drawing.Size(292, 40)
		Me.rtfAbbrev.TabIndex = 3
		Me.rtfAbbrev.Text = ""
		Me.rtfAbbrev.Visible = False
		'
		'cmdOptions
		'
		Me.cmdOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdOptions.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdOptions.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptions.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdOptions.Location = New System.Drawing.Point(224, 456)
		Me.cmdOptions.Name = "cmdOptions"
		Me.cmdOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptions.Size = New System.Drawing.Size(88, 24)
		Me.cmdOptions.TabIndex = 4
		Me.cmdOptions.Text = "&Optionen§07078§"
		Me.cmdOptions.UseVisualStyleBackColor = False
		'
		'pnlSearch
		'
		Me.pnlSearch.Controls.Add(Me.rtfSearch)
		Me.pnlSearch.Controls.Add(Me.cboSearch)
		Me.pnlSearch.Controls.Add(Me.lblSearch)
		Me.pnlSearch.Controls.Add(Me.cmdSearch)
		Me.pnlSearch.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.pnlSearch.Location = New System.Drawing.Point(8, 16)
		Me.pnlSearch.Name = "pnlSearch"
		Me.pnlSearch.Size = New System.Drawing.Size(304, 50)
		Me.pnlSearch.TabIndex = 0
		'
		'spcContent
		'
		Me.spcContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.spcContent.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.spcContent.Location = New System.Drawing.Point(320, 0)
		Me.spcContent.Name = "spcContent"
		'
		'spcContent.Panel1
		'
		Me.spcContent.Panel1.Controls.Add(Me.pnlEnterToVoc)
		Me.spcContent.Panel1.Controls.Add(Me.tabEnterToVoc)
		Me.spcContent.Panel1.Controls.Add(Me.lblEntry)
		Me.spcContent.Panel1.Controls.Add(Me.rtfAbbrev)
		Me.spcContent.Panel1.Controls.Add(Me.chkShowEnterToVoc)
		Me.spcContent.Panel1.Controls.Add(Me.rtfText_2)
		Me.spcContent.Panel1.Controls.Add(Me.rtfText_1)
		Me.spcContent.Panel1.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.spcContent.Panel1MinSize = 64
		'
		'spcContent.Panel2
		'
		Me.spcContent.Panel2.Controls.Add(Me.lstScroll)
		Me.spcContent.Panel2.Controls.Add(Me.lblScroll)
		Me.spcContent.Panel2.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.spcContent.Panel2MinSize = 32
		Me.spcContent.Size = New System.Drawing.Size(456, 488)
		Me.spcContent.SplitterDistance = 304
		Me.spcContent.SplitterWidth = 8
		Me.spcContent.TabIndex = 5
		'
		'pnlEnterToVoc
		'
		Me.pnlEnterToVoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlEnterToVoc.Controls.Add(Me.cboChapter)
		Me.pnlEnterToVoc.Controls.Add(Me.cboDestVFile)
		Me.pnlEnterToVoc.Controls.Add(Me.lblDestVFile)
		Me.pnlEnterToVoc.Controls.Add(Me.lblChapter)
		Me.pnlEnterToVoc.Controls.Add(Me.lblEnterID)
		Me.pnlEnterToVoc.Controls.Add(Me.cmdEnterToVoc)
		Me.pnlEnterToVoc.Location = New System.Drawing.Point(8, 400)
		Me.pnlEnterToVoc.Name = "pnlEnterToVoc"
		Me.pnlEnterToVoc.Size = New System.Drawing.Size(294, 80)
		Me.pnlEnterToVoc.TabIndex = 6
		Me.pnlEnterToVoc.Visible = False
		'
		'lblDestVFile
		'
		Me.lblDestVFile.AutoSize = True
		Me.lblDestVFile.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDestVFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDestVFile.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblDestVFile.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDestVFile.Location = New System.Drawing.Point(0, 7)
		Me.lblDestVFile.Name = "lblDestVFile"
		Me.lblDestVFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDestVFile.Size = New System.Drawing.Size(89, 14)
		Me.lblDestVFile.TabIndex = 0
		Me.lblDestVFile.Text = "&V+datei:§08059§"
		'
		'lblChapter
		'
		Me.lblChapter.AutoSize = True
		Me.lblChapter.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblChapter.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblChapter.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblChapter.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblChapter.Location = New System.Drawing.Point(0, 28)
		Me.lblChapter.Name = "lblChapter"
		Me.lblChapter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblChapter.Size = New System.Drawing.Size(84, 14)
		Me.lblChapter.TabIndex = 2
		Me.lblChapter.Text = "&Kapitel:§08060§"
		Me.lblChapter.Visible = False
		'
		'lblEnterID
		'
		Me.lblEnterID.AutoSize = True
		Me.lblEnterID.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblEnterID.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEnterID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblEnterID.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblEnterID.Location = New System.Drawing.Point(152, 62)
		Me.lblEnterID.Name = "lblEnterID"
		Me.lblEnterID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEnterID.Size = New System.Drawing.Size(22, 14)
		Me.lblEnterID.TabIndex = 5
		Me.lblEnterID.Text = "     "
		Me.lblEnterID.Visible = False
		'
		'tabEnterToVoc
		'
		Me.tabEnterToVoc.Controls.Add(Me.tpgEnterToVocEntry)
		Me.tabEnterToVoc.Controls.Add(Me.tpgEnterToVocInput)
		Me.tabEnterToVoc.Location = New System.Drawing.Point(8, 216)
		Me.tabEnterToVoc.Name = "tabEnterToVoc"
		Me.tabEnterToVoc.SelectedIndex = 0
		Me.tabEnterToVoc.Size = New System.Drawing.Size(296, 176)
		Me.tabEnterToVoc.TabIndex = 5
		Me.tabEnterToVoc.Visible = False
		'
		'tpgEnterToVocEntry
		'
		Me.tpgEnterToVocEntry.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgEnterToVocEntry.Controls.Add(Me.txtChoiceAdd)
		Me.tpgEnterToVocEntry.Controls.Add(Me.lblChoiceAdd)
		Me.tpgEnterToVocEntry.Controls.Add(Me.lblChoiceCapt)
		Me.tpgEnterToVocEntry.Controls.Add(Me.lstChoice)
		Me.tpgEnterToVocEntry.Controls.Add(Me.cmdChoiceNone)
		Me.tpgEnterToVocEntry.Controls.Add(Me.cmdChoiceAll)
		Me.tpgEnterToVocEntry.Location = New System.Drawing.Point(4, 23)
		Me.tpgEnterToVocEntry.Name = "tpgEnterToVocEntry"
		Me.tpgEnterToVocEntry.Padding = New System.Windows.Forms.Padding(3)
		Me.tpgEnterToVocEntry.Size = New System.Drawing.Size(288, 149)
		Me.tpgEnterToVocEntry.TabIndex = 0
		Me.tpgEnterToVocEntry.Text = "Aktuellen Wörterbucheintrag§08061§"
		'
		'lblChoiceCapt
		'
		Me.lblChoiceCapt.AutoSize = True
		Me.lblChoiceCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblChoiceCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblChoiceCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblChoiceCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblChoiceCapt.Location = New System.Drawing.Point(8, 8)
		Me.lblChoiceCapt.Name = "lblChoiceCapt"
		Me.lblChoiceCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblChoiceCapt.Size = New System.Drawing.Size(96, 14)
		Me.lblChoiceCapt.TabIndex = 0
		Me.lblChoiceCapt.Text = "&Auswahl:§08062§"
		'
		'tpgEnterToVocInput
		'
		Me.tpgEnterToVocInput.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgEnterToVocInput.Controls.Add(Me.txtEnterLang2)
		Me.tpgEnterToVocInput.Controls.Add(Me.txtEnterLang1)
		Me.tpgEnterToVocInput.Controls.Add(Me.lblEnterLang1)
		Me.tpgEnterToVocInput.Controls.Add(Me.lblEnterLang2)
		Me.tpgEnterToVocInput.Location = New System.Drawing.Point(4, 23)
		Me.tpgEnterToVocInput.Name = "tpgEnterToVocInput"
		Me.tpgEnterToVocInput.Padding = New System.Windows.Forms.Padding(3)
		Me.tpgEnterToVocInput.Size = New System.Drawing.Size(288, 149)
		Me.tpgEnterToVocInput.TabIndex = 1
		Me.tpgEnterToVocInput.Text = "Eigene Eingabe§08063§"
		'
		'txtEnterLang2
		'
		Me.txtEnterLang2.AcceptsReturn = True
		Me.txtEnterLang2.Location = New System.Drawing.Point(146, 28)
		Me.txtEnterLang2.Multiline = True
		Me.txtEnterLang2.Name = "txtEnterLang2"
		Me.txtEnterLang2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtEnterLang2.Size = New System.Drawing.Size(134, 108)
		Me.txtEnterLang2.TabIndex = 3
		'
		'txtEnterLang1
		'
		Me.txtEnterLang1.AcceptsReturn = True
		Me.txtEnterLang1.Location = New System.Drawing.Point(8, 28)
		Me.txtEnterLang1.Multiline = True
		Me.txtEnterLang1.Name = "txtEnterLang1"
		Me.txtEnterLang1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtEnterLang1.Size = New System.Drawing.Size(134, 108)
		Me.txtEnterLang1.TabIndex = 1
		'
		'lblEnterLang1
		'
		Me.lblEnterLang1.AutoSize = True
		Me.lblEnterLang1.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblEnterLang1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEnterLang1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEnterLang1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblEnterLang1.Location = New System.Drawing.Point(8, 8)
		Me.lblEnterLang1.Name = "lblEnterLang1"
		Me.lblEnterLang1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEnterLang1.Size = New System.Drawing.Size(102, 14)
		Me.lblEnterLang1.TabIndex = 0
		Me.lblEnterLang1.Text = "Sprache &1:§08064§"
		'
		'lblEnterLang2
		'
		Me.lblEnterLang2.AutoSize = True
		Me.lblEnterLang2.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblEnterLang2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEnterLang2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEnterLang2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblEnterLang2.Location = New System.Drawing.Point(148, 8)
		Me.lblEnterLang2.Name = "lblEnterLang2"
		Me.lblEnterLang2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEnterLang2.Size = New System.Drawing.Size(102, 14)
		Me.lblEnterLang2.TabIndex = 2
		Me.lblEnterLang2.Text = "Sprache &2:§08065§"
		'
		'pnlTextSource
		'
		Me.pnlTextSource.Controls.Add(Me.cmdClipText)
		Me.pnlTextSource.Controls.Add(Me.rtfText_3)
		Me.pnlTextSource.Controls.Add(Me.cmdTextClear)
		Me.pnlTextSource.Controls.Add(Me.cmdClipRTF)
		Me.pnlTextSource.Controls.Add(Me.cmdEnterToVocAll)
		Me.pnlTextSource.Controls.Add(Me.cmdEnterToVocAllCancel)
		Me.pnlTextSource.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.pnlTextSource.Location = New System.Drawing.Point(0, 68)
		Me.pnlTextSource.Name = "pnlTextSource"
		Me.pnlTextSource.Size = New System.Drawing.Size(312, 112)
		Me.pnlTextSource.TabIndex = 1
		'
		'chkTextSource
		'
		Me.chkTextSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.chkTextSource.AutoSize = True
		Me.chkTextSource.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkTextSource.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTextSource.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTextSource.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkTextSource.Location = New System.Drawing.Point(8, 460)
		Me.chkTextSource.Name = "chkTextSource"
		Me.chkTextSource.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTextSource.Size = New System.Drawing.Size(229, 18)
		Me.chkTextSource.TabIndex = 3
		Me.chkTextSource.Text = "&Mehrzeiliges Suchfeld einblenden§08066§"
		Me.chkTextSource.UseVisualStyleBackColor = False
		Me.chkTextSource.Visible = False
		'
		'frmDict
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Highlight
		Me.ClientSize = New System.Drawing.Size(776, 486)
		Me.Controls.Add(Me.picSpecialChar)
		Me.Controls.Add(Me.pnlSearch)
		Me.Controls.Add(Me.lblURLDownloadDict)
		Me.Controls.Add(Me.cmdOptions)
		Me.Controls.Add(Me.chkTextSource)
		Me.Controls.Add(Me.picHint)
		Me.Controls.Add(Me.pnlTextSource)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.spcContent)
		Me.Controls.Add(Me.tabDict)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.HelpButton = True
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(720, 480)
		Me.Name = "frmDict"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		CType(Me.picSpecialChar, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabDict.ResumeLayout(False)
		Me.tpgDictSource.ResumeLayout(False)
		Me.tpgDictSource.PerformLayout()
		Me.tpgDictResult.ResumeLayout(False)
		CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlSearch.ResumeLayout(False)
		Me.pnlSearch.PerformLayout()
		Me.spcContent.Panel1.ResumeLayout(False)
		Me.spcContent.Panel1.PerformLayout()
		Me.spcContent.Panel2.ResumeLayout(False)
		Me.spcContent.Panel2.PerformLayout()
		Me.spcContent.ResumeLayout(False)
		Me.pnlEnterToVoc.ResumeLayout(False)
		Me.pnlEnterToVoc.PerformLayout()
		Me.tabEnterToVoc.ResumeLayout(False)
		Me.tpgEnterToVocEntry.ResumeLayout(False)
		Me.tpgEnterToVocEntry.PerformLayout()
		Me.tpgEnterToVocInput.ResumeLayout(False)
		Me.tpgEnterToVocInput.PerformLayout()
		Me.pnlTextSource.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
