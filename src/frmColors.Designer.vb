Partial Class frmColors
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmColors))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.cmdTransferToSelection = New System.Windows.Forms.Button()
    Me.cmdTransferToAll = New System.Windows.Forms.Button()
    Me.cmdFrameGen_3 = New System.Windows.Forms.Button()
    Me.imlGen = New System.Windows.Forms.ImageList(Me.components)
    Me.cmdFrameGen_2 = New System.Windows.Forms.Button()
    Me.cmdFrameGen_1 = New System.Windows.Forms.Button()
    Me.chkAutoExample = New System.Windows.Forms.CheckBox()
    Me.cboTransferFile = New System.Windows.Forms.ComboBox()
    Me.cmdChangeColor = New System.Windows.Forms.Button()
    Me.chkChangeIdenticalColors = New System.Windows.Forms.CheckBox()
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me.lvwColors = New System.Windows.Forms.ListView()
    Me.cboPicExample = New System.Windows.Forms.ComboBox()
    Me.lblExamplePic = New System.Windows.Forms.Label()
    Me.picExample = New System.Windows.Forms.PictureBox()
    Me.vsbExample = New System.Windows.Forms.VScrollBar()
    Me.tabExample = New System.Windows.Forms.TabControl()
    Me.tpgExample_1 = New System.Windows.Forms.TabPage()
    Me.lstExample = New System.Windows.Forms.CheckedListBox()
    Me.optExample_3 = New System.Windows.Forms.RadioButton()
    Me.optExample_2 = New System.Windows.Forms.RadioButton()
    Me.optExample_1 = New System.Windows.Forms.RadioButton()
    Me.txtExample = New System.Windows.Forms.TextBox()
    Me.cboExample = New System.Windows.Forms.ComboBox()
    Me.lblExampleWarning = New System.Windows.Forms.Label()
    Me.cmdExample_1 = New System.Windows.Forms.Button()
    Me.lblExampleOptChk = New System.Windows.Forms.Label()
    Me.cmdExample_2 = New System.Windows.Forms.Button()
    Me.lblExampleTxt = New System.Windows.Forms.Label()
    Me.lblExampleCbo = New System.Windows.Forms.Label()
    Me.chkExample_3 = New System.Windows.Forms.CheckBox()
    Me.chkExample_2 = New System.Windows.Forms.CheckBox()
    Me.lblExample = New System.Windows.Forms.Label()
    Me.chkExample_1 = New System.Windows.Forms.CheckBox()
    Me.cmdExample_3 = New System.Windows.Forms.Button()
    Me.chkExample_0 = New System.Windows.Forms.CheckBox()
    Me.cmdExample_0 = New System.Windows.Forms.Button()
    Me.lblExample_0 = New System.Windows.Forms.Label()
    Me.txtExample_0 = New System.Windows.Forms.TextBox()
    Me.lblExampleTitle = New System.Windows.Forms.Label()
    Me.pnlExampleFrame = New System.Windows.Forms.Panel()
    Me.lblFrameTask = New System.Windows.Forms.Label()
    Me.lblFrameTrain_3 = New System.Windows.Forms.Label()
    Me.lblFrameTrain_2 = New System.Windows.Forms.Label()
    Me.lblFrameTrain_0 = New System.Windows.Forms.Label()
    Me.lblFrameTrain_1 = New System.Windows.Forms.Label()
    Me.lblFrameTrain = New System.Windows.Forms.Label()
    Me.lblFrameFile = New System.Windows.Forms.Label()
    Me.lblFrameSymbol = New System.Windows.Forms.Label()
    Me.cmdChangesSave = New System.Windows.Forms.Button()
    Me.cmdChangesSaveAs = New System.Windows.Forms.Button()
    Me.cmdChangesReject = New System.Windows.Forms.Button()
    Me.lblFile = New System.Windows.Forms.Label()
    Me.cboFile = New System.Windows.Forms.ComboBox()
    Me.cmdFileDelete = New System.Windows.Forms.Button()
    Me.cmdChangeUndo = New System.Windows.Forms.Button()
    Me.cmdChangeRedo = New System.Windows.Forms.Button()
    Me.lblTransfer = New System.Windows.Forms.Label()
    Me.cmdFileCopy = New System.Windows.Forms.Button()
    Me.lblInfo = New System.Windows.Forms.Label()
    Me.tabColors = New System.Windows.Forms.TabControl()
    Me.tpgCategory = New System.Windows.Forms.TabPage()
    Me.chkShowHSB = New System.Windows.Forms.CheckBox()
    Me.chkShowRGB = New System.Windows.Forms.CheckBox()
    Me.chkSortByHue = New System.Windows.Forms.CheckBox()
    Me.chkIgnoreBlack = New System.Windows.Forms.CheckBox()
    Me.cmdCategoryNone = New System.Windows.Forms.Button()
    Me.cmdCategoryAll = New System.Windows.Forms.Button()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.lstCategory = New System.Windows.Forms.CheckedListBox()
    Me.tpgExample = New System.Windows.Forms.TabPage()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.pnlExampleWindow = New System.Windows.Forms.Panel()
    Me.picHint = New System.Windows.Forms.PictureBox()
    CType(Me.picExample, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabExample.SuspendLayout()
    Me.tpgExample_1.SuspendLayout()
    Me.pnlExampleFrame.SuspendLayout()
    Me.tabColors.SuspendLayout()
    Me.tpgCategory.SuspendLayout()
    Me.tpgExample.SuspendLayout()
    Me.pnlExampleWindow.SuspendLayout()
    CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdTransferToSelection
    '
    Me.cmdTransferToSelection.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdTransferToSelection.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdTransferToSelection.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdTransferToSelection.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdTransferToSelection.Location = New System.Drawing.Point(16, 68)
    Me.cmdTransferToSelection.Name = "cmdTransferToSelection"
    Me.cmdTransferToSelection.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdTransferToSelection.Size = New System.Drawing.Size(96, 25)
    Me.cmdTransferToSelection.TabIndex = 3
    Me.cmdTransferToSelection.Text = "--> Auswahl§06284§"
    Me.ToolTip1.SetToolTip(Me.cmdTransferToSelection, "Überschreibt alle ausgewählten Farben mit den Farbwerten des Quell-Farbschemas. V" &
        "erwenden Sie Shift + Mausklick bzw. Strg + Mausklick, wenn Sie mehrere Farben in" &
        " der Liste auswählen wollen§06285§")
    Me.cmdTransferToSelection.UseVisualStyleBackColor = False
    '
    'cmdTransferToAll
    '
    Me.cmdTransferToAll.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdTransferToAll.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdTransferToAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdTransferToAll.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdTransferToAll.Location = New System.Drawing.Point(112, 68)
    Me.cmdTransferToAll.Name = "cmdTransferToAll"
    Me.cmdTransferToAll.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdTransferToAll.Size = New System.Drawing.Size(96, 25)
    Me.cmdTransferToAll.TabIndex = 4
    Me.cmdTransferToAll.Text = "--> Alle Farben§06286§"
    Me.ToolTip1.SetToolTip(Me.cmdTransferToAll, "Überschreibt alle Farben mit den Farbwerten des Quell-Farbschemas§06287§")
    Me.cmdTransferToAll.UseVisualStyleBackColor = False
    '
    'cmdFrameGen_3
    '
    Me.cmdFrameGen_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdFrameGen_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(204, Byte), Integer))
    Me.cmdFrameGen_3.FlatAppearance.BorderColor = System.Drawing.Color.Black
    Me.cmdFrameGen_3.FlatAppearance.BorderSize = 0
    Me.cmdFrameGen_3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(196, Byte), Integer))
    Me.cmdFrameGen_3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(208, Byte), Integer))
    Me.cmdFrameGen_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdFrameGen_3.ImageKey = "OK.bmp"
    Me.cmdFrameGen_3.ImageList = Me.imlGen
    Me.cmdFrameGen_3.Location = New System.Drawing.Point(224, 270)
    Me.cmdFrameGen_3.Name = "cmdFrameGen_3"
    Me.cmdFrameGen_3.Size = New System.Drawing.Size(27, 27)
    Me.cmdFrameGen_3.TabIndex = 62
    Me.ToolTip1.SetToolTip(Me.cmdFrameGen_3, "OK§06288§")
    Me.cmdFrameGen_3.UseVisualStyleBackColor = False
    '
    'imlGen
    '
    Me.imlGen.ImageStream = CType(resources.GetObject("imlGen.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.imlGen.TransparentColor = System.Drawing.Color.White
    Me.imlGen.Images.SetKeyName(0, "Back.bmp")
    Me.imlGen.Images.SetKeyName(1, "OK.bmp")
    Me.imlGen.Images.SetKeyName(2, "Pause.bmp")
    '
    'cmdFrameGen_2
    '
    Me.cmdFrameGen_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdFrameGen_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(204, Byte), Integer))
    Me.cmdFrameGen_2.FlatAppearance.BorderColor = System.Drawing.Color.Black
    Me.cmdFrameGen_2.FlatAppearance.BorderSize = 0
    Me.cmdFrameGen_2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(196, Byte), Integer))
    Me.cmdFrameGen_2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(208, Byte), Integer))
    Me.cmdFrameGen_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdFrameGen_2.ImageKey = "Pause.bmp"
    Me.cmdFrameGen_2.ImageList = Me.imlGen
    Me.cmdFrameGen_2.Location = New System.Drawing.Point(192, 270)
    Me.cmdFrameGen_2.Name = "cmdFrameGen_2"
    Me.cmdFrameGen_2.Size = New System.Drawing.Size(27, 27)
    Me.cmdFrameGen_2.TabIndex = 61
    Me.ToolTip1.SetToolTip(Me.cmdFrameGen_2, "Pause§06289§")
    Me.cmdFrameGen_2.UseVisualStyleBackColor = False
    '
    'cmdFrameGen_1
    '
    Me.cmdFrameGen_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdFrameGen_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(204, Byte), Integer))
    Me.cmdFrameGen_1.FlatAppearance.BorderColor = System.Drawing.Color.Black
    Me.cmdFrameGen_1.FlatAppearance.BorderSize = 0
    Me.cmdFrameGen_1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(196, Byte), Integer))
    Me.cmdFrameGen_1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(208, Byte), Integer))
    Me.cmdFrameGen_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdFrameGen_1.ImageKey = "Back.bmp"
    Me.cmdFrameGen_1.ImageList = Me.imlGen
    Me.cmdFrameGen_1.Location = New System.Drawing.Point(160, 270)
    Me.cmdFrameGen_1.Name = "cmdFrameGen_1"
    Me.cmdFrameGen_1.Size = New System.Drawing.Size(27, 27)
    Me.cmdFrameGen_1.TabIndex = 60
    Me.ToolTip1.SetToolTip(Me.cmdFrameGen_1, "Abbrechen / Zurück§06290§")
    Me.cmdFrameGen_1.UseVisualStyleBackColor = False
    '
    'chkAutoExample
    '
    Me.chkAutoExample.AutoSize = True
    Me.chkAutoExample.Checked = True
    Me.chkAutoExample.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkAutoExample.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.chkAutoExample.Location = New System.Drawing.Point(328, 155)
    Me.chkAutoExample.Name = "chkAutoExample"
    Me.chkAutoExample.Size = New System.Drawing.Size(128, 18)
    Me.chkAutoExample.TabIndex = 11
    Me.chkAutoExample.Text = "Automatisch§06291§"
    Me.ToolTip1.SetToolTip(Me.chkAutoExample, "Auswahl{{-}} der Beispielgrafik automatisch an die jeweils markierte Farbe anpass" &
        "en§06292§")
    Me.chkAutoExample.UseVisualStyleBackColor = True
    '
    'cboTransferFile
    '
    Me.cboTransferFile.DropDownHeight = 292
    Me.cboTransferFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboTransferFile.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.cboTransferFile.FormattingEnabled = True
    Me.cboTransferFile.IntegralHeight = False
    Me.cboTransferFile.Location = New System.Drawing.Point(72, 38)
    Me.cboTransferFile.Name = "cboTransferFile"
    Me.cboTransferFile.Size = New System.Drawing.Size(136, 22)
    Me.cboTransferFile.TabIndex = 2
    Me.ToolTip1.SetToolTip(Me.cboTransferFile, "Stellen Sie hier das Farbschema ein, aus dem Sie ein oder mehrere Farben importie" &
        "ren möchten§06293§")
    '
    'cmdChangeColor
    '
    Me.cmdChangeColor.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdChangeColor.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdChangeColor.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
    Me.cmdChangeColor.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdChangeColor.Location = New System.Drawing.Point(232, 16)
    Me.cmdChangeColor.Name = "cmdChangeColor"
    Me.cmdChangeColor.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdChangeColor.Size = New System.Drawing.Size(176, 48)
    Me.cmdChangeColor.TabIndex = 5
    Me.cmdChangeColor.Text = "&Farbe ändern"
    Me.ToolTip1.SetToolTip(Me.cmdChangeColor, "Ändert die in der Liste markierte Farbe. Sie können diese Funktion auch aufrufen" &
        ", indem Sie mit der rechten Maustaste auf eine Farbe in der Liste klicken.§06294§" &
        "")
    Me.cmdChangeColor.UseVisualStyleBackColor = False
    '
    'chkChangeIdenticalColors
    '
    Me.chkChangeIdenticalColors.AutoSize = True
    Me.chkChangeIdenticalColors.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.chkChangeIdenticalColors.Location = New System.Drawing.Point(232, 100)
    Me.chkChangeIdenticalColors.Name = "chkChangeIdenticalColors"
    Me.chkChangeIdenticalColors.Size = New System.Drawing.Size(207, 18)
    Me.chkChangeIdenticalColors.TabIndex = 8
    Me.chkChangeIdenticalColors.Text = "Identische Farben mit ändern§06295§"
    Me.ToolTip1.SetToolTip(Me.chkChangeIdenticalColors, "(Laut Voreinstellung) identische Farben werden mit geändert, sobald Sie eine Farb" &
        "e ändern§06296§")
    Me.chkChangeIdenticalColors.UseVisualStyleBackColor = True
    '
    'cmdCancel
    '
    Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdCancel.Location = New System.Drawing.Point(654, 326)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
    Me.cmdCancel.TabIndex = 6
    Me.cmdCancel.Text = "S&chließen§06297§"
    Me.cmdCancel.UseVisualStyleBackColor = False
    '
    'lvwColors
    '
    Me.lvwColors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lvwColors.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lvwColors.FullRowSelect = True
    Me.lvwColors.GridLines = True
    Me.lvwColors.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.lvwColors.HideSelection = False
    Me.lvwColors.Location = New System.Drawing.Point(456, 16)
    Me.lvwColors.Name = "lvwColors"
    Me.lvwColors.OwnerDraw = True
    Me.lvwColors.Size = New System.Drawing.Size(286, 302)
    Me.lvwColors.TabIndex = 1
    Me.lvwColors.UseCompatibleStateImageBehavior = False
    Me.lvwColors.View = System.Windows.Forms.View.Details
    Me.lvwColors.VirtualMode = True
    '
    'cboPicExample
    '
    Me.cboPicExample.DropDownHeight = 292
    Me.cboPicExample.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPicExample.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.cboPicExample.FormattingEnabled = True
    Me.cboPicExample.IntegralHeight = False
    Me.cboPicExample.Location = New System.Drawing.Point(120, 152)
    Me.cboPicExample.Name = "cboPicExample"
    Me.cboPicExample.Size = New System.Drawing.Size(200, 22)
    Me.cboPicExample.TabIndex = 10
    '
    'lblExamplePic
    '
    Me.lblExamplePic.AutoSize = True
    Me.lblExamplePic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblExamplePic.Location = New System.Drawing.Point(12, 156)
    Me.lblExamplePic.Name = "lblExamplePic"
    Me.lblExamplePic.Size = New System.Drawing.Size(128, 14)
    Me.lblExamplePic.TabIndex = 9
    Me.lblExamplePic.Text = "Beispielgrafik:§06298§"
    '
    'picExample
    '
    Me.picExample.Location = New System.Drawing.Point(12, 185)
    Me.picExample.Name = "picExample"
    Me.picExample.Size = New System.Drawing.Size(408, 328)
    Me.picExample.TabIndex = 56
    Me.picExample.TabStop = False
    '
    'vsbExample
    '
    Me.vsbExample.Location = New System.Drawing.Point(405, 246)
    Me.vsbExample.Name = "vsbExample"
    Me.vsbExample.Size = New System.Drawing.Size(13, 324)
    Me.vsbExample.TabIndex = 22
    Me.vsbExample.Visible = False
    '
    'tabExample
    '
    Me.tabExample.Controls.Add(Me.tpgExample_1)
    Me.tabExample.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.tabExample.Location = New System.Drawing.Point(12, 80)
    Me.tabExample.Name = "tabExample"
    Me.tabExample.SelectedIndex = 0
    Me.tabExample.Size = New System.Drawing.Size(376, 280)
    Me.tabExample.TabIndex = 0
    '
    'tpgExample_1
    '
    Me.tpgExample_1.BackColor = System.Drawing.SystemColors.Highlight
    Me.tpgExample_1.Controls.Add(Me.lstExample)
    Me.tpgExample_1.Controls.Add(Me.optExample_3)
    Me.tpgExample_1.Controls.Add(Me.optExample_2)
    Me.tpgExample_1.Controls.Add(Me.optExample_1)
    Me.tpgExample_1.Controls.Add(Me.txtExample)
    Me.tpgExample_1.Controls.Add(Me.cboExample)
    Me.tpgExample_1.Controls.Add(Me.lblExampleWarning)
    Me.tpgExample_1.Controls.Add(Me.cmdExample_1)
    Me.tpgExample_1.Controls.Add(Me.lblExampleOptChk)
    Me.tpgExample_1.Controls.Add(Me.cmdExample_2)
    Me.tpgExample_1.Controls.Add(Me.lblExampleTxt)
    Me.tpgExample_1.Controls.Add(Me.lblExampleCbo)
    Me.tpgExample_1.Controls.Add(Me.chkExample_3)
    Me.tpgExample_1.Controls.Add(Me.chkExample_2)
    Me.tpgExample_1.Controls.Add(Me.lblExample)
    Me.tpgExample_1.Controls.Add(Me.chkExample_1)
    Me.tpgExample_1.Controls.Add(Me.cmdExample_3)
    Me.tpgExample_1.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.tpgExample_1.Location = New System.Drawing.Point(4, 23)
    Me.tpgExample_1.Name = "tpgExample_1"
    Me.tpgExample_1.Padding = New System.Windows.Forms.Padding(3)
    Me.tpgExample_1.Size = New System.Drawing.Size(368, 253)
    Me.tpgExample_1.TabIndex = 0
    Me.tpgExample_1.Text = "Beispiel-Registerkarte oder eigenständiges Fenster§06299§"
    '
    'lstExample
    '
    Me.lstExample.FormattingEnabled = True
    Me.lstExample.Location = New System.Drawing.Point(224, 144)
    Me.lstExample.Name = "lstExample"
    Me.lstExample.ScrollAlwaysVisible = True
    Me.lstExample.Size = New System.Drawing.Size(128, 64)
    Me.lstExample.TabIndex = 12
    '
    'optExample_3
    '
    Me.optExample_3.AutoSize = True
    Me.optExample_3.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.optExample_3.Location = New System.Drawing.Point(120, 184)
    Me.optExample_3.Name = "optExample_3"
    Me.optExample_3.Size = New System.Drawing.Size(113, 18)
    Me.optExample_3.TabIndex = 11
    Me.optExample_3.TabStop = True
    Me.optExample_3.Text = "Beispiel 3§06308§"
    Me.optExample_3.UseVisualStyleBackColor = True
    '
    'optExample_2
    '
    Me.optExample_2.AutoSize = True
    Me.optExample_2.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.optExample_2.Location = New System.Drawing.Point(120, 164)
    Me.optExample_2.Name = "optExample_2"
    Me.optExample_2.Size = New System.Drawing.Size(113, 18)
    Me.optExample_2.TabIndex = 10
    Me.optExample_2.TabStop = True
    Me.optExample_2.Text = "Beispiel 2§06309§"
    Me.optExample_2.UseVisualStyleBackColor = True
    '
    'optExample_1
    '
    Me.optExample_1.AutoSize = True
    Me.optExample_1.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.optExample_1.Location = New System.Drawing.Point(120, 144)
    Me.optExample_1.Name = "optExample_1"
    Me.optExample_1.Size = New System.Drawing.Size(113, 18)
    Me.optExample_1.TabIndex = 9
    Me.optExample_1.TabStop = True
    Me.optExample_1.Text = "Beispiel 1§06310§"
    Me.optExample_1.UseVisualStyleBackColor = True
    '
    'txtExample
    '
    Me.txtExample.Location = New System.Drawing.Point(128, 72)
    Me.txtExample.Name = "txtExample"
    Me.txtExample.Size = New System.Drawing.Size(224, 20)
    Me.txtExample.TabIndex = 4
    Me.txtExample.Text = "Beispiel§07695§"
    '
    'cboExample
    '
    Me.cboExample.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboExample.FormattingEnabled = True
    Me.cboExample.Location = New System.Drawing.Point(128, 45)
    Me.cboExample.Name = "cboExample"
    Me.cboExample.Size = New System.Drawing.Size(224, 22)
    Me.cboExample.TabIndex = 2
    '
    'lblExampleWarning
    '
    Me.lblExampleWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.lblExampleWarning.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblExampleWarning.ForeColor = System.Drawing.Color.White
    Me.lblExampleWarning.Location = New System.Drawing.Point(224, 113)
    Me.lblExampleWarning.Name = "lblExampleWarning"
    Me.lblExampleWarning.Size = New System.Drawing.Size(128, 23)
    Me.lblExampleWarning.TabIndex = 16
    Me.lblExampleWarning.Text = "Beispiel-Warnung§06300§"
    Me.lblExampleWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'cmdExample_1
    '
    Me.cmdExample_1.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdExample_1.Location = New System.Drawing.Point(16, 216)
    Me.cmdExample_1.Name = "cmdExample_1"
    Me.cmdExample_1.Size = New System.Drawing.Size(104, 24)
    Me.cmdExample_1.TabIndex = 13
    Me.cmdExample_1.Text = "Beispiel 1§06301§"
    Me.cmdExample_1.UseVisualStyleBackColor = False
    '
    'lblExampleOptChk
    '
    Me.lblExampleOptChk.AutoSize = True
    Me.lblExampleOptChk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblExampleOptChk.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblExampleOptChk.Location = New System.Drawing.Point(16, 113)
    Me.lblExampleOptChk.Name = "lblExampleOptChk"
    Me.lblExampleOptChk.Size = New System.Drawing.Size(150, 14)
    Me.lblExampleOptChk.TabIndex = 5
    Me.lblExampleOptChk.Text = "Beispiel-Optionen:§06302§"
    '
    'cmdExample_2
    '
    Me.cmdExample_2.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdExample_2.Location = New System.Drawing.Point(128, 216)
    Me.cmdExample_2.Name = "cmdExample_2"
    Me.cmdExample_2.Size = New System.Drawing.Size(104, 24)
    Me.cmdExample_2.TabIndex = 14
    Me.cmdExample_2.Text = "Beispiel 2§06303§"
    Me.cmdExample_2.UseVisualStyleBackColor = False
    '
    'lblExampleTxt
    '
    Me.lblExampleTxt.AutoSize = True
    Me.lblExampleTxt.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblExampleTxt.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblExampleTxt.Location = New System.Drawing.Point(16, 72)
    Me.lblExampleTxt.Name = "lblExampleTxt"
    Me.lblExampleTxt.Size = New System.Drawing.Size(114, 14)
    Me.lblExampleTxt.TabIndex = 3
    Me.lblExampleTxt.Text = "Beispiel-Text:§06304§"
    '
    'lblExampleCbo
    '
    Me.lblExampleCbo.AutoSize = True
    Me.lblExampleCbo.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblExampleCbo.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblExampleCbo.Location = New System.Drawing.Point(16, 48)
    Me.lblExampleCbo.Name = "lblExampleCbo"
    Me.lblExampleCbo.Size = New System.Drawing.Size(137, 14)
    Me.lblExampleCbo.TabIndex = 1
    Me.lblExampleCbo.Text = "Beispiel-Auswahl:§06305§"
    '
    'chkExample_3
    '
    Me.chkExample_3.AutoSize = True
    Me.chkExample_3.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.chkExample_3.Location = New System.Drawing.Point(16, 184)
    Me.chkExample_3.Name = "chkExample_3"
    Me.chkExample_3.Size = New System.Drawing.Size(114, 18)
    Me.chkExample_3.TabIndex = 8
    Me.chkExample_3.Text = "Beispiel 3§06306§"
    Me.chkExample_3.UseVisualStyleBackColor = True
    '
    'chkExample_2
    '
    Me.chkExample_2.AutoSize = True
    Me.chkExample_2.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.chkExample_2.Location = New System.Drawing.Point(16, 164)
    Me.chkExample_2.Name = "chkExample_2"
    Me.chkExample_2.Size = New System.Drawing.Size(114, 18)
    Me.chkExample_2.TabIndex = 7
    Me.chkExample_2.Text = "Beispiel 2§06307§"
    Me.chkExample_2.UseVisualStyleBackColor = True
    '
    'lblExample
    '
    Me.lblExample.AutoSize = True
    Me.lblExample.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblExample.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblExample.Location = New System.Drawing.Point(16, 16)
    Me.lblExample.Name = "lblExample"
    Me.lblExample.Size = New System.Drawing.Size(187, 14)
    Me.lblExample.TabIndex = 0
    Me.lblExample.Text = "Beispiel-Steuerelemente§06311§"
    '
    'chkExample_1
    '
    Me.chkExample_1.AutoSize = True
    Me.chkExample_1.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.chkExample_1.Location = New System.Drawing.Point(16, 144)
    Me.chkExample_1.Name = "chkExample_1"
    Me.chkExample_1.Size = New System.Drawing.Size(114, 18)
    Me.chkExample_1.TabIndex = 6
    Me.chkExample_1.Text = "Beispiel 1§06312§"
    Me.chkExample_1.UseVisualStyleBackColor = True
    '
    'cmdExample_3
    '
    Me.cmdExample_3.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdExample_3.Location = New System.Drawing.Point(240, 216)
    Me.cmdExample_3.Name = "cmdExample_3"
    Me.cmdExample_3.Size = New System.Drawing.Size(112, 24)
    Me.cmdExample_3.TabIndex = 15
    Me.cmdExample_3.Text = "Beispiel 3§06313§"
    Me.cmdExample_3.UseVisualStyleBackColor = False
    '
    'chkExample_0
    '
    Me.chkExample_0.AutoSize = True
    Me.chkExample_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkExample_0.Location = New System.Drawing.Point(16, 375)
    Me.chkExample_0.Name = "chkExample_0"
    Me.chkExample_0.Size = New System.Drawing.Size(140, 18)
    Me.chkExample_0.TabIndex = 4
    Me.chkExample_0.Text = "Beispiel-Option§06314§"
    Me.chkExample_0.UseVisualStyleBackColor = True
    '
    'cmdExample_0
    '
    Me.cmdExample_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdExample_0.Location = New System.Drawing.Point(252, 376)
    Me.cmdExample_0.Name = "cmdExample_0"
    Me.cmdExample_0.Size = New System.Drawing.Size(136, 24)
    Me.cmdExample_0.TabIndex = 5
    Me.cmdExample_0.Text = "Beispiel-Schaltfläche§06315§"
    Me.cmdExample_0.UseVisualStyleBackColor = False
    '
    'lblExample_0
    '
    Me.lblExample_0.AutoSize = True
    Me.lblExample_0.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblExample_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblExample_0.Location = New System.Drawing.Point(16, 47)
    Me.lblExample_0.Name = "lblExample_0"
    Me.lblExample_0.Size = New System.Drawing.Size(114, 14)
    Me.lblExample_0.TabIndex = 1
    Me.lblExample_0.Text = "Beispiel-Text:§06316§"
    '
    'txtExample_0
    '
    Me.txtExample_0.Location = New System.Drawing.Point(128, 47)
    Me.txtExample_0.Name = "txtExample_0"
    Me.txtExample_0.Size = New System.Drawing.Size(252, 20)
    Me.txtExample_0.TabIndex = 2
    Me.txtExample_0.Text = "Beispiel§07696§"
    '
    'lblExampleTitle
    '
    Me.lblExampleTitle.AutoSize = True
    Me.lblExampleTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblExampleTitle.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblExampleTitle.Location = New System.Drawing.Point(16, 16)
    Me.lblExampleTitle.Name = "lblExampleTitle"
    Me.lblExampleTitle.Size = New System.Drawing.Size(140, 14)
    Me.lblExampleTitle.TabIndex = 0
    Me.lblExampleTitle.Text = "Beispiel-Fenster§06317§"
    '
    'pnlExampleFrame
    '
    Me.pnlExampleFrame.BackColor = System.Drawing.SystemColors.Control
    Me.pnlExampleFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnlExampleFrame.Controls.Add(Me.cmdFrameGen_3)
    Me.pnlExampleFrame.Controls.Add(Me.lblFrameTask)
    Me.pnlExampleFrame.Controls.Add(Me.cmdFrameGen_2)
    Me.pnlExampleFrame.Controls.Add(Me.cmdFrameGen_1)
    Me.pnlExampleFrame.Controls.Add(Me.lblFrameTrain_3)
    Me.pnlExampleFrame.Controls.Add(Me.lblFrameTrain_2)
    Me.pnlExampleFrame.Controls.Add(Me.lblFrameTrain_0)
    Me.pnlExampleFrame.Controls.Add(Me.lblFrameTrain_1)
    Me.pnlExampleFrame.Controls.Add(Me.lblFrameTrain)
    Me.pnlExampleFrame.Controls.Add(Me.lblFrameFile)
    Me.pnlExampleFrame.Controls.Add(Me.lblFrameSymbol)
    Me.pnlExampleFrame.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.pnlExampleFrame.ForeColor = System.Drawing.SystemColors.ControlText
    Me.pnlExampleFrame.Location = New System.Drawing.Point(12, 185)
    Me.pnlExampleFrame.Name = "pnlExampleFrame"
    Me.pnlExampleFrame.Size = New System.Drawing.Size(408, 304)
    Me.pnlExampleFrame.TabIndex = 11
    Me.pnlExampleFrame.Visible = False
    '
    'lblFrameTask
    '
    Me.lblFrameTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblFrameTask.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(196, Byte), Integer))
    Me.lblFrameTask.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblFrameTask.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblFrameTask.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblFrameTask.Location = New System.Drawing.Point(334, 52)
    Me.lblFrameTask.Name = "lblFrameTask"
    Me.lblFrameTask.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblFrameTask.Size = New System.Drawing.Size(7, 7)
    Me.lblFrameTask.TabIndex = 67
    '
    'lblFrameTrain_3
    '
    Me.lblFrameTrain_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblFrameTrain_3.AutoSize = True
    Me.lblFrameTrain_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(160, Byte), Integer))
    Me.lblFrameTrain_3.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblFrameTrain_3.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblFrameTrain_3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblFrameTrain_3.Location = New System.Drawing.Point(344, 88)
    Me.lblFrameTrain_3.Name = "lblFrameTrain_3"
    Me.lblFrameTrain_3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblFrameTrain_3.Size = New System.Drawing.Size(86, 14)
    Me.lblFrameTrain_3.TabIndex = 66
    Me.lblFrameTrain_3.Text = "Beispiel§06318§"
    '
    'lblFrameTrain_2
    '
    Me.lblFrameTrain_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblFrameTrain_2.AutoSize = True
    Me.lblFrameTrain_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(160, Byte), Integer))
    Me.lblFrameTrain_2.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblFrameTrain_2.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblFrameTrain_2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblFrameTrain_2.Location = New System.Drawing.Point(344, 68)
    Me.lblFrameTrain_2.Name = "lblFrameTrain_2"
    Me.lblFrameTrain_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblFrameTrain_2.Size = New System.Drawing.Size(86, 14)
    Me.lblFrameTrain_2.TabIndex = 65
    Me.lblFrameTrain_2.Text = "Beispiel§06319§"
    '
    'lblFrameTrain_0
    '
    Me.lblFrameTrain_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblFrameTrain_0.AutoSize = True
    Me.lblFrameTrain_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(160, Byte), Integer))
    Me.lblFrameTrain_0.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblFrameTrain_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblFrameTrain_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblFrameTrain_0.Location = New System.Drawing.Point(336, 24)
    Me.lblFrameTrain_0.Name = "lblFrameTrain_0"
    Me.lblFrameTrain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblFrameTrain_0.Size = New System.Drawing.Size(93, 14)
    Me.lblFrameTrain_0.TabIndex = 63
    Me.lblFrameTrain_0.Text = "Beispiel§06320§"
    '
    'lblFrameTrain_1
    '
    Me.lblFrameTrain_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblFrameTrain_1.AutoSize = True
    Me.lblFrameTrain_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(160, Byte), Integer))
    Me.lblFrameTrain_1.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblFrameTrain_1.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblFrameTrain_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblFrameTrain_1.Location = New System.Drawing.Point(344, 48)
    Me.lblFrameTrain_1.Name = "lblFrameTrain_1"
    Me.lblFrameTrain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblFrameTrain_1.Size = New System.Drawing.Size(86, 14)
    Me.lblFrameTrain_1.TabIndex = 64
    Me.lblFrameTrain_1.Text = "Beispiel§06321§"
    '
    'lblFrameTrain
    '
    Me.lblFrameTrain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblFrameTrain.BackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(234, Byte), Integer))
    Me.lblFrameTrain.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblFrameTrain.Location = New System.Drawing.Point(324, 0)
    Me.lblFrameTrain.Name = "lblFrameTrain"
    Me.lblFrameTrain.Size = New System.Drawing.Size(82, 256)
    Me.lblFrameTrain.TabIndex = 4
    '
    'lblFrameFile
    '
    Me.lblFrameFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblFrameFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(44, Byte), Integer))
    Me.lblFrameFile.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblFrameFile.Location = New System.Drawing.Point(0, 0)
    Me.lblFrameFile.Name = "lblFrameFile"
    Me.lblFrameFile.Size = New System.Drawing.Size(82, 256)
    Me.lblFrameFile.TabIndex = 3
    '
    'lblFrameSymbol
    '
    Me.lblFrameSymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblFrameSymbol.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(196, Byte), Integer))
    Me.lblFrameSymbol.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblFrameSymbol.Location = New System.Drawing.Point(0, 264)
    Me.lblFrameSymbol.Name = "lblFrameSymbol"
    Me.lblFrameSymbol.Size = New System.Drawing.Size(406, 40)
    Me.lblFrameSymbol.TabIndex = 5
    '
    'cmdChangesSave
    '
    Me.cmdChangesSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdChangesSave.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdChangesSave.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdChangesSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdChangesSave.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdChangesSave.Location = New System.Drawing.Point(8, 326)
    Me.cmdChangesSave.Name = "cmdChangesSave"
    Me.cmdChangesSave.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdChangesSave.Size = New System.Drawing.Size(216, 25)
    Me.cmdChangesSave.TabIndex = 2
    Me.cmdChangesSave.Text = "Änderungen &speichern§06322§"
    Me.cmdChangesSave.UseVisualStyleBackColor = False
    '
    'cmdChangesSaveAs
    '
    Me.cmdChangesSaveAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdChangesSaveAs.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdChangesSaveAs.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdChangesSaveAs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdChangesSaveAs.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdChangesSaveAs.Location = New System.Drawing.Point(224, 326)
    Me.cmdChangesSaveAs.Name = "cmdChangesSaveAs"
    Me.cmdChangesSaveAs.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdChangesSaveAs.Size = New System.Drawing.Size(112, 25)
    Me.cmdChangesSaveAs.TabIndex = 3
    Me.cmdChangesSaveAs.Text = "Speichern &unter§06323§"
    Me.cmdChangesSaveAs.UseVisualStyleBackColor = False
    '
    'cmdChangesReject
    '
    Me.cmdChangesReject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdChangesReject.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdChangesReject.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdChangesReject.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdChangesReject.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdChangesReject.Location = New System.Drawing.Point(336, 326)
    Me.cmdChangesReject.Name = "cmdChangesReject"
    Me.cmdChangesReject.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdChangesReject.Size = New System.Drawing.Size(112, 25)
    Me.cmdChangesReject.TabIndex = 4
    Me.cmdChangesReject.Text = "&Verwerfen§06324§"
    Me.cmdChangesReject.UseVisualStyleBackColor = False
    '
    'lblFile
    '
    Me.lblFile.AutoSize = True
    Me.lblFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblFile.Location = New System.Drawing.Point(24, 29)
    Me.lblFile.Name = "lblFile"
    Me.lblFile.Size = New System.Drawing.Size(120, 14)
    Me.lblFile.TabIndex = 0
    Me.lblFile.Text = "Farbschema:§06325§"
    '
    'cboFile
    '
    Me.cboFile.DropDownHeight = 292
    Me.cboFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
    Me.cboFile.FormattingEnabled = True
    Me.cboFile.IntegralHeight = False
    Me.cboFile.Location = New System.Drawing.Point(116, 25)
    Me.cboFile.Name = "cboFile"
    Me.cboFile.Size = New System.Drawing.Size(144, 22)
    Me.cboFile.TabIndex = 1
    '
    'cmdFileDelete
    '
    Me.cmdFileDelete.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdFileDelete.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFileDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdFileDelete.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdFileDelete.Location = New System.Drawing.Point(272, 56)
    Me.cmdFileDelete.Name = "cmdFileDelete"
    Me.cmdFileDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFileDelete.Size = New System.Drawing.Size(144, 25)
    Me.cmdFileDelete.TabIndex = 3
    Me.cmdFileDelete.Text = "Farbschema löschen§06326§"
    Me.cmdFileDelete.UseVisualStyleBackColor = False
    '
    'cmdChangeUndo
    '
    Me.cmdChangeUndo.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdChangeUndo.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdChangeUndo.Enabled = False
    Me.cmdChangeUndo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdChangeUndo.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdChangeUndo.Location = New System.Drawing.Point(232, 68)
    Me.cmdChangeUndo.Name = "cmdChangeUndo"
    Me.cmdChangeUndo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdChangeUndo.Size = New System.Drawing.Size(88, 25)
    Me.cmdChangeUndo.TabIndex = 6
    Me.cmdChangeUndo.Text = "&Rückgängig§06327§"
    Me.cmdChangeUndo.UseVisualStyleBackColor = False
    '
    'cmdChangeRedo
    '
    Me.cmdChangeRedo.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdChangeRedo.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdChangeRedo.Enabled = False
    Me.cmdChangeRedo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdChangeRedo.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdChangeRedo.Location = New System.Drawing.Point(320, 68)
    Me.cmdChangeRedo.Name = "cmdChangeRedo"
    Me.cmdChangeRedo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdChangeRedo.Size = New System.Drawing.Size(88, 25)
    Me.cmdChangeRedo.TabIndex = 7
    Me.cmdChangeRedo.Text = "&Wiederholen§06328§"
    Me.cmdChangeRedo.UseVisualStyleBackColor = False
    '
    'lblTransfer
    '
    Me.lblTransfer.AutoSize = True
    Me.lblTransfer.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblTransfer.Location = New System.Drawing.Point(16, 16)
    Me.lblTransfer.Name = "lblTransfer"
    Me.lblTransfer.Size = New System.Drawing.Size(217, 14)
    Me.lblTransfer.TabIndex = 0
    Me.lblTransfer.Text = "Farben importieren / zurücksetzen:§06329§"
    '
    'cmdFileCopy
    '
    Me.cmdFileCopy.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdFileCopy.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFileCopy.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdFileCopy.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdFileCopy.Location = New System.Drawing.Point(272, 24)
    Me.cmdFileCopy.Name = "cmdFileCopy"
    Me.cmdFileCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFileCopy.Size = New System.Drawing.Size(144, 25)
    Me.cmdFileCopy.TabIndex = 2
    Me.cmdFileCopy.Text = "Kopie erstellen§06330§"
    Me.cmdFileCopy.UseVisualStyleBackColor = False
    '
    'lblInfo
    '
    Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblInfo.Location = New System.Drawing.Point(456, 328)
    Me.lblInfo.Name = "lblInfo"
    Me.lblInfo.Size = New System.Drawing.Size(190, 40)
    Me.lblInfo.TabIndex = 5
    Me.lblInfo.Text = "Hinweis: Im Menü 'Anwender / Name, Sprache, Farbschema, Passwort' können Sie best" &
        "immen, welches Farbschema Sie verwenden möchten.§06331§"
    '
    'tabColors
    '
    Me.tabColors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.tabColors.Controls.Add(Me.tpgCategory)
    Me.tabColors.Controls.Add(Me.tpgExample)
    Me.tabColors.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.tabColors.Location = New System.Drawing.Point(8, 16)
    Me.tabColors.Name = "tabColors"
    Me.tabColors.SelectedIndex = 0
    Me.tabColors.Size = New System.Drawing.Size(440, 302)
    Me.tabColors.TabIndex = 0
    '
    'tpgCategory
    '
    Me.tpgCategory.BackColor = System.Drawing.SystemColors.Highlight
    Me.tpgCategory.Controls.Add(Me.chkShowHSB)
    Me.tpgCategory.Controls.Add(Me.chkShowRGB)
    Me.tpgCategory.Controls.Add(Me.chkSortByHue)
    Me.tpgCategory.Controls.Add(Me.chkIgnoreBlack)
    Me.tpgCategory.Controls.Add(Me.cmdCategoryNone)
    Me.tpgCategory.Controls.Add(Me.cmdFileDelete)
    Me.tpgCategory.Controls.Add(Me.cmdCategoryAll)
    Me.tpgCategory.Controls.Add(Me.cmdFileCopy)
    Me.tpgCategory.Controls.Add(Me.Label1)
    Me.tpgCategory.Controls.Add(Me.cboFile)
    Me.tpgCategory.Controls.Add(Me.lstCategory)
    Me.tpgCategory.Controls.Add(Me.lblFile)
    Me.tpgCategory.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.tpgCategory.Location = New System.Drawing.Point(4, 23)
    Me.tpgCategory.Name = "tpgCategory"
    Me.tpgCategory.Padding = New System.Windows.Forms.Padding(3)
    Me.tpgCategory.Size = New System.Drawing.Size(432, 275)
    Me.tpgCategory.TabIndex = 0
    Me.tpgCategory.Text = "Farbschema und Kategorien§06332§"
    '
    'chkShowHSB
    '
    Me.chkShowHSB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.chkShowHSB.AutoSize = True
    Me.chkShowHSB.Checked = True
    Me.chkShowHSB.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkShowHSB.Location = New System.Drawing.Point(24, 206)
    Me.chkShowHSB.Name = "chkShowHSB"
    Me.chkShowHSB.Size = New System.Drawing.Size(279, 18)
    Me.chkShowHSB.TabIndex = 9
    Me.chkShowHSB.Text = "FSH-Spalte anzeigen (Farbton / Sättigung / Helligkeit)"
    Me.chkShowHSB.UseVisualStyleBackColor = True
    '
    'chkShowRGB
    '
    Me.chkShowRGB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.chkShowRGB.AutoSize = True
    Me.chkShowRGB.Checked = True
    Me.chkShowRGB.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkShowRGB.Location = New System.Drawing.Point(24, 186)
    Me.chkShowRGB.Name = "chkShowRGB"
    Me.chkShowRGB.Size = New System.Drawing.Size(219, 18)
    Me.chkShowRGB.TabIndex = 8
    Me.chkShowRGB.Text = "RGB-Spalte anzeigen (Rot / Grün / Blau)"
    Me.chkShowRGB.UseVisualStyleBackColor = True
    '
    'chkSortByHue
    '
    Me.chkSortByHue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.chkSortByHue.AutoSize = True
    Me.chkSortByHue.Location = New System.Drawing.Point(24, 246)
    Me.chkSortByHue.Name = "chkSortByHue"
    Me.chkSortByHue.Size = New System.Drawing.Size(283, 18)
    Me.chkSortByHue.TabIndex = 11
    Me.chkSortByHue.Text = "Nach Farbton / Sättigung / Helligkeit sortieren§06333§"
    Me.chkSortByHue.UseVisualStyleBackColor = True
    '
    'chkIgnoreBlack
    '
    Me.chkIgnoreBlack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.chkIgnoreBlack.AutoSize = True
    Me.chkIgnoreBlack.Location = New System.Drawing.Point(24, 226)
    Me.chkIgnoreBlack.Name = "chkIgnoreBlack"
    Me.chkIgnoreBlack.Size = New System.Drawing.Size(295, 18)
    Me.chkIgnoreBlack.TabIndex = 10
    Me.chkIgnoreBlack.Text = "Schwarze Farben (Text / Linien) nicht auflisten§06334§"
    Me.chkIgnoreBlack.UseVisualStyleBackColor = True
    '
    'cmdCategoryNone
    '
    Me.cmdCategoryNone.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdCategoryNone.Location = New System.Drawing.Point(144, 92)
    Me.cmdCategoryNone.Name = "cmdCategoryNone"
    Me.cmdCategoryNone.Size = New System.Drawing.Size(120, 24)
    Me.cmdCategoryNone.TabIndex = 6
    Me.cmdCategoryNone.Text = "Keine§06335§"
    Me.cmdCategoryNone.UseVisualStyleBackColor = False
    '
    'cmdCategoryAll
    '
    Me.cmdCategoryAll.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdCategoryAll.Location = New System.Drawing.Point(24, 92)
    Me.cmdCategoryAll.Name = "cmdCategoryAll"
    Me.cmdCategoryAll.Size = New System.Drawing.Size(120, 24)
    Me.cmdCategoryAll.TabIndex = 5
    Me.cmdCategoryAll.Text = "Alle§06336§"
    Me.cmdCategoryAll.UseVisualStyleBackColor = False
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.Label1.Location = New System.Drawing.Point(24, 72)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(178, 14)
    Me.Label1.TabIndex = 4
    Me.Label1.Text = "Farbkategorien bearbeiten:§06337§"
    '
    'lstCategory
    '
    Me.lstCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lstCategory.CheckOnClick = True
    Me.lstCategory.FormattingEnabled = True
    Me.lstCategory.Location = New System.Drawing.Point(24, 124)
    Me.lstCategory.Name = "lstCategory"
    Me.lstCategory.Size = New System.Drawing.Size(240, 49)
    Me.lstCategory.TabIndex = 7
    '
    'tpgExample
    '
    Me.tpgExample.BackColor = System.Drawing.SystemColors.Highlight
    Me.tpgExample.Controls.Add(Me.cboTransferFile)
    Me.tpgExample.Controls.Add(Me.chkChangeIdenticalColors)
    Me.tpgExample.Controls.Add(Me.Label2)
    Me.tpgExample.Controls.Add(Me.cmdTransferToAll)
    Me.tpgExample.Controls.Add(Me.cmdChangeRedo)
    Me.tpgExample.Controls.Add(Me.cmdChangeUndo)
    Me.tpgExample.Controls.Add(Me.cmdTransferToSelection)
    Me.tpgExample.Controls.Add(Me.cmdChangeColor)
    Me.tpgExample.Controls.Add(Me.lblTransfer)
    Me.tpgExample.Controls.Add(Me.cboPicExample)
    Me.tpgExample.Controls.Add(Me.pnlExampleFrame)
    Me.tpgExample.Controls.Add(Me.lblExamplePic)
    Me.tpgExample.Controls.Add(Me.picExample)
    Me.tpgExample.Controls.Add(Me.vsbExample)
    Me.tpgExample.Controls.Add(Me.chkAutoExample)
    Me.tpgExample.Controls.Add(Me.pnlExampleWindow)
    Me.tpgExample.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.tpgExample.Location = New System.Drawing.Point(4, 23)
    Me.tpgExample.Name = "tpgExample"
    Me.tpgExample.Padding = New System.Windows.Forms.Padding(3)
    Me.tpgExample.Size = New System.Drawing.Size(432, 275)
    Me.tpgExample.TabIndex = 1
    Me.tpgExample.Text = "Farben bearbeiten§06338§"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.Label2.Location = New System.Drawing.Point(16, 41)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(82, 14)
    Me.Label2.TabIndex = 1
    Me.Label2.Text = "Quelle:§06339§"
    '
    'pnlExampleWindow
    '
    Me.pnlExampleWindow.BackColor = System.Drawing.SystemColors.Control
    Me.pnlExampleWindow.Controls.Add(Me.txtExample_0)
    Me.pnlExampleWindow.Controls.Add(Me.chkExample_0)
    Me.pnlExampleWindow.Controls.Add(Me.lblExampleTitle)
    Me.pnlExampleWindow.Controls.Add(Me.cmdExample_0)
    Me.pnlExampleWindow.Controls.Add(Me.tabExample)
    Me.pnlExampleWindow.Controls.Add(Me.lblExample_0)
    Me.pnlExampleWindow.ForeColor = System.Drawing.SystemColors.ControlText
    Me.pnlExampleWindow.Location = New System.Drawing.Point(12, 185)
    Me.pnlExampleWindow.Name = "pnlExampleWindow"
    Me.pnlExampleWindow.Size = New System.Drawing.Size(408, 408)
    Me.pnlExampleWindow.TabIndex = 12
    '
    'picHint
    '
    Me.picHint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
    Me.picHint.Location = New System.Drawing.Point(734, 0)
    Me.picHint.Name = "picHint"
    Me.picHint.Size = New System.Drawing.Size(16, 16)
    Me.picHint.TabIndex = 67
    Me.picHint.TabStop = False
    '
    'frmColors
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.SystemColors.Highlight
    Me.ClientSize = New System.Drawing.Size(752, 366)
    Me.Controls.Add(Me.picHint)
    Me.Controls.Add(Me.tabColors)
    Me.Controls.Add(Me.lblInfo)
    Me.Controls.Add(Me.cmdChangesReject)
    Me.Controls.Add(Me.cmdChangesSaveAs)
    Me.Controls.Add(Me.cmdChangesSave)
    Me.Controls.Add(Me.lvwColors)
    Me.Controls.Add(Me.cmdCancel)
    Me.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.HelpButton = True
    Me.KeyPreview = True
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(760, 400)
    Me.Name = "frmColors"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = ""
    CType(Me.picExample, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabExample.ResumeLayout(False)
    Me.tpgExample_1.ResumeLayout(False)
    Me.tpgExample_1.PerformLayout()
    Me.pnlExampleFrame.ResumeLayout(False)
    Me.pnlExampleFrame.PerformLayout()
    Me.tabColors.ResumeLayout(False)
    Me.tpgCategory.ResumeLayout(False)
    Me.tpgCategory.PerformLayout()
    Me.tpgExample.ResumeLayout(False)
    Me.tpgExample.PerformLayout()
    Me.pnlExampleWindow.ResumeLayout(False)
    Me.pnlExampleWindow.PerformLayout()
    CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

End Class
