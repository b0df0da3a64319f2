Partial Class frmOptions
	Inherits System.Windows.Forms.Form

#Region "Vom Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()

        '
        'lblMCLayout
        '

        lblMCLayout.AutoSize = True
        lblMCLayout.BackColor = System.Drawing.SystemColors.Highlight
        lblMCLayout.Cursor = System.Windows.Forms.Cursors.Default
        lblMCLayout.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblMCLayout.ForeColor = System.Drawing.SystemColors.HighlightText
        lblMCLayout.Location = New System.Drawing.Point(16, 305)
        lblMCLayout.Name = "lblMCLayout"
        lblMCLayout.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblMCLayout.Size = New System.Drawing.Size(309, 14)
        lblMCLayout.TabIndex = 30
        lblMCLayout.Text = "Multiple Choice: Anordnung der Auswahl-Alternativen:§02456§"
        '
        'lblLayoutTypes
        '
        lblLayoutTypes.AutoSize = True
        lblLayoutTypes.BackColor = System.Drawing.SystemColors.Highlight
        lblLayoutTypes.Cursor = System.Windows.Forms.Cursors.Default
        lblLayoutTypes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblLayoutTypes.ForeColor = System.Drawing.SystemColors.HighlightText
        lblLayoutTypes.Location = New System.Drawing.Point(16, 36)
        lblLayoutTypes.Name = "lblLayoutTypes"
        lblLayoutTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblLayoutTypes.Size = New System.Drawing.Size(469, 14)
        lblLayoutTypes.TabIndex = 1
        lblLayoutTypes.Text = "(Trainingstyp Ansehen, Superlearning, Trainieren, Zuordnen, Diktat und Multiple C" & _
            "hoice)§02457§"
        '
        'chkShowBox
        '
        chkShowBox.AutoSize = True
        chkShowBox.BackColor = System.Drawing.SystemColors.Highlight
        chkShowBox.Cursor = System.Windows.Forms.Cursors.Default
        chkShowBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkShowBox.ForeColor = System.Drawing.SystemColors.HighlightText
        chkShowBox.Location = New System.Drawing.Point(16, 215)
        chkShowBox.Name = "chkShowBox"
        chkShowBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkShowBox.Size = New System.Drawing.Size(145, 18)
        chkShowBox.TabIndex = 21
        chkShowBox.Text = "Kärtchen-&Grafik§02458§"
        chkShowBox.UseVisualStyleBackColor = False
        '
        'txtMCSizeV
        '
        txtMCSizeV.AcceptsReturn = True
        txtMCSizeV.BackColor = System.Drawing.SystemColors.Window
        txtMCSizeV.Cursor = System.Windows.Forms.Cursors.IBeam
        txtMCSizeV.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtMCSizeV.ForeColor = System.Drawing.SystemColors.WindowText
        txtMCSizeV.Location = New System.Drawing.Point(352, 327)
        txtMCSizeV.MaxLength = 0
        txtMCSizeV.Name = "txtMCSizeV"
        txtMCSizeV.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtMCSizeV.Size = New System.Drawing.Size(41, 20)
        txtMCSizeV.TabIndex = 33
        txtMCSizeV.Text = "20"
        txtMCSizeV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboStyleQA
        '
        cboStyleQA.BackColor = System.Drawing.SystemColors.Window
        cboStyleQA.Cursor = System.Windows.Forms.Cursors.Default
        cboStyleQA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboStyleQA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboStyleQA.ForeColor = System.Drawing.SystemColors.WindowText
        cboStyleQA.FormattingEnabled = True
        cboStyleQA.Location = New System.Drawing.Point(376, 128)
        cboStyleQA.Name = "cboStyleQA"
        cboStyleQA.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboStyleQA.Size = New System.Drawing.Size(176, 22)
        cboStyleQA.TabIndex = 11
        '
        'cboStyleRTF
        '
        cboStyleRTF.BackColor = System.Drawing.SystemColors.Window
        cboStyleRTF.Cursor = System.Windows.Forms.Cursors.Default
        cboStyleRTF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboStyleRTF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboStyleRTF.ForeColor = System.Drawing.SystemColors.WindowText
        cboStyleRTF.FormattingEnabled = True
        cboStyleRTF.Location = New System.Drawing.Point(376, 156)
        cboStyleRTF.Name = "cboStyleRTF"
        cboStyleRTF.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboStyleRTF.Size = New System.Drawing.Size(176, 22)
        cboStyleRTF.TabIndex = 15
        '
        'cboStyleMC
        '
        cboStyleMC.BackColor = System.Drawing.SystemColors.Window
        cboStyleMC.Cursor = System.Windows.Forms.Cursors.Default
        cboStyleMC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboStyleMC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboStyleMC.ForeColor = System.Drawing.SystemColors.WindowText
        cboStyleMC.FormattingEnabled = True
        cboStyleMC.Location = New System.Drawing.Point(376, 184)
        cboStyleMC.Name = "cboStyleMC"
        cboStyleMC.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboStyleMC.Size = New System.Drawing.Size(176, 22)
        cboStyleMC.TabIndex = 19
        '
        'cboStyleBox
        '
        cboStyleBox.BackColor = System.Drawing.SystemColors.Window
        cboStyleBox.Cursor = System.Windows.Forms.Cursors.Default
        cboStyleBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboStyleBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboStyleBox.ForeColor = System.Drawing.SystemColors.WindowText
        cboStyleBox.FormattingEnabled = True
        cboStyleBox.Location = New System.Drawing.Point(376, 212)
        cboStyleBox.Name = "cboStyleBox"
        cboStyleBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboStyleBox.Size = New System.Drawing.Size(176, 22)
        cboStyleBox.TabIndex = 23
        '
        'cboStyleStat
        '
        cboStyleStat.BackColor = System.Drawing.SystemColors.Window
        cboStyleStat.Cursor = System.Windows.Forms.Cursors.Default
        cboStyleStat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboStyleStat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboStyleStat.ForeColor = System.Drawing.SystemColors.WindowText
        cboStyleStat.FormattingEnabled = True
        cboStyleStat.Location = New System.Drawing.Point(376, 240)
        cboStyleStat.Name = "cboStyleStat"
        cboStyleStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboStyleStat.Size = New System.Drawing.Size(176, 22)
        cboStyleStat.TabIndex = 27
        '
        'chkShowStat
        '
        chkShowStat.AutoSize = True
        chkShowStat.BackColor = System.Drawing.SystemColors.Highlight
        chkShowStat.Cursor = System.Windows.Forms.Cursors.Default
        chkShowStat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkShowStat.ForeColor = System.Drawing.SystemColors.HighlightText
        chkShowStat.Location = New System.Drawing.Point(16, 243)
        chkShowStat.Name = "chkShowStat"
        chkShowStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkShowStat.Size = New System.Drawing.Size(105, 18)
        chkShowStat.TabIndex = 25
        chkShowStat.Text = "Statisti&k§02459§"
        chkShowStat.UseVisualStyleBackColor = False
        '
        'chkPosQADict
        '
        chkPosQADict.AutoSize = True
        chkPosQADict.BackColor = System.Drawing.SystemColors.Highlight
        chkPosQADict.Cursor = System.Windows.Forms.Cursors.Default
        chkPosQADict.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkPosQADict.ForeColor = System.Drawing.SystemColors.HighlightText
        chkPosQADict.Location = New System.Drawing.Point(16, 280)
        chkPosQADict.Name = "chkPosQADict"
        chkPosQADict.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkPosQADict.Size = New System.Drawing.Size(411, 18)
        chkPosQADict.TabIndex = 29
        chkPosQADict.Text = "Diktate: Frage- / Antwortfeld immer übereinander (nicht nebeneinander)§02460§"
        chkPosQADict.UseVisualStyleBackColor = False
        '
        'tpgOpt_1
        '
        tpgOpt_1.BackColor = System.Drawing.SystemColors.Highlight
        tpgOpt_1.Controls.Add(chkAvoidLineBreaksInVLin)
        tpgOpt_1.Controls.Add(chkHideIPAPhr)
        tpgOpt_1.Controls.Add(chkShowChapter)
        tpgOpt_1.Controls.Add(chkInfoSymbols)
        tpgOpt_1.Controls.Add(lblTranslation)
        tpgOpt_1.Controls.Add(chkTranslationIfSolved)
        tpgOpt_1.Controls.Add(chkShowMedSymbolAud)
        tpgOpt_1.Controls.Add(chkTranslationActive)
        tpgOpt_1.Controls.Add(chkAdjustPhrYPos)
        tpgOpt_1.Controls.Add(txtDeskSizeXGap)
        tpgOpt_1.Controls.Add(txtExpMaxGap)
        tpgOpt_1.Controls.Add(txtExpMinGap)
        tpgOpt_1.Controls.Add(txtDeskSizeYGap)
        tpgOpt_1.Controls.Add(lblDeskSizeGap)
        tpgOpt_1.Controls.Add(lblExpMaxGap)
        tpgOpt_1.Controls.Add(lblViewGap)
        tpgOpt_1.Controls.Add(lblDeskSizePxGap)
        tpgOpt_1.Controls.Add(cboAlignAGap)
        tpgOpt_1.Controls.Add(cboAlignQGap)
        tpgOpt_1.Controls.Add(cboDispSentGap)
        tpgOpt_1.Controls.Add(cboDispInfoGap)
        tpgOpt_1.Controls.Add(txtDeskSizeXAbf)
        tpgOpt_1.Controls.Add(txtBoxAnimLen)
        tpgOpt_1.Controls.Add(txtExpMaxAbf)
        tpgOpt_1.Controls.Add(txtExpMinAbf)
        tpgOpt_1.Controls.Add(txtDeskSizeYAbf)
        tpgOpt_1.Controls.Add(lblDeskSizeAbf)
        tpgOpt_1.Controls.Add(lblExpMaxAbf)
        tpgOpt_1.Controls.Add(lblSlowScroll)
        tpgOpt_1.Controls.Add(lblViewCon)
        tpgOpt_1.Controls.Add(lblDeskSizePxCon)
        tpgOpt_1.Controls.Add(cboAlignACon)
        tpgOpt_1.Controls.Add(cboAlignQCon)
        tpgOpt_1.Controls.Add(txtSlowScrollTime)
        tpgOpt_1.Controls.Add(txtExpMinCon)
        tpgOpt_1.Controls.Add(txtExpMaxCon)
        tpgOpt_1.Controls.Add(cboDispSentCon)
        tpgOpt_1.Controls.Add(cboDispInfoCon)
        tpgOpt_1.Controls.Add(txtDeskSizeYCon)
        tpgOpt_1.Controls.Add(txtDeskSizeXCon)
        tpgOpt_1.Controls.Add(cboEqualizeScale)
        tpgOpt_1.Controls.Add(lblDeskSizeCon)
        tpgOpt_1.Controls.Add(lblExpMaxCon)
        tpgOpt_1.Controls.Add(lblAlignA)
        tpgOpt_1.Controls.Add(lblAlignQ)
        tpgOpt_1.Controls.Add(lblExpMin)
        tpgOpt_1.Controls.Add(lblAnimation)
        tpgOpt_1.Controls.Add(lblScreenAlign)
        tpgOpt_1.Controls.Add(lblBox)
        tpgOpt_1.Controls.Add(lblMisc)
        tpgOpt_1.Controls.Add(lblDispSent)
        tpgOpt_1.Controls.Add(lblDispInfo)
        tpgOpt_1.Controls.Add(lblViewAbf)
        tpgOpt_1.Controls.Add(lblTrainTypes)
        tpgOpt_1.Controls.Add(lblDeskSize)
        tpgOpt_1.Controls.Add(lblDeskSizePxAbf)
        tpgOpt_1.Controls.Add(lblEqualizeScale)
        tpgOpt_1.Controls.Add(cboAlignAAbf)
        tpgOpt_1.Controls.Add(cboAlignQAbf)
        tpgOpt_1.Controls.Add(chkBoxShowNums)
        tpgOpt_1.Controls.Add(chkSlowScrollUse)
        tpgOpt_1.Controls.Add(chkBoxAnim)
        tpgOpt_1.Controls.Add(chkAlignSent)
        tpgOpt_1.Controls.Add(cboDispSentAbf)
        tpgOpt_1.Controls.Add(cboDispInfoAbf)
        tpgOpt_1.ForeColor = System.Drawing.SystemColors.HighlightText
        tpgOpt_1.Location = New System.Drawing.Point(4, 22)
        tpgOpt_1.Name = "tpgOpt_1"
        tpgOpt_1.Size = New System.Drawing.Size(696, 470)
        tpgOpt_1.TabIndex = 1
        tpgOpt_1.Text = "&Anzeige§02461§"
        tpgOpt_1.UseVisualStyleBackColor = True
        '
        'chkHideIPAPhr
        '
        chkHideIPAPhr.AutoSize = True
        chkHideIPAPhr.BackColor = System.Drawing.SystemColors.Highlight
        chkHideIPAPhr.Cursor = System.Windows.Forms.Cursors.Default
        chkHideIPAPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkHideIPAPhr.ForeColor = System.Drawing.SystemColors.HighlightText
        chkHideIPAPhr.Location = New System.Drawing.Point(360, 422)
        chkHideIPAPhr.Name = "chkHideIPAPhr"
        chkHideIPAPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkHideIPAPhr.Size = New System.Drawing.Size(254, 18)
        chkHideIPAPhr.TabIndex = 63
        chkHideIPAPhr.Text = "Lautschrift niemals für Sätze anzeigen§09488§"
        chkHideIPAPhr.UseVisualStyleBackColor = False
        '
        'chkShowChapter
        '
        chkShowChapter.AutoSize = True
        chkShowChapter.BackColor = System.Drawing.SystemColors.Highlight
        chkShowChapter.Cursor = System.Windows.Forms.Cursors.Default
        chkShowChapter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkShowChapter.ForeColor = System.Drawing.SystemColors.HighlightText
        chkShowChapter.Location = New System.Drawing.Point(360, 402)
        chkShowChapter.Name = "chkShowChapter"
        chkShowChapter.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkShowChapter.Size = New System.Drawing.Size(253, 18)
        chkShowChapter.TabIndex = 62
        chkShowChapter.Text = "&Kapitelnamen in der Titelzeile anzeigen§02489§"
        chkShowChapter.UseVisualStyleBackColor = False
        '
        'chkInfoSymbols
        '
        chkInfoSymbols.AutoSize = True
        chkInfoSymbols.BackColor = System.Drawing.SystemColors.Highlight
        chkInfoSymbols.Cursor = System.Windows.Forms.Cursors.Default
        chkInfoSymbols.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkInfoSymbols.ForeColor = System.Drawing.SystemColors.HighlightText
        chkInfoSymbols.Location = New System.Drawing.Point(360, 382)
        chkInfoSymbols.Name = "chkInfoSymbols"
        chkInfoSymbols.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkInfoSymbols.Size = New System.Drawing.Size(211, 18)
        chkInfoSymbols.TabIndex = 61
        chkInfoSymbols.Text = "Statistik: Symbole verwenden§02492§"
        chkInfoSymbols.UseVisualStyleBackColor = False
        '
        'lblTranslation
        '
        lblTranslation.AutoSize = True
        lblTranslation.BackColor = System.Drawing.SystemColors.Highlight
        lblTranslation.Cursor = System.Windows.Forms.Cursors.Default
        lblTranslation.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblTranslation.ForeColor = System.Drawing.SystemColors.HighlightText
        lblTranslation.Location = New System.Drawing.Point(360, 268)
        lblTranslation.Name = "lblTranslation"
        lblTranslation.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblTranslation.Size = New System.Drawing.Size(247, 16)
        lblTranslation.TabIndex = 52
        lblTranslation.Text = "Zusätzliches Übersetzungsfeld§08298§"
        '
        'chkTranslationIfSolved
        '
        chkTranslationIfSolved.AutoSize = True
        chkTranslationIfSolved.BackColor = System.Drawing.SystemColors.Highlight
        chkTranslationIfSolved.Cursor = System.Windows.Forms.Cursors.Default
        chkTranslationIfSolved.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkTranslationIfSolved.ForeColor = System.Drawing.SystemColors.HighlightText
        chkTranslationIfSolved.Location = New System.Drawing.Point(360, 320)
        chkTranslationIfSolved.Name = "chkTranslationIfSolved"
        chkTranslationIfSolved.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkTranslationIfSolved.Size = New System.Drawing.Size(328, 18)
        chkTranslationIfSolved.TabIndex = 54
        chkTranslationIfSolved.Text = "Übersetzung erst zusammen mit der Lösung anzeigen§08299§"
        chkTranslationIfSolved.UseVisualStyleBackColor = False
        '
        'chkShowMedSymbolAud
        '
        chkShowMedSymbolAud.AutoSize = True
        chkShowMedSymbolAud.BackColor = System.Drawing.SystemColors.Highlight
        chkShowMedSymbolAud.Cursor = System.Windows.Forms.Cursors.Default
        chkShowMedSymbolAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkShowMedSymbolAud.ForeColor = System.Drawing.SystemColors.HighlightText
        chkShowMedSymbolAud.Location = New System.Drawing.Point(360, 442)
        chkShowMedSymbolAud.Name = "chkShowMedSymbolAud"
        chkShowMedSymbolAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkShowMedSymbolAud.Size = New System.Drawing.Size(225, 18)
        chkShowMedSymbolAud.TabIndex = 64
        chkShowMedSymbolAud.Text = "Lautsprecher-Symbole anzeigen§06431§"
        chkShowMedSymbolAud.UseVisualStyleBackColor = False
        '
        'chkTranslationActive
        '
        chkTranslationActive.AutoSize = True
        chkTranslationActive.BackColor = System.Drawing.SystemColors.Highlight
        chkTranslationActive.Cursor = System.Windows.Forms.Cursors.Default
        chkTranslationActive.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkTranslationActive.ForeColor = System.Drawing.SystemColors.HighlightText
        chkTranslationActive.Location = New System.Drawing.Point(360, 300)
        chkTranslationActive.Name = "chkTranslationActive"
        chkTranslationActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkTranslationActive.Size = New System.Drawing.Size(351, 18)
        chkTranslationActive.TabIndex = 53
        chkTranslationActive.Text = "Übersetzung anzeigen bei Diktat / Formen- / Lückentraining§08300§"
        chkTranslationActive.UseVisualStyleBackColor = False
        '
        'chkAdjustPhrYPos
        '
        chkAdjustPhrYPos.AutoSize = True
        chkAdjustPhrYPos.BackColor = System.Drawing.SystemColors.Highlight
        chkAdjustPhrYPos.Cursor = System.Windows.Forms.Cursors.Default
        chkAdjustPhrYPos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkAdjustPhrYPos.ForeColor = System.Drawing.SystemColors.HighlightText
        chkAdjustPhrYPos.Location = New System.Drawing.Point(16, 308)
        chkAdjustPhrYPos.Name = "chkAdjustPhrYPos"
        chkAdjustPhrYPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkAdjustPhrYPos.Size = New System.Drawing.Size(368, 18)
        chkAdjustPhrYPos.TabIndex = 50
        chkAdjustPhrYPos.Text = "Zusammengehörige Beispielsätze auf gleicher Höhe darstellen§06430§"
        chkAdjustPhrYPos.UseVisualStyleBackColor = False
        '
        'txtDeskSizeXGap
        '
        txtDeskSizeXGap.AcceptsReturn = True
        txtDeskSizeXGap.BackColor = System.Drawing.SystemColors.Window
        txtDeskSizeXGap.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDeskSizeXGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtDeskSizeXGap.ForeColor = System.Drawing.SystemColors.WindowText
        txtDeskSizeXGap.Location = New System.Drawing.Point(512, 213)
        txtDeskSizeXGap.MaxLength = 0
        txtDeskSizeXGap.Name = "txtDeskSizeXGap"
        txtDeskSizeXGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDeskSizeXGap.Size = New System.Drawing.Size(33, 20)
        txtDeskSizeXGap.TabIndex = 40
        txtDeskSizeXGap.Text = "1280"
        txtDeskSizeXGap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpMaxGap
        '
        txtExpMaxGap.AcceptsReturn = True
        txtExpMaxGap.BackColor = System.Drawing.SystemColors.Window
        txtExpMaxGap.Cursor = System.Windows.Forms.Cursors.IBeam
        txtExpMaxGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExpMaxGap.ForeColor = System.Drawing.SystemColors.WindowText
        txtExpMaxGap.Location = New System.Drawing.Point(568, 185)
        txtExpMaxGap.MaxLength = 0
        txtExpMaxGap.Name = "txtExpMaxGap"
        txtExpMaxGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtExpMaxGap.Size = New System.Drawing.Size(33, 20)
        txtExpMaxGap.TabIndex = 30
        txtExpMaxGap.Text = "18 "
        txtExpMaxGap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpMinGap
        '
        txtExpMinGap.AcceptsReturn = True
        txtExpMinGap.BackColor = System.Drawing.SystemColors.Window
        txtExpMinGap.Cursor = System.Windows.Forms.Cursors.IBeam
        txtExpMinGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExpMinGap.ForeColor = System.Drawing.SystemColors.WindowText
        txtExpMinGap.Location = New System.Drawing.Point(512, 185)
        txtExpMinGap.MaxLength = 0
        txtExpMinGap.Name = "txtExpMinGap"
        txtExpMinGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtExpMinGap.Size = New System.Drawing.Size(33, 20)
        txtExpMinGap.TabIndex = 28
        txtExpMinGap.Text = "8 "
        txtExpMinGap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDeskSizeYGap
        '
        txtDeskSizeYGap.AcceptsReturn = True
        txtDeskSizeYGap.BackColor = System.Drawing.SystemColors.Window
        txtDeskSizeYGap.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDeskSizeYGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtDeskSizeYGap.ForeColor = System.Drawing.SystemColors.WindowText
        txtDeskSizeYGap.Location = New System.Drawing.Point(568, 213)
        txtDeskSizeYGap.MaxLength = 0
        txtDeskSizeYGap.Name = "txtDeskSizeYGap"
        txtDeskSizeYGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDeskSizeYGap.Size = New System.Drawing.Size(33, 20)
        txtDeskSizeYGap.TabIndex = 42
        txtDeskSizeYGap.Text = "1024"
        txtDeskSizeYGap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDeskSizeGap
        '
        lblDeskSizeGap.BackColor = System.Drawing.SystemColors.Highlight
        lblDeskSizeGap.Cursor = System.Windows.Forms.Cursors.Default
        lblDeskSizeGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblDeskSizeGap.ForeColor = System.Drawing.SystemColors.HighlightText
        lblDeskSizeGap.Location = New System.Drawing.Point(546, 216)
        lblDeskSizeGap.Name = "lblDeskSizeGap"
        lblDeskSizeGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblDeskSizeGap.Size = New System.Drawing.Size(21, 17)
        lblDeskSizeGap.TabIndex = 41
        lblDeskSizeGap.Text = "{{640}} x {{480 Pixel}}§02462§"
        lblDeskSizeGap.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblExpMaxGap
        '
        lblExpMaxGap.BackColor = System.Drawing.SystemColors.Highlight
        lblExpMaxGap.Cursor = System.Windows.Forms.Cursors.Default
        lblExpMaxGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblExpMaxGap.ForeColor = System.Drawing.SystemColors.HighlightText
        lblExpMaxGap.Location = New System.Drawing.Point(546, 188)
        lblExpMaxGap.Name = "lblExpMaxGap"
        lblExpMaxGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblExpMaxGap.Size = New System.Drawing.Size(21, 17)
        lblExpMaxGap.TabIndex = 29
        lblExpMaxGap.Text = "{{Schriftgröße X}} bis {{Y}}§02463§"
        lblExpMaxGap.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblViewGap
        '
        lblViewGap.BackColor = System.Drawing.SystemColors.Highlight
        lblViewGap.Cursor = System.Windows.Forms.Cursors.Default
        lblViewGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblViewGap.ForeColor = System.Drawing.SystemColors.HighlightText
        lblViewGap.Location = New System.Drawing.Point(512, 48)
        lblViewGap.Name = "lblViewGap"
        lblViewGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblViewGap.Size = New System.Drawing.Size(168, 32)
        lblViewGap.TabIndex = 4
        lblViewGap.Text = "Trainieren mit Formen und Lücken:§02464§"
        '
        'lblDeskSizePxGap
        '
        lblDeskSizePxGap.AutoSize = True
        lblDeskSizePxGap.BackColor = System.Drawing.SystemColors.Highlight
        lblDeskSizePxGap.Cursor = System.Windows.Forms.Cursors.Default
        lblDeskSizePxGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblDeskSizePxGap.ForeColor = System.Drawing.SystemColors.HighlightText
        lblDeskSizePxGap.Location = New System.Drawing.Point(608, 216)
        lblDeskSizePxGap.Name = "lblDeskSizePxGap"
        lblDeskSizePxGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblDeskSizePxGap.Size = New System.Drawing.Size(159, 14)
        lblDeskSizePxGap.TabIndex = 43
        lblDeskSizePxGap.Text = "Punkte{{pixels}} (max.)§02465§"
        '
        'cboAlignAGap
        '
        cboAlignAGap.BackColor = System.Drawing.SystemColors.Window
        cboAlignAGap.Cursor = System.Windows.Forms.Cursors.Default
        cboAlignAGap.DropDownHeight = 240
        cboAlignAGap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboAlignAGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboAlignAGap.ForeColor = System.Drawing.SystemColors.WindowText
        cboAlignAGap.FormattingEnabled = True
        cboAlignAGap.IntegralHeight = False
        cboAlignAGap.Location = New System.Drawing.Point(512, 108)
        cboAlignAGap.Name = "cboAlignAGap"
        cboAlignAGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboAlignAGap.Size = New System.Drawing.Size(168, 22)
        cboAlignAGap.TabIndex = 12
        '
        'cboAlignQGap
        '
        cboAlignQGap.BackColor = System.Drawing.SystemColors.Window
        cboAlignQGap.Cursor = System.Windows.Forms.Cursors.Default
        cboAlignQGap.DropDownHeight = 240
        cboAlignQGap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboAlignQGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboAlignQGap.ForeColor = System.Drawing.SystemColors.WindowText
        cboAlignQGap.FormattingEnabled = True
        cboAlignQGap.IntegralHeight = False
        cboAlignQGap.Location = New System.Drawing.Point(512, 84)
        cboAlignQGap.Name = "cboAlignQGap"
        cboAlignQGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboAlignQGap.Size = New System.Drawing.Size(168, 22)
        cboAlignQGap.TabIndex = 8
        '
        'cboDispSentGap
        '
        cboDispSentGap.BackColor = System.Drawing.SystemColors.Window
        cboDispSentGap.Cursor = System.Windows.Forms.Cursors.Default
        cboDispSentGap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboDispSentGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboDispSentGap.ForeColor = System.Drawing.SystemColors.WindowText
        cboDispSentGap.FormattingEnabled = True
        cboDispSentGap.Location = New System.Drawing.Point(512, 156)
        cboDispSentGap.Name = "cboDispSentGap"
        cboDispSentGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboDispSentGap.Size = New System.Drawing.Size(168, 22)
        cboDispSentGap.TabIndex = 20
        '
        'cboDispInfoGap
        '
        cboDispInfoGap.BackColor = System.Drawing.SystemColors.Window
        cboDispInfoGap.Cursor = System.Windows.Forms.Cursors.Default
        cboDispInfoGap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboDispInfoGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboDispInfoGap.ForeColor = System.Drawing.SystemColors.WindowText
        cboDispInfoGap.FormattingEnabled = True
        cboDispInfoGap.Location = New System.Drawing.Point(512, 132)
        cboDispInfoGap.Name = "cboDispInfoGap"
        cboDispInfoGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboDispInfoGap.Size = New System.Drawing.Size(168, 22)
        cboDispInfoGap.TabIndex = 16
        '
        'txtDeskSizeXAbf
        '
        txtDeskSizeXAbf.AcceptsReturn = True
        txtDeskSizeXAbf.BackColor = System.Drawing.SystemColors.Window
        txtDeskSizeXAbf.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDeskSizeXAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtDeskSizeXAbf.ForeColor = System.Drawing.SystemColors.WindowText
        txtDeskSizeXAbf.Location = New System.Drawing.Point(336, 213)
        txtDeskSizeXAbf.MaxLength = 0
        txtDeskSizeXAbf.Name = "txtDeskSizeXAbf"
        txtDeskSizeXAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDeskSizeXAbf.Size = New System.Drawing.Size(33, 20)
        txtDeskSizeXAbf.TabIndex = 36
        txtDeskSizeXAbf.Text = "1280"
        txtDeskSizeXAbf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBoxAnimLen
        '
        txtBoxAnimLen.AcceptsReturn = True
        txtBoxAnimLen.BackColor = System.Drawing.SystemColors.Window
        txtBoxAnimLen.Cursor = System.Windows.Forms.Cursors.IBeam
        txtBoxAnimLen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtBoxAnimLen.ForeColor = System.Drawing.SystemColors.WindowText
        txtBoxAnimLen.Location = New System.Drawing.Point(200, 408)
        txtBoxAnimLen.MaxLength = 0
        txtBoxAnimLen.Name = "txtBoxAnimLen"
        txtBoxAnimLen.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtBoxAnimLen.Size = New System.Drawing.Size(33, 20)
        txtBoxAnimLen.TabIndex = 57
        txtBoxAnimLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpMaxAbf
        '
        txtExpMaxAbf.AcceptsReturn = True
        txtExpMaxAbf.BackColor = System.Drawing.SystemColors.Window
        txtExpMaxAbf.Cursor = System.Windows.Forms.Cursors.IBeam
        txtExpMaxAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExpMaxAbf.ForeColor = System.Drawing.SystemColors.WindowText
        txtExpMaxAbf.Location = New System.Drawing.Point(392, 185)
        txtExpMaxAbf.MaxLength = 0
        txtExpMaxAbf.Name = "txtExpMaxAbf"
        txtExpMaxAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtExpMaxAbf.Size = New System.Drawing.Size(33, 20)
        txtExpMaxAbf.TabIndex = 27
        txtExpMaxAbf.Text = "18 "
        txtExpMaxAbf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpMinAbf
        '
        txtExpMinAbf.AcceptsReturn = True
        txtExpMinAbf.BackColor = System.Drawing.SystemColors.Window
        txtExpMinAbf.Cursor = System.Windows.Forms.Cursors.IBeam
        txtExpMinAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExpMinAbf.ForeColor = System.Drawing.SystemColors.WindowText
        txtExpMinAbf.Location = New System.Drawing.Point(336, 185)
        txtExpMinAbf.MaxLength = 0
        txtExpMinAbf.Name = "txtExpMinAbf"
        txtExpMinAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtExpMinAbf.Size = New System.Drawing.Size(33, 20)
        txtExpMinAbf.TabIndex = 25
        txtExpMinAbf.Text = "8 "
        txtExpMinAbf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDeskSizeYAbf
        '
        txtDeskSizeYAbf.AcceptsReturn = True
        txtDeskSizeYAbf.BackColor = System.Drawing.SystemColors.Window
        txtDeskSizeYAbf.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDeskSizeYAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtDeskSizeYAbf.ForeColor = System.Drawing.SystemColors.WindowText
        txtDeskSizeYAbf.Location = New System.Drawing.Point(392, 213)
        txtDeskSizeYAbf.MaxLength = 0
        txtDeskSizeYAbf.Name = "txtDeskSizeYAbf"
        txtDeskSizeYAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDeskSizeYAbf.Size = New System.Drawing.Size(33, 20)
        txtDeskSizeYAbf.TabIndex = 38
        txtDeskSizeYAbf.Text = "1024"
        txtDeskSizeYAbf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDeskSizeAbf
        '
        lblDeskSizeAbf.BackColor = System.Drawing.SystemColors.Highlight
        lblDeskSizeAbf.Cursor = System.Windows.Forms.Cursors.Default
        lblDeskSizeAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblDeskSizeAbf.ForeColor = System.Drawing.SystemColors.HighlightText
        lblDeskSizeAbf.Location = New System.Drawing.Point(370, 216)
        lblDeskSizeAbf.Name = "lblDeskSizeAbf"
        lblDeskSizeAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblDeskSizeAbf.Size = New System.Drawing.Size(21, 17)
        lblDeskSizeAbf.TabIndex = 37
        lblDeskSizeAbf.Text = "{{640}} x {{480 Pixel}}§02466§"
        lblDeskSizeAbf.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblExpMaxAbf
        '
        lblExpMaxAbf.BackColor = System.Drawing.SystemColors.Highlight
        lblExpMaxAbf.Cursor = System.Windows.Forms.Cursors.Default
        lblExpMaxAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblExpMaxAbf.ForeColor = System.Drawing.SystemColors.HighlightText
        lblExpMaxAbf.Location = New System.Drawing.Point(370, 188)
        lblExpMaxAbf.Name = "lblExpMaxAbf"
        lblExpMaxAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblExpMaxAbf.Size = New System.Drawing.Size(21, 17)
        lblExpMaxAbf.TabIndex = 26
        lblExpMaxAbf.Text = "{{Schriftgröße X}} bis {{Y}}§02467§"
        lblExpMaxAbf.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSlowScroll
        '
        lblSlowScroll.AutoSize = True
        lblSlowScroll.BackColor = System.Drawing.SystemColors.Highlight
        lblSlowScroll.Cursor = System.Windows.Forms.Cursors.Default
        lblSlowScroll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblSlowScroll.ForeColor = System.Drawing.SystemColors.HighlightText
        lblSlowScroll.Location = New System.Drawing.Point(240, 269)
        lblSlowScroll.Name = "lblSlowScroll"
        lblSlowScroll.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblSlowScroll.Size = New System.Drawing.Size(150, 14)
        lblSlowScroll.TabIndex = 48
        lblSlowScroll.Text = "{{X}} / 100 Sekunden§02468§"
        '
        'lblViewCon
        '
        lblViewCon.BackColor = System.Drawing.SystemColors.Highlight
        lblViewCon.Cursor = System.Windows.Forms.Cursors.Default
        lblViewCon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblViewCon.ForeColor = System.Drawing.SystemColors.HighlightText
        lblViewCon.Location = New System.Drawing.Point(160, 48)
        lblViewCon.Name = "lblViewCon"
        lblViewCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblViewCon.Size = New System.Drawing.Size(168, 32)
        lblViewCon.TabIndex = 2
        lblViewCon.Text = "Ansehen, Zuordnen, Multiple Choice:§02469§"
        '
        'lblDeskSizePxCon
        '
        lblDeskSizePxCon.AutoSize = True
        lblDeskSizePxCon.BackColor = System.Drawing.SystemColors.Highlight
        lblDeskSizePxCon.Cursor = System.Windows.Forms.Cursors.Default
        lblDeskSizePxCon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblDeskSizePxCon.ForeColor = System.Drawing.SystemColors.HighlightText
        lblDeskSizePxCon.Location = New System.Drawing.Point(256, 216)
        lblDeskSizePxCon.Name = "lblDeskSizePxCon"
        lblDeskSizePxCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblDeskSizePxCon.Size = New System.Drawing.Size(159, 14)
        lblDeskSizePxCon.TabIndex = 35
        lblDeskSizePxCon.Text = "Punkte{{pixels}} (max.)§02470§"
        '
        'cboAlignACon
        '
        cboAlignACon.BackColor = System.Drawing.SystemColors.Window
        cboAlignACon.Cursor = System.Windows.Forms.Cursors.Default
        cboAlignACon.DropDownHeight = 240
        cboAlignACon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboAlignACon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboAlignACon.ForeColor = System.Drawing.SystemColors.WindowText
        cboAlignACon.FormattingEnabled = True
        cboAlignACon.IntegralHeight = False
        cboAlignACon.Location = New System.Drawing.Point(160, 108)
        cboAlignACon.Name = "cboAlignACon"
        cboAlignACon.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboAlignACon.Size = New System.Drawing.Size(168, 22)
        cboAlignACon.TabIndex = 10
        '
        'cboAlignQCon
        '
        cboAlignQCon.BackColor = System.Drawing.SystemColors.Window
        cboAlignQCon.Cursor = System.Windows.Forms.Cursors.Default
        cboAlignQCon.DropDownHeight = 240
        cboAlignQCon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboAlignQCon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboAlignQCon.ForeColor = System.Drawing.SystemColors.WindowText
        cboAlignQCon.FormattingEnabled = True
        cboAlignQCon.IntegralHeight = False
        cboAlignQCon.Location = New System.Drawing.Point(160, 84)
        cboAlignQCon.Name = "cboAlignQCon"
        cboAlignQCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboAlignQCon.Size = New System.Drawing.Size(168, 22)
        cboAlignQCon.TabIndex = 6
        '
        'txtSlowScrollTime
        '
        txtSlowScrollTime.AcceptsReturn = True
        txtSlowScrollTime.BackColor = System.Drawing.SystemColors.Window
        txtSlowScrollTime.Cursor = System.Windows.Forms.Cursors.IBeam
        txtSlowScrollTime.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtSlowScrollTime.ForeColor = System.Drawing.SystemColors.WindowText
        txtSlowScrollTime.Location = New System.Drawing.Point(200, 266)
        txtSlowScrollTime.MaxLength = 0
        txtSlowScrollTime.Name = "txtSlowScrollTime"
        txtSlowScrollTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtSlowScrollTime.Size = New System.Drawing.Size(33, 20)
        txtSlowScrollTime.TabIndex = 47
        txtSlowScrollTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpMinCon
        '
        txtExpMinCon.AcceptsReturn = True
        txtExpMinCon.BackColor = System.Drawing.SystemColors.Window
        txtExpMinCon.Cursor = System.Windows.Forms.Cursors.IBeam
        txtExpMinCon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExpMinCon.ForeColor = System.Drawing.SystemColors.WindowText
        txtExpMinCon.Location = New System.Drawing.Point(160, 185)
        txtExpMinCon.MaxLength = 0
        txtExpMinCon.Name = "txtExpMinCon"
        txtExpMinCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtExpMinCon.Size = New System.Drawing.Size(33, 20)
        txtExpMinCon.TabIndex = 22
        txtExpMinCon.Text = "8 "
        txtExpMinCon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpMaxCon
        '
        txtExpMaxCon.AcceptsReturn = True
        txtExpMaxCon.BackColor = System.Drawing.SystemColors.Window
        txtExpMaxCon.Cursor = System.Windows.Forms.Cursors.IBeam
        txtExpMaxCon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExpMaxCon.ForeColor = System.Drawing.SystemColors.WindowText
        txtExpMaxCon.Location = New System.Drawing.Point(216, 185)
        txtExpMaxCon.MaxLength = 0
        txtExpMaxCon.Name = "txtExpMaxCon"
        txtExpMaxCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtExpMaxCon.Size = New System.Drawing.Size(33, 20)
        txtExpMaxCon.TabIndex = 24
        txtExpMaxCon.Text = "18 "
        txtExpMaxCon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboDispSentCon
        '
        cboDispSentCon.BackColor = System.Drawing.SystemColors.Window
        cboDispSentCon.Cursor = System.Windows.Forms.Cursors.Default
        cboDispSentCon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboDispSentCon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboDispSentCon.ForeColor = System.Drawing.SystemColors.WindowText
        cboDispSentCon.FormattingEnabled = True
        cboDispSentCon.Location = New System.Drawing.Point(160, 156)
        cboDispSentCon.Name = "cboDispSentCon"
        cboDispSentCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboDispSentCon.Size = New System.Drawing.Size(168, 22)
        cboDispSentCon.TabIndex = 18
        '
        'cboDispInfoCon
        '
        cboDispInfoCon.BackColor = System.Drawing.SystemColors.Window
        cboDispInfoCon.Cursor = System.Windows.Forms.Cursors.Default
        cboDispInfoCon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboDispInfoCon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboDispInfoCon.ForeColor = System.Drawing.SystemColors.WindowText
        cboDispInfoCon.FormattingEnabled = True
        cboDispInfoCon.Location = New System.Drawing.Point(160, 132)
        cboDispInfoCon.Name = "cboDispInfoCon"
        cboDispInfoCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboDispInfoCon.Size = New System.Drawing.Size(168, 22)
        cboDispInfoCon.TabIndex = 14
        '
        'txtDeskSizeYCon
        '
        txtDeskSizeYCon.AcceptsReturn = True
        txtDeskSizeYCon.BackColor = System.Drawing.SystemColors.Window
        txtDeskSizeYCon.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDeskSizeYCon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtDeskSizeYCon.ForeColor = System.Drawing.SystemColors.WindowText
        txtDeskSizeYCon.Location = New System.Drawing.Point(216, 213)
        txtDeskSizeYCon.MaxLength = 0
        txtDeskSizeYCon.Name = "txtDeskSizeYCon"
        txtDeskSizeYCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDeskSizeYCon.Size = New System.Drawing.Size(33, 20)
        txtDeskSizeYCon.TabIndex = 34
        txtDeskSizeYCon.Text = "1024"
        txtDeskSizeYCon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDeskSizeXCon
        '
        txtDeskSizeXCon.AcceptsReturn = True
        txtDeskSizeXCon.BackColor = System.Drawing.SystemColors.Window
        txtDeskSizeXCon.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDeskSizeXCon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtDeskSizeXCon.ForeColor = System.Drawing.SystemColors.WindowText
        txtDeskSizeXCon.Location = New System.Drawing.Point(160, 213)
        txtDeskSizeXCon.MaxLength = 0
        txtDeskSizeXCon.Name = "txtDeskSizeXCon"
        txtDeskSizeXCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDeskSizeXCon.Size = New System.Drawing.Size(33, 20)
        txtDeskSizeXCon.TabIndex = 32
        txtDeskSizeXCon.Text = "1280"
        txtDeskSizeXCon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboEqualizeScale
        '
        cboEqualizeScale.BackColor = System.Drawing.SystemColors.Window
        cboEqualizeScale.Cursor = System.Windows.Forms.Cursors.Default
        cboEqualizeScale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboEqualizeScale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboEqualizeScale.ForeColor = System.Drawing.SystemColors.WindowText
        cboEqualizeScale.FormattingEnabled = True
        cboEqualizeScale.Location = New System.Drawing.Point(160, 238)
        cboEqualizeScale.Name = "cboEqualizeScale"
        cboEqualizeScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboEqualizeScale.Size = New System.Drawing.Size(440, 22)
        cboEqualizeScale.TabIndex = 45
        '
        'lblDeskSizeCon
        '
        lblDeskSizeCon.BackColor = System.Drawing.SystemColors.Highlight
        lblDeskSizeCon.Cursor = System.Windows.Forms.Cursors.Default
        lblDeskSizeCon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblDeskSizeCon.ForeColor = System.Drawing.SystemColors.HighlightText
        lblDeskSizeCon.Location = New System.Drawing.Point(194, 216)
        lblDeskSizeCon.Name = "lblDeskSizeCon"
        lblDeskSizeCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblDeskSizeCon.Size = New System.Drawing.Size(21, 17)
        lblDeskSizeCon.TabIndex = 33
        lblDeskSizeCon.Text = "{{640}} x {{480 Pixel}}§02471§"
        lblDeskSizeCon.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblExpMaxCon
        '
        lblExpMaxCon.BackColor = System.Drawing.SystemColors.Highlight
        lblExpMaxCon.Cursor = System.Windows.Forms.Cursors.Default
        lblExpMaxCon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblExpMaxCon.ForeColor = System.Drawing.SystemColors.HighlightText
        lblExpMaxCon.Location = New System.Drawing.Point(194, 188)
        lblExpMaxCon.Name = "lblExpMaxCon"
        lblExpMaxCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblExpMaxCon.Size = New System.Drawing.Size(21, 17)
        lblExpMaxCon.TabIndex = 23
        lblExpMaxCon.Text = "{{Schriftgröße X}} bis {{Y}}§02472§"
        lblExpMaxCon.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAlignA
        '
        lblAlignA.AutoSize = True
        lblAlignA.BackColor = System.Drawing.SystemColors.Highlight
        lblAlignA.Cursor = System.Windows.Forms.Cursors.Default
        lblAlignA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblAlignA.ForeColor = System.Drawing.SystemColors.HighlightText
        lblAlignA.Location = New System.Drawing.Point(16, 112)
        lblAlignA.Name = "lblAlignA"
        lblAlignA.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblAlignA.Size = New System.Drawing.Size(172, 14)
        lblAlignA.TabIndex = 9
        lblAlignA.Text = "Ausrichtung der A&ntwort:§02473§"
        '
        'lblAlignQ
        '
        lblAlignQ.AutoSize = True
        lblAlignQ.BackColor = System.Drawing.SystemColors.Highlight
        lblAlignQ.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
#End Region
End Class
