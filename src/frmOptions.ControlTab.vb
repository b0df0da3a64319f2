Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form
		
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Sie kann mit dem Windows Form-Designer verändert werden.
	'Verwenden Sie zum Ändern nicht den Code-Editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart3()
		'
		'lblAlignQ
		'
		Me.lblAlignQ.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAlignQ.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblAlignQ.Location = New System.Drawing.Point(16, 88)
		Me.lblAlignQ.Name = "lblAlignQ"
		Me.lblAlignQ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAlignQ.Size = New System.Drawing.Size(161, 14)
		Me.lblAlignQ.TabIndex = 5
		Me.lblAlignQ.Text = "Ausrichtung der F&rage:§02474§"
		'
		'lblExpMin
		'
		Me.lblExpMin.AutoSize = True
		Me.lblExpMin.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblExpMin.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblExpMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblExpMin.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblExpMin.Location = New System.Drawing.Point(16, 188)
		Me.lblExpMin.Name = "lblExpMin"
		Me.lblExpMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblExpMin.Size = New System.Drawing.Size(161, 14)
		Me.lblExpMin.TabIndex = 21
		Me.lblExpMin.Text = "Standard-S&chriftgröße:§02475§"
		'
		'lblAnimation
		'
		Me.lblAnimation.AutoSize = True
		Me.lblAnimation.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblAnimation.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnimation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAnimation.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblAnimation.Location = New System.Drawing.Point(240, 411)
		Me.lblAnimation.Name = "lblAnimation"
		Me.lblAnimation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnimation.Size = New System.Drawing.Size(123, 14)
		Me.lblAnimation.TabIndex = 58
		Me.lblAnimation.Text = "{{X}} / 100 Sek.§02476§"
		'
		'lblScreenAlign
		'
		Me.lblScreenAlign.AutoSize = True
		Me.lblScreenAlign.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblScreenAlign.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblScreenAlign.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblScreenAlign.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblScreenAlign.Location = New System.Drawing.Point(16, 16)
		Me.lblScreenAlign.Name = "lblScreenAlign"
		Me.lblScreenAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblScreenAlign.Size = New System.Drawing.Size(223, 16)
		Me.lblScreenAlign.TabIndex = 0
		Me.lblScreenAlign.Text = "Fragefeld und Antwortfeld§02477§"
		'
		'lblBox
		'
		Me.lblBox.AutoSize = True
		Me.lblBox.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBox.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBox.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBox.Location = New System.Drawing.Point(16, 382)
		Me.lblBox.Name = "lblBox"
		Me.lblBox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBox.Size = New System.Drawing.Size(156, 16)
		Me.lblBox.TabIndex = 55
		Me.lblBox.Text = "Kärtchen-Grafik§02478§"
		'
		'lblMisc
		'
		Me.lblMisc.AutoSize = True
		Me.lblMisc.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMisc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMisc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMisc.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMisc.Location = New System.Drawing.Point(360, 354)
		Me.lblMisc.Name = "lblMisc"
		Me.lblMisc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMisc.Size = New System.Drawing.Size(118, 16)
		Me.lblMisc.TabIndex = 60
		Me.lblMisc.Text = "Sonstiges§02479§"
		'
		'lblDispSent
		'
		Me.lblDispSent.AutoSize = True
		Me.lblDispSent.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDispSent.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDispSent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDispSent.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDispSent.Location = New System.Drawing.Point(16, 160)
		Me.lblDispSent.Name = "lblDispSent"
		Me.lblDispSent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDispSent.Size = New System.Drawing.Size(163, 14)
		Me.lblDispSent.TabIndex = 17
		Me.lblDispSent.Text = "&Beispielsätze anzeigen:§02480§"
		'
		'lblDispInfo
		'
		Me.lblDispInfo.AutoSize = True
		Me.lblDispInfo.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDispInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDispInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDispInfo.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDispInfo.Location = New System.Drawing.Point(16, 136)
		Me.lblDispInfo.Name = "lblDispInfo"
		Me.lblDispInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDispInfo.Size = New System.Drawing.Size(147, 14)
		Me.lblDispInfo.TabIndex = 13
		Me.lblDispInfo.Text = "Lern&hilfen anzeigen:§02481§"
		'
		'lblViewAbf
		'
		Me.lblViewAbf.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblViewAbf.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblViewAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblViewAbf.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblViewAbf.Location = New System.Drawing.Point(336, 48)
		Me.lblViewAbf.Name = "lblViewAbf"
		Me.lblViewAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblViewAbf.Size = New System.Drawing.Size(168, 32)
		Me.lblViewAbf.TabIndex = 3
		Me.lblViewAbf.Text = "Superlearning, Trainieren, Diktat, Memo, Rätsel:§02482§"
		'
		'lblTrainTypes
		'
		Me.lblTrainTypes.AutoSize = True
		Me.lblTrainTypes.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTrainTypes.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrainTypes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTrainTypes.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTrainTypes.Location = New System.Drawing.Point(16, 48)
		Me.lblTrainTypes.Name = "lblTrainTypes"
		Me.lblTrainTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrainTypes.Size = New System.Drawing.Size(129, 14)
		Me.lblTrainTypes.TabIndex = 1
		Me.lblTrainTypes.Text = "Trainings-Typen:§02483§"
		'
		'lblDeskSize
		'
		Me.lblDeskSize.AutoSize = True
		Me.lblDeskSize.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDeskSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDeskSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDeskSize.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDeskSize.Location = New System.Drawing.Point(16, 216)
		Me.lblDeskSize.Name = "lblDeskSize"
		Me.lblDeskSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDeskSize.Size = New System.Drawing.Size(169, 14)
		Me.lblDeskSize.TabIndex = 31
		Me.lblDeskSize.Text = "Größe der Arbeitsfläche:§02484§"
		'
		'lblDeskSizePxAbf
		'
		Me.lblDeskSizePxAbf.AutoSize = True
		Me.lblDeskSizePxAbf.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDeskSizePxAbf.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDeskSizePxAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDeskSizePxAbf.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDeskSizePxAbf.Location = New System.Drawing.Point(432, 216)
		Me.lblDeskSizePxAbf.Name = "lblDeskSizePxAbf"
		Me.lblDeskSizePxAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDeskSizePxAbf.Size = New System.Drawing.Size(159, 14)
		Me.lblDeskSizePxAbf.TabIndex = 39
		Me.lblDeskSizePxAbf.Text = "Punkte{{pixels}} (max.)§02485§"
		'
		'lblEqualizeScale
		'
		Me.lblEqualizeScale.AutoSize = True
		Me.lblEqualizeScale.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblEqualizeScale.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEqualizeScale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEqualizeScale.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblEqualizeScale.Location = New System.Drawing.Point(16, 242)
		Me.lblEqualizeScale.Name = "lblEqualizeScale"
		Me.lblEqualizeScale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEqualizeScale.Size = New System.Drawing.Size(164, 14)
		Me.lblEqualizeScale.TabIndex = 44
		Me.lblEqualizeScale.Text = "Schriftgröße anpassen:§02486§"
		'
		'cboAlignAAbf
		'
		Me.cboAlignAAbf.BackColor = System.Drawing.SystemColors.Window
		Me.cboAlignAAbf.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboAlignAAbf.DropDownHeight = 240
		Me.cboAlignAAbf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAlignAAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAlignAAbf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboAlignAAbf.FormattingEnabled = True
		Me.cboAlignAAbf.IntegralHeight = False
		Me.cboAlignAAbf.Location = New System.Drawing.Point(336, 108)
		Me.cboAlignAAbf.Name = "cboAlignAAbf"
		Me.cboAlignAAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboAlignAAbf.Size = New System.Drawing.Size(168, 22)
		Me.cboAlignAAbf.TabIndex = 11
		'
		'cboAlignQAbf
		'
		Me.cboAlignQAbf.BackColor = System.Drawing.SystemColors.Window
		Me.cboAlignQAbf.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboAlignQAbf.DropDownHeight = 240
		Me.cboAlignQAbf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAlignQAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAlignQAbf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboAlignQAbf.FormattingEnabled = True
		Me.cboAlignQAbf.IntegralHeight = False
		Me.cboAlignQAbf.Location = New System.Drawing.Point(336, 84)
		Me.cboAlignQAbf.Name = "cboAlignQAbf"
		Me.cboAlignQAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboAlignQAbf.Size = New System.Drawing.Size(168, 22)
		Me.cboAlignQAbf.TabIndex = 7
		'
		'chkBoxShowNums
		'
		Me.chkBoxShowNums.AutoSize = True
		Me.chkBoxShowNums.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkBoxShowNums.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBoxShowNums.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBoxShowNums.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkBoxShowNums.Location = New System.Drawing.Point(16, 430)
		Me.chkBoxShowNums.Name = "chkBoxShowNums"
		Me.chkBoxShowNums.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBoxShowNums.Size = New System.Drawing.Size(231, 18)
		Me.chkBoxShowNums.TabIndex = 59
		Me.chkBoxShowNums.Text = "An&zahl der Kärtchen mit anzeigen§02487§"
		Me.chkBoxShowNums.UseVisualStyleBackColor = False
		'
		'chkSlowScrollUse
		'
		Me.chkSlowScrollUse.AutoSize = True
		Me.chkSlowScrollUse.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkSlowScrollUse.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSlowScrollUse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSlowScrollUse.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkSlowScrollUse.Location = New System.Drawing.Point(16, 268)
		Me.chkSlowScrollUse.Name = "chkSlowScrollUse"
		Me.chkSlowScrollUse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSlowScrollUse.Size = New System.Drawing.Size(295, 18)
		Me.chkSlowScrollUse.TabIndex = 46
		Me.chkSlowScrollUse.Text = "&Weicher Bildlauf, Dauer jeweils {{X Sekunden}}§02488§"
		Me.chkSlowScrollUse.UseVisualStyleBackColor = False
		'
		'chkBoxAnim
		'
		Me.chkBoxAnim.AutoSize = True
		Me.chkBoxAnim.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkBoxAnim.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBoxAnim.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBoxAnim.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkBoxAnim.Location = New System.Drawing.Point(16, 410)
		Me.chkBoxAnim.Name = "chkBoxAnim"
		Me.chkBoxAnim.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBoxAnim.Size = New System.Drawing.Size(274, 18)
		Me.chkBoxAnim.TabIndex = 56
		Me.chkBoxAnim.Text = "Grafik &mit Animation, Dauer {{X Sekunden}}§02490§"
		Me.chkBoxAnim.UseVisualStyleBackColor = False
		'
		'chkAlignSent
		'
		Me.chkAlignSent.AutoSize = True
		Me.chkAlignSent.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkAlignSent.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAlignSent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAlignSent.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkAlignSent.Location = New System.Drawing.Point(16, 288)
		Me.chkAlignSent.Name = "chkAlignSent"
		Me.chkAlignSent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAlignSent.Size = New System.Drawing.Size(216, 18)
		Me.chkAlignSent.TabIndex = 49
		Me.chkAlignSent.Text = "&Jeden Satz für sich ausrichten§02491§"
		Me.chkAlignSent.UseVisualStyleBackColor = False
		'
		'cboDispSentAbf
		'
		Me.cboDispSentAbf.BackColor = System.Drawing.SystemColors.Window
		Me.cboDispSentAbf.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDispSentAbf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDispSentAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDispSentAbf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDispSentAbf.FormattingEnabled = True
		Me.cboDispSentAbf.Location = New System.Drawing.Point(336, 156)
		Me.cboDispSentAbf.Name = "cboDispSentAbf"
		Me.cboDispSentAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDispSentAbf.Size = New System.Drawing.Size(168, 22)
		Me.cboDispSentAbf.TabIndex = 19
		'
		'cboDispInfoAbf
		'
		Me.cboDispInfoAbf.BackColor = System.Drawing.SystemColors.Window
		Me.cboDispInfoAbf.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDispInfoAbf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDispInfoAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDispInfoAbf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDispInfoAbf.FormattingEnabled = True
		Me.cboDispInfoAbf.Location = New System.Drawing.Point(336, 132)
		Me.cboDispInfoAbf.Name = "cboDispInfoAbf"
		Me.cboDispInfoAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDispInfoAbf.Size = New System.Drawing.Size(168, 22)
		Me.cboDispInfoAbf.TabIndex = 15
		'
		'tpgOpt_2
		'
		Me.tpgOpt_2.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgOpt_2.Controls.Add(Me.txtRtfInputFontSize)
		Me.tpgOpt_2.Controls.Add(Me.lblRtfInputFontSize)
		Me.tpgOpt_2.Controls.Add(Me.lblConnect)
		Me.tpgOpt_2.Controls.Add(Me.chkShowLearned)
		Me.tpgOpt_2.Controls.Add(Me.chkControlVisEdgesExam)
		Me.tpgOpt_2.Controls.Add(Me.cboControlVisEdgesFormGap)
		Me.tpgOpt_2.Controls.Add(Me.lblControlVisEdges)
		Me.tpgOpt_2.Controls.Add(Me.cboControlVisSymbol)
		Me.tpgOpt_2.Controls.Add(Me.txtRateLimit)
		Me.tpgOpt_2.Controls.Add(Me.cboRateStyle)
		Me.tpgOpt_2.Controls.Add(Me.lblRateLimit)
		Me.tpgOpt_2.Controls.Add(Me.chkRateTwins)
		Me.tpgOpt_2.Controls.Add(Me.cboAbfMisMode)
		Me.tpgOpt_2.Controls.Add(Me.chkRateAccents)
		Me.tpgOpt_2.Controls.Add(Me.chkMCSort)
		Me.tpgOpt_2.Controls.Add(Me.chkCrossSkipChars)
		Me.tpgOpt_2.Controls.Add(Me.chkControlsBackFwd)
		Me.tpgOpt_2.Controls.Add(Me.chkConnectAlphaKeys)
		Me.tpgOpt_2.Controls.Add(Me.chkAnswerLinesShow)
		Me.tpgOpt_2.Controls.Add(Me.chkSolveShowsInfo)
		Me.tpgOpt_2.Controls.Add(Me.chkSolveShowsSent)
		Me.tpgOpt_2.Controls.Add(Me.chkRateCapitals)
		Me.tpgOpt_2.Controls.Add(Me.chkInputMarkShEnter)
		Me.tpgOpt_2.Controls.Add(Me.chkInputMarkPerm)
		Me.tpgOpt_2.Controls.Add(Me.chkInputOn)
		Me.tpgOpt_2.Controls.Add(Me.chkRateLimitUse)
		Me.tpgOpt_2.Controls.Add(Me.chkRatePart)
		Me.tpgOpt_2.Controls.Add(Me.chkShowSpecialChar)
		Me.tpgOpt_2.Controls.Add(Me.chkJumpImmediately)
		Me.tpgOpt_2.Controls.Add(Me.chkSplitFate)
		Me.tpgOpt_2.Controls.Add(Me.chkSolveOmit)
		Me.tpgOpt_2.Controls.Add(Me.lblAbfMisMode)
		Me.tpgOpt_2.Controls.Add(Me.lblInputTypes)
		Me.tpgOpt_2.Controls.Add(Me.lblCrossword)
		Me.tpgOpt_2.Controls.Add(Me.lblTrainGap)
		Me.tpgOpt_2.Controls.Add(Me.lblControlVisSymbol)
		Me.tpgOpt_2.Controls.Add(Me.lblMisc3)
		Me.tpgOpt_2.Controls.Add(Me.lblInput)
		Me.tpgOpt_2.Controls.Add(Me.lblInfoShEnter)
		Me.tpgOpt_2.Controls.Add(Me.lblRateStyle)
		Me.tpgOpt_2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgOpt_2.Location = New System.Drawing.Point(4, 22)
		Me.tpgOpt_2.Name = "tpgOpt_2"
		Me.tpgOpt_2.Size = New System.Drawing.Size(696, 470)
		Me.tpgOpt_2.TabIndex = 2
		Me.tpgOpt_2.Text = "&Steuerung§02493§"
		Me.tpgOpt_2.UseVisualStyleBackColor = True
		'
		'txtRtfInputFontSize
		'
		Me.txtRtfInputFontSize.AcceptsReturn = True
		Me.txtRtfInputFontSize.BackColor = System.Drawing.SystemColors.Window
		Me.txtRtfInputFontSize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRtfInputFontSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRtfInputFontSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRtfInputFontSize.Location = New System.Drawing.Point(247, 418)
		Me.txtRtfInputFontSize.MaxLength = 0
		Me.txtRtfInputFontSize.Name = "txtRtfInputFontSize"
		Me.txtRtfInputFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRtfInputFontSize.Size = New System.Drawing.Size(33, 20)
		Me.txtRtfInputFontSize.TabIndex = 39
		Me.txtRtfInputFontSize.Text = "14 "
		Me.txtRtfInputFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblRtfInputFontSize
		'
		Me.lblRtfInputFontSize.AutoSize = True
		Me.lblRtfInputFontSize.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblRtfInputFontSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRtfInputFontSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRtfInputFontSize.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblRtfInputFontSize.Location = New System.Drawing.Point(16, 420)
		Me.lblRtfInputFontSize.Name = "lblRtfInputFontSize"
		Me.lblRtfInputFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRtfInputFontSize.Size = New System.Drawing.Size(247, 14)
		Me.lblRtfInputFontSize.TabIndex = 38
		Me.lblRtfInputFontSize.Text = "Standard-Schriftgröße des Eingabefelds:§09807§"
		'
		'lblConnect
		'
		Me.lblConnect.AutoSize = True
		Me.lblConnect.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblConnect.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblConnect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblConnect.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblConnect.Location = New System.Drawing.Point(344, 236)
		Me.lblConnect.Name = "lblConnect"
		Me.lblConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblConnect.Size = New System.Drawing.Size(198, 16)
		Me.lblConnect.TabIndex = 30
		Me.lblConnect.Text = "Trainingstyp Zuordnen§02516§"
		'
		'chkShowLearned
		'
		Me.chkShowLearned.AutoSize = True
		Me.chkShowLearned.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkShowLearned.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowLearned.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowLearned.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkShowLearned.Location = New System.Drawing.Point(344, 108)
		Me.chkShowLearned.Name = "chkShowLearned"
		Me.chkShowLearned.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowLearned.Size = New System.Drawing.Size(221, 18)
		Me.chkShowLearned.TabIndex = 23
		Me.chkShowLearned.Text = "Schaltfläche 'Trainiert' anzeigen§09167§"
		Me.chkShowLearned.UseVisualStyleBackColor = False
		'
		'chkControlVisEdgesExam
		'
		Me.chkControlVisEdgesExam.AutoSize = True
		Me.chkControlVisEdgesExam.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkControlVisEdgesExam.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkControlVisEdgesExam.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkControlVisEdgesExam.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkControlVisEdgesExam.Location = New System.Drawing.Point(344, 148)
		Me.chkControlVisEdgesExam.Name = "chkControlVisEdgesExam"
		Me.chkControlVisEdgesExam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkControlVisEdgesExam.Size = New System.Drawing.Size(334, 18)
		Me.chkControlVisEdgesExam.TabIndex = 25
		Me.chkControlVisEdgesExam.Text = "Prüfungen: Rand-Schaltflächen (erste / letzte Aufgabe)§08373§"
		Me.chkControlVisEdgesExam.UseVisualStyleBackColor = False
		'
		'cboControlVisEdgesFormGap
		'
		Me.cboControlVisEdgesFormGap.BackColor = System.Drawing.SystemColors.Window
		Me.cboControlVisEdgesFormGap.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboControlVisEdgesFormGap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboControlVisEdgesFormGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboControlVisEdgesFormGap.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboControlVisEdgesFormGap.FormattingEnabled = True
		Me.cboControlVisEdgesFormGap.Location = New System.Drawing.Point(528, 168)
		Me.cboControlVisEdgesFormGap.Name = "cboControlVisEdgesFormGap"
		Me.cboControlVisEdgesFormGap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboControlVisEdgesFormGap.Size = New System.Drawing.Size(136, 22)
		Me.cboControlVisEdgesFormGap.TabIndex = 27
		'
		'lblControlVisEdges
		'
		Me.lblControlVisEdges.AutoSize = True
		Me.lblControlVisEdges.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblControlVisEdges.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblControlVisEdges.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblControlVisEdges.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblControlVisEdges.Location = New System.Drawing.Point(344, 172)
		Me.lblControlVisEdges.Name = "lblControlVisEdges"
		Me.lblControlVisEdges.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblControlVisEdges.Size = New System.Drawing.Size(224, 14)
		Me.lblControlVisEdges.TabIndex = 26
		Me.lblControlVisEdges.Text = "Formentraining: Rand-Schaltflächen:§08371§"
		'
		'cboControlVisSymbol
		'
		Me.cboControlVisSymbol.BackColor = System.Drawing.SystemColors.Window
		Me.cboControlVisSymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboControlVisSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboControlVisSymbol.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboControlVisSymbol.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboControlVisSymbol.FormattingEnabled = True
		Me.cboControlVisSymbol.Location = New System.Drawing.Point(528, 192)
		Me.cboControlVisSymbol.Name = "cboControlVisSymbol"
		Me.cboControlVisSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboControlVisSymbol.Size = New System.Drawing.Size(136, 22)
		Me.cboControlVisSymbol.TabIndex = 29
		'
		'txtRateLimit
		'
		Me.txtRateLimit.AcceptsReturn = True
		Me.txtRateLimit.BackColor = System.Drawing.SystemColors.Window
		Me.txtRateLimit.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRateLimit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRateLimit.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRateLimit.Location = New System.Drawing.Point(240, 230)
		Me.txtRateLimit.MaxLength = 0
		Me.txtRateLimit.Name = "txtRateLimit"
		Me.txtRateLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRateLimit.Size = New System.Drawing.Size(40, 20)
		Me.txtRateLimit.TabIndex = 12
		Me.txtRateLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cboRateStyle
		'
		Me.cboRateStyle.BackColor = System.Drawing.SystemColors.Window
		Me.cboRateStyle.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboRateStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboRateStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboRateStyle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboRateStyle.FormattingEnabled = True
		Me.cboRateStyle.Location = New System.Drawing.Point(120, 164)
		Me.cboRateStyle.Name = "cboRateStyle"
		Me.cboRateStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboRateStyle.Size = New System.Drawing.Size(113, 22)
		Me.cboRateStyle.TabIndex = 8
		'
		'lblRateLimit
		'
		Me.lblRateLimit.AutoSize = True
		Me.lblRateLimit.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblRateLimit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRateLimit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRateLimit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblRateLimit.Location = New System.Drawing.Point(288, 232)
		Me.lblRateLimit.Name = "lblRateLimit"
		Me.lblRateLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRateLimit.Size = New System.Drawing.Size(17, 14)
		Me.lblRateLimit.TabIndex = 13
		Me.lblRateLimit.Text = "%"
		'
		'cboAbfMisMode
		'
		Me.cboAbfMisMode.BackColor = System.Drawing.SystemColors.Window
		Me.cboAbfMisMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboAbfMisMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAbfMisMode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAbfMisMode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboAbfMisMode.FormattingEnabled = True
		Me.cboAbfMisMode.Location = New System.Drawing.Point(16, 376)
		Me.cboAbfMisMode.Name = "cboAbfMisMode"
		Me.cboAbfMisMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboAbfMisMode.Size = New System.Drawing.Size(288, 22)
		Me.cboAbfMisMode.TabIndex = 18
		'
		'chkRateAccents
		'
		Me.chkRateAccents.AutoSize = True
		Me.chkRateAccents.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkRateAccents.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRateAccents.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRateAccents.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkRateAccents.Location = New System.Drawing.Point(16, 212)
		Me.chkRateAccents.Name = "chkRateAccents"
		Me.chkRateAccents.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRateAccents.Size = New System.Drawing.Size(253, 18)
		Me.chkRateAccents.TabIndex = 10
		Me.chkRateAccents.Text = "Akzente und Sonderzeichen beachten§02494§"
		Me.chkRateAccents.UseVisualStyleBackColor = False
		'
		'chkMCSort
		'
		Me.chkMCSort.AutoSize = True
		Me.chkMCSort.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkMCSort.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMCSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMCSort.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkMCSort.Location = New System.Drawing.Point(344, 440)
		Me.chkMCSort.Name = "chkMCSort"
		Me.chkMCSort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMCSort.Size = New System.Drawing.Size(289, 18)
		Me.chkMCSort.TabIndex = 37
		Me.chkMCSort.Text = "A&uswahlfeld: Auswahl alphabetisch sortieren§02495§"
		Me.chkMCSort.UseVisualStyleBackColor = False
		'
		'chkCrossSkipChars
		'
		Me.chkCrossSkipChars.AutoSize = True
		Me.chkCrossSkipChars.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkCrossSkipChars.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCrossSkipChars.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCrossSkipChars.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkCrossSkipChars.Location = New System.Drawing.Point(344, 332)
		Me.chkCrossSkipChars.Name = "chkCrossSkipChars"
		Me.chkCrossSkipChars.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCrossSkipChars.Size = New System.Drawing.Size(318, 18)
		Me.chkCrossSkipChars.TabIndex = 33
		Me.chkCrossSkipChars.Text = "Bereits ausgefüllte Felder beim Tippen überspringen§02496§"
		Me.chkCrossSkipChars.UseVisualStyleBackColor = False
		'
		'chkControlsBackFwd
		'
		Me.chkControlsBackFwd.AutoSize = True
		Me.chkControlsBackFwd.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkControlsBackFwd.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkControlsBackFwd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkControlsBackFwd.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkControlsBackFwd.Location = New System.Drawing.Point(344, 128)
		Me.chkControlsBackFwd.Name = "chkControlsBackFwd"
		Me.chkControlsBackFwd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkControlsBackFwd.Size = New System.Drawing.Size(305, 18)
		Me.chkControlsBackFwd.TabIndex = 24
		Me.chkControlsBackFwd.Text = "Schaltflächen '&Vor / Zurück' statt 'Richtig / Falsch'§02497§"
		Me.chkControlsBackFwd.UseVisualStyleBackColor = False
		'
		'chkConnectAlphaKeys
		'
		Me.chkConnectAlphaKeys.AutoSize = True
		Me.chkConnectAlphaKeys.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkConnectAlphaKeys.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConnectAlphaKeys.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkConnectAlphaKeys.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkConnectAlphaKeys.Location = New System.Drawing.Point(344, 264)
		Me.chkConnectAlphaKeys.Name = "chkConnectAlphaKeys"
		Me.chkConnectAlphaKeys.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConnectAlphaKeys.Size = New System.Drawing.Size(290, 18)
		Me.chkConnectAlphaKeys.TabIndex = 31
		Me.chkConnectAlphaKeys.Text = "Tastatursteuerung mit Zahlen und Buchstaben§02498§"
		Me.chkConnectAlphaKeys.UseVisualStyleBackColor = False
		'
		'chkAnswerLinesShow
		'
		Me.chkAnswerLinesShow.AutoSize = True
		Me.chkAnswerLinesShow.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkAnswerLinesShow.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAnswerLinesShow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAnswerLinesShow.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkAnswerLinesShow.Location = New System.Drawing.Point(16, 144)
		Me.chkAnswerLinesShow.Name = "chkAnswerLinesShow"
		Me.chkAnswerLinesShow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAnswerLinesShow.Size = New System.Drawing.Size(264, 18)
		Me.chkAnswerLinesShow.TabIndex = 6
		Me.chkAnswerLinesShow.Text = "Anzahl der gesuchten Begriffe anzeigen§02499§"
		Me.chkAnswerLinesShow.UseVisualStyleBackColor = False
		'
		'chkSolveShowsInfo
		'
		Me.chkSolveShowsInfo.AutoSize = True
		Me.chkSolveShowsInfo.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkSolveShowsInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSolveShowsInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSolveShowsInfo.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkSolveShowsInfo.Location = New System.Drawing.Point(344, 68)
		Me.chkSolveShowsInfo.Name = "chkSolveShowsInfo"
		Me.chkSolveShowsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSolveShowsInfo.Size = New System.Drawing.Size(290, 18)
		Me.chkSolveShowsInfo.TabIndex = 21
		Me.chkSolveShowsInfo.Text = "Schaltfläche 'Lösung' zeigt auch Lernhilfen an§02500§"
		Me.chkSolveShowsInfo.UseVisualStyleBackColor = False
		'
		'chkSolveShowsSent
		'
		Me.chkSolveShowsSent.AutoSize = True
		Me.chkSolveShowsSent.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkSolveShowsSent.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSolveShowsSent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSolveShowsSent.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkSolveShowsSent.Location = New System.Drawing.Point(344, 48)
		Me.chkSolveShowsSent.Name = "chkSolveShowsSent"
		Me.chkSolveShowsSent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSolveShowsSent.Size = New System.Drawing.Size(306, 18)
		Me.chkSolveShowsSent.TabIndex = 20
		Me.chkSolveShowsSent.Text = "Schaltfläche 'Lösung' zeigt auch Beispielsätze an§02501§"
		Me.chkSolveShowsSent.UseVisualStyleBackColor = False
		'
		'chkRateCapitals
		'
		Me.chkRateCapitals.AutoSize = True
		Me.chkRateCapitals.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkRateCapitals.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRateCapitals.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRateCapitals.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkRateCapitals.Location = New System.Drawing.Point(16, 192)
		Me.chkRateCapitals.Name = "chkRateCapitals"
		Me.chkRateCapitals.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRateCapitals.Size = New System.Drawing.Size(231, 18)
		Me.chkRateCapitals.TabIndex = 9
		Me.chkRateCapitals.Text = "&Groß- / Kleinschreibung beachten§02502§"
		Me.chkRateCapitals.UseVisualStyleBackColor = False
		'
		'chkInputMarkShEnter
		'
		Me.chkInputMarkShEnter.AutoSize = True
		Me.chkInputMarkShEnter.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkInputMarkShEnter.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInputMarkShEnter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkInputMarkShEnter.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkInputMarkShEnter.Location = New System.Drawing.Point(16, 104)
		Me.chkInputMarkShEnter.Name = "chkInputMarkShEnter"
		Me.chkInputMarkShEnter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInputMarkShEnter.Size = New System.Drawing.Size(251, 18)
		Me.chkInputMarkShEnter.TabIndex = 4
		Me.chkInputMarkShEnter.Text = "Fehleranzeige erst durch Shift + &Enter§02503§"
		Me.chkInputMarkShEnter.UseVisualStyleBackColor = False
		'
		'chkInputMarkPerm
		'
		Me.chkInputMarkPerm.AutoSize = True
		Me.chkInputMarkPerm.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkInputMarkPerm.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInputMarkPerm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkInputMarkPerm.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkInputMarkPerm.Location = New System.Drawing.Point(16, 84)
		Me.chkInputMarkPerm.Name = "chkInputMarkPerm"
		Me.chkInputMarkPerm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInputMarkPerm.Size = New System.Drawing.Size(237, 18)
		Me.chkInputMarkPerm.TabIndex = 3
		Me.chkInputMarkPerm.Text = "Fehleranzeige ständig akt&ualisieren§02504§"
		Me.chkInputMarkPerm.UseVisualStyleBackColor = False
		'
		'chkInputOn
		'
		Me.chkInputOn.AutoSize = True
		Me.chkInputOn.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkInputOn.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInputOn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkInputOn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkInputOn.Location = New System.Drawing.Point(16, 64)
		Me.chkInputOn.Name = "chkInputOn"
		Me.chkInputOn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInputOn.Size = New System.Drawing.Size(174, 18)
		Me.chkInputOn.TabIndex = 2
		Me.chkInputOn.Text = "L&ösungstext eintippen§02505§"
		Me.chkInputOn.UseVisualStyleBackColor = False
		'
		'chkRateLimitUse
		'
		Me.chkRateLimitUse.AutoSize = True
		Me.chkRateLimitUse.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkRateLimitUse.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRateLimitUse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRateLimitUse.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkRateLimitUse.Location = New System.Drawing.Point(16, 232)
		Me.chkRateLimitUse.Name = "chkRateLimitUse"
		Me.chkRateLimitUse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRateLimitUse.Size = New System.Drawing.Size(378, 18)
		Me.chkRateLimitUse.TabIndex = 11
		Me.chkRateLimitUse.Text = "Eingabe wird als &richtig betrachtet ab {{einer Wertung von X %}}§02506§"
		Me.chkRateLimitUse.UseVisualStyleBackColor = False
		'
		'chkRatePart
		'
		Me.chkRatePart.AutoSize = True
		Me.chkRatePart.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkRatePart.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRatePart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRatePart.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkRatePart.Location = New System.Drawing.Point(16, 252)
		Me.chkRatePart.Name = "chkRatePart"
		Me.chkRatePart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRatePart.Size = New System.Drawing.Size(280, 18)
		Me.chkRatePart.TabIndex = 14
		Me.chkRatePart.Text = "&Teil-Lösung wird als 100% richtig betrachtet§02507§"
		Me.chkRatePart.UseVisualStyleBackColor = False
		'
		'chkShowSpecialChar
		'
		Me.chkShowSpecialChar.AutoSize = True
		Me.chkShowSpecialChar.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkShowSpecialChar.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowSpecialChar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowSpecialChar.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkShowSpecialChar.Location = New System.Drawing.Point(16, 124)
		Me.chkShowSpecialChar.Name = "chkShowSpecialChar"
		Me.chkShowSpecialChar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowSpecialChar.Size = New System.Drawing.Size(188, 18)
		Me.chkShowSpecialChar.TabIndex = 5
		Me.chkShowSpecialChar.Text = "Sonder&zeichen anzeigen§02508§"
		Me.chkShowSpecialChar.UseVisualStyleBackColor = False
		'
		'chkJumpImmediately
		'
		Me.chkJumpImmediately.AutoSize = True
		Me.chkJumpImmediately.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkJumpImmediately.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkJumpImmediately.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkJumpImmediately.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkJumpImmediately.Location = New System.Drawing.Point(344, 400)
		Me.chkJumpImmediately.Name = "chkJumpImmediately"
		Me.chkJumpImmediately.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkJumpImmediately.Size = New System.Drawing.Size(324, 18)
		Me.chkJumpImmediately.TabIndex = 35
		Me.chkJumpImmediately.Text = "Nach letzter Bewertung sofort zur &nächsten Abfrage§02509§"
		Me.chkJumpImmediately.UseVisualStyleBackColor = False
		'
		'chkSplitFate
		'
		Me.chkSplitFate.AutoSize = True
		Me.chkSplitFate.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkSplitFate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSplitFate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSplitFate.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkSplitFate.Location = New System.Drawing.Point(344, 420)
		Me.chkSplitFate.Name = "chkSplitFate"
		Me.chkSplitFate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSplitFate.Size = New System.Drawing.Size(276, 18)
		Me.chkSplitFate.TabIndex = 36
		Me.chkSplitFate.Text = "Einträge mit &mehreren Lücken ggf. aufteilen§02510§"
		Me.chkSplitFate.UseVisualStyleBackColor = False
		'
		'chkSolveOmit
		'
		Me.chkSolveOmit.AutoSize = True
		Me.chkSolveOmit.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkSolveOmit.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSolveOmit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSolveOmit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkSolveOmit.Location = New System.Drawing.Point(344, 88)
		Me.chkSolveOmit.Name = "chkSolveOmit"
		Me.chkSolveOmit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSolveOmit.Size = New System.Drawing.Size(303, 18)
		Me.chkSolveOmit.TabIndex = 22
		Me.chkSolveOmit.Text = "Anzeige der Lösung kann &übersprungen werden§02511§"
		Me.chkSolveOmit.UseVisualStyleBackColor = False
		'
		'lblAbfMisMode
		'
		Me.lblAbfMisMode.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblAbfMisMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAbfMisMode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAbfMisMode.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblAbfMisMode.Location = New System.Drawing.Point(16, 344)
		Me.lblAbfMisMode.Name = "lblAbfMisMode"
		Me.lblAbfMisMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAbfMisMode.Size = New System.Drawing.Size(312, 33)
		Me.lblAbfMisMode.TabIndex = 17
		Me.lblAbfMisMode.Text = "Die Bewertung der Tastatureingabe wird durch Klicken auf 'Falsch' / 'Richtig' / 'Gelernt' {{übernommen}}§02512§"
		'
		'lblInputTypes
		'
		Me.lblInputTypes.AutoSize = True
		Me.lblInputTypes.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblInputTypes.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInputTypes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInputTypes.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblInputTypes.Location = New System.Drawing.Point(16, 36)
		Me.lblInputTypes.Name = "lblInputTypes"
		Me.lblInputTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInputTypes.Size = New System.Drawing.Size(202, 14)
		Me.lblInputTypes.TabIndex = 1
		Me.lblInputTypes.Text = "(Trainingstyp Trainieren / Diktat)§02513§"
		'
		'lblCrossword
		'
		Me.lblCrossword.AutoSize = True
		Me.lblCrossword.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCrossword.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCrossword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCrossword.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCrossword.Location = New System.Drawing.Point(344, 304)
		Me.lblCrossword.Name = "lblCrossword"
		Me.lblCrossword.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCrossword.Size = New System.Drawing.Size(238, 16)
		Me.lblCrossword.TabIndex = 32
		Me.lblCrossword.Text = "Trainingstyp Kreuzworträtsel§02514§"
		'
		'lblTrainGap
		'
		Me.lblTrainGap.AutoSize = True
		Me.lblTrainGap.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTrainGap.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrainGap.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTrainGap.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTrainGap.Location = New System.Drawing.Point(344, 372)
		Me.lblTrainGap.Name = "lblTrainGap"
		Me.lblTrainGap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrainGap.Size = New System.Drawing.Size(322, 16)
		Me.lblTrainGap.TabIndex = 34
		Me.lblTrainGap.Text = "Trainingstyp Trainieren - Formen / Lücken§02515§"
		'
		'lblControlVisSymbol
		'
		Me.lblControlVisSymbol.AutoSize = True
		Me.lblControlVisSymbol.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblControlVisSymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblControlVisSymbol.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblControlVisSymbol.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblControlVisSymbol.Location = New System.Drawing.Point(344, 196)
		Me.lblControlVisSymbol.Name = "lblControlVisSymbol"
		Me.lblControlVisSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblControlVisSymbol.Size = New System.Drawing.Size(184, 14)
		Me.lblControlVisSymbol.TabIndex = 28
		Me.lblControlVisSymbol.Text = "Schaltflächen mit Symbolen:§08372§"
		'
		'lblMisc3
		'
		Me.lblMisc3.AutoSize = True
		Me.lblMisc3.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMisc3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMisc3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMisc3.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMisc3.Location = New System.Drawing.Point(344, 16)
		Me.lblMisc3.Name = "lblMisc3"
		Me.lblMisc3.RightToLeft = System.Windows.Forms.RightToLeft.No
	End Sub
End Class
