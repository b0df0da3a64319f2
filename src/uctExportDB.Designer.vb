<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctExportDB
	Inherits System.Windows.Forms.UserControl
#Region " Windows Form Designer generated code "

	'UserControl overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Public WithEvents lblDest As System.Windows.Forms.Label
	Public WithEvents lblNewFile As System.Windows.Forms.Label
	Public WithEvents txtNewFile As System.Windows.Forms.TextBox
	Public WithEvents chkNewFile As System.Windows.Forms.CheckBox
	Public WithEvents optPublic As System.Windows.Forms.RadioButton
	Public WithEvents optPrivate As System.Windows.Forms.RadioButton
	Public WithEvents chkVFile As System.Windows.Forms.CheckBox
	Public WithEvents lblCat As System.Windows.Forms.Label
	Public WithEvents lblStyle As System.Windows.Forms.Label
	Public WithEvents chkNoDoubleVoc As System.Windows.Forms.CheckBox
	Public WithEvents chkNoDoubleCat As System.Windows.Forms.CheckBox
	Public WithEvents cboCat As System.Windows.Forms.ComboBox
	Public WithEvents cboStyle As System.Windows.Forms.ComboBox
	Public WithEvents chkExportFilterSorts As System.Windows.Forms.CheckBox
	Public WithEvents tabExport As System.Windows.Forms.TabControl
	Public WithEvents tpgDest As System.Windows.Forms.TabPage
	Public WithEvents tpgSettings As System.Windows.Forms.TabPage
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.tabExport = New System.Windows.Forms.TabControl
		Me.tpgDest = New System.Windows.Forms.TabPage
		Me.cmdVFNone = New System.Windows.Forms.Button
		Me.cmdVFAll = New System.Windows.Forms.Button
		Me.lstVFile = New System.Windows.Forms.CheckedListBox
		Me.txtNewFile = New System.Windows.Forms.TextBox
		Me.optPrivate = New System.Windows.Forms.RadioButton
		Me.optPublic = New System.Windows.Forms.RadioButton
		Me.lblDest = New System.Windows.Forms.Label
		Me.lblNewFile = New System.Windows.Forms.Label
		Me.chkNewFile = New System.Windows.Forms.CheckBox
		Me.chkVFile = New System.Windows.Forms.CheckBox
		Me.tpgSettings = New System.Windows.Forms.TabPage
		Me.lblExportTutResultsInfo = New System.Windows.Forms.Label
		Me.chkExportTutResults = New System.Windows.Forms.CheckBox
		Me.cboCat = New System.Windows.Forms.ComboBox
		Me.cboStyle = New System.Windows.Forms.ComboBox
		Me.lblCat = New System.Windows.Forms.Label
		Me.lblStyle = New System.Windows.Forms.Label
		Me.chkNoDoubleVoc = New System.Windows.Forms.CheckBox
		Me.chkNoDoubleCat = New System.Windows.Forms.CheckBox
		Me.chkExportFilterSorts = New System.Windows.Forms.CheckBox
		Me.chkSplitSentences = New System.Windows.Forms.CheckBox
		Me.tabExport.SuspendLayout()
		Me.tpgDest.SuspendLayout()
		Me.tpgSettings.SuspendLayout()
		Me.SuspendLayout()
		'
		'tabExport
		'
		Me.tabExport.Controls.Add(Me.tpgDest)
		Me.tabExport.Controls.Add(Me.tpgSettings)
		Me.tabExport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tabExport.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabExport.Location = New System.Drawing.Point(12, 12)
		Me.tabExport.Name = "tabExport"
		Me.tabExport.SelectedIndex = 1
		Me.tabExport.Size = New System.Drawing.Size(480, 416)
		Me.tabExport.TabIndex = 0
		'
		'tpgDest
		'
		Me.tpgDest.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgDest.Controls.Add(Me.cmdVFNone)
		Me.tpgDest.Controls.Add(Me.cmdVFAll)
		Me.tpgDest.Controls.Add(Me.lstVFile)
		Me.tpgDest.Controls.Add(Me.txtNewFile)
		Me.tpgDest.Controls.Add(Me.optPrivate)
		Me.tpgDest.Controls.Add(Me.optPublic)
		Me.tpgDest.Controls.Add(Me.lblDest)
		Me.tpgDest.Controls.Add(Me.lblNewFile)
		Me.tpgDest.Controls.Add(Me.chkNewFile)
		Me.tpgDest.Controls.Add(Me.chkVFile)
		Me.tpgDest.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgDest.Location = New System.Drawing.Point(4, 22)
		Me.tpgDest.Name = "tpgDest"
		Me.tpgDest.Size = New System.Drawing.Size(472, 390)
		Me.tpgDest.TabIndex = 1
		Me.tpgDest.Text = "&Zieldatei§01212§"
		'
		'cmdVFNone
		'
		Me.cmdVFNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdVFNone.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdVFNone.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdVFNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdVFNone.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdVFNone.Location = New System.Drawing.Point(384, 116)
		Me.cmdVFNone.Name = "cmdVFNone"
		Me.cmdVFNone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdVFNone.Size = New System.Drawing.Size(72, 25)
		Me.cmdVFNone.TabIndex = 8
		Me.cmdVFNone.Text = "Keine {{V+datei auswählen}}§01213§"
		Me.cmdVFNone.UseVisualStyleBackColor = False
		'
		'cmdVFAll
		'
		Me.cmdVFAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdVFAll.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdVFAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdVFAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdVFAll.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdVFAll.Location = New System.Drawing.Point(312, 116)
		Me.cmdVFAll.Name = "cmdVFAll"
		Me.cmdVFAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdVFAll.Size = New System.Drawing.Size(72, 25)
		Me.cmdVFAll.TabIndex = 7
		Me.cmdVFAll.Text = "Alle {{V+dateien auswählen}}§01214§"
		Me.cmdVFAll.UseVisualStyleBackColor = False
		'
		'lstVFile
		'
		Me.lstVFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstVFile.CheckOnClick = True
		Me.lstVFile.FormattingEnabled = True
		Me.lstVFile.Location = New System.Drawing.Point(40, 144)
		Me.lstVFile.MultiColumn = True
		Me.lstVFile.Name = "lstVFile"
		Me.lstVFile.Size = New System.Drawing.Size(416, 229)
		Me.lstVFile.TabIndex = 9
		'
		'txtNewFile
		'
		Me.txtNewFile.AcceptsReturn = True
		Me.txtNewFile.BackColor = System.Drawing.SystemColors.Window
		Me.txtNewFile.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNewFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNewFile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNewFile.Location = New System.Drawing.Point(168, 88)
		Me.txtNewFile.MaxLength = 0
		Me.txtNewFile.Name = "txtNewFile"
		Me.txtNewFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNewFile.Size = New System.Drawing.Size(185, 20)
		Me.txtNewFile.TabIndex = 5
		Me.txtNewFile.Visible = False
		'
		'optPrivate
		'
		Me.optPrivate.AutoSize = True
		Me.optPrivate.BackColor = System.Drawing.SystemColors.Highlight
		Me.optPrivate.Checked = True
		Me.optPrivate.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPrivate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPrivate.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optPrivate.Location = New System.Drawing.Point(272, 64)
		Me.optPrivate.Name = "optPrivate"
		Me.optPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPrivate.Size = New System.Drawing.Size(117, 18)
		Me.optPrivate.TabIndex = 3
		Me.optPrivate.TabStop = True
		Me.optPrivate.Text = "&Persönlich§01215§"
		Me.optPrivate.UseVisualStyleBackColor = False
		'
		'optPublic
		'
		Me.optPublic.AutoSize = True
		Me.optPublic.BackColor = System.Drawing.SystemColors.Highlight
		Me.optPublic.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPublic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPublic.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optPublic.Location = New System.Drawing.Point(168, 64)
		Me.optPublic.Name = "optPublic"
		Me.optPublic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPublic.Size = New System.Drawing.Size(114, 18)
		Me.optPublic.TabIndex = 2
		Me.optPublic.Text = "&Öffentlich§01216§"
		Me.optPublic.UseVisualStyleBackColor = False
		'
		'lblDest
		'
		Me.lblDest.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDest.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDest.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDest.Location = New System.Drawing.Point(16, 16)
		Me.lblDest.Name = "lblDest"
		Me.lblDest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDest.Size = New System.Drawing.Size(448, 33)
		Me.lblDest.TabIndex = 0
		Me.lblDest.Text = "In welche V+datei(en) möchten Sie die ausgewählten V+einträge exportieren?§01217§"
		'
		'lblNewFile
		'
		Me.lblNewFile.AutoSize = True
		Me.lblNewFile.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblNewFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNewFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNewFile.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblNewFile.Location = New System.Drawing.Point(32, 88)
		Me.lblNewFile.Name = "lblNewFile"
		Me.lblNewFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNewFile.Size = New System.Drawing.Size(125, 14)
		Me.lblNewFile.TabIndex = 4
		Me.lblNewFile.Text = "Name der Datei:§01218§"
		Me.lblNewFile.Visible = False
		'
		'chkNewFile
		'
		Me.chkNewFile.AutoSize = True
		Me.chkNewFile.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkNewFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNewFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNewFile.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkNewFile.Location = New System.Drawing.Point(16, 64)
		Me.chkNewFile.Name = "chkNewFile"
		Me.chkNewFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNewFile.Size = New System.Drawing.Size(133, 18)
		Me.chkNewFile.TabIndex = 1
		Me.chkNewFile.Text = "Neue V+datei§01219§"
		Me.chkNewFile.UseVisualStyleBackColor = False
		'
		'chkVFile
		'
		Me.chkVFile.AutoSize = True
		Me.chkVFile.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkVFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkVFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkVFile.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkVFile.Location = New System.Drawing.Point(16, 120)
		Me.chkVFile.Name = "chkVFile"
		Me.chkVFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkVFile.Size = New System.Drawing.Size(187, 18)
		Me.chkVFile.TabIndex = 6
		Me.chkVFile.Text = "Vorhandene V+datei(en)§01220§"
		Me.chkVFile.UseVisualStyleBackColor = False
		'
		'tpgSettings
		'
		Me.tpgSettings.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgSettings.Controls.Add(Me.chkSplitSentences)
		Me.tpgSettings.Controls.Add(Me.lblExportTutResultsInfo)
		Me.tpgSettings.Controls.Add(Me.chkExportTutResults)
		Me.tpgSettings.Controls.Add(Me.cboCat)
		Me.tpgSettings.Controls.Add(Me.cboStyle)
		Me.tpgSettings.Controls.Add(Me.lblCat)
		Me.tpgSettings.Controls.Add(Me.lblStyle)
		Me.tpgSettings.Controls.Add(Me.chkNoDoubleVoc)
		Me.tpgSettings.Controls.Add(Me.chkNoDoubleCat)
		Me.tpgSettings.Controls.Add(Me.chkExportFilterSorts)
		Me.tpgSettings.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgSettings.Location = New System.Drawing.Point(4, 22)
		Me.tpgSettings.Name = "tpgSettings"
		Me.tpgSettings.Size = New System.Drawing.Size(472, 390)
		Me.tpgSettings.TabIndex = 2
		Me.tpgSettings.Text = "&Einstellungen§01221§"
		'
		'lblExportTutResultsInfo
		'
		Me.lblExportTutResultsInfo.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblExportTutResultsInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblExportTutResultsInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblExportTutResultsInfo.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblExportTutResultsInfo.Location = New System.Drawing.Point(32, 176)
		Me.lblExportTutResultsInfo.Name = "lblExportTutResultsInfo"
		Me.lblExportTutResultsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblExportTutResultsInfo.Size = New System.Drawing.Size(272, 56)
		Me.lblExportTutResultsInfo.TabIndex = 8
		Me.lblExportTutResultsInfo.Text = "Hinweis: Diese Option hat nur eine Wirkung, wenn für die Zieldatei ein Tutorium e" & _
			"ingerichtet wurde.§08266§"
		'
		'chkExportTutResults
		'
		Me.chkExportTutResults.AutoSize = True
		Me.chkExportTutResults.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkExportTutResults.Checked = True
		Me.chkExportTutResults.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkExportTutResults.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkExportTutResults.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkExportTutResults.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkExportTutResults.Location = New System.Drawing.Point(16, 152)
		Me.chkExportTutResults.Name = "chkExportTutResults"
		Me.chkExportTutResults.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkExportTutResults.Size = New System.Drawing.Size(253, 18)
		Me.chkExportTutResults.TabIndex = 7
		Me.chkExportTutResults.Text = "&Position im Tutorsystem mit übertragen§08267§"
		Me.chkExportTutResults.UseVisualStyleBackColor = False
		'
		'cboCat
		'
		Me.cboCat.BackColor = System.Drawing.SystemColors.Window
		Me.cboCat.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCat.FormattingEnabled = True
		Me.cboCat.Location = New System.Drawing.Point(128, 48)
		Me.cboCat.Name = "cboCat"
		Me.cboCat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCat.Size = New System.Drawing.Size(233, 22)
		Me.cboCat.TabIndex = 3
		'
		'cboStyle
		'
		Me.cboStyle.BackColor = System.Drawing.SystemColors.Window
		Me.cboStyle.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboStyle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboStyle.FormattingEnabled = True
		Me.cboStyle.Location = New System.Drawing.Point(128, 21)
		Me.cboStyle.Name = "cboStyle"
		Me.cboStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboStyle.Size = New System.Drawing.Size(233, 22)
		Me.cboStyle.TabIndex = 1
		'
		'lblCat
		'
		Me.lblCat.AutoSize = True
		Me.lblCat.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCat.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCat.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCat.Location = New System.Drawing.Point(16, 52)
		Me.lblCat.Name = "lblCat"
		Me.lblCat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCat.Size = New System.Drawing.Size(136, 14)
		Me.lblCat.TabIndex = 2
		Me.lblCat.Text = "Zusatz&kategorien:§01222§"
		'
		'lblStyle
		'
		Me.lblStyle.AutoSize = True
		Me.lblStyle.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblStyle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStyle.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblStyle.Location = New System.Drawing.Point(16, 25)
		Me.lblStyle.Name = "lblStyle"
		Me.lblStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStyle.Size = New System.Drawing.Size(103, 14)
		Me.lblStyle.TabIndex = 0
		Me.lblStyle.Text = "&Schriftstile:§01223§"
		'
		'chkNoDoubleVoc
		'
		Me.chkNoDoubleVoc.AutoSize = True
		Me.chkNoDoubleVoc.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkNoDoubleVoc.Checked = True
		Me.chkNoDoubleVoc.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkNoDoubleVoc.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNoDoubleVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNoDoubleVoc.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkNoDoubleVoc.Location = New System.Drawing.Point(16, 103)
		Me.chkNoDoubleVoc.Name = "chkNoDoubleVoc"
		Me.chkNoDoubleVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNoDoubleVoc.Size = New System.Drawing.Size(222, 18)
		Me.chkNoDoubleVoc.TabIndex = 5
		Me.chkNoDoubleVoc.Text = "V+einträge: Doppelte &vermeiden§01224§"
		Me.chkNoDoubleVoc.UseVisualStyleBackColor = False
		'
		'chkNoDoubleCat
		'
		Me.chkNoDoubleCat.AutoSize = True
		Me.chkNoDoubleCat.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkNoDoubleCat.Checked = True
		Me.chkNoDoubleCat.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkNoDoubleCat.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNoDoubleCat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNoDoubleCat.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkNoDoubleCat.Location = New System.Drawing.Point(16, 79)
		Me.chkNoDoubleCat.Name = "chkNoDoubleCat"
		Me.chkNoDoubleCat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNoDoubleCat.Size = New System.Drawing.Size(253, 18)
		Me.chkNoDoubleCat.TabIndex = 4
		Me.chkNoDoubleCat.Text = "Zusatzkategorien: &Doppelte vermeiden§01225§"
		Me.chkNoDoubleCat.UseVisualStyleBackColor = False
		Me.chkNoDoubleCat.Visible = False
		'
		'chkExportFilterSorts
		'
		Me.chkExportFilterSorts.AutoSize = True
		Me.chkExportFilterSorts.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkExportFilterSorts.Checked = True
		Me.chkExportFilterSorts.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkExportFilterSorts.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkExportFilterSorts.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkExportFilterSorts.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkExportFilterSorts.Location = New System.Drawing.Point(16, 127)
		Me.chkExportFilterSorts.Name = "chkExportFilterSorts"
		Me.chkExportFilterSorts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkExportFilterSorts.Size = New System.Drawing.Size(202, 18)
		Me.chkExportFilterSorts.TabIndex = 6
		Me.chkExportFilterSorts.Text = "&Lesezeichen mit übertragen§08268§"
		Me.chkExportFilterSorts.UseVisualStyleBackColor = False
		'
		'chkSplitSentences
		'
		Me.chkSplitSentences.AutoSize = True
		Me.chkSplitSentences.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkSplitSentences.Checked = True
		Me.chkSplitSentences.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSplitSentences.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSplitSentences.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSplitSentences.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkSplitSentences.Location = New System.Drawing.Point(16, 357)
		Me.chkSplitSentences.Name = "chkSplitSentences"
		Me.chkSplitSentences.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSplitSentences.Size = New System.Drawing.Size(237, 18)
		Me.chkSplitSentences.TabIndex = 9
		Me.chkSplitSentences.Text = "V+einträge mit mehreren Sätzen aufteilen§09876§"
		Me.chkSplitSentences.UseVisualStyleBackColor = False
		Me.chkSplitSentences.Visible = False
		'
		'uctExportDB
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.tabExport)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Name = "uctExportDB"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Size = New System.Drawing.Size(506, 439)
		Me.tabExport.ResumeLayout(False)
		Me.tpgDest.ResumeLayout(False)
		Me.tpgDest.PerformLayout()
		Me.tpgSettings.ResumeLayout(False)
		Me.tpgSettings.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lstVFile As System.Windows.Forms.CheckedListBox
	Public WithEvents cmdVFNone As System.Windows.Forms.Button
	Public WithEvents cmdVFAll As System.Windows.Forms.Button
	Public WithEvents chkExportTutResults As System.Windows.Forms.CheckBox
	Public WithEvents lblExportTutResultsInfo As System.Windows.Forms.Label
	Public WithEvents chkSplitSentences As System.Windows.Forms.CheckBox
#End Region 
End Class
