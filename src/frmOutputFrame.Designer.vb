<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOutputFrame
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.cmdSort = New System.Windows.Forms.Button()
        Me.lblSortTitle = New System.Windows.Forms.Label()
        Me.lblSortCapt = New System.Windows.Forms.Label()
        Me.optSelectionFree = New System.Windows.Forms.RadioButton()
        Me.optSelectionAll = New System.Windows.Forms.RadioButton()
        Me.lblSelected = New System.Windows.Forms.Label()
        Me.cmdSettingsStandard = New System.Windows.Forms.Button()
        Me.lstSettings = New System.Windows.Forms.ListBox()
        Me.cmdSaveSettings = New System.Windows.Forms.Button()
        Me.cmdLoadSettings = New System.Windows.Forms.Button()
        Me.lblSettings = New System.Windows.Forms.Label()
        Me.picTask = New System.Windows.Forms.PictureBox()
        Me.cmdTextImport = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdPreview = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.cmdChangeSelection = New System.Windows.Forms.Button()
        Me.optSelectionUnit = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClipImport = New System.Windows.Forms.Button()
        Me.cmdClipExport = New System.Windows.Forms.Button()
        Me.cmdTextExport = New System.Windows.Forms.Button()
        Me.cmdRichTextExport = New System.Windows.Forms.Button()
        Me.cmdRichClipExport = New System.Windows.Forms.Button()
        Me.cmdRichClipImport = New System.Windows.Forms.Button()
        Me.cmdRichTextImport = New System.Windows.Forms.Button()
        Me.mnsMain = New System.Windows.Forms.MenuStrip()
        Me.mmuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbol = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbolBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbolPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbolPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbolClipExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbolSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbolClipImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbolTextImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlClient = New System.Windows.Forms.Panel()
        Me.picFrameN = New System.Windows.Forms.PictureBox()
        Me.picFrameNE = New System.Windows.Forms.PictureBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.picFrameSE = New System.Windows.Forms.PictureBox()
        Me.picFrameSW = New System.Windows.Forms.PictureBox()
        Me.picFrameS = New System.Windows.Forms.Panel()
        Me.picFrameNW = New System.Windows.Forms.PictureBox()
        Me.picFrameE = New System.Windows.Forms.Panel()
        Me.pnlSelection = New System.Windows.Forms.Panel()
        Me.picFrameW = New System.Windows.Forms.Panel()
        Me.vsbTask = New System.Windows.Forms.VScrollBar()
        Me.mmuSymbolTextExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbolRichClipExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbolRichTextExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbolRichClipImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSymbolRichTextImport = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.picTask, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnsMain.SuspendLayout()
        CType(Me.picFrameN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFrameNE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        CType(Me.picFrameSE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFrameSW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFrameNW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picFrameE.SuspendLayout()
        Me.pnlSelection.SuspendLayout()
        Me.picFrameW.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSort
        '
        Me.cmdSort.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSort.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSort.Location = New System.Drawing.Point(106, 86)
        Me.cmdSort.Name = "cmdSort"
        Me.cmdSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSort.Size = New System.Drawing.Size(64, 22)
        Me.cmdSort.TabIndex = 6
        Me.cmdSort.Text = "Ändern§02685§"
        Me.cmdSort.UseVisualStyleBackColor = False
        '
        'lblSortTitle
        '
        Me.lblSortTitle.AutoSize = True
        Me.lblSortTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSortTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSortTitle.Location = New System.Drawing.Point(0, 90)
        Me.lblSortTitle.Name = "lblSortTitle"
        Me.lblSortTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortTitle.Size = New System.Drawing.Size(111, 14)
        Me.lblSortTitle.TabIndex = 5
        Me.lblSortTitle.Text = "Sortierung:§02686§"
        '
        'lblSortCapt
        '
        Me.lblSortCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSortCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSortCapt.Location = New System.Drawing.Point(0, 111)
        Me.lblSortCapt.Name = "lblSortCapt"
        Me.lblSortCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortCapt.Size = New System.Drawing.Size(165, 70)
        Me.lblSortCapt.TabIndex = 7
        Me.lblSortCapt.Text = "Nr§§§§"
        '
        'optSelectionFree
        '
        Me.optSelectionFree.AutoSize = True
        Me.optSelectionFree.BackColor = System.Drawing.SystemColors.Highlight
        Me.optSelectionFree.Checked = True
        Me.optSelectionFree.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSelectionFree.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optSelectionFree.Location = New System.Drawing.Point(3, 40)
        Me.optSelectionFree.Name = "optSelectionFree"
        Me.optSelectionFree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSelectionFree.Size = New System.Drawing.Size(170, 18)
        Me.optSelectionFree.TabIndex = 3
        Me.optSelectionFree.TabStop = True
        Me.optSelectionFree.Text = "&Auswahl (0 Einträge)§02687§"
        Me.optSelectionFree.UseVisualStyleBackColor = False
        '
        'optSelectionAll
        '
        Me.optSelectionAll.AutoSize = True
        Me.optSelectionAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.optSelectionAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSelectionAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optSelectionAll.Location = New System.Drawing.Point(3, 22)
        Me.optSelectionAll.Name = "optSelectionAll"
        Me.optSelectionAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSelectionAll.Size = New System.Drawing.Size(144, 18)
        Me.optSelectionAll.TabIndex = 2
        Me.optSelectionAll.Text = "Alle (0 Einträge)§02688§"
        Me.optSelectionAll.UseVisualStyleBackColor = False
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelected.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelected.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelected.Location = New System.Drawing.Point(0, 4)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelected.Size = New System.Drawing.Size(112, 14)
        Me.lblSelected.TabIndex = 0
        Me.lblSelected.Text = "V+auswahl:§02689§"
        '
        'cmdSettingsStandard
        '
        Me.cmdSettingsStandard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSettingsStandard.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSettingsStandard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSettingsStandard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSettingsStandard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSettingsStandard.Location = New System.Drawing.Point(18, 382)
        Me.cmdSettingsStandard.Name = "cmdSettingsStandard"
        Me.cmdSettingsStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSettingsStandard.Size = New System.Drawing.Size(95, 25)
        Me.cmdSettingsStandard.TabIndex = 4
        Me.cmdSettingsStandard.Text = "Als Standard{{einstellung verwenden}}§02690§"
        Me.cmdSettingsStandard.UseVisualStyleBackColor = False
        '
        'lstSettings
        '
        Me.lstSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSettings.BackColor = System.Drawing.SystemColors.Window
        Me.lstSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSettings.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSettings.FormattingEnabled = True
        Me.lstSettings.IntegralHeight = False
        Me.lstSettings.ItemHeight = 14
        Me.lstSettings.Location = New System.Drawing.Point(18, 223)
        Me.lstSettings.Name = "lstSettings"
        Me.lstSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSettings.Size = New System.Drawing.Size(159, 157)
        Me.lstSettings.TabIndex = 3
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSaveSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSaveSettings.Location = New System.Drawing.Point(18, 407)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveSettings.Size = New System.Drawing.Size(159, 25)
        Me.cmdSaveSettings.TabIndex = 0
        Me.cmdSaveSettings.Text = "Einstellungen s&peichern...§09714§"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'cmdLoadSettings
        '
        Me.cmdLoadSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoadSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdLoadSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoadSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoadSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdLoadSettings.Location = New System.Drawing.Point(113, 382)
        Me.cmdLoadSettings.Name = "cmdLoadSettings"
        Me.cmdLoadSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoadSettings.Size = New System.Drawing.Size(64, 25)
        Me.cmdLoadSettings.TabIndex = 5
        Me.cmdLoadSettings.Text = "&Laden§02692§"
        Me.cmdLoadSettings.UseVisualStyleBackColor = False
        '
        'lblSettings
        '
        Me.lblSettings.AutoSize = True
        Me.lblSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettings.Location = New System.Drawing.Point(18, 206)
        Me.lblSettings.Name = "lblSettings"
        Me.lblSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettings.Size = New System.Drawing.Size(192, 14)
        Me.lblSettings.TabIndex = 2
        Me.lblSettings.Text = "Ver&fügbare Einstellungen:§02693§"
        '
        'picTask
        '
        Me.picTask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTask.BackColor = System.Drawing.SystemColors.Control
        Me.picTask.Location = New System.Drawing.Point(0, 8)
        Me.picTask.Name = "picTask"
        Me.picTask.Size = New System.Drawing.Size(161, 424)
        Me.picTask.TabIndex = 66
        Me.picTask.TabStop = False
        '
        'cmdTextImport
        '
        Me.cmdTextImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTextImport.Location = New System.Drawing.Point(602, 24)
        Me.cmdTextImport.Name = "cmdTextImport"
        Me.cmdTextImport.Size = New System.Drawing.Size(38, 37)
        Me.cmdTextImport.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmdTextImport, "Textdatei einlesen§02700§")
        Me.cmdTextImport.UseVisualStyleBackColor = True
        Me.cmdTextImport.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(298, 24)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(38, 37)
        Me.cmdSave.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Speichern§02701§")
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdPreview
        '
        Me.cmdPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPreview.Location = New System.Drawing.Point(222, 24)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(38, 37)
        Me.cmdPreview.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmdPreview, "Vorschau§02702§")
        Me.cmdPreview.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Location = New System.Drawing.Point(260, 24)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(38, 37)
        Me.cmdPrint.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmdPrint, "Drucken§02703§")
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdBack.Location = New System.Drawing.Point(184, 24)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(38, 37)
        Me.cmdBack.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmdBack, "Schließen§02704§")
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'cmdChangeSelection
        '
        Me.cmdChangeSelection.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangeSelection.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeSelection.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangeSelection.Location = New System.Drawing.Point(106, 0)
        Me.cmdChangeSelection.Name = "cmdChangeSelection"
        Me.cmdChangeSelection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeSelection.Size = New System.Drawing.Size(64, 22)
        Me.cmdChangeSelection.TabIndex = 1
        Me.cmdChangeSelection.Text = "Ändern§09715§"
        Me.ToolTip1.SetToolTip(Me.cmdChangeSelection, "Auswahl ändern§02705§")
        Me.cmdChangeSelection.UseVisualStyleBackColor = False
        '
        'optSelectionUnit
        '
        Me.optSelectionUnit.AutoSize = True
        Me.optSelectionUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.optSelectionUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSelectionUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optSelectionUnit.Location = New System.Drawing.Point(3, 58)
        Me.optSelectionUnit.Name = "optSelectionUnit"
        Me.optSelectionUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSelectionUnit.Size = New System.Drawing.Size(201, 18)
        Me.optSelectionUnit.TabIndex = 4
        Me.optSelectionUnit.Text = "Aktuelle Lektion (0 Einträge)§02706§"
        Me.optSelectionUnit.UseVisualStyleBackColor = False
        '
        'cmdClipImport
        '
        Me.cmdClipImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClipImport.Location = New System.Drawing.Point(526, 24)
        Me.cmdClipImport.Name = "cmdClipImport"
        Me.cmdClipImport.Size = New System.Drawing.Size(38, 37)
        Me.cmdClipImport.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmdClipImport, "Text aus der Zwischenablage einlesen§08303§")
        Me.cmdClipImport.UseVisualStyleBackColor = True
        Me.cmdClipImport.Visible = False
        '
        'cmdClipExport
        '
        Me.cmdClipExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClipExport.Location = New System.Drawing.Point(374, 24)
        Me.cmdClipExport.Name = "cmdClipExport"
        Me.cmdClipExport.Size = New System.Drawing.Size(38, 37)
        Me.cmdClipExport.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmdClipExport, "Text in die Zwischenablage exportieren§08158§")
        Me.cmdClipExport.UseVisualStyleBackColor = True
        Me.cmdClipExport.Visible = False
        '
        'cmdTextExport
        '
        Me.cmdTextExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTextExport.Location = New System.Drawing.Point(450, 24)
        Me.cmdTextExport.Name = "cmdTextExport"
        Me.cmdTextExport.Size = New System.Drawing.Size(38, 37)
        Me.cmdTextExport.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cmdTextExport, "Textdatei speichern§09855§")
        Me.cmdTextExport.UseVisualStyleBackColor = True
        Me.cmdTextExport.Visible = False
        '
        'cmdRichTextExport
        '
        Me.cmdRichTextExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRichTextExport.Location = New System.Drawing.Point(412, 24)
        Me.cmdRichTextExport.Name = "cmdRichTextExport"
        Me.cmdRichTextExport.Size = New System.Drawing.Size(38, 37)
        Me.cmdRichTextExport.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.cmdRichTextExport, "Rich-Textdatei mit Formatierungen speichern§09856§")
        Me.cmdRichTextExport.UseVisualStyleBackColor = True
        Me.cmdRichTextExport.Visible = False
        '
        'cmdRichClipExport
        '
        Me.cmdRichClipExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRichClipExport.Location = New System.Drawing.Point(336, 24)
        Me.cmdRichClipExport.Name = "cmdRichClipExport"
        Me.cmdRichClipExport.Size = New System.Drawing.Size(38, 37)
        Me.cmdRichClipExport.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cmdRichClipExport, "Formatierten Text in die Zwischenablage exportieren§09857§")
        Me.cmdRichClipExport.UseVisualStyleBackColor = True
        Me.cmdRichClipExport.Visible = False
        '
        'cmdRichClipImport
        '
        Me.cmdRichClipImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRichClipImport.Location = New System.Drawing.Point(488, 24)
        Me.cmdRichClipImport.Name = "cmdRichClipImport"
        Me.cmdRichClipImport.Size = New System.Drawing.Size(38, 37)
        Me.cmdRichClipImport.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cmdRichClipImport, "Formatierten Text aus der Zwischenablage einlesen§09858§")
        Me.cmdRichClipImport.UseVisualStyleBackColor = True
        Me.cmdRichClipImport.Visible = False
        '
        'cmdRichTextImport
        '
        Me.cmdRichTextImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRichTextImport.Location = New System.Drawing.Point(564, 24)
        Me.cmdRichTextImport.Name = "cmdRichTextImport"
        Me.cmdRichTextImport.Size = New System.Drawing.Size(38, 37)
        Me.cmdRichTextImport.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cmdRichTextImport, "Rich-Textdatei mit Formatierungen einlesen§09859§")
        Me.cmdRichTextImport.UseVisualStyleBackColor = True
        Me.cmdRichTextImport.Visible = False
        '
        'mnsMain
        '
        Me.mnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuClose, Me.mmuSymbol})
        Me.mnsMain.Location = New System.Drawing.Point(0, 0)
        Me.mnsMain.Name = "mnsMain"
        Me.mnsMain.Padding = New System.Windows.Forms.Padding(24, 2, 0, 2)
        Me.mnsMain.Size = New System.Drawing.Size(864, 24)
        Me.mnsMain.TabIndex = 0
        Me.mnsMain.Text = "MenuStrip1"
        '
        'mmuClose
        '
        Me.mmuClose.Name = "mmuClose"
        Me.mmuClose.Size = New System.Drawing.Size(110, 20)
        Me.mmuClose.Text = "&Schließen§02707§"
        '
        'mmuSymbol
        '
        Me.mmuSymbol.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuSymbolBack, Me.mmuSymbolPreview, Me.mmuSymbolPrint, Me.mmuSymbolSave, Me.mmuSymbolRichClipExport, Me.mmuSymbolClipExport, Me.mmuSymbolRichTextExport, Me.mmuSymbolTextExport, Me.mmuSymbolRichClipImport, Me.mmuSymbolClipImport, Me.mmuSymbolRichTextImport, Me.mmuSymbolTextImport})
        Me.mmuSymbol.Name = "mmuSymbol"
        Me.mmuSymbol.Size = New System.Drawing.Size(99, 20)
        Me.mmuSymbol.Text = "S&ymbol§09741§"
        '
        'mmuSymbolBack
        '
        Me.mmuSymbolBack.Name = "mmuSymbolBack"
        Me.mmuSymbolBack.ShortcutKeyDisplayString = "Esc"
        Me.mmuSymbolBack.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolBack.Text = "#"
        '
        'mmuSymbolPreview
        '
        Me.mmuSymbolPreview.Name = "mmuSymbolPreview"
        Me.mmuSymbolPreview.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mmuSymbolPreview.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolPreview.Text = "#"
        '
        'mmuSymbolPrint
        '
        Me.mmuSymbolPrint.Name = "mmuSymbolPrint"
        Me.mmuSymbolPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mmuSymbolPrint.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolPrint.Text = "#"
        '
        'mmuSymbolClipExport
        '
        Me.mmuSymbolClipExport.Name = "mmuSymbolClipExport"
        Me.mmuSymbolClipExport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mmuSymbolClipExport.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolClipExport.Text = "#"
        '
        'mmuSymbolSave
        '
        Me.mmuSymbolSave.Name = "mmuSymbolSave"
        Me.mmuSymbolSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mmuSymbolSave.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolSave.Text = "#"
        '
        'mmuSymbolClipImport
        '
        Me.mmuSymbolClipImport.Name = "mmuSymbolClipImport"
        Me.mmuSymbolClipImport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mmuSymbolClipImport.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolClipImport.Text = "#"
        '
        'mmuSymbolTextImport
        '
        Me.mmuSymbolTextImport.Name = "mmuSymbolTextImport"
        Me.mmuSymbolTextImport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mmuSymbolTextImport.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolTextImport.Text = "#"
        '
        'pnlClient
        '
        Me.pnlClient.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlClient.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlClient.Location = New System.Drawing.Point(169, 40)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(506, 439)
        Me.pnlClient.TabIndex = 5
        '
        'picFrameN
        '
        Me.picFrameN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFrameN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameN.Location = New System.Drawing.Point(169, 24)
        Me.picFrameN.Name = "picFrameN"
        Me.picFrameN.Size = New System.Drawing.Size(506, 18)
        Me.picFrameN.TabIndex = 16
        Me.picFrameN.TabStop = False
        '
        'picFrameNE
        '
        Me.picFrameNE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFrameNE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameNE.Location = New System.Drawing.Point(675, 24)
        Me.picFrameNE.Name = "picFrameNE"
        Me.picFrameNE.Size = New System.Drawing.Size(189, 18)
        Me.picFrameNE.TabIndex = 15
        Me.picFrameNE.TabStop = False
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlBottom.Controls.Add(Me.cmdRichTextExport)
        Me.pnlBottom.Controls.Add(Me.cmdRichClipExport)
        Me.pnlBottom.Controls.Add(Me.cmdRichClipImport)
        Me.pnlBottom.Controls.Add(Me.cmdRichTextImport)
        Me.pnlBottom.Controls.Add(Me.cmdTextExport)
        Me.pnlBottom.Controls.Add(Me.cmdClipExport)
        Me.pnlBottom.Controls.Add(Me.cmdClipImport)
        Me.pnlBottom.Controls.Add(Me.cmdTextImport)
        Me.pnlBottom.Controls.Add(Me.cmdBack)
        Me.pnlBottom.Controls.Add(Me.cmdSave)
        Me.pnlBottom.Controls.Add(Me.picFrameSE)
        Me.pnlBottom.Controls.Add(Me.cmdPrint)
        Me.pnlBottom.Controls.Add(Me.picFrameSW)
        Me.pnlBottom.Controls.Add(Me.cmdPreview)
        Me.pnlBottom.Controls.Add(Me.picFrameS)
        Me.pnlBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlBottom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBottom.Location = New System.Drawing.Point(0, 479)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlBottom.Size = New System.Drawing.Size(864, 61)
        Me.pnlBottom.TabIndex = 13
        Me.pnlBottom.TabStop = True
        '
        'picFrameSE
        '
        Me.picFrameSE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFrameSE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameSE.Location = New System.Drawing.Point(675, 0)
        Me.picFrameSE.Name = "picFrameSE"
        Me.picFrameSE.Size = New System.Drawing.Size(189, 61)
        Me.picFrameSE.TabIndex = 7
        Me.picFrameSE.TabStop = False
        '
        'picFrameSW
        '
        Me.picFrameSW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picFrameSW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameSW.Location = New System.Drawing.Point(0, 0)
        Me.picFrameSW.Name = "picFrameSW"
        Me.picFrameSW.Size = New System.Drawing.Size(169, 61)
        Me.picFrameSW.TabIndex = 6
        Me.picFrameSW.TabStop = False
        '
        'picFrameS
        '
        Me.picFrameS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFrameS.BackColor = System.Drawing.SystemColors.Control
        Me.picFrameS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameS.Cursor = System.Windows.Forms.Cursors.Default
        Me.picFrameS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picFrameS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picFrameS.Location = New System.Drawing.Point(169, 0)
        Me.picFrameS.Name = "picFrameS"
        Me.picFrameS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picFrameS.Size = New System.Drawing.Size(506, 61)
        Me.picFrameS.TabIndex = 2
        Me.picFrameS.TabStop = True
        '
        'picFrameNW
        '
        Me.picFrameNW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameNW.Location = New System.Drawing.Point(0, 24)
        Me.picFrameNW.Name = "picFrameNW"
        Me.picFrameNW.Size = New System.Drawing.Size(169, 18)
        Me.picFrameNW.TabIndex = 14
        Me.picFrameNW.TabStop = False
        '
        'picFrameE
        '
        Me.picFrameE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFrameE.BackColor = System.Drawing.SystemColors.Control
        Me.picFrameE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameE.Controls.Add(Me.pnlSelection)
        Me.picFrameE.Controls.Add(Me.lblSettings)
        Me.picFrameE.Controls.Add(Me.cmdSettingsStandard)
        Me.picFrameE.Controls.Add(Me.cmdLoadSettings)
        Me.picFrameE.Controls.Add(Me.cmdSaveSettings)
        Me.picFrameE.Controls.Add(Me.lstSettings)
        Me.picFrameE.Cursor = System.Windows.Forms.Cursors.Default
        Me.picFrameE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picFrameE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picFrameE.Location = New System.Drawing.Point(675, 42)
        Me.picFrameE.Name = "picFrameE"
        Me.picFrameE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picFrameE.Size = New System.Drawing.Size(189, 437)
        Me.picFrameE.TabIndex = 12
        Me.picFrameE.TabStop = True
        '
        'pnlSelection
        '
        Me.pnlSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSelection.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlSelection.Controls.Add(Me.lblSortCapt)
        Me.pnlSelection.Controls.Add(Me.cmdSort)
        Me.pnlSelection.Controls.Add(Me.lblSortTitle)
        Me.pnlSelection.Controls.Add(Me.cmdChangeSelection)
        Me.pnlSelection.Controls.Add(Me.lblSelected)
        Me.pnlSelection.Controls.Add(Me.optSelectionUnit)
        Me.pnlSelection.Controls.Add(Me.optSelectionAll)
        Me.pnlSelection.Controls.Add(Me.optSelectionFree)
        Me.pnlSelection.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlSelection.Location = New System.Drawing.Point(18, 20)
        Me.pnlSelection.Name = "pnlSelection"
        Me.pnlSelection.Size = New System.Drawing.Size(171, 184)
        Me.pnlSelection.TabIndex = 1
        '
        'picFrameW
        '
        Me.picFrameW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picFrameW.BackColor = System.Drawing.SystemColors.Control
        Me.picFrameW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameW.Controls.Add(Me.vsbTask)
        Me.picFrameW.Controls.Add(Me.picTask)
        Me.picFrameW.Cursor = System.Windows.Forms.Cursors.Default
        Me.picFrameW.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picFrameW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picFrameW.Location = New System.Drawing.Point(0, 42)
        Me.picFrameW.Name = "picFrameW"
        Me.picFrameW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picFrameW.Size = New System.Drawing.Size(169, 437)
        Me.picFrameW.TabIndex = 11
        Me.picFrameW.TabStop = True
        '
        'vsbTask
        '
        Me.vsbTask.Location = New System.Drawing.Point(149, 8)
        Me.vsbTask.Maximum = 32767
        Me.vsbTask.Name = "vsbTask"
        Me.vsbTask.Size = New System.Drawing.Size(12, 424)
        Me.vsbTask.TabIndex = 67
        Me.vsbTask.Visible = False
        '
        'mmuSymbolTextExport
        '
        Me.mmuSymbolTextExport.Name = "mmuSymbolTextExport"
        Me.mmuSymbolTextExport.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolTextExport.Text = "#"
        '
        'mmuSymbolRichClipExport
        '
        Me.mmuSymbolRichClipExport.Name = "mmuSymbolRichClipExport"
        Me.mmuSymbolRichClipExport.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolRichClipExport.Text = "#"
        '
        'mmuSymbolRichTextExport
        '
        Me.mmuSymbolRichTextExport.Name = "mmuSymbolRichTextExport"
        Me.mmuSymbolRichTextExport.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolRichTextExport.Text = "#"
        '
        'mmuSymbolRichClipImport
        '
        Me.mmuSymbolRichClipImport.Name = "mmuSymbolRichClipImport"
        Me.mmuSymbolRichClipImport.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolRichClipImport.Text = "#"
        '
        'mmuSymbolRichTextImport
        '
        Me.mmuSymbolRichTextImport.Name = "mmuSymbolRichTextImport"
        Me.mmuSymbolRichTextImport.Size = New System.Drawing.Size(152, 22)
        Me.mmuSymbolRichTextImport.Text = "#"
        '
        'frmOutputFrame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(864, 540)
        Me.Controls.Add(Me.pnlClient)
        Me.Controls.Add(Me.mnsMain)
        Me.Controls.Add(Me.picFrameNW)
        Me.Controls.Add(Me.picFrameN)
        Me.Controls.Add(Me.picFrameNE)
        Me.Controls.Add(Me.picFrameW)
        Me.Controls.Add(Me.picFrameE)
        Me.Controls.Add(Me.pnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnsMain
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOutputFrame"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.picTask, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnsMain.ResumeLayout(False)
        Me.mnsMain.PerformLayout()
        CType(Me.picFrameN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFrameNE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.picFrameSE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFrameSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFrameNW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picFrameE.ResumeLayout(False)
        Me.picFrameE.PerformLayout()
        Me.pnlSelection.ResumeLayout(False)
        Me.pnlSelection.PerformLayout()
        Me.picFrameW.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdPreview As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdSort As System.Windows.Forms.Button
    Public WithEvents lblSortTitle As System.Windows.Forms.Label
    Public WithEvents lblSortCapt As System.Windows.Forms.Label
    Public WithEvents optSelectionFree As System.Windows.Forms.RadioButton
    Public WithEvents optSelectionAll As System.Windows.Forms.RadioButton
    Public WithEvents lblSelected As System.Windows.Forms.Label
    Public WithEvents cmdSettingsStandard As System.Windows.Forms.Button
    Public WithEvents lstSettings As System.Windows.Forms.ListBox
    Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Public WithEvents cmdLoadSettings As System.Windows.Forms.Button
    Public WithEvents lblSettings As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents mnsMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mmuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdTextImport As System.Windows.Forms.Button
    Public WithEvents optSelectionUnit As System.Windows.Forms.RadioButton
    Public WithEvents cmdChangeSelection As System.Windows.Forms.Button
    Friend WithEvents pnlClient As System.Windows.Forms.Panel
    Friend WithEvents picTask As System.Windows.Forms.PictureBox
    Friend WithEvents picFrameN As System.Windows.Forms.PictureBox
    Friend WithEvents picFrameNE As System.Windows.Forms.PictureBox
    Public WithEvents pnlBottom As System.Windows.Forms.Panel
    Public WithEvents picFrameS As System.Windows.Forms.Panel
    Friend WithEvents picFrameSE As System.Windows.Forms.PictureBox
    Friend WithEvents picFrameSW As System.Windows.Forms.PictureBox
    Friend WithEvents picFrameNW As System.Windows.Forms.PictureBox
    Friend WithEvents picFrameE As System.Windows.Forms.Panel
    Public WithEvents picFrameW As System.Windows.Forms.Panel
    Friend WithEvents cmdClipImport As System.Windows.Forms.Button
    Friend WithEvents cmdClipExport As System.Windows.Forms.Button
    Friend WithEvents pnlSelection As System.Windows.Forms.Panel
    Friend WithEvents vsbTask As System.Windows.Forms.VScrollBar
    Friend WithEvents mmuSymbol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolClipExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolClipImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolTextImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdTextExport As System.Windows.Forms.Button
    Friend WithEvents cmdRichTextExport As System.Windows.Forms.Button
    Friend WithEvents cmdRichClipExport As System.Windows.Forms.Button
    Friend WithEvents cmdRichClipImport As System.Windows.Forms.Button
    Friend WithEvents cmdRichTextImport As System.Windows.Forms.Button
    Friend WithEvents mmuSymbolTextExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolRichClipExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolRichTextExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolRichClipImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolRichTextImport As System.Windows.Forms.ToolStripMenuItem
End Class
