Partial Class uctCrossword
	Inherits System.Windows.Forms.UserControl
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctCrossword))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtIMEField = New System.Windows.Forms.TextBox()
		Me.pnlCrossword = New System.Windows.Forms.Panel()
		Me.chkIMEField = New System.Windows.Forms.CheckBox()
		Me.cmdDirec_3 = New System.Windows.Forms.Button()
		Me.imlArrow = New System.Windows.Forms.ImageList(Me.components)
		Me.cmdDirec_2 = New System.Windows.Forms.Button()
		Me.cmdDirec_1 = New System.Windows.Forms.Button()
		Me.cmdDirec_0 = New System.Windows.Forms.Button()
		Me.picSpecialChar = New System.Windows.Forms.PictureBox()
		Me.vsbText_3 = New System.Windows.Forms.VScrollBar()
		Me.vsbText_2 = New System.Windows.Forms.VScrollBar()
		Me.vsbText_1 = New System.Windows.Forms.VScrollBar()
		Me.vsbText_0 = New System.Windows.Forms.VScrollBar()
		Me.picText_0 = New System.Windows.Forms.PictureBox()
		Me.picText_2 = New System.Windows.Forms.PictureBox()
		Me.lblWordsLeft_0 = New System.Windows.Forms.Label()
		Me.lblWordsLeft_1 = New System.Windows.Forms.Label()
		Me.lblWordsLeft_2 = New System.Windows.Forms.Label()
		Me.lblWordsLeft_3 = New System.Windows.Forms.Label()
		Me.picText_3 = New System.Windows.Forms.PictureBox()
		Me.picText_1 = New System.Windows.Forms.PictureBox()
		Me.pnlSearchPuzzle = New System.Windows.Forms.Panel()
		Me.cmdBackToSearch = New System.Windows.Forms.Button()
		Me.cmdAutoFind = New System.Windows.Forms.Button()
		Me.lstToFind = New System.Windows.Forms.ListBox()
		Me.lstFound = New System.Windows.Forms.ListBox()
		Me.lblToFind = New System.Windows.Forms.Label()
		Me.lblFound = New System.Windows.Forms.Label()
		Me.picCrossword = New System.Windows.Forms.PictureBox()
		Me.mnsMain = New System.Windows.Forms.MenuStrip()
		Me.mmuUnit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuCancel = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuSettings = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuOptions = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuFont = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuFontSize_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuFontSize_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuFontSize_2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuFontSize_3 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuFontSize_4 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuFontSize_5 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuText = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuTextPos_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuTextPos_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuTextPos_2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuTextPos_3 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuSepTextSize = New System.Windows.Forms.ToolStripSeparator()
		Me.mmuTextSize_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuTextSize_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuTextSize_2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuTextSize_3 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuTextSize_4 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuMistakes = New System.Windows.Forms.ToolStripMenuItem()
		Me.mmuShowMistakes = New System.Windows.Forms.ToolStripMenuItem()
		Me.pnlCrossword.SuspendLayout()
		CType(Me.picSpecialChar, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picText_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picText_2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picText_3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picText_1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlSearchPuzzle.SuspendLayout()
		CType(Me.picCrossword, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.mnsMain.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtIMEField
		'
		Me.txtIMEField.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtIMEField.Location = New System.Drawing.Point(24, 360)
		Me.txtIMEField.Name = "txtIMEField"
		Me.txtIMEField.Size = New System.Drawing.Size(32, 26)
		Me.txtIMEField.TabIndex = 133
		Me.ToolTip1.SetToolTip(Me.txtIMEField, "Geben Sie hier chinesische, japanische oder koreanische Zeichen ein, die ins Räts" & _
		"elfeld eingetragen werden sollen§08459§")
		Me.txtIMEField.Visible = False
		'
		'pnlCrossword
		'
		Me.pnlCrossword.BackColor = System.Drawing.SystemColors.Control
		Me.pnlCrossword.Controls.Add(Me.chkIMEField)
		Me.pnlCrossword.Controls.Add(Me.txtIMEField)
		Me.pnlCrossword.Controls.Add(Me.cmdDirec_3)
		Me.pnlCrossword.Controls.Add(Me.cmdDirec_2)
		Me.pnlCrossword.Controls.Add(Me.cmdDirec_1)
		Me.pnlCrossword.Controls.Add(Me.cmdDirec_0)
		Me.pnlCrossword.Controls.Add(Me.picSpecialChar)
		Me.pnlCrossword.Controls.Add(Me.vsbText_3)
		Me.pnlCrossword.Controls.Add(Me.vsbText_2)
		Me.pnlCrossword.Controls.Add(Me.vsbText_1)
		Me.pnlCrossword.Controls.Add(Me.vsbText_0)
		Me.pnlCrossword.Controls.Add(Me.picText_0)
		Me.pnlCrossword.Controls.Add(Me.picText_2)
		Me.pnlCrossword.Controls.Add(Me.lblWordsLeft_0)
		Me.pnlCrossword.Controls.Add(Me.lblWordsLeft_1)
		Me.pnlCrossword.Controls.Add(Me.lblWordsLeft_2)
		Me.pnlCrossword.Controls.Add(Me.lblWordsLeft_3)
		Me.pnlCrossword.Controls.Add(Me.picText_3)
		Me.pnlCrossword.Controls.Add(Me.picText_1)
		Me.pnlCrossword.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlCrossword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlCrossword.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlCrossword.Location = New System.Drawing.Point(0, 24)
		Me.pnlCrossword.Name = "pnlCrossword"
		Me.pnlCrossword.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlCrossword.Size = New System.Drawing.Size(169, 465)
		Me.pnlCrossword.TabIndex = 102
		Me.pnlCrossword.Visible = False
		'
		'chkIMEField
		'
		Me.chkIMEField.AutoSize = True
		Me.chkIMEField.Checked = True
		Me.chkIMEField.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkIMEField.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.chkIMEField.Location = New System.Drawing.Point(8, 360)
		Me.chkIMEField.Name = "chkIMEField"
		Me.chkIMEField.Size = New System.Drawing.Size(15, 14)
		Me.chkIMEField.TabIndex = 134
		Me.chkIMEField.UseVisualStyleBackColor = True
		Me.chkIMEField.Visible = False
		'
		'cmdDirec_3
		'
		Me.cmdDirec_3.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDirec_3.FlatAppearance.BorderSize = 0
		Me.cmdDirec_3.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDirec_3.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
		Me.cmdDirec_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdDirec_3.ImageKey = mstrIMAGE_KEY_ARROW_LEFT_DOWN
		Me.cmdDirec_3.ImageList = Me.imlArrow
		Me.cmdDirec_3.Location = New System.Drawing.Point(10, 269)
		Me.cmdDirec_3.Name = "cmdDirec_3"
		Me.cmdDirec_3.Size = New System.Drawing.Size(27, 27)
		Me.cmdDirec_3.TabIndex = 128
		Me.cmdDirec_3.UseVisualStyleBackColor = False
		'
		'imlArrow
		'
		Me.imlArrow.ImageStream = CType(resources.GetObject("imlArrow.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlArrow.TransparentColor = System.Drawing.Color.White
		Me.imlArrow.Images.SetKeyName(0, mstrIMAGE_KEY_ARROW_UP)
		Me.imlArrow.Images.SetKeyName(1, mstrIMAGE_KEY_ARROW_RIGHT_UP)
		Me.imlArrow.Images.SetKeyName(2, mstrIMAGE_KEY_ARROW_RIGHT)
		Me.imlArrow.Images.SetKeyName(3, mstrIMAGE_KEY_ARROW_RIGHT_DOWN)
		Me.imlArrow.Images.SetKeyName(4, mstrIMAGE_KEY_ARROW_DOWN)
		Me.imlArrow.Images.SetKeyName(5, mstrIMAGE_KEY_ARROW_LEFT_DOWN)
		Me.imlArrow.Images.SetKeyName(6, mstrIMAGE_KEY_ARROW_LEFT)
		Me.imlArrow.Images.SetKeyName(7, mstrIMAGE_KEY_ARROW_LEFT_UP)
		'
		'cmdDirec_2
		'
		Me.cmdDirec_2.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDirec_2.FlatAppearance.BorderSize = 0
		Me.cmdDirec_2.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDirec_2.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
		Me.cmdDirec_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdDirec_2.ImageKey = mstrIMAGE_KEY_ARROW_RIGHT_DOWN
		Me.cmdDirec_2.ImageList = Me.imlArrow
		Me.cmdDirec_2.Location = New System.Drawing.Point(10, 181)
		Me.cmdDirec_2.Name = "cmdDirec_2"
		Me.cmdDirec_2.Size = New System.Drawing.Size(27, 27)
		Me.cmdDirec_2.TabIndex = 127
		Me.cmdDirec_2.UseVisualStyleBackColor = False
		'
		'cmdDirec_1
		'
		Me.cmdDirec_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDirec_1.FlatAppearance.BorderSize = 0
		Me.cmdDirec_1.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDirec_1.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
		Me.cmdDirec_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdDirec_1.ImageKey = mstrIMAGE_KEY_ARROW_DOWN
		Me.cmdDirec_1.ImageList = Me.imlArrow
		Me.cmdDirec_1.Location = New System.Drawing.Point(10, 93)
		Me.cmdDirec_1.Name = "cmdDirec_1"
		Me.cmdDirec_1.Size = New System.Drawing.Size(27, 27)
		Me.cmdDirec_1.TabIndex = 126
		Me.cmdDirec_1.UseVisualStyleBackColor = False
		'
		'cmdDirec_0
		'
		Me.cmdDirec_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDirec_0.FlatAppearance.BorderSize = 0
		Me.cmdDirec_0.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Highlight
		Me.cmdDirec_0.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
		Me.cmdDirec_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdDirec_0.ImageKey = mstrIMAGE_KEY_ARROW_RIGHT
		Me.cmdDirec_0.ImageList = Me.imlArrow
		Me.cmdDirec_0.Location = New System.Drawing.Point(10, 5)
		Me.cmdDirec_0.Name = "cmdDirec_0"
		Me.cmdDirec_0.Size = New System.Drawing.Size(27, 27)
		Me.cmdDirec_0.TabIndex = 125
		Me.cmdDirec_0.UseVisualStyleBackColor = False
		'
		'picSpecialChar
		'
		Me.picSpecialChar.BackColor = System.Drawing.SystemColors.Window
		Me.picSpecialChar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.picSpecialChar.Cursor = System.Windows.Forms.Cursors.Default
		Me.picSpecialChar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picSpecialChar.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picSpecialChar.Location = New System.Drawing.Point(60, 360)
		Me.picSpecialChar.Name = "picSpecialChar"
		Me.picSpecialChar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picSpecialChar.Size = New System.Drawing.Size(100, 21)
		Me.picSpecialChar.TabIndex = 120
		Me.picSpecialChar.TabStop = False
		Me.picSpecialChar.Visible = False
		'
		'vsbText_3
		'
		Me.vsbText_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.vsbText_3.LargeChange = 1
		Me.vsbText_3.Location = New System.Drawing.Point(149, 296)
		Me.vsbText_3.Maximum = 32767
		Me.vsbText_3.Name = "vsbText_3"
		Me.vsbText_3.Size = New System.Drawing.Size(12, 57)
		Me.vsbText_3.TabIndex = 11
		Me.vsbText_3.Visible = False
		'
		'vsbText_2
		'
		Me.vsbText_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.vsbText_2.LargeChange = 1
		Me.vsbText_2.Location = New System.Drawing.Point(149, 208)
		Me.vsbText_2.Maximum = 32767
		Me.vsbText_2.Name = "vsbText_2"
		Me.vsbText_2.Size = New System.Drawing.Size(12, 57)
		Me.vsbText_2.TabIndex = 8
		Me.vsbText_2.Visible = False
		'
		'vsbText_1
		'
		Me.vsbText_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.vsbText_1.LargeChange = 1
		Me.vsbText_1.Location = New System.Drawing.Point(149, 120)
		Me.vsbText_1.Maximum = 32767
		Me.vsbText_1.Name = "vsbText_1"
		Me.vsbText_1.Size = New System.Drawing.Size(12, 57)
		Me.vsbText_1.TabIndex = 5
		Me.vsbText_1.Visible = False
		'
		'vsbText_0
		'
		Me.vsbText_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.vsbText_0.LargeChange = 1
		Me.vsbText_0.Location = New System.Drawing.Point(149, 32)
		Me.vsbText_0.Maximum = 32767
		Me.vsbText_0.Name = "vsbText_0"
		Me.vsbText_0.Size = New System.Drawing.Size(12, 57)
		Me.vsbText_0.TabIndex = 2
		Me.vsbText_0.Visible = False
		'
		'picText_0
		'
		Me.picText_0.BackColor = System.Drawing.SystemColors.Window
		Me.picText_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.picText_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picText_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picText_0.Location = New System.Drawing.Point(9, 33)
		Me.picText_0.Name = "picText_0"
		Me.picText_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picText_0.Size = New System.Drawing.Size(151, 55)
		Me.picText_0.TabIndex = 1
		Me.picText_0.TabStop = False
		'
		'picText_2
		'
		Me.picText_2.BackColor = System.Drawing.SystemColors.Window
		Me.picText_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.picText_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picText_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picText_2.Location = New System.Drawing.Point(9, 209)
		Me.picText_2.Name = "picText_2"
		Me.picText_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picText_2.Size = New System.Drawing.Size(151, 55)
		Me.picText_2.TabIndex = 7
		Me.picText_2.TabStop = False
		'
		'lblWordsLeft_0
		'
		Me.lblWordsLeft_0.BackColor = System.Drawing.SystemColors.Control
		Me.lblWordsLeft_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWordsLeft_0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWordsLeft_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWordsLeft_0.Location = New System.Drawing.Point(40, 12)
		Me.lblWordsLeft_0.Name = "lblWordsLeft_0"
		Me.lblWordsLeft_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWordsLeft_0.Size = New System.Drawing.Size(121, 17)
		Me.lblWordsLeft_0.TabIndex = 0
		Me.lblWordsLeft_0.Text = "25 Wörter§00409§"
		Me.lblWordsLeft_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblWordsLeft_1
		'
		Me.lblWordsLeft_1.BackColor = System.Drawing.SystemColors.Control
		Me.lblWordsLeft_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWordsLeft_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWordsLeft_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWordsLeft_1.Location = New System.Drawing.Point(40, 100)
		Me.lblWordsLeft_1.Name = "lblWordsLeft_1"
		Me.lblWordsLeft_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWordsLeft_1.Size = New System.Drawing.Size(121, 17)
		Me.lblWordsLeft_1.TabIndex = 3
		Me.lblWordsLeft_1.Text = "25 Wörter§00410§"
		Me.lblWordsLeft_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblWordsLeft_2
		'
		Me.lblWordsLeft_2.BackColor = System.Drawing.SystemColors.Control
		Me.lblWordsLeft_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWordsLeft_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWordsLeft_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWordsLeft_2.Location = New System.Drawing.Point(40, 188)
		Me.lblWordsLeft_2.Name = "lblWordsLeft_2"
		Me.lblWordsLeft_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWordsLeft_2.Size = New System.Drawing.Size(121, 17)
		Me.lblWordsLeft_2.TabIndex = 6
		Me.lblWordsLeft_2.Text = "25 Wörter§00411§"
		Me.lblWordsLeft_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblWordsLeft_3
		'
		Me.lblWordsLeft_3.BackColor = System.Drawing.SystemColors.Control
		Me.lblWordsLeft_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWordsLeft_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWordsLeft_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWordsLeft_3.Location = New System.Drawing.Point(40, 276)
		Me.lblWordsLeft_3.Name = "lblWordsLeft_3"
		Me.lblWordsLeft_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWordsLeft_3.Size = New System.Drawing.Size(121, 17)
		Me.lblWordsLeft_3.TabIndex = 9
		Me.lblWordsLeft_3.Text = "25 Wörter§00412§"
		Me.lblWordsLeft_3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'picText_3
		'
		Me.picText_3.BackColor = System.Drawing.SystemColors.Window
		Me.picText_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.picText_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picText_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picText_3.Location = New System.Drawing.Point(9, 297)
		Me.picText_3.Name = "picText_3"
		Me.picText_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picText_3.Size = New System.Drawing.Size(151, 55)
		Me.picText_3.TabIndex = 10
		Me.picText_3.TabStop = False
		'
		'picText_1
		'
		Me.picText_1.BackColor = System.Drawing.SystemColors.Window
		Me.picText_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.picText_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picText_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picText_1.Location = New System.Drawing.Point(9, 121)
		Me.picText_1.Name = "picText_1"
		Me.picText_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picText_1.Size = New System.Drawing.Size(151, 55)
		Me.picText_1.TabIndex = 4
		Me.picText_1.TabStop = False
		'
		'pnlSearchPuzzle
		'
		Me.pnlSearchPuzzle.BackColor = System.Drawing.SystemColors.Control
		Me.pnlSearchPuzzle.Controls.Add(Me.cmdBackToSearch)
		Me.pnlSearchPuzzle.Controls.Add(Me.cmdAutoFind)
		Me.pnlSearchPuzzle.Controls.Add(Me.lstToFind)
		Me.pnlSearchPuzzle.Controls.Add(Me.lstFound)
		Me.pnlSearchPuzzle.Controls.Add(Me.lblToFind)
		Me.pnlSearchPuzzle.Controls.Add(Me.lblFound)
		Me.pnlSearchPuzzle.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlSearchPuzzle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlSearchPuzzle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlSearchPuzzle.Location = New System.Drawing.Point(0, 24)
		Me.pnlSearchPuzzle.Name = "pnlSearchPuzzle"
		Me.pnlSearchPuzzle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlSearchPuzzle.Size = New System.Drawing.Size(169, 465)
		Me.pnlSearchPuzzle.TabIndex = 97
		Me.pnlSearchPuzzle.Visible = False
		'
		'cmdBackToSearch
		'
		Me.cmdBackToSearch.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBackToSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBackToSearch.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBackToSearch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBackToSearch.Location = New System.Drawing.Point(8, 200)
		Me.cmdBackToSearch.Name = "cmdBackToSearch"
		Me.cmdBackToSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBackToSearch.Size = New System.Drawing.Size(153, 33)
		Me.cmdBackToSearch.TabIndex = 108
		Me.cmdBackToSearch.Text = "&Zurücknehmen§00413§"
		Me.cmdBackToSearch.UseVisualStyleBackColor = False
		Me.cmdBackToSearch.Visible = False
		'
		'cmdAutoFind
		'
		Me.cmdAutoFind.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAutoFind.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAutoFind.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAutoFind.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAutoFind.Location = New System.Drawing.Point(8, 200)
		Me.cmdAutoFind.Name = "cmdAutoFind"
		Me.cmdAutoFind.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAutoFind.Size = New System.Drawing.Size(153, 33)
		Me.cmdAutoFind.TabIndex = 107
		Me.cmdAutoFind.Text = "&Vorsagen§00414§"
		Me.cmdAutoFind.UseVisualStyleBackColor = False
		Me.cmdAutoFind.Visible = False
		'
		'lstToFind
		'
		Me.lstToFind.BackColor = System.Drawing.SystemColors.Control
		Me.lstToFind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstToFind.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstToFind.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstToFind.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lstToFind.FormattingEnabled = True
		Me.lstToFind.ItemHeight = 16
		Me.lstToFind.Location = New System.Drawing.Point(8, 26)
		Me.lstToFind.Name = "lstToFind"
		Me.lstToFind.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstToFind.Size = New System.Drawing.Size(153, 162)
		Me.lstToFind.Sorted = True
		Me.lstToFind.TabIndex = 99
		'
		'lstFound
		'
		Me.lstFound.BackColor = System.Drawing.SystemColors.Control
		Me.lstFound.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstFound.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstFound.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstFound.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lstFound.FormattingEnabled = True
		Me.lstFound.ItemHeight = 16
		Me.lstFound.Location = New System.Drawing.Point(8, 266)
		Me.lstFound.Name = "lstFound"
		Me.lstFound.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstFound.Size = New System.Drawing.Size(153, 146)
		Me.lstFound.Sorted = True
		Me.lstFound.TabIndex = 98
		'
		'lblToFind
		'
		Me.lblToFind.BackColor = System.Drawing.SystemColors.Control
		Me.lblToFind.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblToFind.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblToFind.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToFind.Location = New System.Drawing.Point(8, 8)
		Me.lblToFind.Name = "lblToFind"
		Me.lblToFind.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblToFind.Size = New System.Drawing.Size(153, 17)
		Me.lblToFind.TabIndex = 101
		Me.lblToFind.Text = "Gesucht:§00415§"
		'
		'lblFound
		'
		Me.lblFound.BackColor = System.Drawing.SystemColors.Control
		Me.lblFound.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFound.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFound.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFound.Location = New System.Drawing.Point(8, 248)
		Me.lblFound.Name = "lblFound"
		Me.lblFound.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFound.Size = New System.Drawing.Size(153, 17)
		Me.lblFound.TabIndex = 100
		Me.lblFound.Text = "Gefunden:§00416§"
		'
		'picCrossword
		'
		Me.picCrossword.BackColor = System.Drawing.SystemColors.Control
		Me.picCrossword.Cursor = System.Windows.Forms.Cursors.Default
		Me.picCrossword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picCrossword.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picCrossword.Location = New System.Drawing.Point(176, 24)
		Me.picCrossword.Name = "picCrossword"
		Me.picCrossword.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picCrossword.Size = New System.Drawing.Size(544, 464)
		Me.picCrossword.TabIndex = 69
		Me.picCrossword.TabStop = False
		'
		'mnsMain
		'
		Me.mnsMain.BackColor = System.Drawing.SystemColors.Control
		Me.mnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuUnit, Me.mmuSettings, Me.mmuFont, Me.mmuText, Me.mmuMistakes})
		Me.mnsMain.Location = New System.Drawing.Point(0, 0)
		Me.mnsMain.Name = "mnsMain"
		Me.mnsMain.Size = New System.Drawing.Size(727, 24)
		Me.mnsMain.TabIndex = 103
		Me.mnsMain.Text = "MenuStrip1"
		Me.mnsMain.Visible = False
		'
		'mmuUnit
		'
		Me.mmuUnit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuCancel})
		Me.mmuUnit.Name = "mmuUnit"
		Me.mmuUnit.Size = New System.Drawing.Size(98, 20)
		Me.mmuUnit.Text = "Le&ktion§00417§"
		'
		'mmuCancel
		'
		Me.mmuCancel.Name = "mmuCancel"
		Me.mmuCancel.Size = New System.Drawing.Size(172, 22)
		Me.mmuCancel.Text = "&Abbrechen§00418§"
		'
		'mmuSettings
		'
		Me.mmuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuOptions})
		Me.mmuSettings.Name = "mmuSettings"
		Me.mmuSettings.Size = New System.Drawing.Size(130, 20)
		Me.mmuSettings.Text = "&Einstellungen§00419§"
		'
		'mmuOptions
		'
		Me.mmuOptions.Name = "mmuOptions"
		Me.mmuOptions.Size = New System.Drawing.Size(164, 22)
		Me.mmuOptions.Text = "&Optionen§00420§"
		'
		'mmuFont
		'
		Me.mmuFont.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuFontSize_0, Me.mmuFontSize_1, Me.mmuFontSize_2, Me.mmuFontSize_3, Me.mmuFontSize_4, Me.mmuFontSize_5})
		Me.mmuFont.Name = "mmuFont"
		Me.mmuFont.Size = New System.Drawing.Size(124, 20)
		Me.mmuFont.Text = "&Schriftgröße§00421§"
		Me.mmuFont.Visible = False
		'
		'mmuFontSize_0
		'
		Me.mmuFontSize_0.Name = "mmuFontSize_0"
		Me.mmuFontSize_0.Size = New System.Drawing.Size(215, 22)
		Me.mmuFontSize_0.Text = "&8 Punkte{{points}}§00422§"
		'
		'mmuFontSize_1
		'
		Me.mmuFontSize_1.Checked = True
		Me.mmuFontSize_1.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mmuFontSize_1.Name = "mmuFontSize_1"
		Me.mmuFontSize_1.Size = New System.Drawing.Size(215, 22)
		Me.mmuFontSize_1.Text = "&10 Punkte{{points}}§06377§"
		'
		'mmuFontSize_2
		'
		Me.mmuFontSize_2.Name = "mmuFontSize_2"
		Me.mmuFontSize_2.Size = New System.Drawing.Size(215, 22)
		Me.mmuFontSize_2.Text = "1&2 Punkte{{points}}§00424§"
		'
		'mmuFontSize_3
		'
		Me.mmuFontSize_3.Name = "mmuFontSize_3"
		Me.mmuFontSize_3.Size = New System.Drawing.Size(215, 22)
		Me.mmuFontSize_3.Text = "1&4 Punkte{{points}}§00425§"
		'
		'mmuFontSize_4
		'
		Me.mmuFontSize_4.Name = "mmuFontSize_4"
		Me.mmuFontSize_4.Size = New System.Drawing.Size(215, 22)
		Me.mmuFontSize_4.Text = "1&6 Punkte{{points}}§06378§"
		'
		'mmuFontSize_5
		'
		Me.mmuFontSize_5.Name = "mmuFontSize_5"
		Me.mmuFontSize_5.Size = New System.Drawing.Size(215, 22)
		Me.mmuFontSize_5.Text = "&20 Punkte{{points}}§06379§"
		'
		'mmuText
		'
		Me.mmuText.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuTextPos_0, Me.mmuTextPos_1, Me.mmuTextPos_2, Me.mmuTextPos_3, Me.mmuSepTextSize, Me.mmuTextSize_0, Me.mmuTextSize_1, Me.mmuTextSize_2, Me.mmuTextSize_3, Me.mmuTextSize_4})
		Me.mmuText.Name = "mmuText"
		Me.mmuText.Size = New System.Drawing.Size(111, 20)
		Me.mmuText.Text = "&Textfelder§00426§"
		'
		'mmuTextPos_0
		'
		Me.mmuTextPos_0.Name = "mmuTextPos_0"
		Me.mmuTextPos_0.Size = New System.Drawing.Size(221, 22)
		Me.mmuTextPos_0.Text = "Am &linken Rand§00427§"
		'
		'mmuTextPos_1
		'
		Me.mmuTextPos_1.Name = "mmuTextPos_1"
		Me.mmuTextPos_1.Size = New System.Drawing.Size(221, 22)
		Me.mmuTextPos_1.Text = "Am &rechten Rand§00428§"
		'
		'mmuTextPos_2
		'
		Me.mmuTextPos_2.Name = "mmuTextPos_2"
		Me.mmuTextPos_2.Size = New System.Drawing.Size(221, 22)
		Me.mmuTextPos_2.Text = "Am &oberen Rand§00429§"
		'
		'mmuTextPos_3
		'
		Me.mmuTextPos_3.Checked = True
		Me.mmuTextPos_3.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mmuTextPos_3.Name = "mmuTextPos_3"
		Me.mmuTextPos_3.Size = New System.Drawing.Size(221, 22)
		Me.mmuTextPos_3.Text = "Am &unteren Rand§00430§"
		'
		'mmuSepTextSize
		'
		Me.mmuSepTextSize.Name = "mmuSepTextSize"
		Me.mmuSepTextSize.Size = New System.Drawing.Size(218, 6)
		'
		'mmuTextSize_0
		'
		Me.mmuTextSize_0.Name = "mmuTextSize_0"
		Me.mmuTextSize_0.Size = New System.Drawing.Size(221, 22)
		Me.mmuTextSize_0.Text = "&10% des Bildschirms§00431§"
		'
		'mmuTextSize_1
		'
		Me.mmuTextSize_1.Checked = True
		Me.mmuTextSize_1.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mmuTextSize_1.Name = "mmuTextSize_1"
		Me.mmuTextSize_1.Size = New System.Drawing.Size(221, 22)
		Me.mmuTextSize_1.Text = "1&5% des Bildschirms§00432§"
		'
		'mmuTextSize_2
		'
		Me.mmuTextSize_2.Name = "mmuTextSize_2"
		Me.mmuTextSize_2.Size = New System.Drawing.Size(221, 22)
		Me.mmuTextSize_2.Text = "&20% des Bildschirms§00433§"
		'
		'mmuTextSize_3
		'
		Me.mmuTextSize_3.Name = "mmuTextSize_3"
		Me.mmuTextSize_3.Size = New System.Drawing.Size(221, 22)
		Me.mmuTextSize_3.Text = "25% des &Bildschirms§00434§"
		'
		'mmuTextSize_4
		'
		Me.mmuTextSize_4.Name = "mmuTextSize_4"
		Me.mmuTextSize_4.Size = New System.Drawing.Size(221, 22)
		Me.mmuTextSize_4.Text = "&40% des Bildschirms§00435§"
		'
		'mmuMistakes
		'
		Me.mmuMistakes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuShowMistakes})
		Me.mmuMistakes.Name = "mmuMistakes"
		Me.mmuMistakes.Size = New System.Drawing.Size(91, 20)
		Me.mmuMistakes.Text = "&Fehler§00436§"
		'
		'mmuShowMistakes
		'
		Me.mmuShowMistakes.Name = "mmuShowMistakes"
		Me.mmuShowMistakes.Size = New System.Drawing.Size(163, 22)
		Me.mmuShowMistakes.Text = "&Anzeigen§00437§"
		'
		'uctCrossword
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.pnlCrossword)
		Me.Controls.Add(Me.pnlSearchPuzzle)
		Me.Controls.Add(Me.picCrossword)
		Me.Controls.Add(Me.mnsMain)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(-4, 15)
		Me.Name = "uctCrossword"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Size = New System.Drawing.Size(727, 533)
		Me.pnlCrossword.ResumeLayout(False)
		Me.pnlCrossword.PerformLayout()
		CType(Me.picSpecialChar, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picText_0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picText_2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picText_3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picText_1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlSearchPuzzle.ResumeLayout(False)
		CType(Me.picCrossword, System.ComponentModel.ISupportInitialize).EndInit()
		Me.mnsMain.ResumeLayout(False)
		Me.mnsMain.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
