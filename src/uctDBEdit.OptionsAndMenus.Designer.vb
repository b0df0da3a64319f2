Partial Class uctDBEdit
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.lblSearchFor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchFor.Size = New System.Drawing.Size(93, 14)
        Me.lblSearchFor.TabIndex = 0
        Me.lblSearchFor.Text = "S&uchen:§00650§"
        '
        'lblReplace
        '
        Me.lblReplace.AutoSize = True
        Me.lblReplace.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReplace.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReplace.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblReplace.Location = New System.Drawing.Point(8, 58)
        Me.lblReplace.Name = "lblReplace"
        Me.lblReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReplace.Size = New System.Drawing.Size(95, 14)
        Me.lblReplace.TabIndex = 5
        Me.lblReplace.Text = "Ersetzen:§00649§"
        Me.lblReplace.Visible = False
        '
        'pnlVis
        '
        Me.pnlVis.Controls.Add(Me.pnlHeightDisplay)
        Me.pnlVis.Controls.Add(Me.pnlChk)
        Me.pnlVis.Controls.Add(Me.cmdMed0)
        Me.pnlVis.Controls.Add(Me.lblEntry)
        Me.pnlVis.Controls.Add(Me.lblLine)
        Me.pnlVis.Controls.Add(Me.lblGap)
        Me.pnlVis.Controls.Add(Me.cmdRemoveLine)
        Me.pnlVis.Controls.Add(Me.cmdRemoveGap)
        Me.pnlVis.Controls.Add(Me.cmdInfoTable)
        Me.pnlVis.Controls.Add(Me.cmdAddSort)
        Me.pnlVis.Controls.Add(Me.cmdDeleteEntry)
        Me.pnlVis.Controls.Add(Me.cmdAddLine)
        Me.pnlVis.Controls.Add(Me.cmdAddGap)
        Me.pnlVis.Controls.Add(Me.cmdAddEntry)
        Me.pnlVis.Controls.Add(Me.cmdDict)
        Me.pnlVis.Location = New System.Drawing.Point(0, 0)
        Me.pnlVis.Name = "pnlVis"
        Me.pnlVis.Size = New System.Drawing.Size(112, 680)
        Me.pnlVis.TabIndex = 0
        '
        'pnlHeightDisplay
        '
        Me.pnlHeightDisplay.Controls.Add(Me.chkShowSep)
        Me.pnlHeightDisplay.Controls.Add(Me.lblHeightDisplay)
        Me.pnlHeightDisplay.Controls.Add(Me.cmdDisplayLarger)
        Me.pnlHeightDisplay.Controls.Add(Me.cmdHeightLarger)
        Me.pnlHeightDisplay.Controls.Add(Me.cmdDisplayNormal)
        Me.pnlHeightDisplay.Controls.Add(Me.cmdHeightNormal)
        Me.pnlHeightDisplay.Controls.Add(Me.cmdDisplaySmaller)
        Me.pnlHeightDisplay.Controls.Add(Me.cmdHeightSmaller)
        Me.pnlHeightDisplay.Controls.Add(Me.lblHeight)
        Me.pnlHeightDisplay.Controls.Add(Me.lblDisplay)
        Me.pnlHeightDisplay.Location = New System.Drawing.Point(8, 472)
        Me.pnlHeightDisplay.Name = "pnlHeightDisplay"
        Me.pnlHeightDisplay.Size = New System.Drawing.Size(103, 104)
        Me.pnlHeightDisplay.TabIndex = 14
        '
        'chkShowSep
        '
        Me.chkShowSep.AutoSize = True
        Me.chkShowSep.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowSep.Checked = True
        Me.chkShowSep.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowSep.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowSep.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSep.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowSep.Location = New System.Drawing.Point(0, 76)
        Me.chkShowSep.Name = "chkShowSep"
        Me.chkShowSep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowSep.Size = New System.Drawing.Size(120, 18)
        Me.chkShowSep.TabIndex = 9
        Me.chkShowSep.Text = "Trenntexte§08218§"
        Me.chkShowSep.UseVisualStyleBackColor = False
        Me.chkShowSep.Visible = False
        '
        'lblHeightDisplay
        '
        Me.lblHeightDisplay.AutoSize = True
        Me.lblHeightDisplay.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHeightDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeightDisplay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeightDisplay.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHeightDisplay.Location = New System.Drawing.Point(0, 8)
        Me.lblHeightDisplay.Name = "lblHeightDisplay"
        Me.lblHeightDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeightDisplay.Size = New System.Drawing.Size(128, 14)
        Me.lblHeightDisplay.TabIndex = 0
        Me.lblHeightDisplay.Text = "Eingabezeilen:§07065§"
        Me.lblHeightDisplay.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblHeightDisplay.Visible = False
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHeight.Location = New System.Drawing.Point(0, 32)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeight.Size = New System.Drawing.Size(74, 14)
        Me.lblHeight.TabIndex = 1
        Me.lblHeight.Text = "Höhe§00612§"
        Me.lblHeight.Visible = False
        '
        'lblDisplay
        '
        Me.lblDisplay.AutoSize = True
        Me.lblDisplay.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDisplay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplay.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDisplay.Location = New System.Drawing.Point(0, 54)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisplay.Size = New System.Drawing.Size(81, 14)
        Me.lblDisplay.TabIndex = 5
        Me.lblDisplay.Text = "Schrift§00613§"
        Me.lblDisplay.Visible = False
        '
        'pnlChk
        '
        Me.pnlChk.Controls.Add(Me.txtPhrLines)
        Me.pnlChk.Controls.Add(Me.lblEmptyAutoComma)
        Me.pnlChk.Controls.Add(Me.lblChk)
        Me.pnlChk.Controls.Add(Me.chkAutoComma)
        Me.pnlChk.Controls.Add(Me.txtCatLines)
        Me.pnlChk.Controls.Add(Me.txtAddLines)
        Me.pnlChk.Controls.Add(Me.txtWrdLines)
        Me.pnlChk.Controls.Add(Me.cmdShow)
        Me.pnlChk.Controls.Add(Me.chkWrd1)
        Me.pnlChk.Controls.Add(Me.chkView1)
        Me.pnlChk.Controls.Add(Me.chkPnlCat)
        Me.pnlChk.Controls.Add(Me.chkAdd1)
        Me.pnlChk.Controls.Add(Me.chkMed1)
        Me.pnlChk.Controls.Add(Me.chkSearch)
        Me.pnlChk.Controls.Add(Me.chkEmpty)
        Me.pnlChk.Controls.Add(Me.chkPhr1)
        Me.pnlChk.Location = New System.Drawing.Point(8, 200)
        Me.pnlChk.Name = "pnlChk"
        Me.pnlChk.Size = New System.Drawing.Size(103, 272)
        Me.pnlChk.TabIndex = 13
        '
        'lblEmptyAutoComma
        '
        Me.lblEmptyAutoComma.AutoSize = True
        Me.lblEmptyAutoComma.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEmptyAutoComma.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmptyAutoComma.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmptyAutoComma.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEmptyAutoComma.Location = New System.Drawing.Point(0, 200)
        Me.lblEmptyAutoComma.Name = "lblEmptyAutoComma"
        Me.lblEmptyAutoComma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmptyAutoComma.Size = New System.Drawing.Size(95, 14)
        Me.lblEmptyAutoComma.TabIndex = 13
        Me.lblEmptyAutoComma.Text = "Eingabe:§07066§"
        Me.lblEmptyAutoComma.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblEmptyAutoComma.Visible = False
        '
        'lblChk
        '
        Me.lblChk.AutoSize = True
        Me.lblChk.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblChk.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChk.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblChk.Location = New System.Drawing.Point(0, 8)
        Me.lblChk.Name = "lblChk"
        Me.lblChk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChk.Size = New System.Drawing.Size(97, 14)
        Me.lblChk.TabIndex = 0
        Me.lblChk.Text = "Anzeige:§07067§"
        Me.lblChk.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkAutoComma
        '
        Me.chkAutoComma.AutoSize = True
        Me.chkAutoComma.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAutoComma.Checked = True
        Me.chkAutoComma.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoComma.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoComma.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoComma.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAutoComma.Location = New System.Drawing.Point(0, 246)
        Me.chkAutoComma.Name = "chkAutoComma"
        Me.chkAutoComma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoComma.Size = New System.Drawing.Size(131, 18)
        Me.chkAutoComma.TabIndex = 15
        Me.chkAutoComma.Text = "x,y;z trennen§00611§"
        Me.chkAutoComma.UseVisualStyleBackColor = False
        Me.chkAutoComma.Visible = False
        '
        'chkWrd1
        '
        Me.chkWrd1.AutoSize = True
        Me.chkWrd1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrd1.Checked = True
        Me.chkWrd1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWrd1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrd1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrd1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrd1.Location = New System.Drawing.Point(0, 32)
        Me.chkWrd1.Name = "chkWrd1"
        Me.chkWrd1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrd1.Size = New System.Drawing.Size(153, 18)
        Me.chkWrd1.TabIndex = 1
        Me.chkWrd1.Text = "V+n{{keywords}}§08220§"
        Me.chkWrd1.UseVisualStyleBackColor = False
        '
        'chkView1
        '
        Me.chkView1.AutoSize = True
        Me.chkView1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkView1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkView1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkView1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkView1.Location = New System.Drawing.Point(0, 120)
        Me.chkView1.Name = "chkView1"
        Me.chkView1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkView1.Size = New System.Drawing.Size(115, 18)
        Me.chkView1.TabIndex = 8
        Me.chkView1.Text = "Vorschau§00651§"
        Me.chkView1.UseVisualStyleBackColor = False
        '
        'chkPnlCat
        '
        Me.chkPnlCat.AutoSize = True
        Me.chkPnlCat.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPnlCat.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPnlCat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPnlCat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPnlCat.Location = New System.Drawing.Point(0, 144)
        Me.chkPnlCat.Name = "chkPnlCat"
        Me.chkPnlCat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPnlCat.Size = New System.Drawing.Size(114, 18)
        Me.chkPnlCat.TabIndex = 9
        Me.chkPnlCat.Text = "Kategorie§00623§"
        Me.chkPnlCat.UseVisualStyleBackColor = False
        Me.chkPnlCat.Visible = False
        '
        'chkAdd1
        '
        Me.chkAdd1.AutoSize = True
        Me.chkAdd1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAdd1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAdd1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdd1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAdd1.Location = New System.Drawing.Point(0, 76)
        Me.chkAdd1.Name = "chkAdd1"
        Me.chkAdd1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAdd1.Size = New System.Drawing.Size(102, 18)
        Me.chkAdd1.TabIndex = 5
        Me.chkAdd1.Text = "Zusatz§00619§"
        Me.chkAdd1.UseVisualStyleBackColor = False
        '
        'chkMed1
        '
        Me.chkMed1.AutoSize = True
        Me.chkMed1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMed1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMed1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMed1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMed1.Location = New System.Drawing.Point(0, 98)
        Me.chkMed1.Name = "chkMed1"
        Me.chkMed1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMed1.Size = New System.Drawing.Size(96, 18)
        Me.chkMed1.TabIndex = 7
        Me.chkMed1.Text = "Media§00618§"
        Me.chkMed1.UseVisualStyleBackColor = False
        '
        'chkSearch
        '
        Me.chkSearch.AutoSize = True
        Me.chkSearch.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSearch.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSearch.Location = New System.Drawing.Point(0, 166)
        Me.chkSearch.Name = "chkSearch"
        Me.chkSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSearch.Size = New System.Drawing.Size(105, 18)
        Me.chkSearch.TabIndex = 11
        Me.chkSearch.Text = "Suchen§00617§"
        Me.chkSearch.UseVisualStyleBackColor = False
        Me.chkSearch.Visible = False
        '
        'chkEmpty
        '
        Me.chkEmpty.AutoSize = True
        Me.chkEmpty.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkEmpty.Checked = True
        Me.chkEmpty.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmpty.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEmpty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmpty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkEmpty.Location = New System.Drawing.Point(0, 224)
        Me.chkEmpty.Name = "chkEmpty"
        Me.chkEmpty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEmpty.Size = New System.Drawing.Size(138, 18)
        Me.chkEmpty.TabIndex = 14
        Me.chkEmpty.Text = "Eingabemodus§00625§"
        Me.chkEmpty.UseVisualStyleBackColor = False
        Me.chkEmpty.Visible = False
        '
        'chkPhr1
        '
        Me.chkPhr1.AutoSize = True
        Me.chkPhr1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhr1.Checked = True
        Me.chkPhr1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhr1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhr1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhr1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhr1.Location = New System.Drawing.Point(0, 54)
        Me.chkPhr1.Name = "chkPhr1"
        Me.chkPhr1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhr1.Size = New System.Drawing.Size(96, 18)
        Me.chkPhr1.TabIndex = 3
        Me.chkPhr1.Text = "Sätze§08219§"
        Me.chkPhr1.UseVisualStyleBackColor = False
        '
        'lblEntry
        '
        Me.lblEntry.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEntry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntry.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntry.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEntry.Location = New System.Drawing.Point(31, 63)
        Me.lblEntry.Name = "lblEntry"
        Me.lblEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntry.Size = New System.Drawing.Size(47, 14)
        Me.lblEntry.TabIndex = 3
        Me.lblEntry.Text = "Eintrag§00614§"
        Me.lblEntry.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLine.Location = New System.Drawing.Point(31, 88)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLine.Size = New System.Drawing.Size(47, 14)
        Me.lblLine.TabIndex = 6
        Me.lblLine.Text = "Zeile§00615§"
        Me.lblLine.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblGap
        '
        Me.lblGap.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGap.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGap.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGap.Location = New System.Drawing.Point(31, 113)
        Me.lblGap.Name = "lblGap"
        Me.lblGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGap.Size = New System.Drawing.Size(47, 14)
        Me.lblGap.TabIndex = 9
        Me.lblGap.Text = "Lücke§00616§"
        Me.lblGap.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblGap.Visible = False
        '
        'mnsMain
        '
        Me.mnsMain.BackColor = System.Drawing.SystemColors.Control
        Me.mnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuStructure, Me.mmuEditTable, Me.mmuEditEntry, Me.mmuInput, Me.mmuCat, Me.mmuSelStyle, Me.mmuBook})
        Me.mnsMain.Location = New System.Drawing.Point(0, 0)
        Me.mnsMain.Name = "mnsMain"
        Me.mnsMain.Size = New System.Drawing.Size(1016, 24)
        Me.mnsMain.TabIndex = 180
        Me.mnsMain.Text = "MenuStrip1"
        Me.mnsMain.Visible = False
        '
        'mmuStructure
        '
        Me.mmuStructure.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuView, Me.mmuSort, Me.mmuFilter, Me.mmuSepChange, Me.mmuChange, Me.mmuTwins, Me.mmuSepMove, Me.mmuMoveToNum, Me.mmuMoveToPos, Me.mmuSepOK, Me.mmuCancel, Me.mmuOK, Me.mmuSepZHebrew, Me.mmuZWav, Me.mmuZConvertFonts, Me.mmuSepZKeyInfo, Me.mmuZKeyInfoRead, Me.mmuZKeyInfoWrite, Me.mmuZFreq, Me.mmuSepZWords, Me.mmuZWordsRead, Me.mmuZWordsWrite, Me.mmuSepZRigPuz, Me.mmuZInsertEntry, Me.mmuZReplace, Me.mmuWikiTextToClipboard, Me.mmuGapGuessing, Me.mmuGapImport, Me.mmuTrim, Me.mmuSplitVLins})
        Me.mmuStructure.Name = "mmuStructure"
        Me.mmuStructure.Size = New System.Drawing.Size(109, 20)
        Me.mmuStructure.Text = "V+&tabelle§00652§"
        '
        'mmuView
        '
        Me.mmuView.Name = "mmuView"
        Me.mmuView.Size = New System.Drawing.Size(345, 22)
        Me.mmuView.Text = "&Ansicht§00653§"
        '
        'mmuSort
        '
        Me.mmuSort.Name = "mmuSort"
        Me.mmuSort.Size = New System.Drawing.Size(345, 22)
        Me.mmuSort.Text = "&Sortierung§00654§"
        '
        'mmuFilter
        '
        Me.mmuFilter.Name = "mmuFilter"
        Me.mmuFilter.Size = New System.Drawing.Size(345, 22)
        Me.mmuFilter.Text = "&Filter§00655§"
        '
        'mmuSepChange
        '
        Me.mmuSepChange.Name = "mmuSepChange"
        Me.mmuSepChange.Size = New System.Drawing.Size(342, 6)
        '
        'mmuChange
        '
        Me.mmuChange.Name = "mmuChange"
        Me.mmuChange.Size = New System.Drawing.Size(345, 22)
        Me.mmuChange.Text = "&Änderung§00656§"
        '
        'mmuTwins
        '
        Me.mmuTwins.Name = "mmuTwins"
        Me.mmuTwins.Size = New System.Drawing.Size(345, 22)
        Me.mmuTwins.Text = "&Doppelte suchen§00657§"
        '
        'mmuSepMove
        '
        Me.mmuSepMove.Name = "mmuSepMove"
        Me.mmuSepMove.Size = New System.Drawing.Size(342, 6)
        '
        'mmuMoveToNum
        '
        Me.mmuMoveToNum.Name = "mmuMoveToNum"
        Me.mmuMoveToNum.Size = New System.Drawing.Size(345, 22)
        Me.mmuMoveToNum.Text = "&Gehe zu V+eintrag Nr. ...§09866§"
        '
        'mmuMoveToPos
        '
        Me.mmuMoveToPos.Name = "mmuMoveToPos"
        Me.mmuMoveToPos.Size = New System.Drawing.Size(345, 22)
        Me.mmuMoveToPos.Text = "Gehe zu &Position ...§09867§"
        '
        'mmuSepOK
        '
        Me.mmuSepOK.Name = "mmuSepOK"
        Me.mmuSepOK.Size = New System.Drawing.Size(342, 6)
        '
        'mmuCancel
        '
        Me.mmuCancel.Name = "mmuCancel"
        Me.mmuCancel.Size = New System.Drawing.Size(345, 22)
        Me.mmuCancel.Text = "Abbrechen§00658§"
        Me.mmuCancel.Visible = False
        '
        'mmuOK
        '
        Me.mmuOK.Name = "mmuOK"
        Me.mmuOK.Size = New System.Drawing.Size(345, 22)
        Me.mmuOK.Text = "&OK§00659§"
        '
        'mmuSepZHebrew
        '
        Me.mmuSepZHebrew.Name = "mmuSepZHebrew"
        Me.mmuSepZHebrew.Size = New System.Drawing.Size(342, 6)
        Me.mmuSepZHebrew.Visible = False
        '
        'mmuZWav
        '
        Me.mmuZWav.Name = "mmuZWav"
        Me.mmuZWav.Size = New System.Drawing.Size(345, 22)
        Me.mmuZWav.Text = "Vertonungsnamen erstellen§00660§"
        Me.mmuZWav.Visible = False
        '
        'mmuZConvertFonts
        '
        Me.mmuZConvertFonts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuConvertFontUnicodeFromBwGrkl, Me.mmuConvertFontBwGrklFromGreek, Me.mmuConvertFontUnicodeFromGreek, Me.mmuConvertFontBwGrklFromSGreek, Me.mmuConvertFontUnicodeFromSGreek, Me.ToolStripMenuItem1, Me.mmuConvertFontUnicodeFromBwHebb, Me.mmuConvertFontBwHebbFromSHebrew, Me.mmuConvertFontUnicodeFromSHebrew, Me.mmuConvertFontUnicodeFromShalomOldStyle})
        Me.mmuZConvertFonts.Name = "mmuZConvertFonts"
        Me.mmuZConvertFonts.Size = New System.Drawing.Size(345, 22)
        Me.mmuZConvertFonts.Text = "Fonts umwandeln§09696§"
        Me.mmuZConvertFonts.Visible = False
        '
        'mmuConvertFontUnicodeFromBwGrkl
        '
        Me.mmuConvertFontUnicodeFromBwGrkl.Name = "mmuConvertFontUnicodeFromBwGrkl"
        Me.mmuConvertFontUnicodeFromBwGrkl.Size = New System.Drawing.Size(267, 22)
        Me.mmuConvertFontUnicodeFromBwGrkl.Text = "BwGrkl -> Unicode§09700§"
        '
        'mmuConvertFontBwGrklFromGreek
        '
        Me.mmuConvertFontBwGrklFromGreek.Name = "mmuConvertFontBwGrklFromGreek"
        Me.mmuConvertFontBwGrklFromGreek.Size = New System.Drawing.Size(267, 22)
        Me.mmuConvertFontBwGrklFromGreek.Text = "Greek -> BwGrkl§09699§"
        '
        'mmuConvertFontUnicodeFromGreek
        '
        Me.mmuConvertFontUnicodeFromGreek.Name = "mmuConvertFontUnicodeFromGreek"
        Me.mmuConvertFontUnicodeFromGreek.Size = New System.Drawing.Size(267, 22)
        Me.mmuConvertFontUnicodeFromGreek.Text = "Greek -> Unicode§09704§"
        '
        'mmuConvertFontBwGrklFromSGreek
        '
        Me.mmuConvertFontBwGrklFromSGreek.Name = "mmuConvertFontBwGrklFromSGreek"
        Me.mmuConvertFontBwGrklFromSGreek.Size = New System.Drawing.Size(267, 22)
        Me.mmuConvertFontBwGrklFromSGreek.Text = "SGreek -> BwGrkl§09698§"
        '
        'mmuConvertFontUnicodeFromSGreek
        '
        Me.mmuConvertFontUnicodeFromSGreek.Name = "mmuConvertFontUnicodeFromSGreek"
        Me.mmuConvertFontUnicodeFromSGreek.Size = New System.Drawing.Size(267, 22)
        Me.mmuConvertFontUnicodeFromSGreek.Text = "SGreek -> Unicode§09702§"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(264, 6)
        '
        'mmuConvertFontUnicodeFromBwHebb
        '
        Me.mmuConvertFontUnicodeFromBwHebb.Name = "mmuConvertFontUnicodeFromBwHebb"
        Me.mmuConvertFontUnicodeFromBwHebb.Size = New System.Drawing.Size(267, 22)
        Me.mmuConvertFontUnicodeFromBwHebb.Text = "BwHebb -> Unicode§09701§"
        '
        'mmuConvertFontBwHebbFromSHebrew
        '
        Me.mmuConvertFontBwHebbFromSHebrew.Name = "mmuConvertFontBwHebbFromSHebrew"
        Me.mmuConvertFontBwHebbFromSHebrew.Size = New System.Drawing.Size(267, 22)
        Me.mmuConvertFontBwHebbFromSHebrew.Text = "SHebrew -> BwHebb§09697§"
        Me.mmuConvertFontBwHebbFromSHebrew.Visible = False
        '
        'mmuConvertFontUnicodeFromSHebrew
        '
        Me.mmuConvertFontUnicodeFromSHebrew.Name = "mmuConvertFontUnicodeFromSHebrew"
        Me.mmuConvertFontUnicodeFromSHebrew.Size = New System.Drawing.Size(267, 22)
        Me.mmuConvertFontUnicodeFromSHebrew.Text = "SHebrew -> Unicode§09703§"
        '
        'mmuConvertFontUnicodeFromShalomOldStyle
        '
        Me.mmuConvertFontUnicodeFromShalomOldStyle.Name = "mmuConvertFontUnicodeFromShalomOldStyle"
        Me.mmuConvertFontUnicodeFromShalomOldStyle.Size = New System.Drawing.Size(267, 22)
        Me.mmuConvertFontUnicodeFromShalomOldStyle.Text = "Shalom Old Style -> Unicode§09705§"
        '
        'mmuSepZKeyInfo
        '
        Me.mmuSepZKeyInfo.Name = "mmuSepZKeyInfo"
        Me.mmuSepZKeyInfo.Size = New System.Drawing.Size(342, 6)
        Me.mmuSepZKeyInfo.Visible = False
        '
        'mmuZKeyInfoRead
        '
        Me.mmuZKeyInfoRead.Name = "mmuZKeyInfoRead"
        Me.mmuZKeyInfoRead.Size = New System.Drawing.Size(345, 22)
        Me.mmuZKeyInfoRead.Text = "Kapitel- und Wortschatztabelle einlesen§00663§"
        Me.mmuZKeyInfoRead.Visible = False
        '
        'mmuZKeyInfoWrite
        '
        Me.mmuZKeyInfoWrite.Name = "mmuZKeyInfoWrite"
        Me.mmuZKeyInfoWrite.Size = New System.Drawing.Size(345, 22)
        Me.mmuZKeyInfoWrite.Text = "Kapitel- und Wortschatztabelle auffüllen§00664§"
        Me.mmuZKeyInfoWrite.Visible = False
        '
        'mmuZFreq
        '
        Me.mmuZFreq.Name = "mmuZFreq"
        Me.mmuZFreq.Size = New System.Drawing.Size(345, 22)
        Me.mmuZFreq.Text = "Häufigkeitsspalte erstellen§00665§"
        Me.mmuZFreq.Visible = False
        '
        'mmuSepZWords
        '
        Me.mmuSepZWords.Name = "mmuSepZWords"
        Me.mmuSepZWords.Size = New System.Drawing.Size(342, 6)
        Me.mmuSepZWords.Visible = False
        '
        'mmuZWordsRead
        '
        Me.mmuZWordsRead.Name = "mmuZWordsRead"
        Me.mmuZWordsRead.Size = New System.Drawing.Size(345, 22)
        Me.mmuZWordsRead.Text = "Stichwörter einlesen§00666§"
        Me.mmuZWordsRead.Visible = False
        '
        'mmuZWordsWrite
        '
        Me.mmuZWordsWrite.Name = "mmuZWordsWrite"
        Me.mmuZWordsWrite.Size = New System.Drawing.Size(345, 22)
        Me.mmuZWordsWrite.Text = "Stichwörter auffüllen§00667§"
        Me.mmuZWordsWrite.Visible = False
        '
        'mmuSepZRigPuz
        '
        Me.mmuSepZRigPuz.Name = "mmuSepZRigPuz"
        Me.mmuSepZRigPuz.Size = New System.Drawing.Size(342, 6)
        Me.mmuSepZRigPuz.Visible = False
        '
        'mmuZInsertEntry
        '
        Me.mmuZInsertEntry.Name = "mmuZInsertEntry"
        Me.mmuZInsertEntry.Size = New System.Drawing.Size(345, 22)
        Me.mmuZInsertEntry.Text = "Eintrag einfügen§00668§"
        Me.mmuZInsertEntry.Visible = False
        '
        'mmuZReplace
        '
        Me.mmuZReplace.Name = "mmuZReplace"
        Me.mmuZReplace.Size = New System.Drawing.Size(345, 22)
        Me.mmuZReplace.Text = "Ersetzung durchführen§00669§"
        Me.mmuZReplace.Visible = False
        '
        'mmuWikiTextToClipboard
        '
        Me.mmuWikiTextToClipboard.Name = "mmuWikiTextToClipboard"
        Me.mmuWikiTextToClipboard.Size = New System.Drawing.Size(345, 22)
        Me.mmuWikiTextToClipboard.Text = "WikiText -> Clipboard§§§§"
        Me.mmuWikiTextToClipboard.Visible = False
        '
        'mmuGapGuessing
        '
        Me.mmuGapGuessing.Name = "mmuGapGuessing"
        Me.mmuGapGuessing.Size = New System.Drawing.Size(345, 22)
        Me.mmuGapGuessing.Text = "Lücken in Sätzen eintragen§§§§"
        Me.mmuGapGuessing.Visible = False
        '
        'mmuGapImport
        '
        Me.mmuGapImport.Name = "mmuGapImport"
        Me.mmuGapImport.Size = New System.Drawing.Size(345, 22)
        Me.mmuGapImport.Text = "Lücken aus Zwischenablage in Sätze übertragen§§§§"
        Me.mmuGapImport.Visible = False
        '
        'mmuTrim
        '
        Me.mmuTrim.Name = "mmuTrim"
        Me.mmuTrim.Size = New System.Drawing.Size(345, 22)
        Me.mmuTrim.Text = "Trim durchführen§§§§"
        '
        'mmuSplitVLins
        '
        Me.mmuSplitVLins.Name = "mmuSplitVLins"
        Me.mmuSplitVLins.Size = New System.Drawing.Size(345, 22)
        Me.mmuSplitVLins.Text = "Eingabezeilen aufteilen§§§§§"
        '
        'mmuEditTable
        '
        Me.mmuEditTable.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuEditTableFillDown, Me.mmuEditTableFillUp})
        Me.mmuEditTable.Name = "mmuEditTable"
        Me.mmuEditTable.Size = New System.Drawing.Size(115, 20)
        Me.mmuEditTable.Text = "&Bearbeiten§08038§"
        '
        'mmuEditTableFillDown
        '
        Me.mmuEditTableFillDown.Name = "mmuEditTableFillDown"
        Me.mmuEditTableFillDown.Size = New System.Drawing.Size(227, 22)
        Me.mmuEditTableFillDown.Text = "Nach &unten ausfüllen§07068§"
        '
        'mmuEditTableFillUp
        '
        Me.mmuEditTableFillUp.Name = "mmuEditTableFillUp"
        Me.mmuEditTableFillUp.Size = New System.Drawing.Size(227, 22)
        Me.mmuEditTableFillUp.Text = "Nach &oben ausfüllen§07069§"
        '
        'mmuEditEntry
        '
        Me.mmuEditEntry.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuEditCut, Me.mmuEditCopy, Me.mmuEditPaste, Me.mmuEditPasteNoFormat, Me.mmuSepEditEntry, Me.mmuEditAddEntry, Me.mmuEditAddCopy, Me.mmuEditDeleteEntry, Me.mmuSepEditLine, Me.mmuEditAddLine, Me.mmuEditRemoveLine, Me.mmuSepEditGap, Me.mmuEditAddGap, Me.mmuEditRemoveGap, Me.mmuSepEditInsertTable, Me.mmuEditInsertTable})
        Me.mmuEditEntry.Name = "mmuEditEntry"
        Me.mmuEditEntry.Size = New System.Drawing.Size(115, 20)
        Me.mmuEditEntry.Text = "&Bearbeiten§00670§"
        '
        'mmuEditCut
        '
        Me.mmuEditCut.Name = "mmuEditCut"
        Me.mmuEditCut.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditCut.Text = "&Ausschneiden§00671§"
        '
        'mmuEditCopy
        '
        Me.mmuEditCopy.Name = "mmuEditCopy"
        Me.mmuEditCopy.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditCopy.Text = "&Kopieren§00672§"
        '
        'mmuEditPaste
        '
        Me.mmuEditPaste.Name = "mmuEditPaste"
        Me.mmuEditPaste.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditPaste.Text = "&Einfügen§00673§"
        '
        'mmuEditPasteNoFormat
        '
        Me.mmuEditPasteNoFormat.Name = "mmuEditPasteNoFormat"
        Me.mmuEditPasteNoFormat.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditPasteNoFormat.Text = "E&infügen ohne Formatierung§00674§"
        '
        'mmuSepEditEntry
        '
        Me.mmuSepEditEntry.Name = "mmuSepEditEntry"
        Me.mmuSepEditEntry.Size = New System.Drawing.Size(263, 6)
        '
        'mmuEditAddEntry
        '
        Me.mmuEditAddEntry.Name = "mmuEditAddEntry"
        Me.mmuEditAddEntry.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditAddEntry.Text = "&Neuen Eintrag anfügen§00675§"
        '
        'mmuEditAddCopy
        '
        Me.mmuEditAddCopy.Name = "mmuEditAddCopy"
        Me.mmuEditAddCopy.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditAddCopy.Text = "Aktuellen Eintrag &duplizieren§07070§"
        '
        'mmuEditDeleteEntry
        '
        Me.mmuEditDeleteEntry.Name = "mmuEditDeleteEntry"
        Me.mmuEditDeleteEntry.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditDeleteEntry.Text = "Eintrag lösc&hen§00676§"
        '
        'mmuSepEditLine
        '
        Me.mmuSepEditLine.Name = "mmuSepEditLine"
        Me.mmuSepEditLine.Size = New System.Drawing.Size(263, 6)
        '
        'mmuEditAddLine
        '
        Me.mmuEditAddLine.Name = "mmuEditAddLine"
        Me.mmuEditAddLine.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditAddLine.Text = "&Zeile einfügen§00677§"
        '
        'mmuEditRemoveLine
        '
        Me.mmuEditRemoveLine.Name = "mmuEditRemoveLine"
        Me.mmuEditRemoveLine.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditRemoveLine.Text = "Zeile l&öschen§00678§"
        '
        'mmuSepEditGap
        '
        Me.mmuSepEditGap.Name = "mmuSepEditGap"
        Me.mmuSepEditGap.Size = New System.Drawing.Size(263, 6)
        '
        'mmuEditAddGap
        '
        Me.mmuEditAddGap.Name = "mmuEditAddGap"
        Me.mmuEditAddGap.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditAddGap.Text = "&Lücke festlegen§00679§"
        '
        'mmuEditRemoveGap
        '
        Me.mmuEditRemoveGap.Name = "mmuEditRemoveGap"
        Me.mmuEditRemoveGap.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditRemoveGap.Text = "L&ücke entfernen§00680§"
        '
        'mmuSepEditInsertTable
        '
        Me.mmuSepEditInsertTable.Name = "mmuSepEditInsertTable"
        Me.mmuSepEditInsertTable.Size = New System.Drawing.Size(263, 6)
        Me.mmuSepEditInsertTable.Visible = False
        '
        'mmuEditInsertTable
        '
        Me.mmuEditInsertTable.Name = "mmuEditInsertTable"
        Me.mmuEditInsertTable.Size = New System.Drawing.Size(266, 22)
        Me.mmuEditInsertTable.Text = "&Tabelle einfügen ...§08221§"
        Me.mmuEditInsertTable.Visible = False
        '
        'mmuInput
        '
        Me.mmuInput.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuInputEmpty, Me.mmuInputAutoComma, Me.mmuSepInput1, Me.mmuInputHeight, Me.mmuInputDisplay, Me.mmuInputShowSep})
        Me.mmuInput.Name = "mmuInput"
        Me.mmuInput.Size = New System.Drawing.Size(101, 20)
        Me.mmuInput.Text = "Ein&gabe§08636§"
        '
        'mmuInputEmpty
        '
        Me.mmuInputEmpty.CheckOnClick = True
        Me.mmuInputEmpty.Name = "mmuInputEmpty"
        Me.mmuInputEmpty.Size = New System.Drawing.Size(384, 22)
        Me.mmuInputEmpty.Text = "&Leere Eingabezeilen anfügen (Eingabemodus)§08637§"
        '
        'mmuInputAutoComma
        '
        Me.mmuInputAutoComma.CheckOnClick = True
        Me.mmuInputAutoComma.Name = "mmuInputAutoComma"
        Me.mmuInputAutoComma.Size = New System.Drawing.Size(384, 22)
        Me.mmuInputAutoComma.Text = "&Bei Komma und Semikolon aufteilen (x,y;z trennen)§08638§"
        '
        'mmuSepInput1
        '
        Me.mmuSepInput1.Name = "mmuSepInput1"
        Me.mmuSepInput1.Size = New System.Drawing.Size(381, 6)
        '
        'mmuInputHeight
        '
        Me.mmuInputHeight.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuInputHeightSmaller, Me.mmuInputHeightStandard, Me.mmuInputHeightLarger})
        Me.mmuInputHeight.Name = "mmuInputHeight"
        Me.mmuInputHeight.Size = New System.Drawing.Size(384, 22)
        Me.mmuInputHeight.Text = "&Höhe der Eingabezeilen§08639§"
        '
        'mmuInputHeightSmaller
        '
        Me.mmuInputHeightSmaller.Name = "mmuInputHeightSmaller"
        Me.mmuInputHeightSmaller.Size = New System.Drawing.Size(188, 22)
        Me.mmuInputHeightSmaller.Text = "&Vermindern§08640§"
        '
        'mmuInputHeightStandard
        '
        Me.mmuInputHeightStandard.Name = "mmuInputHeightStandard"
        Me.mmuInputHeightStandard.Size = New System.Drawing.Size(188, 22)
        Me.mmuInputHeightStandard.Text = "&Standardhöhe§08641§"
        '
        'mmuInputHeightLarger
        '
        Me.mmuInputHeightLarger.Name = "mmuInputHeightLarger"
        Me.mmuInputHeightLarger.Size = New System.Drawing.Size(188, 22)
        Me.mmuInputHeightLarger.Text = "&Erhöhen§08642§"
        '
        'mmuInputDisplay
        '
        Me.mmuInputDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuInputDisplaySmaller, Me.mmuInputDisplayStandard, Me.mmuInputDisplayLarger})
        Me.mmuInputDisplay.Name = "mmuInputDisplay"
        Me.mmuInputDisplay.Size = New System.Drawing.Size(384, 22)
        Me.mmuInputDisplay.Text = "&Schriftgröße in Eingabezeilen§08643§"
        '
        'mmuInputDisplaySmaller
        '
        Me.mmuInputDisplaySmaller.Name = "mmuInputDisplaySmaller"
        Me.mmuInputDisplaySmaller.Size = New System.Drawing.Size(192, 22)
        Me.mmuInputDisplaySmaller.Text = "&Vermindern§08644§"
        '
        'mmuInputDisplayStandard
        '
        Me.mmuInputDisplayStandard.Name = "mmuInputDisplayStandard"
        Me.mmuInputDisplayStandard.Size = New System.Drawing.Size(192, 22)
        Me.mmuInputDisplayStandard.Text = "&Standardgröße§08645§"
        '
        'mmuInputDisplayLarger
        '
        Me.mmuInputDisplayLarger.Name = "mmuInputDisplayLarger"
        Me.mmuInputDisplayLarger.Size = New System.Drawing.Size(192, 22)
        Me.mmuInputDisplayLarger.Text = "&Erhöhen§08646§"
        '
        'mmuInputShowSep
        '
        Me.mmuInputShowSep.CheckOnClick = True
        Me.mmuInputShowSep.Name = "mmuInputShowSep"
        Me.mmuInputShowSep.Size = New System.Drawing.Size(384, 22)
        Me.mmuInputShowSep.Text = "&Trenntext-Eingabefelder anzeigen§08647§"
        '
        'mmuCat
        '
        Me.mmuCat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuCatCreate, Me.mmuCatEdit})
        Me.mmuCat.Name = "mmuCat"
        Me.mmuCat.Size = New System.Drawing.Size(149, 20)
        Me.mmuCat.Text = "&Zusatzkategorien§00681§"
        '
        'mmuCatCreate
        '
        Me.mmuCatCreate.Name = "mmuCatCreate"
        Me.mmuCatCreate.Size = New System.Drawing.Size(213, 22)
        Me.mmuCatCreate.Text = "&Erstellen / Löschen§00682§"
        '
        'mmuCatEdit
        '
        Me.mmuCatEdit.Name = "mmuCatEdit"
        Me.mmuCatEdit.Size = New System.Drawing.Size(213, 22)
        Me.mmuCatEdit.Text = "&Bearbeiten§00683§"
        '
        'mmuSelStyle
        '
        Me.mmuSelStyle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuStyleEdit, Me.mmuSepStyleEdit, Me.mmuStyle_0})
        Me.mmuSelStyle.Name = "mmuSelStyle"
        Me.mmuSelStyle.Size = New System.Drawing.Size(108, 20)
        Me.mmuSelStyle.Text = "&Schriftstil§00684§"
        '
        'mmuStyleEdit
        '
        Me.mmuStyleEdit.Name = "mmuStyleEdit"
        Me.mmuStyleEdit.Size = New System.Drawing.Size(178, 22)
        Me.mmuStyleEdit.Text = "Bearbeiten§00685§"
        '
        'mmuSepStyleEdit
        '
        Me.mmuSepStyleEdit.Name = "mmuSepStyleEdit"
        Me.mmuSepStyleEdit.Size = New System.Drawing.Size(175, 6)
        '
        'mmuStyle_0
        '
        Me.mmuStyle_0.Name = "mmuStyle_0"
        Me.mmuStyle_0.Size = New System.Drawing.Size(178, 22)
        Me.mmuStyle_0.Text = "&0 - Standard§00686§"
        '
        'mmuBook
        '
        Me.mmuBook.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuBookSet, Me.mmuBookClear, Me.mmuSepBook, Me.mmuBookPrev, Me.mmuBookNext})
        Me.mmuBook.Name = "mmuBook"
        Me.mmuBook.Size = New System.Drawing.Size(122, 20)
        Me.mmuBook.Text = "&Lesezeichen§00687§"
        '
        'mmuBookSet
        '
        Me.mmuBookSet.Name = "mmuBookSet"
        Me.mmuBookSet.Size = New System.Drawing.Size(321, 22)
        Me.mmuBookSet.Text = "{{Lesezeichen}} &Setzen§00688§"
        '
        'mmuBookClear
        '
        Me.mmuBookClear.Name = "mmuBookClear"
        Me.mmuBookClear.Size = New System.Drawing.Size(321, 22)
        Me.mmuBookClear.Text = "{{Lesezeichen}} &Löschen§00689§"
        '
        'mmuSepBook
        '
        Me.mmuSepBook.Name = "mmuSepBook"
        Me.mmuSepBook.Size = New System.Drawing.Size(318, 6)
        '
        'mmuBookPrev
        '
        Me.mmuBookPrev.Name = "mmuBookPrev"
        Me.mmuBookPrev.Size = New System.Drawing.Size(321, 22)
        Me.mmuBookPrev.Text = "Zum &vorigen {{Lesezeichen}} springen§00690§"
        '
        'mmuBookNext
        '
        Me.mmuBookNext.Name = "mmuBookNext"
        Me.mmuBookNext.Size = New System.Drawing.Size(321, 22)
        Me.mmuBookNext.Text = "Zum &nächsten {{Lesezeichen}} springen§00691§"
        '
        'cmdSettings
        '
        Me.cmdSettings.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSettings.Location = New System.Drawing.Point(920, 710)
        Me.cmdSettings.Name = "cmdSettings"
        Me.cmdSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSettings.Size = New System.Drawing.Size(96, 21)
        Me.cmdSettings.TabIndex = 6
        Me.cmdSettings.Text = "&Einstellungen§00699§"
        Me.cmdSettings.UseVisualStyleBackColor = False
        '
        'uctDBEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.cmdSettings)
        Me.Controls.Add(Me.cmdChange)
        Me.Controls.Add(Me.cmdFilter)
        Me.Controls.Add(Me.cmdSort)
        Me.Controls.Add(Me.cmdView)
        Me.Controls.Add(Me.chkApplyFilter)
        Me.Controls.Add(Me.tabEdit)
        Me.Controls.Add(Me.mnsMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(3, 41)
        Me.Name = "uctDBEdit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(1016, 734)
        Me.tabEdit.ResumeLayout(False)
        Me.tpgTable.ResumeLayout(False)
        CType(Me.dgvVoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCat_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCat_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCat_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgEntry.ResumeLayout(False)
        Me.pnlPhr2.ResumeLayout(False)
        Me.pnlPhr2.PerformLayout()
        Me.pnlPhr1.ResumeLayout(False)
        Me.pnlPhr1.PerformLayout()
        Me.pnlStudio1.ResumeLayout(False)
        Me.pnlStudio1.PerformLayout()
        Me.pnlStudio2.ResumeLayout(False)
        Me.pnlStudio2.PerformLayout()
        Me.pnlEdit.ResumeLayout(False)
        CType(Me.picSpecialChar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWrd2.ResumeLayout(False)
        Me.pnlWrd2.PerformLayout()
        Me.pnlWrd1.ResumeLayout(False)
        Me.pnlWrd1.PerformLayout()
        Me.pnlAdd1.ResumeLayout(False)
        Me.pnlAdd1.PerformLayout()
        Me.pnlAdd2.ResumeLayout(False)
        Me.pnlAdd2.PerformLayout()
        Me.pnlMed1.ResumeLayout(False)
        Me.pnlMed1.PerformLayout()
        Me.pnlMed2.ResumeLayout(False)
        Me.pnlMed2.PerformLayout()
        Me.pnlView1.ResumeLayout(False)
        Me.pnlView1.PerformLayout()
        CType(Me.picView_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlView2.ResumeLayout(False)
        Me.pnlView2.PerformLayout()
        CType(Me.picView_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTab.ResumeLayout(False)
        Me.pnlTab.PerformLayout()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlSearchOpt.ResumeLayout(False)
        Me.pnlSearchOpt.PerformLayout()
        Me.pnlVis.ResumeLayout(False)
        Me.pnlHeightDisplay.ResumeLayout(False)
        Me.pnlHeightDisplay.PerformLayout()
        Me.pnlChk.ResumeLayout(False)
        Me.pnlChk.PerformLayout()
        Me.mnsMain.ResumeLayout(False)
        Me.mnsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
