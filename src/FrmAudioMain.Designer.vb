<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioMain
	Inherits System.Windows.Forms.Form

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdAudioList = New System.Windows.Forms.Button()
		Me.cmdAudioListPrint = New System.Windows.Forms.Button()
		Me.cmdAudioCut = New System.Windows.Forms.Button()
		Me.cmdMediaEdit = New System.Windows.Forms.Button()
		Me.cmdAudioDatabase = New System.Windows.Forms.Button()
		Me.cmdMediaCompose = New System.Windows.Forms.Button()
		Me.txtDatabasePath = New System.Windows.Forms.TextBox()
		Me.cboLang = New System.Windows.Forms.ComboBox()
		Me.cboFilter = New System.Windows.Forms.ComboBox()
		Me.lvwList = New System.Windows.Forms.ListView()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.optPublic = New System.Windows.Forms.RadioButton()
		Me.optPrivate = New System.Windows.Forms.RadioButton()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.pnlList = New System.Windows.Forms.Panel()
		Me.cmdOpenFolder = New System.Windows.Forms.Button()
		Me.lblDatabaseInfo = New System.Windows.Forms.Label()
		Me.cmdDatabasePathChange = New System.Windows.Forms.Button()
		Me.txtDatabaseInfo = New System.Windows.Forms.TextBox()
		Me.pnlFolders = New System.Windows.Forms.Panel()
		Me.fbdSource = New System.Windows.Forms.FolderBrowserDialog()
		Me.mnsMain = New System.Windows.Forms.MenuStrip()
		Me.mmuCancel = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuDevTools = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuCreateDuplicates = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuToolsMark = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuToolsMarkMistakeInText = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuToolsMarkTextAudioMismatch = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuSepToolsDuplicates = New System.Windows.Forms.ToolStripSeparator()
		Me.mmuAnalyzeAudioTableChars = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuCreateDuplicatesWithoutSpecialChars = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuSepToolsCutAnew = New System.Windows.Forms.ToolStripSeparator()
		Me.mmuCutAnew = New System.Windows.Forms.ToolStripMenuItem()
		Me.pnlList.SuspendLayout()
		Me.pnlFolders.SuspendLayout()
		Me.mnsMain.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdAudioList
		'
		Me.cmdAudioList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdAudioList.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdAudioList.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAudioList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAudioList.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdAudioList.Location = New System.Drawing.Point(552, 296)
		Me.cmdAudioList.Name = "cmdAudioList"
		Me.cmdAudioList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAudioList.Size = New System.Drawing.Size(224, 32)
		Me.cmdAudioList.TabIndex = 2
		Me.cmdAudioList.Text = "Schritt 1: Neue Sprecherlisten erstellen§06242§"
		Me.cmdAudioList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.cmdAudioList, "Erstellt neue Sprecherlisten, indem V+dateien nach Stichwörtern und Sätzen durchs" &
		"ucht werden, die noch nicht vertont sind§06243§")
		Me.cmdAudioList.UseVisualStyleBackColor = False
		'
		'cmdAudioListPrint
		'
		Me.cmdAudioListPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdAudioListPrint.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdAudioListPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAudioListPrint.Enabled = False
		Me.cmdAudioListPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAudioListPrint.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdAudioListPrint.Location = New System.Drawing.Point(552, 332)
		Me.cmdAudioListPrint.Name = "cmdAudioListPrint"
		Me.cmdAudioListPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAudioListPrint.Size = New System.Drawing.Size(224, 32)
		Me.cmdAudioListPrint.TabIndex = 3
		Me.cmdAudioListPrint.Text = "Schritt 2: Markierte Liste(n) drucken§06244§"
		Me.cmdAudioListPrint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.cmdAudioListPrint, "Druckt die markierte(n) Sprecherliste(n), so dass sie im Tonstudio aufgenommen we" &
		"rden können§")
		Me.cmdAudioListPrint.UseVisualStyleBackColor = False
		'
		'cmdAudioCut
		'
		Me.cmdAudioCut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdAudioCut.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdAudioCut.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAudioCut.Enabled = False
		Me.cmdAudioCut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAudioCut.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdAudioCut.Location = New System.Drawing.Point(552, 368)
		Me.cmdAudioCut.Name = "cmdAudioCut"
		Me.cmdAudioCut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAudioCut.Size = New System.Drawing.Size(224, 32)
		Me.cmdAudioCut.TabIndex = 4
		Me.cmdAudioCut.Text = "Schritt 3: Aufnahme schneiden§06245§"
		Me.cmdAudioCut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.cmdAudioCut, "Schneidet eine im Tonstudio erstellte Aufnahme mit Hilfe der zugehörigen Sprecher" &
		"liste in Einzelvertonungen§06246§")
		Me.cmdAudioCut.UseVisualStyleBackColor = False
		'
		'cmdMediaEdit
		'
		Me.cmdMediaEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdMediaEdit.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMediaEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMediaEdit.Enabled = False
		Me.cmdMediaEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMediaEdit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMediaEdit.Location = New System.Drawing.Point(552, 404)
		Me.cmdMediaEdit.Name = "cmdMediaEdit"
		Me.cmdMediaEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMediaEdit.Size = New System.Drawing.Size(224, 32)
		Me.cmdMediaEdit.TabIndex = 5
		Me.cmdMediaEdit.Text = "Schritt 4: Vertonungen bearbeiten§06247§"
		Me.cmdMediaEdit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.cmdMediaEdit, "Ermöglicht nachträgliche Korrekturen an den bereits geschnittenen Vertonungen§062" &
		"48§")
		Me.cmdMediaEdit.UseVisualStyleBackColor = False
		'
		'cmdAudioDatabase
		'
		Me.cmdAudioDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdAudioDatabase.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdAudioDatabase.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAudioDatabase.Enabled = False
		Me.cmdAudioDatabase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAudioDatabase.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdAudioDatabase.Location = New System.Drawing.Point(552, 440)
		Me.cmdAudioDatabase.Name = "cmdAudioDatabase"
		Me.cmdAudioDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAudioDatabase.Size = New System.Drawing.Size(224, 32)
		Me.cmdAudioDatabase.TabIndex = 7
		Me.cmdAudioDatabase.Text = "Schritt 5: In Datenbank aufnehmen§07407§"
		Me.cmdAudioDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.cmdAudioDatabase, "Fügt die Vertonungen zur Vertonungs-Datenbank hinzu§06978§")
		Me.cmdAudioDatabase.UseVisualStyleBackColor = False
		'
		'cmdMediaCompose
		'
		Me.cmdMediaCompose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdMediaCompose.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMediaCompose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMediaCompose.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMediaCompose.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMediaCompose.Location = New System.Drawing.Point(552, 476)
		Me.cmdMediaCompose.Name = "cmdMediaCompose"
		Me.cmdMediaCompose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMediaCompose.Size = New System.Drawing.Size(224, 32)
		Me.cmdMediaCompose.TabIndex = 8
		Me.cmdMediaCompose.Text = "Schritt 6: Media-Sammlungen erstellen§07408§"
		Me.cmdMediaCompose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.cmdMediaCompose, "Fügt Vertonungen, die für eine Sprache oder bestimmte V+datei(en) benötigt werden" &
		", zu einer Media-Sammlung zusammen§07409§")
		Me.cmdMediaCompose.UseVisualStyleBackColor = False
		'
		'txtDatabasePath
		'
		Me.txtDatabasePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtDatabasePath.BackColor = System.Drawing.SystemColors.Control
		Me.txtDatabasePath.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtDatabasePath.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtDatabasePath.Location = New System.Drawing.Point(8, 108)
		Me.txtDatabasePath.Name = "txtDatabasePath"
		Me.txtDatabasePath.ReadOnly = True
		Me.txtDatabasePath.Size = New System.Drawing.Size(188, 20)
		Me.txtDatabasePath.TabIndex = 5
		Me.ToolTip1.SetToolTip(Me.txtDatabasePath, "Stellen Sie hier den Hauptordner der Vertonungs-Datenbank ein (lokaler Ordner ode" &
		"r Netzwerkordner)§07948§")
		'
		'cboLang
		'
		Me.cboLang.DropDownHeight = 400
		Me.cboLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLang.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.cboLang.FormattingEnabled = True
		Me.cboLang.IntegralHeight = False
		Me.cboLang.Location = New System.Drawing.Point(208, 8)
		Me.cboLang.Name = "cboLang"
		Me.cboLang.Size = New System.Drawing.Size(120, 22)
		Me.cboLang.TabIndex = 1
		'
		'cboFilter
		'
		Me.cboFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboFilter.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cboFilter.FormattingEnabled = True
		Me.cboFilter.Location = New System.Drawing.Point(336, 7)
		Me.cboFilter.Name = "cboFilter"
		Me.cboFilter.Size = New System.Drawing.Size(184, 22)
		Me.cboFilter.TabIndex = 2
		'
		'lvwList
		'
		Me.lvwList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lvwList.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lvwList.FullRowSelect = True
		Me.lvwList.GridLines = True
		Me.lvwList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvwList.HideSelection = False
		Me.lvwList.Location = New System.Drawing.Point(8, 40)
		Me.lvwList.Name = "lvwList"
		Me.lvwList.ShowGroups = False
		Me.lvwList.Size = New System.Drawing.Size(512, 480)
		Me.lvwList.TabIndex = 3
		Me.lvwList.UseCompatibleStateImageBehavior = False
		Me.lvwList.View = System.Windows.Forms.View.Details
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.Label1.Location = New System.Drawing.Point(8, 12)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(302, 14)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Vorhandene Sprecherlisten in {{Sprachname}}§06252§"
		'
		'optPublic
		'
		Me.optPublic.AutoSize = True
		Me.optPublic.BackColor = System.Drawing.SystemColors.Highlight
		Me.optPublic.Checked = True
		Me.optPublic.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPublic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPublic.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optPublic.Location = New System.Drawing.Point(8, 32)
		Me.optPublic.Name = "optPublic"
		Me.optPublic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPublic.Size = New System.Drawing.Size(159, 18)
		Me.optPublic.TabIndex = 1
		Me.optPublic.TabStop = True
		Me.optPublic.Text = "Öffentliche Dateien§06253§"
		Me.optPublic.UseVisualStyleBackColor = False
		'
		'optPrivate
		'
		Me.optPrivate.AutoSize = True
		Me.optPrivate.BackColor = System.Drawing.SystemColors.Highlight
		Me.optPrivate.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPrivate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPrivate.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optPrivate.Location = New System.Drawing.Point(8, 52)
		Me.optPrivate.Name = "optPrivate"
		Me.optPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPrivate.Size = New System.Drawing.Size(162, 18)
		Me.optPrivate.TabIndex = 2
		Me.optPrivate.Text = "Persönliche Dateien§06254§"
		Me.optPrivate.UseVisualStyleBackColor = False
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Highlight
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.Label2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.Label2.Location = New System.Drawing.Point(8, 8)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(135, 14)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Arbeitsbereich:§06255§"
		'
		'pnlList
		'
		Me.pnlList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlList.Controls.Add(Me.cboLang)
		Me.pnlList.Controls.Add(Me.lvwList)
		Me.pnlList.Controls.Add(Me.cboFilter)
		Me.pnlList.Controls.Add(Me.Label1)
		Me.pnlList.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.pnlList.Location = New System.Drawing.Point(16, 32)
		Me.pnlList.Name = "pnlList"
		Me.pnlList.Size = New System.Drawing.Size(528, 528)
		Me.pnlList.TabIndex = 0
		Me.pnlList.Visible = False
		'
		'cmdOpenFolder
		'
		Me.cmdOpenFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOpenFolder.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdOpenFolder.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOpenFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOpenFolder.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdOpenFolder.Location = New System.Drawing.Point(160, 36)
		Me.cmdOpenFolder.Name = "cmdOpenFolder"
		Me.cmdOpenFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOpenFolder.Size = New System.Drawing.Size(72, 32)
		Me.cmdOpenFolder.TabIndex = 3
		Me.cmdOpenFolder.Text = "&Öffnen§06256§"
		Me.cmdOpenFolder.UseVisualStyleBackColor = False
		'
		'lblDatabaseInfo
		'
		Me.lblDatabaseInfo.AutoSize = True
		Me.lblDatabaseInfo.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDatabaseInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDatabaseInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblDatabaseInfo.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDatabaseInfo.Location = New System.Drawing.Point(8, 84)
		Me.lblDatabaseInfo.Name = "lblDatabaseInfo"
		Me.lblDatabaseInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDatabaseInfo.Size = New System.Drawing.Size(179, 14)
		Me.lblDatabaseInfo.TabIndex = 4
		Me.lblDatabaseInfo.Text = "Vertonungs-Datenbank:§07949§"
		'
		'cmdDatabasePathChange
		'
		Me.cmdDatabasePathChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdDatabasePathChange.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDatabasePathChange.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDatabasePathChange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDatabasePathChange.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdDatabasePathChange.Location = New System.Drawing.Point(200, 105)
		Me.cmdDatabasePathChange.Name = "cmdDatabasePathChange"
		Me.cmdDatabasePathChange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDatabasePathChange.Size = New System.Drawing.Size(32, 25)
		Me.cmdDatabasePathChange.TabIndex = 6
		Me.cmdDatabasePathChange.Text = "..."
		Me.cmdDatabasePathChange.UseVisualStyleBackColor = False
		'
		'txtDatabaseInfo
		'
		Me.txtDatabaseInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtDatabaseInfo.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtDatabaseInfo.Location = New System.Drawing.Point(8, 132)
		Me.txtDatabaseInfo.Multiline = True
		Me.txtDatabaseInfo.Name = "txtDatabaseInfo"
		Me.txtDatabaseInfo.ReadOnly = True
		Me.txtDatabaseInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtDatabaseInfo.Size = New System.Drawing.Size(224, 112)
		Me.txtDatabaseInfo.TabIndex = 7
		'
		'pnlFolders
		'
		Me.pnlFolders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlFolders.Controls.Add(Me.cmdOpenFolder)
		Me.pnlFolders.Controls.Add(Me.Label2)
		Me.pnlFolders.Controls.Add(Me.txtDatabaseInfo)
		Me.pnlFolders.Controls.Add(Me.optPublic)
		Me.pnlFolders.Controls.Add(Me.txtDatabasePath)
		Me.pnlFolders.Controls.Add(Me.optPrivate)
		Me.pnlFolders.Controls.Add(Me.cmdDatabasePathChange)
		Me.pnlFolders.Controls.Add(Me.lblDatabaseInfo)
		Me.pnlFolders.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.pnlFolders.Location = New System.Drawing.Point(544, 32)
		Me.pnlFolders.Name = "pnlFolders"
		Me.pnlFolders.Size = New System.Drawing.Size(240, 256)
		Me.pnlFolders.TabIndex = 1
		'
		'fbdSource
		'
		Me.fbdSource.ShowNewFolderButton = False
		'
		'mnsMain
		'
		Me.mnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuCancel, Me.mmuDevTools})
		Me.mnsMain.Location = New System.Drawing.Point(0, 0)
		Me.mnsMain.Name = "mnsMain"
		Me.mnsMain.Size = New System.Drawing.Size(794, 24)
		Me.mnsMain.TabIndex = 14
		Me.mnsMain.Text = "MenuStrip1"
		'
		'mmuCancel
		'
		Me.mmuCancel.Name = "mmuCancel"
		Me.mmuCancel.Size = New System.Drawing.Size(110, 20)
		Me.mmuCancel.Text = "S&chließen§06251§"
		'
		'mmuDevTools
		'
		Me.mmuDevTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuCreateDuplicates, Me.mmuToolsMark, Me.mmuSepToolsDuplicates, Me.mmuAnalyzeAudioTableChars, Me.mmuCreateDuplicatesWithoutSpecialChars, Me.mmuSepToolsCutAnew, Me.mmuCutAnew})
		Me.mmuDevTools.Name = "mmuDevTools"
		Me.mmuDevTools.Size = New System.Drawing.Size(58, 20)
		Me.mmuDevTools.Text = "&Tools§09536§"
		Me.mmuDevTools.Visible = False
		'
		'mmuCreateDuplicates
		'
		Me.mmuCreateDuplicates.Name = "mmuCreateDuplicates"
		Me.mmuCreateDuplicates.Size = New System.Drawing.Size(341, 22)
		Me.mmuCreateDuplicates.Text = "Duplikate mit abweichendem Text erstellen§09273§"
		Me.mmuCreateDuplicates.Visible = False
		'
		'mmuToolsMark
		'
		Me.mmuToolsMark.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuToolsMarkMistakeInText, Me.mmuToolsMarkTextAudioMismatch})
		Me.mmuToolsMark.Name = "mmuToolsMark"
		Me.mmuToolsMark.Size = New System.Drawing.Size(341, 22)
		Me.mmuToolsMark.Text = "Vertonungstexte markieren§09537§"
		Me.mmuToolsMark.Visible = False
		'
		'mmuToolsMarkMistakeInText
		'
		Me.mmuToolsMarkMistakeInText.Name = "mmuToolsMarkMistakeInText"
		Me.mmuToolsMarkMistakeInText.Size = New System.Drawing.Size(427, 22)
		Me.mmuToolsMarkMistakeInText.Text = "Als fehlerhaft {{markieren}} (Rechtschreibfehler)§09538§"
		Me.mmuToolsMarkMistakeInText.Visible = False
		'
		'mmuToolsMarkTextAudioMismatch
		'
		Me.mmuToolsMarkTextAudioMismatch.Name = "mmuToolsMarkTextAudioMismatch"
		Me.mmuToolsMarkTextAudioMismatch.Size = New System.Drawing.Size(427, 22)
		Me.mmuToolsMarkTextAudioMismatch.Text = "Als nicht übereinstimmend mit gesprochenem Text {{markieren}}§09539§"
		Me.mmuToolsMarkTextAudioMismatch.Visible = False
		'
		'mmuSepToolsDuplicates
		'
		Me.mmuSepToolsDuplicates.Name = "mmuSepToolsDuplicates"
		Me.mmuSepToolsDuplicates.Size = New System.Drawing.Size(338, 6)
		Me.mmuSepToolsDuplicates.Visible = False
		'
		'mmuAnalyzeAudioTableChars
		'
		Me.mmuAnalyzeAudioTableChars.Name = "mmuAnalyzeAudioTableChars"
		Me.mmuAnalyzeAudioTableChars.Size = New System.Drawing.Size(341, 22)
		Me.mmuAnalyzeAudioTableChars.Text = "Textbestand analysieren§09419§"
		Me.mmuAnalyzeAudioTableChars.Visible = False
		'
		'mmuCreateDuplicatesWithoutSpecialChars
		'
		Me.mmuCreateDuplicatesWithoutSpecialChars.Name = "mmuCreateDuplicatesWithoutSpecialChars"
		Me.mmuCreateDuplicatesWithoutSpecialChars.Size = New System.Drawing.Size(341, 22)
		Me.mmuCreateDuplicatesWithoutSpecialChars.Text = "Duplikate ohne Sonderzeichen erstellen§09420§"
		Me.mmuCreateDuplicatesWithoutSpecialChars.Visible = False
		'
		'mmuSepToolsCutAnew
		'
		Me.mmuSepToolsCutAnew.Name = "mmuSepToolsCutAnew"
		Me.mmuSepToolsCutAnew.Size = New System.Drawing.Size(338, 6)
		'
		'mmuCutAnew
		'
		Me.mmuCutAnew.Name = "mmuCutAnew"
		Me.mmuCutAnew.Size = New System.Drawing.Size(341, 22)
		Me.mmuCutAnew.Text = "Bestehende Vertonungen neu schneiden§09540§"
		Me.mmuCutAnew.Visible = False
		'
		'frmAudioMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Highlight
		Me.ClientSize = New System.Drawing.Size(794, 568)
		Me.Controls.Add(Me.pnlFolders)
		Me.Controls.Add(Me.cmdMediaCompose)
		Me.Controls.Add(Me.cmdAudioDatabase)
		Me.Controls.Add(Me.pnlList)
		Me.Controls.Add(Me.cmdMediaEdit)
		Me.Controls.Add(Me.cmdAudioCut)
		Me.Controls.Add(Me.cmdAudioListPrint)
		Me.Controls.Add(Me.cmdAudioList)
		Me.Controls.Add(Me.mnsMain)
		Me.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.MainMenuStrip = Me.mnsMain
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAudioMain"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = ""
		Me.pnlList.ResumeLayout(False)
		Me.pnlList.PerformLayout()
		Me.pnlFolders.ResumeLayout(False)
		Me.pnlFolders.PerformLayout()
		Me.mnsMain.ResumeLayout(False)
		Me.mnsMain.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents cboLang As System.Windows.Forms.ComboBox
	Friend WithEvents cboFilter As System.Windows.Forms.ComboBox
	Friend WithEvents lvwList As System.Windows.Forms.ListView
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents cmdAudioList As System.Windows.Forms.Button
	Public WithEvents cmdAudioListPrint As System.Windows.Forms.Button
	Public WithEvents cmdAudioCut As System.Windows.Forms.Button
	Public WithEvents cmdMediaEdit As System.Windows.Forms.Button
	Public WithEvents optPublic As System.Windows.Forms.RadioButton
	Public WithEvents optPrivate As System.Windows.Forms.RadioButton
	Public WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents pnlList As System.Windows.Forms.Panel
	Public WithEvents cmdOpenFolder As System.Windows.Forms.Button
	Public WithEvents cmdAudioDatabase As System.Windows.Forms.Button
	Public WithEvents cmdMediaCompose As System.Windows.Forms.Button
	Friend WithEvents txtDatabasePath As System.Windows.Forms.TextBox
	Public WithEvents lblDatabaseInfo As System.Windows.Forms.Label
	Public WithEvents cmdDatabasePathChange As System.Windows.Forms.Button
	Friend WithEvents txtDatabaseInfo As System.Windows.Forms.TextBox
	Friend WithEvents pnlFolders As System.Windows.Forms.Panel
	Friend WithEvents fbdSource As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents mnsMain As System.Windows.Forms.MenuStrip
	Friend WithEvents mmuCancel As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuDevTools As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuCreateDuplicates As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuAnalyzeAudioTableChars As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuCreateDuplicatesWithoutSpecialChars As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuCutAnew As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuToolsMark As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuToolsMarkMistakeInText As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuToolsMarkTextAudioMismatch As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuSepToolsDuplicates As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mmuSepToolsCutAnew As System.Windows.Forms.ToolStripSeparator
End Class
