Partial Class uctDBEdit
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctDBEdit))
        '
        'cboCatTable_1
        '
        Me.cboCatTable_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCatTable_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCatTable_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCatTable_1.FormattingEnabled = True
        Me.cboCatTable_1.Location = New System.Drawing.Point(8, 10)
        Me.cboCatTable_1.Name = "cboCatTable_1"
        Me.cboCatTable_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCatTable_1.Size = New System.Drawing.Size(145, 22)
        Me.cboCatTable_1.TabIndex = 1
        Me.cboCatTable_1.Visible = False
        '
        'tpgEntry
        '
        Me.tpgEntry.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgEntry.Controls.Add(Me.pnlPhr2)
        Me.tpgEntry.Controls.Add(Me.pnlPhr1)
        Me.tpgEntry.Controls.Add(Me.pnlStudio1)
        Me.tpgEntry.Controls.Add(Me.pnlStudio2)
        Me.tpgEntry.Controls.Add(Me.pnlEdit)
        Me.tpgEntry.Controls.Add(Me.vsbNum)
        Me.tpgEntry.Controls.Add(Me.pnlWrd2)
        Me.tpgEntry.Controls.Add(Me.pnlWrd1)
        Me.tpgEntry.Controls.Add(Me.pnlAdd1)
        Me.tpgEntry.Controls.Add(Me.pnlAdd2)
        Me.tpgEntry.Controls.Add(Me.pnlMed1)
        Me.tpgEntry.Controls.Add(Me.pnlMed2)
        Me.tpgEntry.Controls.Add(Me.pnlView1)
        Me.tpgEntry.Controls.Add(Me.pnlView2)
        Me.tpgEntry.Controls.Add(Me.pnlTab)
        Me.tpgEntry.Controls.Add(Me.pnlSearch)
        Me.tpgEntry.Controls.Add(Me.pnlVis)
        Me.tpgEntry.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgEntry.Location = New System.Drawing.Point(4, 4)
        Me.tpgEntry.Name = "tpgEntry"
        Me.tpgEntry.Size = New System.Drawing.Size(1008, 702)
        Me.tpgEntry.TabIndex = 1
        Me.tpgEntry.Text = "&Eingabe§00610§"
        Me.tpgEntry.UseVisualStyleBackColor = True
        '
        'pnlPhr2
        '
        Me.pnlPhr2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlPhr2.Controls.Add(Me.lblPhr2Warning)
        Me.pnlPhr2.Controls.Add(Me.rtfPhr_2_1)
        Me.pnlPhr2.Controls.Add(Me.vsbPhr2)
        Me.pnlPhr2.Controls.Add(Me.txtPhrSep_2_1)
        Me.pnlPhr2.Controls.Add(Me.lblPhr_2_1)
        Me.pnlPhr2.Controls.Add(Me.lblPhr2Capt)
        Me.pnlPhr2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlPhr2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPhr2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlPhr2.Location = New System.Drawing.Point(552, 96)
        Me.pnlPhr2.Name = "pnlPhr2"
        Me.pnlPhr2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlPhr2.Size = New System.Drawing.Size(440, 56)
        Me.pnlPhr2.TabIndex = 5
        Me.pnlPhr2.Visible = False
        '
        'lblPhr2Warning
        '
        Me.lblPhr2Warning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPhr2Warning.BackColor = System.Drawing.SystemColors.Control
        Me.lblPhr2Warning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhr2Warning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhr2Warning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhr2Warning.Location = New System.Drawing.Point(256, 0)
        Me.lblPhr2Warning.Name = "lblPhr2Warning"
        Me.lblPhr2Warning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhr2Warning.Size = New System.Drawing.Size(152, 16)
        Me.lblPhr2Warning.TabIndex = 6
        Me.lblPhr2Warning.Text = "#"
        Me.lblPhr2Warning.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPhr2Warning.Visible = False
        '
        'rtfPhr_2_1
        '
        Me.rtfPhr_2_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfPhr_2_1.DetectUrls = False
        Me.rtfPhr_2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfPhr_2_1.HideSelection = False
        Me.rtfPhr_2_1.Location = New System.Drawing.Point(104, 20)
        Me.rtfPhr_2_1.Multiline = False
        Me.rtfPhr_2_1.Name = "rtfPhr_2_1"
        Me.rtfPhr_2_1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfPhr_2_1.Size = New System.Drawing.Size(304, 24)
        Me.rtfPhr_2_1.TabIndex = 3
        Me.rtfPhr_2_1.Text = ""
        '
        'vsbPhr2
        '
        Me.vsbPhr2.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbPhr2.LargeChange = 1
        Me.vsbPhr2.Location = New System.Drawing.Point(416, 20)
        Me.vsbPhr2.Maximum = 1
        Me.vsbPhr2.Minimum = 1
        Me.vsbPhr2.Name = "vsbPhr2"
        Me.vsbPhr2.Size = New System.Drawing.Size(13, 25)
        Me.vsbPhr2.TabIndex = 4
        Me.vsbPhr2.TabStop = True
        Me.vsbPhr2.Value = 1
        '
        'txtPhrSep_2_1
        '
        Me.txtPhrSep_2_1.AcceptsReturn = True
        Me.txtPhrSep_2_1.AllowDrop = True
        Me.txtPhrSep_2_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhrSep_2_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPhrSep_2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPhrSep_2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhrSep_2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPhrSep_2_1.Location = New System.Drawing.Point(62, 20)
        Me.txtPhrSep_2_1.MaxLength = 0
        Me.txtPhrSep_2_1.Name = "txtPhrSep_2_1"
        Me.txtPhrSep_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPhrSep_2_1.Size = New System.Drawing.Size(41, 13)
        Me.txtPhrSep_2_1.TabIndex = 2
        '
        'lblPhr_2_1
        '
        Me.lblPhr_2_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblPhr_2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhr_2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhr_2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhr_2_1.Location = New System.Drawing.Point(8, 24)
        Me.lblPhr_2_1.Name = "lblPhr_2_1"
        Me.lblPhr_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhr_2_1.Size = New System.Drawing.Size(53, 17)
        Me.lblPhr_2_1.TabIndex = 1
        Me.lblPhr_2_1.Text = "Phr2§§§§"
        '
        'lblPhr2Capt
        '
        Me.lblPhr2Capt.AutoSize = True
        Me.lblPhr2Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblPhr2Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhr2Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhr2Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhr2Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblPhr2Capt.Name = "lblPhr2Capt"
        Me.lblPhr2Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhr2Capt.Size = New System.Drawing.Size(85, 16)
        Me.lblPhr2Capt.TabIndex = 0
        Me.lblPhr2Capt.Text = "Satz§08216§"
        '
        'pnlPhr1
        '
        Me.pnlPhr1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlPhr1.Controls.Add(Me.rtfPhr_1_1)
        Me.pnlPhr1.Controls.Add(Me.vsbPhr1)
        Me.pnlPhr1.Controls.Add(Me.txtPhrSep_1_1)
        Me.pnlPhr1.Controls.Add(Me.lblPhr_1_1)
        Me.pnlPhr1.Controls.Add(Me.lblPhr1Capt)
        Me.pnlPhr1.Controls.Add(Me.lblPhr1Warning)
        Me.pnlPhr1.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlPhr1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPhr1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlPhr1.Location = New System.Drawing.Point(112, 96)
        Me.pnlPhr1.Name = "pnlPhr1"
        Me.pnlPhr1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlPhr1.Size = New System.Drawing.Size(440, 56)
        Me.pnlPhr1.TabIndex = 4
        Me.pnlPhr1.Visible = False
        '
        'rtfPhr_1_1
        '
        Me.rtfPhr_1_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfPhr_1_1.DetectUrls = False
        Me.rtfPhr_1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfPhr_1_1.HideSelection = False
        Me.rtfPhr_1_1.Location = New System.Drawing.Point(104, 20)
        Me.rtfPhr_1_1.Multiline = False
        Me.rtfPhr_1_1.Name = "rtfPhr_1_1"
        Me.rtfPhr_1_1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfPhr_1_1.Size = New System.Drawing.Size(304, 24)
        Me.rtfPhr_1_1.TabIndex = 3
        Me.rtfPhr_1_1.Text = ""
        '
        'vsbPhr1
        '
        Me.vsbPhr1.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbPhr1.LargeChange = 1
        Me.vsbPhr1.Location = New System.Drawing.Point(416, 20)
        Me.vsbPhr1.Maximum = 1
        Me.vsbPhr1.Minimum = 1
        Me.vsbPhr1.Name = "vsbPhr1"
        Me.vsbPhr1.Size = New System.Drawing.Size(13, 25)
        Me.vsbPhr1.TabIndex = 4
        Me.vsbPhr1.TabStop = True
        Me.vsbPhr1.Value = 1
        '
        'txtPhrSep_1_1
        '
        Me.txtPhrSep_1_1.AcceptsReturn = True
        Me.txtPhrSep_1_1.AllowDrop = True
        Me.txtPhrSep_1_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhrSep_1_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPhrSep_1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPhrSep_1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhrSep_1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPhrSep_1_1.Location = New System.Drawing.Point(62, 20)
        Me.txtPhrSep_1_1.MaxLength = 0
        Me.txtPhrSep_1_1.Name = "txtPhrSep_1_1"
        Me.txtPhrSep_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPhrSep_1_1.Size = New System.Drawing.Size(41, 13)
        Me.txtPhrSep_1_1.TabIndex = 2
        '
        'lblPhr_1_1
        '
        Me.lblPhr_1_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblPhr_1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhr_1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhr_1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhr_1_1.Location = New System.Drawing.Point(8, 24)
        Me.lblPhr_1_1.Name = "lblPhr_1_1"
        Me.lblPhr_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhr_1_1.Size = New System.Drawing.Size(53, 17)
        Me.lblPhr_1_1.TabIndex = 1
        Me.lblPhr_1_1.Text = "Phr1§§§§"
        '
        'lblPhr1Capt
        '
        Me.lblPhr1Capt.AutoSize = True
        Me.lblPhr1Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblPhr1Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhr1Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhr1Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhr1Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblPhr1Capt.Name = "lblPhr1Capt"
        Me.lblPhr1Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhr1Capt.Size = New System.Drawing.Size(85, 16)
        Me.lblPhr1Capt.TabIndex = 0
        Me.lblPhr1Capt.Text = "Satz§08217§"
        '
        'lblPhr1Warning
        '
        Me.lblPhr1Warning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPhr1Warning.BackColor = System.Drawing.SystemColors.Control
        Me.lblPhr1Warning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhr1Warning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhr1Warning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhr1Warning.Location = New System.Drawing.Point(256, 0)
        Me.lblPhr1Warning.Name = "lblPhr1Warning"
        Me.lblPhr1Warning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhr1Warning.Size = New System.Drawing.Size(152, 16)
        Me.lblPhr1Warning.TabIndex = 5
        Me.lblPhr1Warning.Text = "#"
        Me.lblPhr1Warning.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPhr1Warning.Visible = False
        '
        'pnlStudio1
        '
        Me.pnlStudio1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlStudio1.Controls.Add(Me.lblStudio1)
        Me.pnlStudio1.Controls.Add(Me.cmdStudio1)
        Me.pnlStudio1.Controls.Add(Me.lblStudio1Capt)
        Me.pnlStudio1.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlStudio1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlStudio1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlStudio1.Location = New System.Drawing.Point(112, 360)
        Me.pnlStudio1.Name = "pnlStudio1"
        Me.pnlStudio1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlStudio1.Size = New System.Drawing.Size(440, 62)
        Me.pnlStudio1.TabIndex = 10
        Me.pnlStudio1.Visible = False
        '
        'lblStudio1
        '
        Me.lblStudio1.BackColor = System.Drawing.SystemColors.Control
        Me.lblStudio1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudio1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStudio1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio1.Location = New System.Drawing.Point(8, 29)
        Me.lblStudio1.Name = "lblStudio1"
        Me.lblStudio1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudio1.Size = New System.Drawing.Size(53, 17)
        Me.lblStudio1.TabIndex = 1
        Me.lblStudio1.Text = "Studio &1:§08045§"
        '
        'lblStudio1Capt
        '
        Me.lblStudio1Capt.AutoSize = True
        Me.lblStudio1Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblStudio1Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudio1Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStudio1Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio1Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblStudio1Capt.Name = "lblStudio1Capt"
        Me.lblStudio1Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudio1Capt.Size = New System.Drawing.Size(96, 16)
        Me.lblStudio1Capt.TabIndex = 0
        Me.lblStudio1Capt.Text = "Media§08046§"
        '
        'pnlStudio2
        '
        Me.pnlStudio2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlStudio2.Controls.Add(Me.lblStudio2)
        Me.pnlStudio2.Controls.Add(Me.cmdStudio2)
        Me.pnlStudio2.Controls.Add(Me.lblStudio2Capt)
        Me.pnlStudio2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlStudio2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlStudio2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlStudio2.Location = New System.Drawing.Point(552, 360)
        Me.pnlStudio2.Name = "pnlStudio2"
        Me.pnlStudio2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlStudio2.Size = New System.Drawing.Size(440, 62)
        Me.pnlStudio2.TabIndex = 11
        Me.pnlStudio2.Visible = False
        '
        'lblStudio2
        '
        Me.lblStudio2.BackColor = System.Drawing.SystemColors.Control
        Me.lblStudio2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudio2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStudio2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio2.Location = New System.Drawing.Point(8, 29)
        Me.lblStudio2.Name = "lblStudio2"
        Me.lblStudio2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudio2.Size = New System.Drawing.Size(53, 17)
        Me.lblStudio2.TabIndex = 1
        Me.lblStudio2.Text = "Studio &2:§08047§"
        '
        'lblStudio2Capt
        '
        Me.lblStudio2Capt.AutoSize = True
        Me.lblStudio2Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblStudio2Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudio2Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStudio2Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio2Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblStudio2Capt.Name = "lblStudio2Capt"
        Me.lblStudio2Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudio2Capt.Size = New System.Drawing.Size(96, 16)
        Me.lblStudio2Capt.TabIndex = 0
        Me.lblStudio2Capt.Text = "Media§08048§"
        '
        'pnlEdit
        '
        Me.pnlEdit.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlEdit.Controls.Add(Me.cmdNext)
        Me.pnlEdit.Controls.Add(Me.picSpecialChar)
        Me.pnlEdit.Controls.Add(Me.cmdPrev)
        Me.pnlEdit.Controls.Add(Me.cboStyle)
        Me.pnlEdit.Controls.Add(Me.lblNum)
        Me.pnlEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlEdit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlEdit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlEdit.Location = New System.Drawing.Point(112, 0)
        Me.pnlEdit.Name = "pnlEdit"
        Me.pnlEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlEdit.Size = New System.Drawing.Size(880, 33)
        Me.pnlEdit.TabIndex = 1
        Me.pnlEdit.Visible = False
        '
        'picSpecialChar
        '
        Me.picSpecialChar.BackColor = System.Drawing.SystemColors.Window
        Me.picSpecialChar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSpecialChar.Cursor = System.Windows.Forms.Cursors.Default
        Me.picSpecialChar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picSpecialChar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picSpecialChar.Location = New System.Drawing.Point(160, 5)
        Me.picSpecialChar.Name = "picSpecialChar"
        Me.picSpecialChar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picSpecialChar.Size = New System.Drawing.Size(239, 21)
        Me.picSpecialChar.TabIndex = 203
        Me.picSpecialChar.TabStop = False
        Me.picSpecialChar.Visible = False
        '
        'cboStyle
        '
        Me.cboStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cboStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStyle.DropDownHeight = 240
        Me.cboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStyle.FormattingEnabled = True
        Me.cboStyle.IntegralHeight = False
        Me.cboStyle.Location = New System.Drawing.Point(1, 5)
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStyle.Size = New System.Drawing.Size(153, 22)
        Me.cboStyle.TabIndex = 0
        '
        'lblNum
        '
        Me.lblNum.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNum.Location = New System.Drawing.Point(608, 9)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum.Size = New System.Drawing.Size(137, 17)
        Me.lblNum.TabIndex = 1
        Me.lblNum.Text = "Nr§00621§"
        Me.lblNum.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'vsbNum
        '
        Me.vsbNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbNum.LargeChange = 1
        Me.vsbNum.Location = New System.Drawing.Point(992, 0)
        Me.vsbNum.Maximum = 0
        Me.vsbNum.Name = "vsbNum"
        Me.vsbNum.Size = New System.Drawing.Size(17, 680)
        Me.vsbNum.TabIndex = 29
        Me.vsbNum.TabStop = True
        '
        'pnlWrd2
        '
        Me.pnlWrd2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlWrd2.Controls.Add(Me.lblWrd2Warning)
        Me.pnlWrd2.Controls.Add(Me.rtfWrd_2_1)
        Me.pnlWrd2.Controls.Add(Me.vsbWrd2)
        Me.pnlWrd2.Controls.Add(Me.txtWrdSep_2_1)
        Me.pnlWrd2.Controls.Add(Me.lblWrd_2_1)
        Me.pnlWrd2.Controls.Add(Me.lblWrd2Capt)
        Me.pnlWrd2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlWrd2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlWrd2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlWrd2.Location = New System.Drawing.Point(552, 32)
        Me.pnlWrd2.Name = "pnlWrd2"
        Me.pnlWrd2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlWrd2.Size = New System.Drawing.Size(440, 56)
        Me.pnlWrd2.TabIndex = 3
        Me.pnlWrd2.Visible = False
        '
        'lblWrd2Warning
        '
        Me.lblWrd2Warning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWrd2Warning.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrd2Warning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrd2Warning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWrd2Warning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWrd2Warning.Location = New System.Drawing.Point(256, 0)
        Me.lblWrd2Warning.Name = "lblWrd2Warning"
        Me.lblWrd2Warning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrd2Warning.Size = New System.Drawing.Size(152, 16)
        Me.lblWrd2Warning.TabIndex = 6
        Me.lblWrd2Warning.Text = "#"
        Me.lblWrd2Warning.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblWrd2Warning.Visible = False
        '
        'rtfWrd_2_1
        '
        Me.rtfWrd_2_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfWrd_2_1.DetectUrls = False
        Me.rtfWrd_2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfWrd_2_1.HideSelection = False
        Me.rtfWrd_2_1.Location = New System.Drawing.Point(104, 20)
        Me.rtfWrd_2_1.Multiline = False
        Me.rtfWrd_2_1.Name = "rtfWrd_2_1"
        Me.rtfWrd_2_1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfWrd_2_1.Size = New System.Drawing.Size(304, 24)
        Me.rtfWrd_2_1.TabIndex = 3
        Me.rtfWrd_2_1.Text = ""
        '
        'vsbWrd2
        '
        Me.vsbWrd2.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbWrd2.LargeChange = 1
        Me.vsbWrd2.Location = New System.Drawing.Point(416, 20)
        Me.vsbWrd2.Maximum = 1
        Me.vsbWrd2.Minimum = 1
        Me.vsbWrd2.Name = "vsbWrd2"
        Me.vsbWrd2.Size = New System.Drawing.Size(13, 25)
        Me.vsbWrd2.TabIndex = 4
        Me.vsbWrd2.TabStop = True
        Me.vsbWrd2.Value = 1
        '
        'txtWrdSep_2_1
        '
        Me.txtWrdSep_2_1.AcceptsReturn = True
        Me.txtWrdSep_2_1.AllowDrop = True
        Me.txtWrdSep_2_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtWrdSep_2_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWrdSep_2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWrdSep_2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWrdSep_2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWrdSep_2_1.Location = New System.Drawing.Point(62, 20)
        Me.txtWrdSep_2_1.MaxLength = 0
        Me.txtWrdSep_2_1.Name = "txtWrdSep_2_1"
        Me.txtWrdSep_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWrdSep_2_1.Size = New System.Drawing.Size(41, 13)
        Me.txtWrdSep_2_1.TabIndex = 2
        '
        'lblWrd_2_1
        '
        Me.lblWrd_2_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrd_2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrd_2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWrd_2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWrd_2_1.Location = New System.Drawing.Point(8, 24)
        Me.lblWrd_2_1.Name = "lblWrd_2_1"
        Me.lblWrd_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrd_2_1.Size = New System.Drawing.Size(53, 17)
        Me.lblWrd_2_1.TabIndex = 1
        Me.lblWrd_2_1.Text = "Wrd2§§§§"
        '
        'lblWrd2Capt
        '
        Me.lblWrd2Capt.AutoSize = True
        Me.lblWrd2Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrd2Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrd2Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWrd2Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWrd2Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblWrd2Capt.Name = "lblWrd2Capt"
        Me.lblWrd2Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrd2Capt.Size = New System.Drawing.Size(164, 16)
        Me.lblWrd2Capt.TabIndex = 0
        Me.lblWrd2Capt.Text = "V+{{vocabulary}}§00622§"
        '
        'pnlWrd1
        '
        Me.pnlWrd1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlWrd1.Controls.Add(Me.rtfWrd_1_1)
        Me.pnlWrd1.Controls.Add(Me.vsbWrd1)
        Me.pnlWrd1.Controls.Add(Me.txtWrdSep_1_1)
        Me.pnlWrd1.Controls.Add(Me.lblWrd_1_1)
        Me.pnlWrd1.Controls.Add(Me.lblWrd1Capt)
        Me.pnlWrd1.Controls.Add(Me.lblWrd1Warning)
        Me.pnlWrd1.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlWrd1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlWrd1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlWrd1.Location = New System.Drawing.Point(112, 32)
        Me.pnlWrd1.Name = "pnlWrd1"
        Me.pnlWrd1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlWrd1.Size = New System.Drawing.Size(440, 56)
        Me.pnlWrd1.TabIndex = 2
        Me.pnlWrd1.Visible = False
        '
        'rtfWrd_1_1
        '
        Me.rtfWrd_1_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfWrd_1_1.DetectUrls = False
        Me.rtfWrd_1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfWrd_1_1.HideSelection = False
        Me.rtfWrd_1_1.Location = New System.Drawing.Point(104, 20)
        Me.rtfWrd_1_1.Multiline = False
        Me.rtfWrd_1_1.Name = "rtfWrd_1_1"
        Me.rtfWrd_1_1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfWrd_1_1.Size = New System.Drawing.Size(304, 24)
        Me.rtfWrd_1_1.TabIndex = 3
        Me.rtfWrd_1_1.Text = ""
        '
        'vsbWrd1
        '
        Me.vsbWrd1.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbWrd1.LargeChange = 1
        Me.vsbWrd1.Location = New System.Drawing.Point(416, 20)
        Me.vsbWrd1.Maximum = 1
        Me.vsbWrd1.Minimum = 1
        Me.vsbWrd1.Name = "vsbWrd1"
        Me.vsbWrd1.Size = New System.Drawing.Size(13, 25)
        Me.vsbWrd1.TabIndex = 4
        Me.vsbWrd1.TabStop = True
        Me.vsbWrd1.Value = 1
        '
        'txtWrdSep_1_1
        '
        Me.txtWrdSep_1_1.AcceptsReturn = True
        Me.txtWrdSep_1_1.AllowDrop = True
        Me.txtWrdSep_1_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtWrdSep_1_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWrdSep_1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWrdSep_1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWrdSep_1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWrdSep_1_1.Location = New System.Drawing.Point(62, 20)
        Me.txtWrdSep_1_1.MaxLength = 0
        Me.txtWrdSep_1_1.Name = "txtWrdSep_1_1"
        Me.txtWrdSep_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWrdSep_1_1.Size = New System.Drawing.Size(41, 13)
        Me.txtWrdSep_1_1.TabIndex = 2
        '
        'lblWrd_1_1
        '
        Me.lblWrd_1_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrd_1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrd_1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWrd_1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWrd_1_1.Location = New System.Drawing.Point(8, 24)
        Me.lblWrd_1_1.Name = "lblWrd_1_1"
        Me.lblWrd_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrd_1_1.Size = New System.Drawing.Size(53, 17)
        Me.lblWrd_1_1.TabIndex = 1
        Me.lblWrd_1_1.Text = "Wrd1§§§§"
        '
        'lblWrd1Capt
        '
        Me.lblWrd1Capt.AutoSize = True
        Me.lblWrd1Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrd1Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrd1Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWrd1Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWrd1Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblWrd1Capt.Name = "lblWrd1Capt"
        Me.lblWrd1Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrd1Capt.Size = New System.Drawing.Size(164, 16)
        Me.lblWrd1Capt.TabIndex = 0
        Me.lblWrd1Capt.Text = "V+{{vocabulary}}§00624§"
        '
        'lblWrd1Warning
        '
        Me.lblWrd1Warning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWrd1Warning.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrd1Warning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrd1Warning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWrd1Warning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWrd1Warning.Location = New System.Drawing.Point(256, 0)
        Me.lblWrd1Warning.Name = "lblWrd1Warning"
        Me.lblWrd1Warning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrd1Warning.Size = New System.Drawing.Size(152, 16)
        Me.lblWrd1Warning.TabIndex = 5
        Me.lblWrd1Warning.Text = "#"
        Me.lblWrd1Warning.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblWrd1Warning.Visible = False
        '
        'pnlAdd1
        '
        Me.pnlAdd1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAdd1.Controls.Add(Me.lblAdd1Warning)
        Me.pnlAdd1.Controls.Add(Me.rtfAdd_1_1)
        Me.pnlAdd1.Controls.Add(Me.txtAddSep_1_1)
        Me.pnlAdd1.Controls.Add(Me.vsbAdd1)
        Me.pnlAdd1.Controls.Add(Me.hsbAdd1)
        Me.pnlAdd1.Controls.Add(Me.lblAdd_1_1)
        Me.pnlAdd1.Controls.Add(Me.lblAdd1Num)
        Me.pnlAdd1.Controls.Add(Me.lblAdd1Capt)
        Me.pnlAdd1.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlAdd1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlAdd1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAdd1.Location = New System.Drawing.Point(112, 160)
        Me.pnlAdd1.Name = "pnlAdd1"
        Me.pnlAdd1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlAdd1.Size = New System.Drawing.Size(440, 81)
        Me.pnlAdd1.TabIndex = 6
        Me.pnlAdd1.Visible = False
        '
        'lblAdd1Warning
        '
        Me.lblAdd1Warning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdd1Warning.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdd1Warning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd1Warning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1Warning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdd1Warning.Location = New System.Drawing.Point(256, 0)
        Me.lblAdd1Warning.Name = "lblAdd1Warning"
        Me.lblAdd1Warning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd1Warning.Size = New System.Drawing.Size(152, 16)
        Me.lblAdd1Warning.TabIndex = 7
        Me.lblAdd1Warning.Text = "#"
        Me.lblAdd1Warning.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAdd1Warning.Visible = False
        '
        'rtfAdd_1_1
        '
        Me.rtfAdd_1_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfAdd_1_1.DetectUrls = False
        Me.rtfAdd_1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfAdd_1_1.HideSelection = False
        Me.rtfAdd_1_1.Location = New System.Drawing.Point(104, 20)
        Me.rtfAdd_1_1.Multiline = False
        Me.rtfAdd_1_1.Name = "rtfAdd_1_1"
        Me.rtfAdd_1_1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfAdd_1_1.Size = New System.Drawing.Size(304, 24)
        Me.rtfAdd_1_1.TabIndex = 3
        Me.rtfAdd_1_1.Text = ""
        '
        'txtAddSep_1_1
        '
        Me.txtAddSep_1_1.AcceptsReturn = True
        Me.txtAddSep_1_1.AllowDrop = True
        Me.txtAddSep_1_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddSep_1_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddSep_1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddSep_1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddSep_1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddSep_1_1.Location = New System.Drawing.Point(62, 20)
        Me.txtAddSep_1_1.MaxLength = 0
        Me.txtAddSep_1_1.Name = "txtAddSep_1_1"
        Me.txtAddSep_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddSep_1_1.Size = New System.Drawing.Size(41, 13)
        Me.txtAddSep_1_1.TabIndex = 2
        '
        'vsbAdd1
        '
        Me.vsbAdd1.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbAdd1.LargeChange = 1
        Me.vsbAdd1.Location = New System.Drawing.Point(416, 20)
        Me.vsbAdd1.Maximum = 1
        Me.vsbAdd1.Minimum = 1
        Me.vsbAdd1.Name = "vsbAdd1"
        Me.vsbAdd1.Size = New System.Drawing.Size(13, 53)
        Me.vsbAdd1.TabIndex = 4
        Me.vsbAdd1.TabStop = True
        Me.vsbAdd1.Value = 1
        '
        'hsbAdd1
        '
        Me.hsbAdd1.Cursor = System.Windows.Forms.Cursors.Default
        Me.hsbAdd1.LargeChange = 1
        Me.hsbAdd1.Location = New System.Drawing.Point(104, 58)
        Me.hsbAdd1.Maximum = 1
        Me.hsbAdd1.Minimum = 1
        Me.hsbAdd1.Name = "hsbAdd1"
        Me.hsbAdd1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hsbAdd1.Size = New System.Drawing.Size(304, 13)
        Me.hsbAdd1.TabIndex = 6
        Me.hsbAdd1.TabStop = True
        Me.hsbAdd1.Value = 1
        '
        'lblAdd_1_1
        '
        Me.lblAdd_1_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdd_1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd_1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd_1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdd_1_1.Location = New System.Drawing.Point(8, 24)
        Me.lblAdd_1_1.Name = "lblAdd_1_1"
        Me.lblAdd_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd_1_1.Size = New System.Drawing.Size(53, 17)
        Me.lblAdd_1_1.TabIndex = 1
        Me.lblAdd_1_1.Text = "Add1§§§§"
        '
        'lblAdd1Num
        '
        Me.lblAdd1Num.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdd1Num.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd1Num.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1Num.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdd1Num.Location = New System.Drawing.Point(8, 58)
        Me.lblAdd1Num.Name = "lblAdd1Num"
        Me.lblAdd1Num.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd1Num.Size = New System.Drawing.Size(93, 17)
        Me.lblAdd1Num.TabIndex = 5
        Me.lblAdd1Num.Text = "Zusatz 1 / 1§00626§"
        '
        'lblAdd1Capt
        '
        Me.lblAdd1Capt.AutoSize = True
        Me.lblAdd1Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdd1Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd1Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdd1Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblAdd1Capt.Name = "lblAdd1Capt"
        Me.lblAdd1Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd1Capt.Size = New System.Drawing.Size(97, 16)
        Me.lblAdd1Capt.TabIndex = 0
        Me.lblAdd1Capt.Text = "Zusatz§00627§"
        '
        'pnlAdd2
        '
        Me.pnlAdd2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAdd2.Controls.Add(Me.lblAdd2Warning)
        Me.pnlAdd2.Controls.Add(Me.rtfAdd_2_1)
        Me.pnlAdd2.Controls.Add(Me.vsbAdd2)
        Me.pnlAdd2.Controls.Add(Me.txtAddSep_2_1)
        Me.pnlAdd2.Controls.Add(Me.hsbAdd2)
        Me.pnlAdd2.Controls.Add(Me.lblAdd_2_1)
        Me.pnlAdd2.Controls.Add(Me.lblAdd2Num)
        Me.pnlAdd2.Controls.Add(Me.lblAdd2Capt)
        Me.pnlAdd2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlAdd2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlAdd2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAdd2.Location = New System.Drawing.Point(552, 160)
        Me.pnlAdd2.Name = "pnlAdd2"
        Me.pnlAdd2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlAdd2.Size = New System.Drawing.Size(440, 81)
        Me.pnlAdd2.TabIndex = 7
        Me.pnlAdd2.Visible = False
        '
        'lblAdd2Warning
        '
        Me.lblAdd2Warning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdd2Warning.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdd2Warning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd2Warning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd2Warning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdd2Warning.Location = New System.Drawing.Point(256, 0)
        Me.lblAdd2Warning.Name = "lblAdd2Warning"
        Me.lblAdd2Warning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd2Warning.Size = New System.Drawing.Size(152, 16)
        Me.lblAdd2Warning.TabIndex = 8
        Me.lblAdd2Warning.Text = "#"
        Me.lblAdd2Warning.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAdd2Warning.Visible = False
        '
        'rtfAdd_2_1
        '
        Me.rtfAdd_2_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfAdd_2_1.DetectUrls = False
        Me.rtfAdd_2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfAdd_2_1.HideSelection = False
        Me.rtfAdd_2_1.Location = New System.Drawing.Point(104, 20)
        Me.rtfAdd_2_1.Multiline = False
        Me.rtfAdd_2_1.Name = "rtfAdd_2_1"
        Me.rtfAdd_2_1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfAdd_2_1.Size = New System.Drawing.Size(304, 24)
        Me.rtfAdd_2_1.TabIndex = 3
        Me.rtfAdd_2_1.Text = ""
        '
        'vsbAdd2
        '
        Me.vsbAdd2.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbAdd2.LargeChange = 1
        Me.vsbAdd2.Location = New System.Drawing.Point(416, 20)
        Me.vsbAdd2.Maximum = 1
        Me.vsbAdd2.Minimum = 1
        Me.vsbAdd2.Name = "vsbAdd2"
        Me.vsbAdd2.Size = New System.Drawing.Size(13, 53)
        Me.vsbAdd2.TabIndex = 4
        Me.vsbAdd2.TabStop = True
        Me.vsbAdd2.Value = 1
        '
        'txtAddSep_2_1
        '
        Me.txtAddSep_2_1.AcceptsReturn = True
        Me.txtAddSep_2_1.AllowDrop = True
        Me.txtAddSep_2_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddSep_2_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddSep_2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddSep_2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddSep_2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddSep_2_1.Location = New System.Drawing.Point(62, 20)
        Me.txtAddSep_2_1.MaxLength = 0
        Me.txtAddSep_2_1.Name = "txtAddSep_2_1"
        Me.txtAddSep_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddSep_2_1.Size = New System.Drawing.Size(41, 13)
        Me.txtAddSep_2_1.TabIndex = 2
        '
        'hsbAdd2
        '
        Me.hsbAdd2.Cursor = System.Windows.Forms.Cursors.Default
        Me.hsbAdd2.LargeChange = 1
        Me.hsbAdd2.Location = New System.Drawing.Point(104, 58)
        Me.hsbAdd2.Maximum = 1
        Me.hsbAdd2.Minimum = 1
        Me.hsbAdd2.Name = "hsbAdd2"
        Me.hsbAdd2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hsbAdd2.Size = New System.Drawing.Size(304, 13)
        Me.hsbAdd2.TabIndex = 6
        Me.hsbAdd2.TabStop = True
        Me.hsbAdd2.Value = 1
        '
        'lblAdd_2_1
        '
        Me.lblAdd_2_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdd_2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd_2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd_2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdd_2_1.Location = New System.Drawing.Point(8, 24)
        Me.lblAdd_2_1.Name = "lblAdd_2_1"
        Me.lblAdd_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd_2_1.Size = New System.Drawing.Size(53, 17)
        Me.lblAdd_2_1.TabIndex = 1
        Me.lblAdd_2_1.Text = "Add2§§§§"
        '
        'lblAdd2Num
        '
        Me.lblAdd2Num.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdd2Num.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd2Num.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd2Num.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdd2Num.Location = New System.Drawing.Point(8, 58)
        Me.lblAdd2Num.Name = "lblAdd2Num"
        Me.lblAdd2Num.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd2Num.Size = New System.Drawing.Size(93, 17)
        Me.lblAdd2Num.TabIndex = 5
        Me.lblAdd2Num.Text = "Zusatz 1 / 1§00628§"
        '
        'lblAdd2Capt
        '
        Me.lblAdd2Capt.AutoSize = True
        Me.lblAdd2Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdd2Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd2Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd2Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdd2Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblAdd2Capt.Name = "lblAdd2Capt"
        Me.lblAdd2Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd2Capt.Size = New System.Drawing.Size(97, 16)
        Me.lblAdd2Capt.TabIndex = 0
        Me.lblAdd2Capt.Text = "Zusatz§00629§"
        '
        'pnlMed1
        '
        Me.pnlMed1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMed1.Controls.Add(Me.lblMed1Warning)
        Me.pnlMed1.Controls.Add(Me.lblMedIcon_1_4)
        Me.pnlMed1.Controls.Add(Me.lblMedIcon_1_3)
        Me.pnlMed1.Controls.Add(Me.lblMedIcon_1_2)
        Me.pnlMed1.Controls.Add(Me.lblMedIcon_1_1)
        Me.pnlMed1.Controls.Add(Me.lblMedIcon_1_0)
        Me.pnlMed1.Controls.Add(Me.cmdMed1)
        Me.pnlMed1.Controls.Add(Me.txtMed_1_4)
        Me.pnlMed1.Controls.Add(Me.txtMed_1_0)
        Me.pnlMed1.Controls.Add(Me.hsbMed1)
        Me.pnlMed1.Controls.Add(Me.vsbMed1)
        Me.pnlMed1.Controls.Add(Me.txtMed_1_1)
        Me.pnlMed1.Controls.Add(Me.txtMed_1_2)
        Me.pnlMed1.Controls.Add(Me.txtMed_1_3)
        Me.pnlMed1.Controls.Add(Me.lblMed1Num)
        Me.pnlMed1.Controls.Add(Me.lblMed1Capt)
        Me.pnlMed1.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlMed1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlMed1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMed1.Location = New System.Drawing.Point(112, 248)
        Me.pnlMed1.Name = "pnlMed1"
        Me.pnlMed1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlMed1.Size = New System.Drawing.Size(440, 104)
        Me.pnlMed1.TabIndex = 8
        Me.pnlMed1.Visible = False
        '
        'lblMed1Warning
        '
        Me.lblMed1Warning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMed1Warning.BackColor = System.Drawing.SystemColors.Control
        Me.lblMed1Warning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMed1Warning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMed1Warning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMed1Warning.Location = New System.Drawing.Point(256, 0)
        Me.lblMed1Warning.Name = "lblMed1Warning"
        Me.lblMed1Warning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMed1Warning.Size = New System.Drawing.Size(152, 16)
        Me.lblMed1Warning.TabIndex = 15
        Me.lblMed1Warning.Text = "#"
        Me.lblMed1Warning.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblMed1Warning.Visible = False
        '
        'lblMedIcon_1_4
        '
        Me.lblMedIcon_1_4.BackColor = System.Drawing.SystemColors.Control
        Me.lblMedIcon_1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedIcon_1_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedIcon_1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedIcon_1_4.ImageKey = "MedTypePho16x16.bmp"
        Me.lblMedIcon_1_4.ImageList = Me.imlMedia
        Me.lblMedIcon_1_4.Location = New System.Drawing.Point(8, 52)
        Me.lblMedIcon_1_4.Name = "lblMedIcon_1_4"
        Me.lblMedIcon_1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedIcon_1_4.Size = New System.Drawing.Size(16, 16)
        Me.lblMedIcon_1_4.TabIndex = 6
        '
        'imlMedia
        '
        Me.imlMedia.ImageStream = CType(resources.GetObject("imlMedia.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlMedia.TransparentColor = System.Drawing.Color.White
        Me.imlMedia.Images.SetKeyName(0, "MedTypeVid16x16.bmp")
        Me.imlMedia.Images.SetKeyName(1, "MedTypeAud16x16.bmp")
        Me.imlMedia.Images.SetKeyName(2, "MedTypePho16x16.bmp")
        Me.imlMedia.Images.SetKeyName(3, "MedTypePic16x16.bmp")
        Me.imlMedia.Images.SetKeyName(4, "MedTypeTxt16x16.bmp")
        '
        'lblMedIcon_1_3
        '
        Me.lblMedIcon_1_3.BackColor = System.Drawing.SystemColors.Control
        Me.lblMedIcon_1_3.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

End Class
