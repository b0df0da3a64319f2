Partial Class frmFileInfo
	Inherits System.Windows.Forms.Form
	
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Me.tpgTrain.Controls.Add(Me.cmdSetUnitOptForms)
        Me.tpgTrain.Controls.Add(Me.cmdSetUnitOptTranslation)
        Me.tpgTrain.Controls.Add(Me.cmdSetUnitOptAncient)
        Me.tpgTrain.Controls.Add(Me.cmdSetUnitOptModern)
        Me.tpgTrain.Controls.Add(Me.lblTrainCont)
        Me.tpgTrain.Controls.Add(Me.lblPhrCont1)
        Me.tpgTrain.Controls.Add(Me.lblPhrCont0)
        Me.tpgTrain.Controls.Add(Me.lblWrdCont1)
        Me.tpgTrain.Controls.Add(Me.lblWrdCont0)
        Me.tpgTrain.Controls.Add(Me.lblTrainType)
        Me.tpgTrain.Controls.Add(Me.lblWrdDictCont0)
        Me.tpgTrain.Controls.Add(Me.lblWrdDictCont1)
        Me.tpgTrain.Controls.Add(Me.lblPhrDictCont0)
        Me.tpgTrain.Controls.Add(Me.lblPhrDictCont1)
        Me.tpgTrain.Controls.Add(Me.cmdStopSuggestion)
        Me.tpgTrain.Controls.Add(Me.picStatus)
        Me.tpgTrain.Controls.Add(Me.cmdSuggestion)
        Me.tpgTrain.Controls.Add(Me.lstTrainType)
        Me.tpgTrain.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgTrain.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrain.Name = "tpgTrain"
        Me.tpgTrain.Size = New System.Drawing.Size(736, 414)
        Me.tpgTrain.TabIndex = 3
        Me.tpgTrain.Text = "&Trainingstypen / Lernstoff§01318§"
        Me.tpgTrain.UseVisualStyleBackColor = True
        '
        'cmdSetUnitOptSpeakForms
        '
        Me.cmdSetUnitOptSpeakForms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetUnitOptSpeakForms.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSetUnitOptSpeakForms.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetUnitOptSpeakForms.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetUnitOptSpeakForms.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSetUnitOptSpeakForms.Location = New System.Drawing.Point(560, 216)
        Me.cmdSetUnitOptSpeakForms.Name = "cmdSetUnitOptSpeakForms"
        Me.cmdSetUnitOptSpeakForms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetUnitOptSpeakForms.Size = New System.Drawing.Size(168, 40)
        Me.cmdSetUnitOptSpeakForms.TabIndex = 123
        Me.cmdSetUnitOptSpeakForms.Text = "Hören && Sprechen: Formen einzeln abfragen§§§§"
        Me.cmdSetUnitOptSpeakForms.UseVisualStyleBackColor = False
        Me.cmdSetUnitOptSpeakForms.Visible = False
        '
        'txtEditMessage
        '
        Me.txtEditMessage.AcceptsReturn = True
        Me.txtEditMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEditMessage.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditMessage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditMessage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEditMessage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditMessage.Location = New System.Drawing.Point(32, 352)
        Me.txtEditMessage.MaxLength = 0
        Me.txtEditMessage.Multiline = True
        Me.txtEditMessage.Name = "txtEditMessage"
        Me.txtEditMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEditMessage.Size = New System.Drawing.Size(688, 48)
        Me.txtEditMessage.TabIndex = 21
        Me.txtEditMessage.Visible = False
        '
        'pnlTrainCont
        '
        Me.pnlTrainCont.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlTrainCont.Controls.Add(Me.cboTrainCont_7)
        Me.pnlTrainCont.Controls.Add(Me.cboTrainCont_6)
        Me.pnlTrainCont.Controls.Add(Me.cboTrainCont_5)
        Me.pnlTrainCont.Controls.Add(Me.cboTrainCont_4)
        Me.pnlTrainCont.Controls.Add(Me.cboTrainCont_3)
        Me.pnlTrainCont.Controls.Add(Me.cboTrainCont_2)
        Me.pnlTrainCont.Controls.Add(Me.cboTrainCont_1)
        Me.pnlTrainCont.Controls.Add(Me.cboTrainCont_0)
        Me.pnlTrainCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlTrainCont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTrainCont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlTrainCont.Location = New System.Drawing.Point(368, 36)
        Me.pnlTrainCont.Name = "pnlTrainCont"
        Me.pnlTrainCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlTrainCont.Size = New System.Drawing.Size(185, 201)
        Me.pnlTrainCont.TabIndex = 4
        '
        'cboTrainCont_7
        '
        Me.cboTrainCont_7.BackColor = System.Drawing.SystemColors.Window
        Me.cboTrainCont_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTrainCont_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrainCont_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTrainCont_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTrainCont_7.FormattingEnabled = True
        Me.cboTrainCont_7.Location = New System.Drawing.Point(0, 176)
        Me.cboTrainCont_7.Name = "cboTrainCont_7"
        Me.cboTrainCont_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTrainCont_7.Size = New System.Drawing.Size(177, 22)
        Me.cboTrainCont_7.TabIndex = 7
        '
        'cboTrainCont_6
        '
        Me.cboTrainCont_6.BackColor = System.Drawing.SystemColors.Window
        Me.cboTrainCont_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTrainCont_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrainCont_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTrainCont_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTrainCont_6.FormattingEnabled = True
        Me.cboTrainCont_6.Location = New System.Drawing.Point(0, 152)
        Me.cboTrainCont_6.Name = "cboTrainCont_6"
        Me.cboTrainCont_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTrainCont_6.Size = New System.Drawing.Size(177, 22)
        Me.cboTrainCont_6.TabIndex = 6
        '
        'cboTrainCont_5
        '
        Me.cboTrainCont_5.BackColor = System.Drawing.SystemColors.Window
        Me.cboTrainCont_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTrainCont_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrainCont_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTrainCont_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTrainCont_5.FormattingEnabled = True
        Me.cboTrainCont_5.Location = New System.Drawing.Point(0, 128)
        Me.cboTrainCont_5.Name = "cboTrainCont_5"
        Me.cboTrainCont_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTrainCont_5.Size = New System.Drawing.Size(177, 22)
        Me.cboTrainCont_5.TabIndex = 5
        '
        'cboTrainCont_4
        '
        Me.cboTrainCont_4.BackColor = System.Drawing.SystemColors.Window
        Me.cboTrainCont_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTrainCont_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrainCont_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTrainCont_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTrainCont_4.FormattingEnabled = True
        Me.cboTrainCont_4.Location = New System.Drawing.Point(0, 104)
        Me.cboTrainCont_4.Name = "cboTrainCont_4"
        Me.cboTrainCont_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTrainCont_4.Size = New System.Drawing.Size(177, 22)
        Me.cboTrainCont_4.TabIndex = 4
        '
        'cboTrainCont_3
        '
        Me.cboTrainCont_3.BackColor = System.Drawing.SystemColors.Window
        Me.cboTrainCont_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTrainCont_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrainCont_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTrainCont_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTrainCont_3.FormattingEnabled = True
        Me.cboTrainCont_3.Location = New System.Drawing.Point(0, 80)
        Me.cboTrainCont_3.Name = "cboTrainCont_3"
        Me.cboTrainCont_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTrainCont_3.Size = New System.Drawing.Size(177, 22)
        Me.cboTrainCont_3.TabIndex = 3
        '
        'cboTrainCont_2
        '
        Me.cboTrainCont_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboTrainCont_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTrainCont_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrainCont_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTrainCont_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTrainCont_2.FormattingEnabled = True
        Me.cboTrainCont_2.Location = New System.Drawing.Point(0, 56)
        Me.cboTrainCont_2.Name = "cboTrainCont_2"
        Me.cboTrainCont_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTrainCont_2.Size = New System.Drawing.Size(177, 22)
        Me.cboTrainCont_2.TabIndex = 2
        '
        'cboTrainCont_1
        '
        Me.cboTrainCont_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboTrainCont_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTrainCont_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrainCont_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTrainCont_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTrainCont_1.FormattingEnabled = True
        Me.cboTrainCont_1.Location = New System.Drawing.Point(0, 32)
        Me.cboTrainCont_1.Name = "cboTrainCont_1"
        Me.cboTrainCont_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTrainCont_1.Size = New System.Drawing.Size(177, 22)
        Me.cboTrainCont_1.TabIndex = 1
        '
        'cboTrainCont_0
        '
        Me.cboTrainCont_0.BackColor = System.Drawing.SystemColors.Window
        Me.cboTrainCont_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTrainCont_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrainCont_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTrainCont_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTrainCont_0.FormattingEnabled = True
        Me.cboTrainCont_0.Location = New System.Drawing.Point(0, 8)
        Me.cboTrainCont_0.Name = "cboTrainCont_0"
        Me.cboTrainCont_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTrainCont_0.Size = New System.Drawing.Size(177, 22)
        Me.cboTrainCont_0.TabIndex = 0
        '
        'chkShowEditMessage
        '
        Me.chkShowEditMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowEditMessage.AutoSize = True
        Me.chkShowEditMessage.Location = New System.Drawing.Point(16, 332)
        Me.chkShowEditMessage.Name = "chkShowEditMessage"
        Me.chkShowEditMessage.Size = New System.Drawing.Size(381, 18)
        Me.chkShowEditMessage.TabIndex = 20
        Me.chkShowEditMessage.Text = "Hinweis / Warnung anzeigen, wenn V+eingabe aufgerufen wird:§08501§"
        Me.chkShowEditMessage.UseVisualStyleBackColor = True
        '
        'lblFurtherSettings
        '
        Me.lblFurtherSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFurtherSettings.AutoSize = True
        Me.lblFurtherSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFurtherSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFurtherSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFurtherSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFurtherSettings.Location = New System.Drawing.Point(16, 288)
        Me.lblFurtherSettings.Name = "lblFurtherSettings"
        Me.lblFurtherSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFurtherSettings.Size = New System.Drawing.Size(201, 16)
        Me.lblFurtherSettings.TabIndex = 14
        Me.lblFurtherSettings.Text = "Weitere Einstellungen:§07425§"
        '
        'chkTableOrientationVertical
        '
        Me.chkTableOrientationVertical.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTableOrientationVertical.AutoSize = True
        Me.chkTableOrientationVertical.Location = New System.Drawing.Point(16, 312)
        Me.chkTableOrientationVertical.Name = "chkTableOrientationVertical"
        Me.chkTableOrientationVertical.Size = New System.Drawing.Size(381, 18)
        Me.chkTableOrientationVertical.TabIndex = 15
        Me.chkTableOrientationVertical.Text = "Formentabellen spaltenweise ausfüllen (Trainingstyp 'Trainieren')§07426§"
        Me.chkTableOrientationVertical.UseVisualStyleBackColor = True
        '
        'cmdSetUnitOptForms
        '
        Me.cmdSetUnitOptForms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetUnitOptForms.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSetUnitOptForms.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetUnitOptForms.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetUnitOptForms.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSetUnitOptForms.Location = New System.Drawing.Point(560, 168)
        Me.cmdSetUnitOptForms.Name = "cmdSetUnitOptForms"
        Me.cmdSetUnitOptForms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetUnitOptForms.Size = New System.Drawing.Size(168, 40)
        Me.cmdSetUnitOptForms.TabIndex = 19
        Me.cmdSetUnitOptForms.Text = "Trainings-Voreinstellungen für Formen-Dateien setzen§06388§"
        Me.cmdSetUnitOptForms.UseVisualStyleBackColor = False
        Me.cmdSetUnitOptForms.Visible = False
        '
        'cmdSetUnitOptTranslation
        '
        Me.cmdSetUnitOptTranslation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetUnitOptTranslation.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSetUnitOptTranslation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetUnitOptTranslation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetUnitOptTranslation.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSetUnitOptTranslation.Location = New System.Drawing.Point(560, 128)
        Me.cmdSetUnitOptTranslation.Name = "cmdSetUnitOptTranslation"
        Me.cmdSetUnitOptTranslation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetUnitOptTranslation.Size = New System.Drawing.Size(168, 40)
        Me.cmdSetUnitOptTranslation.TabIndex = 18
        Me.cmdSetUnitOptTranslation.Text = "Trainings-Voreinstellungen für Übersetzungs-Dateien setzen§06389§"
        Me.cmdSetUnitOptTranslation.UseVisualStyleBackColor = False
        Me.cmdSetUnitOptTranslation.Visible = False
        '
        'cmdSetUnitOptAncient
        '
        Me.cmdSetUnitOptAncient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetUnitOptAncient.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSetUnitOptAncient.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetUnitOptAncient.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetUnitOptAncient.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSetUnitOptAncient.Location = New System.Drawing.Point(560, 80)
        Me.cmdSetUnitOptAncient.Name = "cmdSetUnitOptAncient"
        Me.cmdSetUnitOptAncient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetUnitOptAncient.Size = New System.Drawing.Size(168, 40)
        Me.cmdSetUnitOptAncient.TabIndex = 17
        Me.cmdSetUnitOptAncient.Text = "Trainings-Voreinstellungen für alte Sprachen setzen§06390§"
        Me.cmdSetUnitOptAncient.UseVisualStyleBackColor = False
        Me.cmdSetUnitOptAncient.Visible = False
        '
        'cmdSetUnitOptModern
        '
        Me.cmdSetUnitOptModern.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetUnitOptModern.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSetUnitOptModern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetUnitOptModern.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetUnitOptModern.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSetUnitOptModern.Location = New System.Drawing.Point(560, 40)
        Me.cmdSetUnitOptModern.Name = "cmdSetUnitOptModern"
        Me.cmdSetUnitOptModern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetUnitOptModern.Size = New System.Drawing.Size(168, 40)
        Me.cmdSetUnitOptModern.TabIndex = 16
        Me.cmdSetUnitOptModern.Text = "Trainings-Voreinstellungen für moderne Sprachen setzen§06391§"
        Me.cmdSetUnitOptModern.UseVisualStyleBackColor = False
        Me.cmdSetUnitOptModern.Visible = False
        '
        'lblTrainCont
        '
        Me.lblTrainCont.AutoSize = True
        Me.lblTrainCont.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTrainCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrainCont.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrainCont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTrainCont.Location = New System.Drawing.Point(192, 16)
        Me.lblTrainCont.Name = "lblTrainCont"
        Me.lblTrainCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrainCont.Size = New System.Drawing.Size(336, 16)
        Me.lblTrainCont.TabIndex = 2
        Me.lblTrainCont.Text = "Lernstoff, den die Datei zur Verfügung stellt:§01323§"
        '
        'lblPhrCont1
        '
        Me.lblPhrCont1.AutoSize = True
        Me.lblPhrCont1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPhrCont1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhrCont1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhrCont1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPhrCont1.Location = New System.Drawing.Point(200, 120)
        Me.lblPhrCont1.Name = "lblPhrCont1"
        Me.lblPhrCont1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhrCont1.Size = New System.Drawing.Size(13, 14)
        Me.lblPhrCont1.TabIndex = 7
        Me.lblPhrCont1.Text = "#"
        '
        'lblPhrCont0
        '
        Me.lblPhrCont0.AutoSize = True
        Me.lblPhrCont0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPhrCont0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhrCont0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhrCont0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPhrCont0.Location = New System.Drawing.Point(200, 96)
        Me.lblPhrCont0.Name = "lblPhrCont0"
        Me.lblPhrCont0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhrCont0.Size = New System.Drawing.Size(138, 14)
        Me.lblPhrCont0.TabIndex = 6
        Me.lblPhrCont0.Text = "Sätze übersetzen:§01320§"
        '
        'lblWrdCont1
        '
        Me.lblWrdCont1.AutoSize = True
        Me.lblWrdCont1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWrdCont1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrdCont1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWrdCont1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWrdCont1.Location = New System.Drawing.Point(200, 72)
        Me.lblWrdCont1.Name = "lblWrdCont1"
        Me.lblWrdCont1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrdCont1.Size = New System.Drawing.Size(13, 14)
        Me.lblWrdCont1.TabIndex = 5
        Me.lblWrdCont1.Text = "#"
        '
        'lblWrdCont0
        '
        Me.lblWrdCont0.AutoSize = True
        Me.lblWrdCont0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWrdCont0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrdCont0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWrdCont0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWrdCont0.Location = New System.Drawing.Point(200, 48)
        Me.lblWrdCont0.Name = "lblWrdCont0"
        Me.lblWrdCont0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrdCont0.Size = New System.Drawing.Size(195, 14)
        Me.lblWrdCont0.TabIndex = 3
        Me.lblWrdCont0.Text = "V+n{{keywords}} übersetzen:§01322§"
        '
        'lblTrainType
        '
        Me.lblTrainType.AutoSize = True
        Me.lblTrainType.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTrainType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrainType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrainType.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTrainType.Location = New System.Drawing.Point(16, 16)
        Me.lblTrainType.Name = "lblTrainType"
        Me.lblTrainType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrainType.Size = New System.Drawing.Size(154, 16)
        Me.lblTrainType.TabIndex = 0
        Me.lblTrainType.Text = "Trainingstypen:§01324§"
        '
        'lblWrdDictCont0
        '
        Me.lblWrdDictCont0.AutoSize = True
        Me.lblWrdDictCont0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWrdDictCont0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrdDictCont0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWrdDictCont0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWrdDictCont0.Location = New System.Drawing.Point(200, 144)
        Me.lblWrdDictCont0.Name = "lblWrdDictCont0"
        Me.lblWrdDictCont0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrdDictCont0.Size = New System.Drawing.Size(180, 14)
        Me.lblWrdDictCont0.TabIndex = 8
        Me.lblWrdDictCont0.Text = "V+n{{keywords}} diktieren:§01325§"
        '
        'lblWrdDictCont1
        '
        Me.lblWrdDictCont1.AutoSize = True
        Me.lblWrdDictCont1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWrdDictCont1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrdDictCont1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWrdDictCont1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWrdDictCont1.Location = New System.Drawing.Point(200, 168)
        Me.lblWrdDictCont1.Name = "lblWrdDictCont1"
        Me.lblWrdDictCont1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrdDictCont1.Size = New System.Drawing.Size(13, 14)
        Me.lblWrdDictCont1.TabIndex = 9
        Me.lblWrdDictCont1.Text = "#"
        '
        'lblPhrDictCont0
        '
        Me.lblPhrDictCont0.AutoSize = True
        Me.lblPhrDictCont0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPhrDictCont0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhrDictCont0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhrDictCont0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPhrDictCont0.Location = New System.Drawing.Point(200, 192)
        Me.lblPhrDictCont0.Name = "lblPhrDictCont0"
        Me.lblPhrDictCont0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhrDictCont0.Size = New System.Drawing.Size(123, 14)
        Me.lblPhrDictCont0.TabIndex = 10
        Me.lblPhrDictCont0.Text = "Sätze diktieren:§01327§"
        '
        'lblPhrDictCont1
        '
        Me.lblPhrDictCont1.AutoSize = True
        Me.lblPhrDictCont1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPhrDictCont1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhrDictCont1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhrDictCont1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPhrDictCont1.Location = New System.Drawing.Point(200, 216)
        Me.lblPhrDictCont1.Name = "lblPhrDictCont1"
        Me.lblPhrDictCont1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhrDictCont1.Size = New System.Drawing.Size(13, 14)
        Me.lblPhrDictCont1.TabIndex = 11
        Me.lblPhrDictCont1.Text = "#"
        '
        'cmdStopSuggestion
        '
        Me.cmdStopSuggestion.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStopSuggestion.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStopSuggestion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStopSuggestion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStopSuggestion.Location = New System.Drawing.Point(496, 256)
        Me.cmdStopSuggestion.Name = "cmdStopSuggestion"
        Me.cmdStopSuggestion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStopSuggestion.Size = New System.Drawing.Size(57, 25)
        Me.cmdStopSuggestion.TabIndex = 13
        Me.cmdStopSuggestion.Text = "Stopp§01329§"
        Me.cmdStopSuggestion.UseVisualStyleBackColor = False
        Me.cmdStopSuggestion.Visible = False
        '
        'picStatus
        '
        Me.picStatus.BackColor = System.Drawing.SystemColors.Control
        Me.picStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.picStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picStatus.Location = New System.Drawing.Point(368, 256)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picStatus.Size = New System.Drawing.Size(121, 25)
        Me.picStatus.TabIndex = 122
        Me.picStatus.TabStop = False
        '
        'cmdSuggestion
        '
        Me.cmdSuggestion.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSuggestion.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSuggestion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSuggestion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSuggestion.Location = New System.Drawing.Point(368, 256)
        Me.cmdSuggestion.Name = "cmdSuggestion"
        Me.cmdSuggestion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSuggestion.Size = New System.Drawing.Size(185, 25)
        Me.cmdSuggestion.TabIndex = 12
        Me.cmdSuggestion.Text = "Einstellungen vorschlagen§01330§"
        Me.cmdSuggestion.UseVisualStyleBackColor = False
        '
        'lstTrainType
        '
        Me.lstTrainType.BackColor = System.Drawing.SystemColors.Window
        Me.lstTrainType.CheckOnClick = True
        Me.lstTrainType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstTrainType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTrainType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstTrainType.FormattingEnabled = True
        Me.lstTrainType.Location = New System.Drawing.Point(16, 48)
        Me.lstTrainType.Name = "lstTrainType"
        Me.lstTrainType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstTrainType.Size = New System.Drawing.Size(153, 229)
        Me.lstTrainType.TabIndex = 1
        '
        'tpgAuto
        '
        Me.tpgAuto.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgAuto.Controls.Add(Me.txtAutoAudAndPhoReplace_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoReplacePhr_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoReplaceWrd_2)
        Me.tpgAuto.Controls.Add(Me.txtAutoAudAndPhoReplace_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoReplacePhr_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoReplaceWrd_1)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPhoReplace)
        Me.tpgAuto.Controls.Add(Me.txtAutoRigAndPuzReplace_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzReplacePhr_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzReplaceWrd_2)
        Me.tpgAuto.Controls.Add(Me.txtAutoRigAndPuzReplace_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzReplacePhr_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzReplaceWrd_1)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuzReplace)
        Me.tpgAuto.Controls.Add(Me.cboAutoRigUseInf_2)
        Me.tpgAuto.Controls.Add(Me.cboAutoRigUseInf_1)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigUseInf)
        Me.tpgAuto.Controls.Add(Me.txtAutoAudAndPhoDelStyles_2)
        Me.tpgAuto.Controls.Add(Me.txtAutoAudAndPhoDelBracks_2)
        Me.tpgAuto.Controls.Add(Me.txtAutoAudAndPhoDelSuffix_2)
        Me.tpgAuto.Controls.Add(Me.txtAutoAudAndPhoDelPrefix_2)
        Me.tpgAuto.Controls.Add(Me.txtAutoRigAndPuzDelStyles_2)
        Me.tpgAuto.Controls.Add(Me.txtAutoRigAndPuzDelBracks_2)
        Me.tpgAuto.Controls.Add(Me.txtAutoRigAndPuzDelSuffix_2)
        Me.tpgAuto.Controls.Add(Me.txtAutoRigAndPuzDelPrefix_2)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPhoLang2)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuzLang2)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPhoPhr2)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuzPhr2)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelStylesPhr_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelBracksPhr_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelSuffixPhr_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelPrefixPhr_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelStylesPhr_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelBracksPhr_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelSuffixPhr_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelPrefixPhr_2)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPhoWrd2)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuzWrd2)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelStylesWrd_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelBracksWrd_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelSuffixWrd_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelPrefixWrd_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelStylesWrd_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelBracksWrd_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelSuffixWrd_2)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelPrefixWrd_2)
        Me.tpgAuto.Controls.Add(Me.txtAutoAudAndPhoDelStyles_1)
        Me.tpgAuto.Controls.Add(Me.txtAutoAudAndPhoDelBracks_1)
        Me.tpgAuto.Controls.Add(Me.txtAutoAudAndPhoDelSuffix_1)
        Me.tpgAuto.Controls.Add(Me.txtAutoAudAndPhoDelPrefix_1)
        Me.tpgAuto.Controls.Add(Me.txtAutoRigAndPuzDelStyles_1)
        Me.tpgAuto.Controls.Add(Me.txtAutoRigAndPuzDelBracks_1)
        Me.tpgAuto.Controls.Add(Me.txtAutoRigAndPuzDelSuffix_1)
        Me.tpgAuto.Controls.Add(Me.txtAutoRigAndPuzDelPrefix_1)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPhoLang1)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuzLang1)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPhoPhr1)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuzPhr1)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelStylesPhr_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelBracksPhr_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelSuffixPhr_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelPrefixPhr_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelStylesPhr_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelBracksPhr_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelSuffixPhr_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelPrefixPhr_1)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPhoWrd1)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuzWrd1)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelStylesWrd_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelBracksWrd_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelSuffixWrd_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoAudAndPhoDelPrefixWrd_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelStylesWrd_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelBracksWrd_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelSuffixWrd_1)
        Me.tpgAuto.Controls.Add(Me.chkAutoRigAndPuzDelPrefixWrd_1)
        Me.tpgAuto.Controls.Add(Me.lblAutoTextInfo)
        Me.tpgAuto.Controls.Add(Me.lblAuto)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPhoDelStyles)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPhoDelBracks)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPhoDelSuffix)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPhoDelPrefix)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuzDelStyles)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuzDelBracks)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuzDelSuffix)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuzDelPrefix)
        Me.tpgAuto.Controls.Add(Me.lblAutoAudAndPho)
        Me.tpgAuto.Controls.Add(Me.lblAutoRigAndPuz)
        Me.tpgAuto.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgAuto.Location = New System.Drawing.Point(4, 22)
        Me.tpgAuto.Name = "tpgAuto"
        Me.tpgAuto.Size = New System.Drawing.Size(736, 414)
        Me.tpgAuto.TabIndex = 7
        Me.tpgAuto.Text = "Auto-Text§01331§"
        Me.tpgAuto.UseVisualStyleBackColor = True
        '
        'txtAutoAudAndPhoReplace_2
        '
        Me.txtAutoAudAndPhoReplace_2.Location = New System.Drawing.Point(544, 285)
        Me.txtAutoAudAndPhoReplace_2.Name = "txtAutoAudAndPhoReplace_2"
        Me.txtAutoAudAndPhoReplace_2.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoAudAndPhoReplace_2.TabIndex = 73
        '
        'chkAutoAudAndPhoReplacePhr_2
        '
        Me.chkAutoAudAndPhoReplacePhr_2.Location = New System.Drawing.Point(528, 287)
        Me.chkAutoAudAndPhoReplacePhr_2.Name = "chkAutoAudAndPhoReplacePhr_2"
        Me.chkAutoAudAndPhoReplacePhr_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoReplacePhr_2.TabIndex = 72
        Me.chkAutoAudAndPhoReplacePhr_2.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoReplaceWrd_2
        '
        Me.chkAutoAudAndPhoReplaceWrd_2.Location = New System.Drawing.Point(512, 287)
        Me.chkAutoAudAndPhoReplaceWrd_2.Name = "chkAutoAudAndPhoReplaceWrd_2"
        Me.chkAutoAudAndPhoReplaceWrd_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoReplaceWrd_2.TabIndex = 71
        Me.chkAutoAudAndPhoReplaceWrd_2.UseVisualStyleBackColor = True
        '
        'txtAutoAudAndPhoReplace_1
        '
        Me.txtAutoAudAndPhoReplace_1.Location = New System.Drawing.Point(328, 285)
        Me.txtAutoAudAndPhoReplace_1.Name = "txtAutoAudAndPhoReplace_1"
        Me.txtAutoAudAndPhoReplace_1.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoAudAndPhoReplace_1.TabIndex = 70
        '
        'chkAutoAudAndPhoReplacePhr_1
        '
        Me.chkAutoAudAndPhoReplacePhr_1.Location = New System.Drawing.Point(312, 287)
        Me.chkAutoAudAndPhoReplacePhr_1.Name = "chkAutoAudAndPhoReplacePhr_1"
        Me.chkAutoAudAndPhoReplacePhr_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoReplacePhr_1.TabIndex = 69
        Me.chkAutoAudAndPhoReplacePhr_1.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoReplaceWrd_1
        '
        Me.chkAutoAudAndPhoReplaceWrd_1.Location = New System.Drawing.Point(296, 287)
        Me.chkAutoAudAndPhoReplaceWrd_1.Name = "chkAutoAudAndPhoReplaceWrd_1"
        Me.chkAutoAudAndPhoReplaceWrd_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoReplaceWrd_1.TabIndex = 68
        Me.chkAutoAudAndPhoReplaceWrd_1.UseVisualStyleBackColor = True
        '
        'lblAutoAudAndPhoReplace
        '
        Me.lblAutoAudAndPhoReplace.AutoSize = True
        Me.lblAutoAudAndPhoReplace.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPhoReplace.Location = New System.Drawing.Point(24, 288)
        Me.lblAutoAudAndPhoReplace.Name = "lblAutoAudAndPhoReplace"
        Me.lblAutoAudAndPhoReplace.Size = New System.Drawing.Size(227, 14)
        Me.lblAutoAudAndPhoReplace.TabIndex = 67
        Me.lblAutoAudAndPhoReplace.Text = "* durch Ersetzen von Sonderzeichen§08503§"
        '
        'txtAutoRigAndPuzReplace_2
        '
        Me.txtAutoRigAndPuzReplace_2.Location = New System.Drawing.Point(544, 113)
        Me.txtAutoRigAndPuzReplace_2.Name = "txtAutoRigAndPuzReplace_2"
        Me.txtAutoRigAndPuzReplace_2.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoRigAndPuzReplace_2.TabIndex = 28
        '
        'chkAutoRigAndPuzReplacePhr_2
        '
        Me.chkAutoRigAndPuzReplacePhr_2.Location = New System.Drawing.Point(528, 115)
        Me.chkAutoRigAndPuzReplacePhr_2.Name = "chkAutoRigAndPuzReplacePhr_2"
        Me.chkAutoRigAndPuzReplacePhr_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzReplacePhr_2.TabIndex = 27
        Me.chkAutoRigAndPuzReplacePhr_2.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzReplaceWrd_2
        '
        Me.chkAutoRigAndPuzReplaceWrd_2.Location = New System.Drawing.Point(512, 115)
        Me.chkAutoRigAndPuzReplaceWrd_2.Name = "chkAutoRigAndPuzReplaceWrd_2"
        Me.chkAutoRigAndPuzReplaceWrd_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzReplaceWrd_2.TabIndex = 26
        Me.chkAutoRigAndPuzReplaceWrd_2.UseVisualStyleBackColor = True
        '
        'txtAutoRigAndPuzReplace_1
        '
        Me.txtAutoRigAndPuzReplace_1.Location = New System.Drawing.Point(328, 113)
        Me.txtAutoRigAndPuzReplace_1.Name = "txtAutoRigAndPuzReplace_1"
        Me.txtAutoRigAndPuzReplace_1.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoRigAndPuzReplace_1.TabIndex = 25
        '
        'chkAutoRigAndPuzReplacePhr_1
        '
        Me.chkAutoRigAndPuzReplacePhr_1.Location = New System.Drawing.Point(312, 115)
        Me.chkAutoRigAndPuzReplacePhr_1.Name = "chkAutoRigAndPuzReplacePhr_1"
        Me.chkAutoRigAndPuzReplacePhr_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzReplacePhr_1.TabIndex = 24
        Me.chkAutoRigAndPuzReplacePhr_1.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzReplaceWrd_1
        '
        Me.chkAutoRigAndPuzReplaceWrd_1.Location = New System.Drawing.Point(296, 115)
        Me.chkAutoRigAndPuzReplaceWrd_1.Name = "chkAutoRigAndPuzReplaceWrd_1"
        Me.chkAutoRigAndPuzReplaceWrd_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzReplaceWrd_1.TabIndex = 23
        Me.chkAutoRigAndPuzReplaceWrd_1.UseVisualStyleBackColor = True
        '
        'lblAutoRigAndPuzReplace
        '
        Me.lblAutoRigAndPuzReplace.AutoSize = True
        Me.lblAutoRigAndPuzReplace.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuzReplace.Location = New System.Drawing.Point(24, 116)
        Me.lblAutoRigAndPuzReplace.Name = "lblAutoRigAndPuzReplace"
        Me.lblAutoRigAndPuzReplace.Size = New System.Drawing.Size(227, 14)
        Me.lblAutoRigAndPuzReplace.TabIndex = 22
        Me.lblAutoRigAndPuzReplace.Text = "* durch Ersetzen von Sonderzeichen§08502§"
        '
        'cboAutoRigUseInf_2
        '
        Me.cboAutoRigUseInf_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboAutoRigUseInf_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAutoRigUseInf_2.DropDownHeight = 400
        Me.cboAutoRigUseInf_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutoRigUseInf_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAutoRigUseInf_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAutoRigUseInf_2.FormattingEnabled = True
        Me.cboAutoRigUseInf_2.IntegralHeight = False
        Me.cboAutoRigUseInf_2.Location = New System.Drawing.Point(544, 179)
        Me.cboAutoRigUseInf_2.Name = "cboAutoRigUseInf_2"
        Me.cboAutoRigUseInf_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAutoRigUseInf_2.Size = New System.Drawing.Size(168, 22)
        Me.cboAutoRigUseInf_2.TabIndex = 45
        '
        'cboAutoRigUseInf_1
        '
        Me.cboAutoRigUseInf_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboAutoRigUseInf_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAutoRigUseInf_1.DropDownHeight = 400
        Me.cboAutoRigUseInf_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutoRigUseInf_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAutoRigUseInf_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAutoRigUseInf_1.FormattingEnabled = True
        Me.cboAutoRigUseInf_1.IntegralHeight = False
        Me.cboAutoRigUseInf_1.Location = New System.Drawing.Point(328, 179)
        Me.cboAutoRigUseInf_1.Name = "cboAutoRigUseInf_1"
        Me.cboAutoRigUseInf_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAutoRigUseInf_1.Size = New System.Drawing.Size(168, 22)
        Me.cboAutoRigUseInf_1.TabIndex = 44
        '
        'lblAutoRigUseInf
        '
        Me.lblAutoRigUseInf.AutoSize = True
        Me.lblAutoRigUseInf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigUseInf.Location = New System.Drawing.Point(24, 182)
        Me.lblAutoRigUseInf.Name = "lblAutoRigUseInf"
        Me.lblAutoRigUseInf.Size = New System.Drawing.Size(311, 14)
        Me.lblAutoRigUseInf.TabIndex = 43
        Me.lblAutoRigUseInf.Text = "* Lernhilfen auch als Richtige Alternativen verwenden:§08281§"
        '
        'txtAutoAudAndPhoDelStyles_2
        '
        Me.txtAutoAudAndPhoDelStyles_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAutoAudAndPhoDelStyles_2.Location = New System.Drawing.Point(544, 329)
        Me.txtAutoAudAndPhoDelStyles_2.Name = "txtAutoAudAndPhoDelStyles_2"
        Me.txtAutoAudAndPhoDelStyles_2.ReadOnly = True
        Me.txtAutoAudAndPhoDelStyles_2.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoAudAndPhoDelStyles_2.TabIndex = 87
        '
        'txtAutoAudAndPhoDelBracks_2
        '
        Me.txtAutoAudAndPhoDelBracks_2.Location = New System.Drawing.Point(544, 307)
        Me.txtAutoAudAndPhoDelBracks_2.Name = "txtAutoAudAndPhoDelBracks_2"
        Me.txtAutoAudAndPhoDelBracks_2.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoAudAndPhoDelBracks_2.TabIndex = 80
        '
        'txtAutoAudAndPhoDelSuffix_2
        '
        Me.txtAutoAudAndPhoDelSuffix_2.Location = New System.Drawing.Point(544, 263)
        Me.txtAutoAudAndPhoDelSuffix_2.Name = "txtAutoAudAndPhoDelSuffix_2"
        Me.txtAutoAudAndPhoDelSuffix_2.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoAudAndPhoDelSuffix_2.TabIndex = 66
        '
        'txtAutoAudAndPhoDelPrefix_2
        '
        Me.txtAutoAudAndPhoDelPrefix_2.Location = New System.Drawing.Point(544, 241)
        Me.txtAutoAudAndPhoDelPrefix_2.Name = "txtAutoAudAndPhoDelPrefix_2"
        Me.txtAutoAudAndPhoDelPrefix_2.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoAudAndPhoDelPrefix_2.TabIndex = 59
        '
        'txtAutoRigAndPuzDelStyles_2
        '
        Me.txtAutoRigAndPuzDelStyles_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAutoRigAndPuzDelStyles_2.Location = New System.Drawing.Point(544, 157)
        Me.txtAutoRigAndPuzDelStyles_2.Name = "txtAutoRigAndPuzDelStyles_2"
        Me.txtAutoRigAndPuzDelStyles_2.ReadOnly = True
        Me.txtAutoRigAndPuzDelStyles_2.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoRigAndPuzDelStyles_2.TabIndex = 42
        '
        'txtAutoRigAndPuzDelBracks_2
        '
        Me.txtAutoRigAndPuzDelBracks_2.Location = New System.Drawing.Point(544, 135)
        Me.txtAutoRigAndPuzDelBracks_2.Name = "txtAutoRigAndPuzDelBracks_2"
        Me.txtAutoRigAndPuzDelBracks_2.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoRigAndPuzDelBracks_2.TabIndex = 35
        '
        'txtAutoRigAndPuzDelSuffix_2
        '
        Me.txtAutoRigAndPuzDelSuffix_2.Location = New System.Drawing.Point(544, 91)
        Me.txtAutoRigAndPuzDelSuffix_2.Name = "txtAutoRigAndPuzDelSuffix_2"
        Me.txtAutoRigAndPuzDelSuffix_2.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoRigAndPuzDelSuffix_2.TabIndex = 21
        '
        'txtAutoRigAndPuzDelPrefix_2
        '
        Me.txtAutoRigAndPuzDelPrefix_2.Location = New System.Drawing.Point(544, 69)
        Me.txtAutoRigAndPuzDelPrefix_2.Name = "txtAutoRigAndPuzDelPrefix_2"
        Me.txtAutoRigAndPuzDelPrefix_2.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoRigAndPuzDelPrefix_2.TabIndex = 14
        '
        'lblAutoAudAndPhoLang2
        '
        Me.lblAutoAudAndPhoLang2.AutoSize = True
        Me.lblAutoAudAndPhoLang2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPhoLang2.Location = New System.Drawing.Point(544, 220)
        Me.lblAutoAudAndPhoLang2.Name = "lblAutoAudAndPhoLang2"
        Me.lblAutoAudAndPhoLang2.Size = New System.Drawing.Size(103, 14)
        Me.lblAutoAudAndPhoLang2.TabIndex = 52
        Me.lblAutoAudAndPhoLang2.Text = "Sprache 2§01332§"
        '
        'lblAutoRigAndPuzLang2
        '
        Me.lblAutoRigAndPuzLang2.AutoSize = True
        Me.lblAutoRigAndPuzLang2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuzLang2.Location = New System.Drawing.Point(544, 48)
        Me.lblAutoRigAndPuzLang2.Name = "lblAutoRigAndPuzLang2"
        Me.lblAutoRigAndPuzLang2.Size = New System.Drawing.Size(103, 14)
        Me.lblAutoRigAndPuzLang2.TabIndex = 7
        Me.lblAutoRigAndPuzLang2.Text = "Sprache 2§01334§"
        '
        'chkAutoAudAndPhoDelStylesPhr_2
        '
        Me.chkAutoAudAndPhoDelStylesPhr_2.Location = New System.Drawing.Point(528, 331)
        Me.chkAutoAudAndPhoDelStylesPhr_2.Name = "chkAutoAudAndPhoDelStylesPhr_2"
        Me.chkAutoAudAndPhoDelStylesPhr_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelStylesPhr_2.TabIndex = 86
        Me.chkAutoAudAndPhoDelStylesPhr_2.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelBracksPhr_2
        '
        Me.chkAutoAudAndPhoDelBracksPhr_2.Location = New System.Drawing.Point(528, 309)
    End Sub
End Class
