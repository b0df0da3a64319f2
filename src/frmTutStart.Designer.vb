Partial Class frmTutStart
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Kann mit dem Windows Form-Designer geändert werden.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdStandard = New System.Windows.Forms.Button
        Me.lblAcceptCapt = New System.Windows.Forms.Label
        Me.cmdAddToSelection = New System.Windows.Forms.Button
        Me.cmdNewSelection = New System.Windows.Forms.Button
        Me.cmdChangeModel = New System.Windows.Forms.Button
        Me.chkThrowBack = New System.Windows.Forms.CheckBox
        Me.optTodayPlanAdapt = New System.Windows.Forms.RadioButton
        Me.optTodayPlanKeep = New System.Windows.Forms.RadioButton
        Me.tabTutor = New System.Windows.Forms.TabControl
        Me.tpgSelAndSort = New System.Windows.Forms.TabPage
        Me.lblSelectionWarning = New System.Windows.Forms.Label
        Me.lblSelected = New System.Windows.Forms.Label
        Me.optSelectionNew = New System.Windows.Forms.RadioButton
        Me.lblFilterCapt = New System.Windows.Forms.Label
        Me.optSelectionOld = New System.Windows.Forms.RadioButton
        Me.pnlSort = New System.Windows.Forms.Panel
        Me.cmdSort = New System.Windows.Forms.Button
        Me.lblSortCapt = New System.Windows.Forms.Label
        Me.lblSortTitle = New System.Windows.Forms.Label
        Me.optSelectionAll = New System.Windows.Forms.RadioButton
        Me.tpgSettings = New System.Windows.Forms.TabPage
        Me.cboStrict = New System.Windows.Forms.ComboBox
        Me.txtRefuseMin = New System.Windows.Forms.TextBox
        Me.cboTutSys = New System.Windows.Forms.ComboBox
        Me.lblStrict = New System.Windows.Forms.Label
        Me.lblTutSys = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblRefuseCapt2 = New System.Windows.Forms.Label
        Me.lblStrictCapt = New System.Windows.Forms.Label
        Me.lblRefuseCapt = New System.Windows.Forms.Label
        Me.lblSysCapt = New System.Windows.Forms.Label
        Me.txtAccept = New System.Windows.Forms.TextBox
        Me.txtRefuseMax = New System.Windows.Forms.TextBox
        Me.picBox = New System.Windows.Forms.PictureBox
        Me.lblVocsPerDayInfo = New System.Windows.Forms.Label
        Me.pnlNewVocsPerDay = New System.Windows.Forms.Panel
        Me.lblNewVocsPerDayTo = New System.Windows.Forms.Label
        Me.txtNewVocsPerDayMin = New System.Windows.Forms.TextBox
        Me.lblNewVocsPerDayCapt = New System.Windows.Forms.Label
        Me.txtNewVocsPerDayMax = New System.Windows.Forms.TextBox
        Me.pnlVocsPerDay = New System.Windows.Forms.Panel
        Me.cboVocsPerDay = New System.Windows.Forms.ComboBox
        Me.lblVocsPerDayCapt = New System.Windows.Forms.Label
        Me.txtVocsPerDay = New System.Windows.Forms.TextBox
        Me.lblVocsPerDayUnit = New System.Windows.Forms.Label
        Me.tpgTutPic = New System.Windows.Forms.TabPage
        Me.cmdRandomTrait = New System.Windows.Forms.Button
        Me.cmdTutOwnPic = New System.Windows.Forms.Button
        Me.lstTutPic = New System.Windows.Forms.ListBox
        Me.cboTutPic = New System.Windows.Forms.ComboBox
        Me.lstTrait = New System.Windows.Forms.CheckedListBox
        Me.picTutPic = New System.Windows.Forms.PictureBox
        Me.lblTutPic = New System.Windows.Forms.Label
        Me.lblSelectCharacter = New System.Windows.Forms.Label
        Me.tpgCurve = New System.Windows.Forms.TabPage
        Me.lblCurvePos = New System.Windows.Forms.Label
        Me.lblCurveAvg = New System.Windows.Forms.Label
        Me.lblCurveNeg = New System.Windows.Forms.Label
        Me.lblCurveEnd = New System.Windows.Forms.Label
        Me.lblCurveMid = New System.Windows.Forms.Label
        Me.lblCurveBegin = New System.Windows.Forms.Label
        Me.lblCurve = New System.Windows.Forms.Label
        Me.lblCurveInfo = New System.Windows.Forms.Label
        Me.picCurve = New System.Windows.Forms.PictureBox
        Me.lblTutorCapt = New System.Windows.Forms.Label
        Me.pnlCalendar = New System.Windows.Forms.Panel
        Me.cmdIntensity_5 = New System.Windows.Forms.Button
        Me.cmdIntensity_4 = New System.Windows.Forms.Button
        Me.cmdIntensity_3 = New System.Windows.Forms.Button
        Me.cmdIntensity_2 = New System.Windows.Forms.Button
        Me.cmdIntensity_1 = New System.Windows.Forms.Button
        Me.cmdIntensity_0 = New System.Windows.Forms.Button
        Me.dgvCalendar = New System.Windows.Forms.DataGridView
        Me.lblCalendar = New System.Windows.Forms.Label
        Me.lblTodayPlanAdaptInfo = New System.Windows.Forms.Label
        Me.txtEndDate = New System.Windows.Forms.TextBox
        Me.lblDateInfo = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.lblRemainingLearnDaysCapt = New System.Windows.Forms.Label
        Me.lblRemainingLearnDays = New System.Windows.Forms.Label
        Me.lblModel = New System.Windows.Forms.Label
        Me.pnlRepetition = New System.Windows.Forms.Panel
        Me.lblMoveUp = New System.Windows.Forms.Label
        Me.txtMoveUp = New System.Windows.Forms.TextBox
        Me.cmdMoveUp = New System.Windows.Forms.Button
        Me.lblMoveDown = New System.Windows.Forms.Label
        Me.txtMoveDown = New System.Windows.Forms.TextBox
        Me.cmdMoveDown = New System.Windows.Forms.Button
        Me.lstRepetition = New System.Windows.Forms.ListBox
        Me.lblRepetition = New System.Windows.Forms.Label
        Me.lblEstimatedNewVocsCapt = New System.Windows.Forms.Label
        Me.lblEstimatedVocSumCapt = New System.Windows.Forms.Label
        Me.lblEstimatedRepeatVocsCapt = New System.Windows.Forms.Label
        Me.lblEstimatedVocSum = New System.Windows.Forms.Label
        Me.lblEstimatedNewVocs = New System.Windows.Forms.Label
        Me.lblEstimatedRepeatVocs = New System.Windows.Forms.Label
        Me.lblEstimatedVocSumUnit = New System.Windows.Forms.Label
        Me.lblEstimatedNewVocsUnit = New System.Windows.Forms.Label
        Me.lblEstimatedRepeatVocsUnit = New System.Windows.Forms.Label
        Me.lblRemainingLearnDaysUnit = New System.Windows.Forms.Label
        Me.pnlInfo = New System.Windows.Forms.Panel
        Me.tabTutor.SuspendLayout()
        Me.tpgSelAndSort.SuspendLayout()
        Me.pnlSort.SuspendLayout()
        Me.tpgSettings.SuspendLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNewVocsPerDay.SuspendLayout()
        Me.pnlVocsPerDay.SuspendLayout()
        Me.tpgTutPic.SuspendLayout()
        CType(Me.picTutPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgCurve.SuspendLayout()
        CType(Me.picCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCalendar.SuspendLayout()
        CType(Me.dgvCalendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRepetition.SuspendLayout()
        Me.pnlInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdStandard
        '
        Me.cmdStandard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStandard.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStandard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStandard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStandard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStandard.Location = New System.Drawing.Point(424, 508)
        Me.cmdStandard.Name = "cmdStandard"
        Me.cmdStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStandard.Size = New System.Drawing.Size(140, 25)
        Me.cmdStandard.TabIndex = 21
        Me.cmdStandard.Text = "&Standardeinstellungen§03623§"
        Me.ToolTip1.SetToolTip(Me.cmdStandard, "Standardeinstellungen setzen§03624§")
        Me.cmdStandard.UseVisualStyleBackColor = False
        '
        'lblAcceptCapt
        '
        Me.lblAcceptCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAcceptCapt.AutoSize = True
        Me.lblAcceptCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAcceptCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcceptCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcceptCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAcceptCapt.Location = New System.Drawing.Point(308, 376)
        Me.lblAcceptCapt.Name = "lblAcceptCapt"
        Me.lblAcceptCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAcceptCapt.Size = New System.Drawing.Size(108, 14)
        Me.lblAcceptCapt.TabIndex = 10
        Me.lblAcceptCapt.Text = "&Bew.grenze§03625§"
        Me.ToolTip1.SetToolTip(Me.lblAcceptCapt, "Bewertungsgrenze§03626§")
        '
        'cmdAddToSelection
        '
        Me.cmdAddToSelection.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAddToSelection.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddToSelection.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAddToSelection.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAddToSelection.Location = New System.Drawing.Point(24, 112)
        Me.cmdAddToSelection.Name = "cmdAddToSelection"
        Me.cmdAddToSelection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddToSelection.Size = New System.Drawing.Size(232, 25)
        Me.cmdAddToSelection.TabIndex = 4
        Me.cmdAddToSelection.Text = "Bisherige V+auswahl erweitern ...§03627§"
        Me.ToolTip1.SetToolTip(Me.cmdAddToSelection, "Ermöglicht die Aufnahme{{-}} zusätzlicher V+einträge in das laufende Tutorium§036" & _
                "28§")
        Me.cmdAddToSelection.UseVisualStyleBackColor = False
        '
        'cmdNewSelection
        '
        Me.cmdNewSelection.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdNewSelection.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNewSelection.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdNewSelection.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdNewSelection.Location = New System.Drawing.Point(24, 140)
        Me.cmdNewSelection.Name = "cmdNewSelection"
        Me.cmdNewSelection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNewSelection.Size = New System.Drawing.Size(232, 25)
        Me.cmdNewSelection.TabIndex = 5
        Me.cmdNewSelection.Text = "V+einträge ganz neu auswählen ...§03629§"
        Me.ToolTip1.SetToolTip(Me.cmdNewSelection, "Ermöglicht eine vollständige Änderung der V+auswahl für das Tutorium§03630§")
        Me.cmdNewSelection.UseVisualStyleBackColor = False
        '
        'cmdChangeModel
        '
        Me.cmdChangeModel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChangeModel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChangeModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeModel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangeModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChangeModel.Location = New System.Drawing.Point(696, 19)
        Me.cmdChangeModel.Name = "cmdChangeModel"
        Me.cmdChangeModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeModel.Size = New System.Drawing.Size(80, 24)
        Me.cmdChangeModel.TabIndex = 3
        Me.cmdChangeModel.Text = "{{Tutoriums-Modell}} Ändern§03631§"
        Me.ToolTip1.SetToolTip(Me.cmdChangeModel, "Ändert das für dieses Tutorium ausgewählte Modell§03632§")
        Me.cmdChangeModel.UseVisualStyleBackColor = False
        '
        'chkThrowBack
        '
        Me.chkThrowBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkThrowBack.AutoSize = True
        Me.chkThrowBack.Location = New System.Drawing.Point(16, 428)
        Me.chkThrowBack.Name = "chkThrowBack"
        Me.chkThrowBack.Size = New System.Drawing.Size(262, 18)
        Me.chkThrowBack.TabIndex = 42
        Me.chkThrowBack.Text = "Immer auf die erste Fläche zurückstufen§03633§"
        Me.ToolTip1.SetToolTip(Me.chkThrowBack, "Setzt V+einträge, die beim Trainieren nicht sicher beherrscht wurden, auf die ers" & _
                "te Fläche des Tutorsystems zurück (auch wenn die Pfeile im Tutorsystem anders ei" & _
                "ngestellt sind)§03634§")
        Me.chkThrowBack.UseVisualStyleBackColor = True
        '
        'optTodayPlanAdapt
        '
        Me.optTodayPlanAdapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optTodayPlanAdapt.AutoSize = True
        Me.optTodayPlanAdapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTodayPlanAdapt.Location = New System.Drawing.Point(216, 280)
        Me.optTodayPlanAdapt.Name = "optTodayPlanAdapt"
        Me.optTodayPlanAdapt.Size = New System.Drawing.Size(164, 18)
        Me.optTodayPlanAdapt.TabIndex = 9
        Me.optTodayPlanAdapt.Text = "Sollwerte anpassen§03635§"
        Me.optTodayPlanAdapt.UseVisualStyleBackColor = True
        Me.optTodayPlanAdapt.Visible = False
        '
        'optTodayPlanKeep
        '
        Me.optTodayPlanKeep.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optTodayPlanKeep.AutoSize = True
        Me.optTodayPlanKeep.Checked = True
        Me.optTodayPlanKeep.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTodayPlanKeep.Location = New System.Drawing.Point(8, 280)
        Me.optTodayPlanKeep.Name = "optTodayPlanKeep"
        Me.optTodayPlanKeep.Size = New System.Drawing.Size(236, 18)
        Me.optTodayPlanKeep.TabIndex = 8
        Me.optTodayPlanKeep.TabStop = True
        Me.optTodayPlanKeep.Text = "Vorsprung / Rückstand beibehalten§03636§"
        Me.optTodayPlanKeep.UseVisualStyleBackColor = True
        Me.optTodayPlanKeep.Visible = False
        '
        'tabTutor
        '
        Me.tabTutor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabTutor.Controls.Add(Me.tpgSelAndSort)
        Me.tabTutor.Controls.Add(Me.tpgSettings)
        Me.tabTutor.Controls.Add(Me.tpgTutPic)
        Me.tabTutor.Controls.Add(Me.tpgCurve)
        Me.tabTutor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabTutor.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabTutor.Location = New System.Drawing.Point(16, 50)
        Me.tabTutor.Name = "tabTutor"
        Me.tabTutor.SelectedIndex = 1
        Me.tabTutor.Size = New System.Drawing.Size(392, 482)
        Me.tabTutor.TabIndex = 1
        '
        'tpgSelAndSort
        '
        Me.tpgSelAndSort.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSelAndSort.Controls.Add(Me.lblSelectionWarning)
        Me.tpgSelAndSort.Controls.Add(Me.cmdNewSelection)
        Me.tpgSelAndSort.Controls.Add(Me.cmdAddToSelection)
        Me.tpgSelAndSort.Controls.Add(Me.lblSelected)
        Me.tpgSelAndSort.Controls.Add(Me.optSelectionNew)
        Me.tpgSelAndSort.Controls.Add(Me.lblFilterCapt)
        Me.tpgSelAndSort.Controls.Add(Me.optSelectionOld)
        Me.tpgSelAndSort.Controls.Add(Me.pnlSort)
        Me.tpgSelAndSort.Controls.Add(Me.optSelectionAll)
        Me.tpgSelAndSort.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSelAndSort.Location = New System.Drawing.Point(4, 22)
        Me.tpgSelAndSort.Name = "tpgSelAndSort"
        Me.tpgSelAndSort.Size = New System.Drawing.Size(384, 456)
        Me.tpgSelAndSort.TabIndex = 0
        Me.tpgSelAndSort.Text = "&Auswahl§03637§"
        '
        'lblSelectionWarning
        '
        Me.lblSelectionWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectionWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSelectionWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectionWarning.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectionWarning.ForeColor = System.Drawing.Color.White
        Me.lblSelectionWarning.Location = New System.Drawing.Point(16, 320)
        Me.lblSelectionWarning.Name = "lblSelectionWarning"
        Me.lblSelectionWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectionWarning.Size = New System.Drawing.Size(352, 120)
        Me.lblSelectionWarning.TabIndex = 7
        Me.lblSelectionWarning.Text = "#"
        Me.lblSelectionWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSelectionWarning.Visible = False
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelected.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSelected.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelected.Location = New System.Drawing.Point(16, 16)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelected.Size = New System.Drawing.Size(207, 14)
        Me.lblSelected.TabIndex = 0
        Me.lblSelected.Text = "V+auswahl für das Tutorium:§03638§"
        '
        'optSelectionNew
        '
        Me.optSelectionNew.AutoSize = True
        Me.optSelectionNew.BackColor = System.Drawing.SystemColors.Highlight
        Me.optSelectionNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSelectionNew.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optSelectionNew.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optSelectionNew.Location = New System.Drawing.Point(24, 84)
        Me.optSelectionNew.Name = "optSelectionNew"
        Me.optSelectionNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSelectionNew.Size = New System.Drawing.Size(138, 18)
        Me.optSelectionNew.TabIndex = 3
        Me.optSelectionNew.Text = "Neue Auswahl§03639§"
        Me.optSelectionNew.UseVisualStyleBackColor = False
        '
        'lblFilterCapt
        '
        Me.lblFilterCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilterCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilterCapt.Location = New System.Drawing.Point(24, 112)
        Me.lblFilterCapt.Name = "lblFilterCapt"
        Me.lblFilterCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterCapt.Size = New System.Drawing.Size(336, 56)
        Me.lblFilterCapt.TabIndex = 2
        Me.lblFilterCapt.Text = "#"
        '
        'optSelectionOld
        '
        Me.optSelectionOld.AutoSize = True
        Me.optSelectionOld.BackColor = System.Drawing.SystemColors.Highlight
        Me.optSelectionOld.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSelectionOld.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optSelectionOld.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optSelectionOld.Location = New System.Drawing.Point(24, 64)
        Me.optSelectionOld.Name = "optSelectionOld"
        Me.optSelectionOld.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSelectionOld.Size = New System.Drawing.Size(158, 18)
        Me.optSelectionOld.TabIndex = 2
        Me.optSelectionOld.Text = "Bisherige Aus&wahl§03640§"
        Me.optSelectionOld.UseVisualStyleBackColor = False
        '
        'pnlSort
        '
        Me.pnlSort.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlSort.Controls.Add(Me.cmdSort)
        Me.pnlSort.Controls.Add(Me.lblSortCapt)
        Me.pnlSort.Controls.Add(Me.lblSortTitle)
        Me.pnlSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlSort.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSort.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlSort.Location = New System.Drawing.Point(8, 180)
        Me.pnlSort.Name = "pnlSort"
        Me.pnlSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlSort.Size = New System.Drawing.Size(352, 129)
        Me.pnlSort.TabIndex = 6
        '
        'cmdSort
        '
        Me.cmdSort.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSort.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSort.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSort.Location = New System.Drawing.Point(24, 96)
        Me.cmdSort.Name = "cmdSort"
        Me.cmdSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSort.Size = New System.Drawing.Size(217, 25)
        Me.cmdSort.TabIndex = 2
        Me.cmdSort.Text = "Sortierung ändern§03641§"
        Me.cmdSort.UseVisualStyleBackColor = False
        '
        'lblSortCapt
        '
        Me.lblSortCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSortCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSortCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSortCapt.Location = New System.Drawing.Point(24, 40)
        Me.lblSortCapt.Name = "lblSortCapt"
        Me.lblSortCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortCapt.Size = New System.Drawing.Size(241, 57)
        Me.lblSortCapt.TabIndex = 1
        '
        'lblSortTitle
        '
        Me.lblSortTitle.AutoSize = True
        Me.lblSortTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSortTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSortTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSortTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblSortTitle.Name = "lblSortTitle"
        Me.lblSortTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortTitle.Size = New System.Drawing.Size(255, 14)
        Me.lblSortTitle.TabIndex = 0
        Me.lblSortTitle.Text = "Sortierung (= Abfolge der Lektionen):§03642§"
        '
        'optSelectionAll
        '
        Me.optSelectionAll.AutoSize = True
        Me.optSelectionAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.optSelectionAll.Checked = True
        Me.optSelectionAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSelectionAll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optSelectionAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optSelectionAll.Location = New System.Drawing.Point(24, 44)
        Me.optSelectionAll.Name = "optSelectionAll"
        Me.optSelectionAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSelectionAll.Size = New System.Drawing.Size(141, 18)
        Me.optSelectionAll.TabIndex = 1
        Me.optSelectionAll.TabStop = True
        Me.optSelectionAll.Text = "Alle &V+einträge§03643§"
        Me.optSelectionAll.UseVisualStyleBackColor = False
        '
        'tpgSettings
        '
        Me.tpgSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSettings.Controls.Add(Me.chkThrowBack)
        Me.tpgSettings.Controls.Add(Me.cboStrict)
        Me.tpgSettings.Controls.Add(Me.txtRefuseMin)
        Me.tpgSettings.Controls.Add(Me.cboTutSys)
        Me.tpgSettings.Controls.Add(Me.lblStrict)
        Me.tpgSettings.Controls.Add(Me.lblAcceptCapt)
        Me.tpgSettings.Controls.Add(Me.lblTutSys)
        Me.tpgSettings.Controls.Add(Me.lblTo)
        Me.tpgSettings.Controls.Add(Me.lblRefuseCapt2)
        Me.tpgSettings.Controls.Add(Me.lblStrictCapt)
        Me.tpgSettings.Controls.Add(Me.lblRefuseCapt)
        Me.tpgSettings.Controls.Add(Me.lblSysCapt)
        Me.tpgSettings.Controls.Add(Me.txtAccept)
        Me.tpgSettings.Controls.Add(Me.txtRefuseMax)
        Me.tpgSettings.Controls.Add(Me.picBox)
        Me.tpgSettings.Controls.Add(Me.lblVocsPerDayInfo)
        Me.tpgSettings.Controls.Add(Me.pnlNewVocsPerDay)
        Me.tpgSettings.Controls.Add(Me.pnlVocsPerDay)
        Me.tpgSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpgSettings.Name = "tpgSettings"
        Me.tpgSettings.Size = New System.Drawing.Size(384, 456)
        Me.tpgSettings.TabIndex = 1
        Me.tpgSettings.Text = "Ei&nstellungen§03644§"
        '
        'cboStrict
        '
        Me.cboStrict.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboStrict.BackColor = System.Drawing.SystemColors.Window
        Me.cboStrict.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStrict.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStrict.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStrict.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStrict.FormattingEnabled = True
        Me.cboStrict.Location = New System.Drawing.Point(140, 372)
        Me.cboStrict.Name = "cboStrict"
        Me.cboStrict.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStrict.Size = New System.Drawing.Size(113, 22)
        Me.cboStrict.TabIndex = 8
        '
        'txtRefuseMin
        '
        Me.txtRefuseMin.AcceptsReturn = True
        Me.txtRefuseMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtRefuseMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtRefuseMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefuseMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefuseMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRefuseMin.Location = New System.Drawing.Point(140, 398)
        Me.txtRefuseMin.MaxLength = 0
        Me.txtRefuseMin.Name = "txtRefuseMin"
        Me.txtRefuseMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefuseMin.Size = New System.Drawing.Size(41, 20)
        Me.txtRefuseMin.TabIndex = 12
        Me.txtRefuseMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboTutSys
        '
        Me.cboTutSys.BackColor = System.Drawing.SystemColors.Window
        Me.cboTutSys.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTutSys.DropDownHeight = 240
        Me.cboTutSys.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTutSys.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTutSys.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTutSys.FormattingEnabled = True
        Me.cboTutSys.IntegralHeight = False
        Me.cboTutSys.Location = New System.Drawing.Point(104, 140)
        Me.cboTutSys.Name = "cboTutSys"
        Me.cboTutSys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTutSys.Size = New System.Drawing.Size(272, 22)
        Me.cboTutSys.TabIndex = 5
        '
        'lblStrict
        '
        Me.lblStrict.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStrict.AutoSize = True
        Me.lblStrict.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStrict.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStrict.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrict.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStrict.Location = New System.Drawing.Point(16, 376)
        Me.lblStrict.Name = "lblStrict"
        Me.lblStrict.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStrict.Size = New System.Drawing.Size(159, 14)
        Me.lblStrict.TabIndex = 7
        Me.lblStrict.Text = "Strenge des Tutors:§03645§"
        '
        'lblTutSys
        '
        Me.lblTutSys.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTutSys.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTutSys.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTutSys.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTutSys.Location = New System.Drawing.Point(16, 144)
        Me.lblTutSys.Name = "lblTutSys"
        Me.lblTutSys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTutSys.Size = New System.Drawing.Size(88, 17)
        Me.lblTutSys.TabIndex = 4
        Me.lblTutSys.Text = "Tut&orsystem:§03646§"
        '
        'lblTo
        '
        Me.lblTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTo.Location = New System.Drawing.Point(182, 402)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTo.Size = New System.Drawing.Size(29, 17)
        Me.lblTo.TabIndex = 13
        Me.lblTo.Text = "{{X}} bis {{Y Prozent}}§03647§"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRefuseCapt2
        '
        Me.lblRefuseCapt2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRefuseCapt2.AutoSize = True
        Me.lblRefuseCapt2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRefuseCapt2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefuseCapt2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefuseCapt2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRefuseCapt2.Location = New System.Drawing.Point(260, 402)
        Me.lblRefuseCapt2.Name = "lblRefuseCapt2"
        Me.lblRefuseCapt2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefuseCapt2.Size = New System.Drawing.Size(146, 14)
        Me.lblRefuseCapt2.TabIndex = 15
        Me.lblRefuseCapt2.Text = "{{X}}% einer Lektion§03648§"
        '
        'lblStrictCapt
        '
        Me.lblStrictCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStrictCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStrictCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStrictCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrictCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStrictCapt.Location = New System.Drawing.Point(16, 320)
        Me.lblStrictCapt.Name = "lblStrictCapt"
        Me.lblStrictCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStrictCapt.Size = New System.Drawing.Size(360, 48)
        Me.lblStrictCapt.TabIndex = 6
        Me.lblStrictCapt.Text = "#"
        '
        'lblRefuseCapt
        '
        Me.lblRefuseCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRefuseCapt.AutoSize = True
        Me.lblRefuseCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRefuseCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefuseCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefuseCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRefuseCapt.Location = New System.Drawing.Point(16, 402)
        Me.lblRefuseCapt.Name = "lblRefuseCapt"
        Me.lblRefuseCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefuseCapt.Size = New System.Drawing.Size(127, 14)
        Me.lblRefuseCapt.TabIndex = 11
        Me.lblRefuseCapt.Text = "&Zurückstufen:§03649§"
        '
        'lblSysCapt
        '
        Me.lblSysCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSysCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSysCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSysCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSysCapt.Location = New System.Drawing.Point(16, 104)
        Me.lblSysCapt.Name = "lblSysCapt"
        Me.lblSysCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSysCapt.Size = New System.Drawing.Size(360, 33)
        Me.lblSysCapt.TabIndex = 3
        Me.lblSysCapt.Text = "#"
        '
        'txtAccept
        '
        Me.txtAccept.AcceptsReturn = True
        Me.txtAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAccept.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccept.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccept.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccept.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccept.Location = New System.Drawing.Point(260, 372)
        Me.txtAccept.MaxLength = 0
        Me.txtAccept.Name = "txtAccept"
        Me.txtAccept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccept.Size = New System.Drawing.Size(41, 20)
        Me.txtAccept.TabIndex = 9
        Me.txtAccept.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRefuseMax
        '
        Me.txtRefuseMax.AcceptsReturn = True
        Me.txtRefuseMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtRefuseMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtRefuseMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefuseMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefuseMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRefuseMax.Location = New System.Drawing.Point(212, 398)
        Me.txtRefuseMax.MaxLength = 0
        Me.txtRefuseMax.Name = "txtRefuseMax"
        Me.txtRefuseMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefuseMax.Size = New System.Drawing.Size(41, 20)
        Me.txtRefuseMax.TabIndex = 14
        Me.txtRefuseMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'picBox
        '
        Me.picBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picBox.BackColor = System.Drawing.SystemColors.Highlight
        Me.picBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picBox.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.picBox.Location = New System.Drawing.Point(16, 168)
        Me.picBox.Name = "picBox"
        Me.picBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picBox.Size = New System.Drawing.Size(360, 140)
        Me.picBox.TabIndex = 41
        Me.picBox.TabStop = False
        '
        'lblVocsPerDayInfo
        '
        Me.lblVocsPerDayInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocsPerDayInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocsPerDayInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocsPerDayInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocsPerDayInfo.Location = New System.Drawing.Point(16, 16)
        Me.lblVocsPerDayInfo.Name = "lblVocsPerDayInfo"
        Me.lblVocsPerDayInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocsPerDayInfo.Size = New System.Drawing.Size(360, 49)
        Me.lblVocsPerDayInfo.TabIndex = 0
        Me.lblVocsPerDayInfo.Text = "#"
        '
        'pnlNewVocsPerDay
        '
        Me.pnlNewVocsPerDay.Controls.Add(Me.lblNewVocsPerDayTo)
        Me.pnlNewVocsPerDay.Controls.Add(Me.txtNewVocsPerDayMin)
        Me.pnlNewVocsPerDay.Controls.Add(Me.lblNewVocsPerDayCapt)
        Me.pnlNewVocsPerDay.Controls.Add(Me.txtNewVocsPerDayMax)
        Me.pnlNewVocsPerDay.Location = New System.Drawing.Point(8, 68)
        Me.pnlNewVocsPerDay.Name = "pnlNewVocsPerDay"
        Me.pnlNewVocsPerDay.Size = New System.Drawing.Size(376, 22)
        Me.pnlNewVocsPerDay.TabIndex = 2
        '
        'lblNewVocsPerDayTo
        '
        Me.lblNewVocsPerDayTo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewVocsPerDayTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewVocsPerDayTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewVocsPerDayTo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewVocsPerDayTo.Location = New System.Drawing.Point(258, 4)
        Me.lblNewVocsPerDayTo.Name = "lblNewVocsPerDayTo"
        Me.lblNewVocsPerDayTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewVocsPerDayTo.Size = New System.Drawing.Size(29, 17)
        Me.lblNewVocsPerDayTo.TabIndex = 2
        Me.lblNewVocsPerDayTo.Text = "{{X}} bis {{Y V+einträge}}§03652§"
        Me.lblNewVocsPerDayTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtNewVocsPerDayMin
        '
        Me.txtNewVocsPerDayMin.AcceptsReturn = True
        Me.txtNewVocsPerDayMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewVocsPerDayMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewVocsPerDayMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewVocsPerDayMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewVocsPerDayMin.Location = New System.Drawing.Point(216, 1)
        Me.txtNewVocsPerDayMin.MaxLength = 0
        Me.txtNewVocsPerDayMin.Name = "txtNewVocsPerDayMin"
        Me.txtNewVocsPerDayMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewVocsPerDayMin.Size = New System.Drawing.Size(41, 20)
        Me.txtNewVocsPerDayMin.TabIndex = 1
        Me.txtNewVocsPerDayMin.Text = "5"
        Me.txtNewVocsPerDayMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNewVocsPerDayCapt
        '
        Me.lblNewVocsPerDayCapt.AutoSize = True
        Me.lblNewVocsPerDayCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewVocsPerDayCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewVocsPerDayCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewVocsPerDayCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewVocsPerDayCapt.Location = New System.Drawing.Point(8, 4)
        Me.lblNewVocsPerDayCapt.Name = "lblNewVocsPerDayCapt"
        Me.lblNewVocsPerDayCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewVocsPerDayCapt.Size = New System.Drawing.Size(210, 14)
        Me.lblNewVocsPerDayCapt.TabIndex = 0
        Me.lblNewVocsPerDayCapt.Text = "Neue V+einträge pro Lektion:§03653§"
        '
        'txtNewVocsPerDayMax
        '
        Me.txtNewVocsPerDayMax.AcceptsReturn = True
        Me.txtNewVocsPerDayMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewVocsPerDayMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewVocsPerDayMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewVocsPerDayMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewVocsPerDayMax.Location = New System.Drawing.Point(288, 1)
        Me.txtNewVocsPerDayMax.MaxLength = 0
        Me.txtNewVocsPerDayMax.Name = "txtNewVocsPerDayMax"
        Me.txtNewVocsPerDayMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewVocsPerDayMax.Size = New System.Drawing.Size(41, 20)
        Me.txtNewVocsPerDayMax.TabIndex = 3
        Me.txtNewVocsPerDayMax.Text = "25"
        Me.txtNewVocsPerDayMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlVocsPerDay
        '
        Me.pnlVocsPerDay.Controls.Add(Me.cboVocsPerDay)
        Me.pnlVocsPerDay.Controls.Add(Me.lblVocsPerDayCapt)
        Me.pnlVocsPerDay.Controls.Add(Me.txtVocsPerDay)
        Me.pnlVocsPerDay.Controls.Add(Me.lblVocsPerDayUnit)
        Me.pnlVocsPerDay.Location = New System.Drawing.Point(8, 67)
        Me.pnlVocsPerDay.Name = "pnlVocsPerDay"
        Me.pnlVocsPerDay.Size = New System.Drawing.Size(376, 24)
        Me.pnlVocsPerDay.TabIndex = 1
        '
        'cboVocsPerDay
        '
        Me.cboVocsPerDay.BackColor = System.Drawing.SystemColors.Window
        Me.cboVocsPerDay.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVocsPerDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVocsPerDay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVocsPerDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVocsPerDay.FormattingEnabled = True
        Me.cboVocsPerDay.Location = New System.Drawing.Point(132, 1)
        Me.cboVocsPerDay.Name = "cboVocsPerDay"
        Me.cboVocsPerDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVocsPerDay.Size = New System.Drawing.Size(113, 22)
        Me.cboVocsPerDay.TabIndex = 1
        '
        'lblVocsPerDayCapt
        '
        Me.lblVocsPerDayCapt.AutoSize = True
        Me.lblVocsPerDayCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocsPerDayCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocsPerDayCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocsPerDayCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocsPerDayCapt.Location = New System.Drawing.Point(8, 5)
        Me.lblVocsPerDayCapt.Name = "lblVocsPerDayCapt"
        Me.lblVocsPerDayCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocsPerDayCapt.Size = New System.Drawing.Size(131, 14)
        Me.lblVocsPerDayCapt.TabIndex = 0
        Me.lblVocsPerDayCapt.Text = "&Tagespensum:§03650§"
        '
        'txtVocsPerDay
        '
        Me.txtVocsPerDay.AcceptsReturn = True
        Me.txtVocsPerDay.BackColor = System.Drawing.SystemColors.Window
        Me.txtVocsPerDay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVocsPerDay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVocsPerDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVocsPerDay.Location = New System.Drawing.Point(252, 1)
        Me.txtVocsPerDay.MaxLength = 0
        Me.txtVocsPerDay.Name = "txtVocsPerDay"
        Me.txtVocsPerDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVocsPerDay.Size = New System.Drawing.Size(41, 20)
        Me.txtVocsPerDay.TabIndex = 2
        Me.txtVocsPerDay.Text = "25"
        Me.txtVocsPerDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVocsPerDayUnit
        '
        Me.lblVocsPerDayUnit.AutoSize = True
        Me.lblVocsPerDayUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocsPerDayUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocsPerDayUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocsPerDayUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocsPerDayUnit.Location = New System.Drawing.Point(300, 5)
        Me.lblVocsPerDayUnit.Name = "lblVocsPerDayUnit"
        Me.lblVocsPerDayUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocsPerDayUnit.Size = New System.Drawing.Size(102, 14)
        Me.lblVocsPerDayUnit.TabIndex = 3
        Me.lblVocsPerDayUnit.Text = "&V+einträge§03651§"
        '
        'tpgTutPic
        '
        Me.tpgTutPic.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgTutPic.Controls.Add(Me.cmdRandomTrait)
        Me.tpgTutPic.Controls.Add(Me.cmdTutOwnPic)
        Me.tpgTutPic.Controls.Add(Me.lstTutPic)
        Me.tpgTutPic.Controls.Add(Me.cboTutPic)
        Me.tpgTutPic.Controls.Add(Me.lstTrait)
        Me.tpgTutPic.Controls.Add(Me.picTutPic)
        Me.tpgTutPic.Controls.Add(Me.lblTutPic)
        Me.tpgTutPic.Controls.Add(Me.lblSelectCharacter)
        Me.tpgTutPic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgTutPic.Location = New System.Drawing.Point(4, 22)
        Me.tpgTutPic.Name = "tpgTutPic"
        Me.tpgTutPic.Size = New System.Drawing.Size(384, 456)
        Me.tpgTutPic.TabIndex = 2
        Me.tpgTutPic.Text = "&Tutor§03654§"
        '
        'cmdRandomTrait
        '
        Me.cmdRandomTrait.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRandomTrait.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRandomTrait.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRandomTrait.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRandomTrait.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRandomTrait.Location = New System.Drawing.Point(16, 424)
        Me.cmdRandomTrait.Name = "cmdRandomTrait"
        Me.cmdRandomTrait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRandomTrait.Size = New System.Drawing.Size(128, 25)
        Me.cmdRandomTrait.TabIndex = 5
        Me.cmdRandomTrait.Text = "Zufallsauswahl§03655§"
        Me.cmdRandomTrait.UseVisualStyleBackColor = False
        Me.cmdRandomTrait.Visible = False
        '
        'cmdTutOwnPic
        '
        Me.cmdTutOwnPic.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdTutOwnPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTutOwnPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTutOwnPic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdTutOwnPic.Location = New System.Drawing.Point(16, 216)
        Me.cmdTutOwnPic.Name = "cmdTutOwnPic"
        Me.cmdTutOwnPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTutOwnPic.Size = New System.Drawing.Size(128, 25)
        Me.cmdTutOwnPic.TabIndex = 3
        Me.cmdTutOwnPic.Text = "Eigenes Bild einbinden§03656§"
        Me.cmdTutOwnPic.UseVisualStyleBackColor = False
        '
        'lstTutPic
        '
        Me.lstTutPic.BackColor = System.Drawing.SystemColors.Window
        Me.lstTutPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstTutPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTutPic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstTutPic.FormattingEnabled = True
        Me.lstTutPic.IntegralHeight = False
        Me.lstTutPic.ItemHeight = 14
        Me.lstTutPic.Location = New System.Drawing.Point(16, 78)
        Me.lstTutPic.Name = "lstTutPic"
        Me.lstTutPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstTutPic.Size = New System.Drawing.Size(128, 132)
        Me.lstTutPic.Sorted = True
        Me.lstTutPic.TabIndex = 2
        '
        'cboTutPic
        '
        Me.cboTutPic.BackColor = System.Drawing.SystemColors.Window
        Me.cboTutPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTutPic.DropDownHeight = 240
        Me.cboTutPic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTutPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTutPic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTutPic.FormattingEnabled = True
        Me.cboTutPic.IntegralHeight = False
        Me.cboTutPic.Location = New System.Drawing.Point(16, 56)
        Me.cboTutPic.Name = "cboTutPic"
        Me.cboTutPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTutPic.Size = New System.Drawing.Size(128, 22)
        Me.cboTutPic.Sorted = True
        Me.cboTutPic.TabIndex = 1
        '
        'lstTrait
        '
        Me.lstTrait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstTrait.BackColor = System.Drawing.SystemColors.Window
        Me.lstTrait.CheckOnClick = True
        Me.lstTrait.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstTrait.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTrait.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstTrait.FormattingEnabled = True
        Me.lstTrait.IntegralHeight = False
        Me.lstTrait.Location = New System.Drawing.Point(16, 248)
        Me.lstTrait.Name = "lstTrait"
        Me.lstTrait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstTrait.Size = New System.Drawing.Size(128, 170)
        Me.lstTrait.TabIndex = 4
        '
        'picTutPic
        '
        Me.picTutPic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTutPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTutPic.Location = New System.Drawing.Point(160, 56)
        Me.picTutPic.Name = "picTutPic"
        Me.picTutPic.Size = New System.Drawing.Size(208, 332)
        Me.picTutPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTutPic.TabIndex = 38
        Me.picTutPic.TabStop = False
        '
        'lblTutPic
        '
        Me.lblTutPic.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTutPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTutPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTutPic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTutPic.Location = New System.Drawing.Point(16, 16)
        Me.lblTutPic.Name = "lblTutPic"
        Me.lblTutPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTutPic.Size = New System.Drawing.Size(352, 32)
        Me.lblTutPic.TabIndex = 0
        Me.lblTutPic.Text = "Bitte geben Sie Ihrem T&utor ein Gesicht und bestimmen Sie seinen Charakter:§03657" & _
            "§"
        '
        'lblSelectCharacter
        '
        Me.lblSelectCharacter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectCharacter.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelectCharacter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectCharacter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectCharacter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelectCharacter.Location = New System.Drawing.Point(160, 396)
        Me.lblSelectCharacter.Name = "lblSelectCharacter"
        Me.lblSelectCharacter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectCharacter.Size = New System.Drawing.Size(208, 48)
        Me.lblSelectCharacter.TabIndex = 6
        Me.lblSelectCharacter.Text = "Bitte wählen Sie eine Mischung aus mehreren Charaktereigenschaften, die Ihr Tutor" & _
            " haben soll!§03658§"
        '
        'tpgCurve
        '
        Me.tpgCurve.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgCurve.Controls.Add(Me.lblCurvePos)
        Me.tpgCurve.Controls.Add(Me.lblCurveAvg)
        Me.tpgCurve.Controls.Add(Me.lblCurveNeg)
        Me.tpgCurve.Controls.Add(Me.lblCurveEnd)
        Me.tpgCurve.Controls.Add(Me.lblCurveMid)
        Me.tpgCurve.Controls.Add(Me.lblCurveBegin)
        Me.tpgCurve.Controls.Add(Me.lblCurve)
        Me.tpgCurve.Controls.Add(Me.lblCurveInfo)
        Me.tpgCurve.Controls.Add(Me.picCurve)
        Me.tpgCurve.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgCurve.Location = New System.Drawing.Point(4, 22)
        Me.tpgCurve.Name = "tpgCurve"
        Me.tpgCurve.Size = New System.Drawing.Size(384, 456)
        Me.tpgCurve.TabIndex = 3
        Me.tpgCurve.Text = "&Lernstoff§03659§"
        '
        'lblCurvePos
        '
        Me.lblCurvePos.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurvePos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurvePos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurvePos.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurvePos.Location = New System.Drawing.Point(280, 56)
        Me.lblCurvePos.Name = "lblCurvePos"
        Me.lblCurvePos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurvePos.Size = New System.Drawing.Size(41, 17)
        Me.lblCurvePos.TabIndex = 4
        Me.lblCurvePos.Text = "+ 50%§03660§"
        '
        'lblCurveAvg
        '
        Me.lblCurveAvg.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurveAvg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurveAvg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurveAvg.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurveAvg.Location = New System.Drawing.Point(288, 92)
        Me.lblCurveAvg.Name = "lblCurveAvg"
        Me.lblCurveAvg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurveAvg.Size = New System.Drawing.Size(33, 17)
        Me.lblCurveAvg.TabIndex = 5
        Me.lblCurveAvg.Text = "-----"
        '
        'lblCurveNeg
        '
        Me.lblCurveNeg.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurveNeg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurveNeg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurveNeg.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurveNeg.Location = New System.Drawing.Point(280, 128)
        Me.lblCurveNeg.Name = "lblCurveNeg"
        Me.lblCurveNeg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurveNeg.Size = New System.Drawing.Size(41, 17)
        Me.lblCurveNeg.TabIndex = 6
        Me.lblCurveNeg.Text = "- 50%"
        '
        'lblCurveEnd
        '
        Me.lblCurveEnd.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurveEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurveEnd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurveEnd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurveEnd.Location = New System.Drawing.Point(224, 152)
        Me.lblCurveEnd.Name = "lblCurveEnd"
        Me.lblCurveEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurveEnd.Size = New System.Drawing.Size(49, 17)
        Me.lblCurveEnd.TabIndex = 3
        Me.lblCurveEnd.Text = "Ende {{des Tutoriums}}§03661§"
        Me.lblCurveEnd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCurveMid
        '
        Me.lblCurveMid.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurveMid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurveMid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurveMid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurveMid.Location = New System.Drawing.Point(96, 152)
        Me.lblCurveMid.Name = "lblCurveMid"
        Me.lblCurveMid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurveMid.Size = New System.Drawing.Size(97, 17)
        Me.lblCurveMid.TabIndex = 2
        Me.lblCurveMid.Text = "Mitte {{des Tutoriums}}§03662§"
        Me.lblCurveMid.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCurveBegin
        '
        Me.lblCurveBegin.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurveBegin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurveBegin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurveBegin.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurveBegin.Location = New System.Drawing.Point(16, 152)
        Me.lblCurveBegin.Name = "lblCurveBegin"
        Me.lblCurveBegin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurveBegin.Size = New System.Drawing.Size(65, 17)
        Me.lblCurveBegin.TabIndex = 1
        Me.lblCurveBegin.Text = "Anfang {{des Tutoriums}}§03663§"
        '
        'lblCurve
        '
        Me.lblCurve.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurve.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurve.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurve.Location = New System.Drawing.Point(16, 16)
        Me.lblCurve.Name = "lblCurve"
        Me.lblCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurve.Size = New System.Drawing.Size(344, 33)
        Me.lblCurve.TabIndex = 0
        Me.lblCurve.Text = "Menge des Lernstoffs im Verlauf des Tutoriums:§03664§"
        '
        'lblCurveInfo
        '
        Me.lblCurveInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurveInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurveInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurveInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurveInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurveInfo.Location = New System.Drawing.Point(16, 200)
        Me.lblCurveInfo.Name = "lblCurveInfo"
        Me.lblCurveInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurveInfo.Size = New System.Drawing.Size(344, 152)
        Me.lblCurveInfo.TabIndex = 7
        Me.lblCurveInfo.Text = "#"
        '
        'picCurve
        '
        Me.picCurve.BackColor = System.Drawing.SystemColors.Window
        Me.picCurve.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.picCurve.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picCurve.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picCurve.Location = New System.Drawing.Point(16, 56)
        Me.picCurve.Name = "picCurve"
        Me.picCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picCurve.Size = New System.Drawing.Size(257, 89)
        Me.picCurve.TabIndex = 17
        Me.picCurve.TabStop = False
        '
        'lblTutorCapt
        '
        Me.lblTutorCapt.AutoSize = True
        Me.lblTutorCapt.BackColor = System.Drawing.SystemColors.Control
        Me.lblTutorCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTutorCapt.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTutorCapt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTutorCapt.Location = New System.Drawing.Point(16, 12)
        Me.lblTutorCapt.Name = "lblTutorCapt"
        Me.lblTutorCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTutorCapt.Size = New System.Drawing.Size(428, 29)
        Me.lblTutorCapt.TabIndex = 0
        Me.lblTutorCapt.Text = "Einstellungen zum Tutorium§03665§"
        '
        'pnlCalendar
        '
        Me.pnlCalendar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlCalendar.Controls.Add(Me.optTodayPlanAdapt)
        Me.pnlCalendar.Controls.Add(Me.optTodayPlanKeep)
        Me.pnlCalendar.Controls.Add(Me.cmdIntensity_5)
        Me.pnlCalendar.Controls.Add(Me.cmdIntensity_4)
        Me.pnlCalendar.Controls.Add(Me.cmdIntensity_3)
        Me.pnlCalendar.Controls.Add(Me.cmdIntensity_2)
        Me.pnlCalendar.Controls.Add(Me.cmdIntensity_1)
        Me.pnlCalendar.Controls.Add(Me.cmdIntensity_0)
        Me.pnlCalendar.Controls.Add(Me.dgvCalendar)
        Me.pnlCalendar.Controls.Add(Me.lblCalendar)
        Me.pnlCalendar.Controls.Add(Me.lblTodayPlanAdaptInfo)
        Me.pnlCalendar.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlCalendar.Location = New System.Drawing.Point(424, 200)
        Me.pnlCalendar.Name = "pnlCalendar"
        Me.pnlCalendar.Size = New System.Drawing.Size(368, 300)
        Me.pnlCalendar.TabIndex = 20
        '
        'cmdIntensity_5
        '
        Me.cmdIntensity_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIntensity_5.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIntensity_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIntensity_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIntensity_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIntensity_5.Location = New System.Drawing.Point(288, 240)
        Me.cmdIntensity_5.Name = "cmdIntensity_5"
        Me.cmdIntensity_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIntensity_5.Size = New System.Drawing.Size(56, 37)
        Me.cmdIntensity_5.TabIndex = 7
        Me.cmdIntensity_5.Text = "Se&hr viel§03666§"
        Me.cmdIntensity_5.UseVisualStyleBackColor = False
        '
        'cmdIntensity_4
        '
        Me.cmdIntensity_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIntensity_4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIntensity_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIntensity_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIntensity_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIntensity_4.Location = New System.Drawing.Point(232, 240)
        Me.cmdIntensity_4.Name = "cmdIntensity_4"
        Me.cmdIntensity_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIntensity_4.Size = New System.Drawing.Size(56, 37)
        Me.cmdIntensity_4.TabIndex = 6
        Me.cmdIntensity_4.Text = "&Viel§03667§"
        Me.cmdIntensity_4.UseVisualStyleBackColor = False
        '
        'cmdIntensity_3
        '
        Me.cmdIntensity_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIntensity_3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIntensity_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIntensity_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIntensity_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIntensity_3.Location = New System.Drawing.Point(176, 240)
        Me.cmdIntensity_3.Name = "cmdIntensity_3"
        Me.cmdIntensity_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIntensity_3.Size = New System.Drawing.Size(56, 37)
        Me.cmdIntensity_3.TabIndex = 5
        Me.cmdIntensity_3.Text = "&Normal§03668§"
        Me.cmdIntensity_3.UseVisualStyleBackColor = False
        '
        'cmdIntensity_2
        '
        Me.cmdIntensity_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIntensity_2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIntensity_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIntensity_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIntensity_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIntensity_2.Location = New System.Drawing.Point(120, 240)
        Me.cmdIntensity_2.Name = "cmdIntensity_2"
        Me.cmdIntensity_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIntensity_2.Size = New System.Drawing.Size(56, 37)
        Me.cmdIntensity_2.TabIndex = 4
        Me.cmdIntensity_2.Text = "&Wenig§03669§"
        Me.cmdIntensity_2.UseVisualStyleBackColor = False
        '
        'cmdIntensity_1
        '
        Me.cmdIntensity_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIntensity_1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIntensity_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIntensity_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIntensity_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIntensity_1.Location = New System.Drawing.Point(64, 240)
        Me.cmdIntensity_1.Name = "cmdIntensity_1"
        Me.cmdIntensity_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIntensity_1.Size = New System.Drawing.Size(56, 37)
        Me.cmdIntensity_1.TabIndex = 3
        Me.cmdIntensity_1.Text = "&Sehr wenig§03670§"
        Me.cmdIntensity_1.UseVisualStyleBackColor = False
        '
        'cmdIntensity_0
        '
        Me.cmdIntensity_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIntensity_0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIntensity_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIntensity_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIntensity_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIntensity_0.Location = New System.Drawing.Point(8, 240)
        Me.cmdIntensity_0.Name = "cmdIntensity_0"
        Me.cmdIntensity_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIntensity_0.Size = New System.Drawing.Size(56, 37)
        Me.cmdIntensity_0.TabIndex = 2
        Me.cmdIntensity_0.Text = "&Gar nicht§03671§"
        Me.cmdIntensity_0.UseVisualStyleBackColor = False
        '
        'dgvCalendar
        '
        Me.dgvCalendar.AllowUserToAddRows = False
        Me.dgvCalendar.AllowUserToDeleteRows = False
        Me.dgvCalendar.AllowUserToResizeColumns = False
        Me.dgvCalendar.AllowUserToResizeRows = False
        Me.dgvCalendar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvCalendar.BackgroundColor = System.Drawing.SystemColors.Highlight
        Me.dgvCalendar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCalendar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("de-DE")
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCalendar.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvCalendar.Location = New System.Drawing.Point(0, 24)
        Me.dgvCalendar.Name = "dgvCalendar"
        Me.dgvCalendar.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("de-DE")
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCalendar.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvCalendar.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCalendar.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvCalendar.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.ColumnHeaderSelect
        Me.dgvCalendar.ShowCellErrors = False
        Me.dgvCalendar.ShowCellToolTips = False
        Me.dgvCalendar.ShowEditingIcon = False
        Me.dgvCalendar.ShowRowErrors = False
        Me.dgvCalendar.Size = New System.Drawing.Size(360, 212)
        Me.dgvCalendar.TabIndex = 1
        Me.dgvCalendar.Text = "DataGridView1"
        '
        'lblCalendar
        '
        Me.lblCalendar.AutoSize = True
        Me.lblCalendar.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalendar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalendar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCalendar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalendar.Location = New System.Drawing.Point(0, 1)
        Me.lblCalendar.Name = "lblCalendar"
        Me.lblCalendar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalendar.Size = New System.Drawing.Size(367, 14)
        Me.lblCalendar.TabIndex = 0
        Me.lblCalendar.Text = "Wie intensiv möchten Sie an den einzelnen Tagen lernen?§03672§"
        '
        'lblTodayPlanAdaptInfo
        '
        Me.lblTodayPlanAdaptInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTodayPlanAdaptInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTodayPlanAdaptInfo.Location = New System.Drawing.Point(8, 280)
        Me.lblTodayPlanAdaptInfo.Name = "lblTodayPlanAdaptInfo"
        Me.lblTodayPlanAdaptInfo.Size = New System.Drawing.Size(352, 16)
        Me.lblTodayPlanAdaptInfo.TabIndex = 35
        Me.lblTodayPlanAdaptInfo.Text = "Die neuen Sollwerte werden dem aktuellen Lernstand angepasst.§03673§"
        Me.lblTodayPlanAdaptInfo.Visible = False
        '
        'txtEndDate
        '
        Me.txtEndDate.AcceptsReturn = True
        Me.txtEndDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEndDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEndDate.Location = New System.Drawing.Point(264, 5)
        Me.txtEndDate.MaxLength = 0
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEndDate.Size = New System.Drawing.Size(96, 20)
        Me.txtEndDate.TabIndex = 5
        Me.txtEndDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtEndDate.Visible = False
        '
        'lblDateInfo
        '
        Me.lblDateInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblDateInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateInfo.Location = New System.Drawing.Point(0, 8)
        Me.lblDateInfo.Name = "lblDateInfo"
        Me.lblDateInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateInfo.Size = New System.Drawing.Size(256, 14)
        Me.lblDateInfo.TabIndex = 4
        Me.lblDateInfo.Text = "Geschätztes &Ende des Tutoriums:§03674§"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(592, 507)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(88, 25)
        Me.cmdOK.TabIndex = 22
        Me.cmdOK.Text = "&OK§03675§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(686, 508)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
        Me.cmdCancel.TabIndex = 23
        Me.cmdCancel.Text = "&Abbrechen§03676§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblEndDate
        '
        Me.lblEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblEndDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndDate.Location = New System.Drawing.Point(264, 5)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(96, 20)
        Me.lblEndDate.TabIndex = 6
        Me.lblEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRemainingLearnDaysCapt
        '
        Me.lblRemainingLearnDaysCapt.BackColor = System.Drawing.SystemColors.Control
        Me.lblRemainingLearnDaysCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemainingLearnDaysCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainingLearnDaysCapt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemainingLearnDaysCapt.Location = New System.Drawing.Point(0, 32)
        Me.lblRemainingLearnDaysCapt.Name = "lblRemainingLearnDaysCapt"
        Me.lblRemainingLearnDaysCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemainingLearnDaysCapt.Size = New System.Drawing.Size(256, 14)
        Me.lblRemainingLearnDaysCapt.TabIndex = 7
        Me.lblRemainingLearnDaysCapt.Text = "Anzahl der Lerntage bei täglichem Lernen:§03677§"
        '
        'lblRemainingLearnDays
        '
        Me.lblRemainingLearnDays.BackColor = System.Drawing.SystemColors.Control
        Me.lblRemainingLearnDays.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainingLearnDays.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemainingLearnDays.Location = New System.Drawing.Point(256, 29)
        Me.lblRemainingLearnDays.Name = "lblRemainingLearnDays"
        Me.lblRemainingLearnDays.Size = New System.Drawing.Size(48, 20)
        Me.lblRemainingLearnDays.TabIndex = 8
        Me.lblRemainingLearnDays.Text = "0"
        Me.lblRemainingLearnDays.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblModel
        '
        Me.lblModel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblModel.BackColor = System.Drawing.SystemColors.Control
        Me.lblModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblModel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblModel.Location = New System.Drawing.Point(424, 20)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblModel.Size = New System.Drawing.Size(266, 19)
        Me.lblModel.TabIndex = 2
        Me.lblModel.Text = "{{Tutoriums-}}Modell:§03678§"
        '
        'pnlRepetition
        '
        Me.pnlRepetition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRepetition.Controls.Add(Me.lblMoveUp)
        Me.pnlRepetition.Controls.Add(Me.txtMoveUp)
        Me.pnlRepetition.Controls.Add(Me.cmdMoveUp)
        Me.pnlRepetition.Controls.Add(Me.lblMoveDown)
        Me.pnlRepetition.Controls.Add(Me.txtMoveDown)
        Me.pnlRepetition.Controls.Add(Me.cmdMoveDown)
        Me.pnlRepetition.Controls.Add(Me.lstRepetition)
        Me.pnlRepetition.Controls.Add(Me.lblRepetition)
        Me.pnlRepetition.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlRepetition.Location = New System.Drawing.Point(424, 200)
        Me.pnlRepetition.Name = "pnlRepetition"
        Me.pnlRepetition.Size = New System.Drawing.Size(368, 300)
        Me.pnlRepetition.TabIndex = 19
        Me.pnlRepetition.Visible = False
        '
        'lblMoveUp
        '
        Me.lblMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMoveUp.BackColor = System.Drawing.SystemColors.Control
        Me.lblMoveUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMoveUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoveUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMoveUp.Location = New System.Drawing.Point(184, 168)
        Me.lblMoveUp.Name = "lblMoveUp"
        Me.lblMoveUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMoveUp.Size = New System.Drawing.Size(180, 56)
        Me.lblMoveUp.TabIndex = 5
        Me.lblMoveUp.Text = "Mit der folgenden Schaltfläche können Sie eine Verzögerung rückgängig machen:§036" & _
            "79§"
        '
        'txtMoveUp
        '
        Me.txtMoveUp.AcceptsReturn = True
        Me.txtMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMoveUp.BackColor = System.Drawing.SystemColors.Window
        Me.txtMoveUp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMoveUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoveUp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMoveUp.Location = New System.Drawing.Point(192, 226)
        Me.txtMoveUp.MaxLength = 0
        Me.txtMoveUp.Name = "txtMoveUp"
        Me.txtMoveUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoveUp.Size = New System.Drawing.Size(41, 20)
        Me.txtMoveUp.TabIndex = 6
        Me.txtMoveUp.Text = "7"
        Me.txtMoveUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdMoveUp
        '
        Me.cmdMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMoveUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMoveUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMoveUp.Location = New System.Drawing.Point(240, 224)
        Me.cmdMoveUp.Name = "cmdMoveUp"
        Me.cmdMoveUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveUp.Size = New System.Drawing.Size(112, 24)
        Me.cmdMoveUp.TabIndex = 7
        Me.cmdMoveUp.Text = "{{Abfrageplan: X}} Tage vorverlegen§03680§"
        Me.cmdMoveUp.UseVisualStyleBackColor = False
        '
        'lblMoveDown
        '
        Me.lblMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMoveDown.BackColor = System.Drawing.SystemColors.Control
        Me.lblMoveDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMoveDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoveDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMoveDown.Location = New System.Drawing.Point(184, 40)
        Me.lblMoveDown.Name = "lblMoveDown"
        Me.lblMoveDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMoveDown.Size = New System.Drawing.Size(180, 88)
        Me.lblMoveDown.TabIndex = 2
        Me.lblMoveDown.Text = "Falls Sie den Abfrageplan z.B. wegen eines Urlaubs nicht einhalten können, lassen " & _
            "sich die geplanten Wiederholungen hier im Kalender verschieben:§03681§"
        '
        'txtMoveDown
        '
        Me.txtMoveDown.AcceptsReturn = True
        Me.txtMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMoveDown.BackColor = System.Drawing.SystemColors.Window
        Me.txtMoveDown.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMoveDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoveDown.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMoveDown.Location = New System.Drawing.Point(192, 130)
        Me.txtMoveDown.MaxLength = 0
        Me.txtMoveDown.Name = "txtMoveDown"
        Me.txtMoveDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoveDown.Size = New System.Drawing.Size(41, 20)
        Me.txtMoveDown.TabIndex = 3
        Me.txtMoveDown.Text = "7"
        Me.txtMoveDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdMoveDown
        '
        Me.cmdMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMoveDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMoveDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMoveDown.Location = New System.Drawing.Point(240, 128)
        Me.cmdMoveDown.Name = "cmdMoveDown"
        Me.cmdMoveDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveDown.Size = New System.Drawing.Size(112, 24)
        Me.cmdMoveDown.TabIndex = 4
        Me.cmdMoveDown.Text = "{{Abfrageplan: X}} Tage verzögern§03682§"
        Me.cmdMoveDown.UseVisualStyleBackColor = False
        '
        'lstRepetition
        '
        Me.lstRepetition.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstRepetition.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstRepetition.FormattingEnabled = True
        Me.lstRepetition.IntegralHeight = False
        Me.lstRepetition.ItemHeight = 14
        Me.lstRepetition.Location = New System.Drawing.Point(0, 40)
        Me.lstRepetition.Name = "lstRepetition"
        Me.lstRepetition.Size = New System.Drawing.Size(176, 256)
        Me.lstRepetition.TabIndex = 1
        '
        'lblRepetition
        '
        Me.lblRepetition.AutoSize = True
        Me.lblRepetition.BackColor = System.Drawing.SystemColors.Control
        Me.lblRepetition.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRepetition.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRepetition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRepetition.Location = New System.Drawing.Point(0, 16)
        Me.lblRepetition.Name = "lblRepetition"
        Me.lblRepetition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRepetition.Size = New System.Drawing.Size(297, 14)
        Me.lblRepetition.TabIndex = 0
        Me.lblRepetition.Text = "Im Abfrageplan festgelegte Wiederholungen:§03683§"
        '
        'lblEstimatedNewVocsCapt
        '
        Me.lblEstimatedNewVocsCapt.BackColor = System.Drawing.SystemColors.Control
        Me.lblEstimatedNewVocsCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEstimatedNewVocsCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstimatedNewVocsCapt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstimatedNewVocsCapt.Location = New System.Drawing.Point(0, 80)
        Me.lblEstimatedNewVocsCapt.Name = "lblEstimatedNewVocsCapt"
        Me.lblEstimatedNewVocsCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEstimatedNewVocsCapt.Size = New System.Drawing.Size(256, 14)
        Me.lblEstimatedNewVocsCapt.TabIndex = 13
        Me.lblEstimatedNewVocsCapt.Text = "{{Tagespensum: X V+einträge.}} Davon neu vom Vorrat: durchschnittlich {{Y V+einträge}}§03684§"
        '
        'lblEstimatedVocSumCapt
        '
        Me.lblEstimatedVocSumCapt.BackColor = System.Drawing.SystemColors.Control
        Me.lblEstimatedVocSumCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEstimatedVocSumCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstimatedVocSumCapt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstimatedVocSumCapt.Location = New System.Drawing.Point(0, 56)
        Me.lblEstimatedVocSumCapt.Name = "lblEstimatedVocSumCapt"
        Me.lblEstimatedVocSumCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEstimatedVocSumCapt.Size = New System.Drawing.Size(256, 14)
        Me.lblEstimatedVocSumCapt.TabIndex = 10
        Me.lblEstimatedVocSumCapt.Text = "Geschätztes mittleres Tagespensum:§03685§"
        '
        'lblEstimatedRepeatVocsCapt
        '
        Me.lblEstimatedRepeatVocsCapt.BackColor = System.Drawing.SystemColors.Control
        Me.lblEstimatedRepeatVocsCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEstimatedRepeatVocsCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstimatedRepeatVocsCapt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstimatedRepeatVocsCapt.Location = New System.Drawing.Point(0, 104)
        Me.lblEstimatedRepeatVocsCapt.Name = "lblEstimatedRepeatVocsCapt"
        Me.lblEstimatedRepeatVocsCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEstimatedRepeatVocsCapt.Size = New System.Drawing.Size(256, 14)
        Me.lblEstimatedRepeatVocsCapt.TabIndex = 16
        Me.lblEstimatedRepeatVocsCapt.Text = "{{Tagespensum: X V+einträge.}} Davon Wiederholung: durchschnittlich {{Y V+einträ" & _
            "ge}}§03686§"
        '
        'lblEstimatedVocSum
        '
        Me.lblEstimatedVocSum.BackColor = System.Drawing.SystemColors.Control
        Me.lblEstimatedVocSum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEstimatedVocSum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstimatedVocSum.Location = New System.Drawing.Point(256, 53)
        Me.lblEstimatedVocSum.Name = "lblEstimatedVocSum"
        Me.lblEstimatedVocSum.Size = New System.Drawing.Size(48, 20)
        Me.lblEstimatedVocSum.TabIndex = 11
        Me.lblEstimatedVocSum.Text = "0"
        Me.lblEstimatedVocSum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEstimatedNewVocs
        '
        Me.lblEstimatedNewVocs.BackColor = System.Drawing.SystemColors.Control
        Me.lblEstimatedNewVocs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstimatedNewVocs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstimatedNewVocs.Location = New System.Drawing.Point(256, 77)
        Me.lblEstimatedNewVocs.Name = "lblEstimatedNewVocs"
        Me.lblEstimatedNewVocs.Size = New System.Drawing.Size(48, 20)
        Me.lblEstimatedNewVocs.TabIndex = 14
        Me.lblEstimatedNewVocs.Text = "0"
        Me.lblEstimatedNewVocs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEstimatedRepeatVocs
        '
        Me.lblEstimatedRepeatVocs.BackColor = System.Drawing.SystemColors.Control
        Me.lblEstimatedRepeatVocs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstimatedRepeatVocs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstimatedRepeatVocs.Location = New System.Drawing.Point(256, 101)
        Me.lblEstimatedRepeatVocs.Name = "lblEstimatedRepeatVocs"
        Me.lblEstimatedRepeatVocs.Size = New System.Drawing.Size(48, 20)
        Me.lblEstimatedRepeatVocs.TabIndex = 17
        Me.lblEstimatedRepeatVocs.Text = "0"
        Me.lblEstimatedRepeatVocs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEstimatedVocSumUnit
        '
        Me.lblEstimatedVocSumUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblEstimatedVocSumUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEstimatedVocSumUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEstimatedVocSumUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstimatedVocSumUnit.Location = New System.Drawing.Point(304, 56)
        Me.lblEstimatedVocSumUnit.Name = "lblEstimatedVocSumUnit"
        Me.lblEstimatedVocSumUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEstimatedVocSumUnit.Size = New System.Drawing.Size(65, 14)
        Me.lblEstimatedVocSumUnit.TabIndex = 12
        Me.lblEstimatedVocSumUnit.Text = "Einträge§03687§"
        '
        'lblEstimatedNewVocsUnit
        '
        Me.lblEstimatedNewVocsUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblEstimatedNewVocsUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEstimatedNewVocsUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstimatedNewVocsUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstimatedNewVocsUnit.Location = New System.Drawing.Point(304, 80)
        Me.lblEstimatedNewVocsUnit.Name = "lblEstimatedNewVocsUnit"
        Me.lblEstimatedNewVocsUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEstimatedNewVocsUnit.Size = New System.Drawing.Size(65, 14)
        Me.lblEstimatedNewVocsUnit.TabIndex = 15
        Me.lblEstimatedNewVocsUnit.Text = "Einträge§03688§"
        '
        'lblEstimatedRepeatVocsUnit
        '
        Me.lblEstimatedRepeatVocsUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblEstimatedRepeatVocsUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEstimatedRepeatVocsUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstimatedRepeatVocsUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstimatedRepeatVocsUnit.Location = New System.Drawing.Point(304, 104)
        Me.lblEstimatedRepeatVocsUnit.Name = "lblEstimatedRepeatVocsUnit"
        Me.lblEstimatedRepeatVocsUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEstimatedRepeatVocsUnit.Size = New System.Drawing.Size(65, 14)
        Me.lblEstimatedRepeatVocsUnit.TabIndex = 18
        Me.lblEstimatedRepeatVocsUnit.Text = "Einträge§03689§"
        '
        'lblRemainingLearnDaysUnit
        '
        Me.lblRemainingLearnDaysUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRemainingLearnDaysUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemainingLearnDaysUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainingLearnDaysUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemainingLearnDaysUnit.Location = New System.Drawing.Point(304, 32)
        Me.lblRemainingLearnDaysUnit.Name = "lblRemainingLearnDaysUnit"
        Me.lblRemainingLearnDaysUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemainingLearnDaysUnit.Size = New System.Drawing.Size(65, 14)
        Me.lblRemainingLearnDaysUnit.TabIndex = 9
        Me.lblRemainingLearnDaysUnit.Text = "Tage§03690§"
        '
        'pnlInfo
        '
        Me.pnlInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInfo.Controls.Add(Me.lblEstimatedVocSum)
        Me.pnlInfo.Controls.Add(Me.lblRemainingLearnDaysUnit)
        Me.pnlInfo.Controls.Add(Me.lblEstimatedRepeatVocsUnit)
        Me.pnlInfo.Controls.Add(Me.lblEstimatedNewVocsUnit)
        Me.pnlInfo.Controls.Add(Me.lblEstimatedVocSumUnit)
        Me.pnlInfo.Controls.Add(Me.lblEstimatedRepeatVocs)
        Me.pnlInfo.Controls.Add(Me.lblEstimatedNewVocs)
        Me.pnlInfo.Controls.Add(Me.lblRemainingLearnDays)
        Me.pnlInfo.Controls.Add(Me.lblEstimatedRepeatVocsCapt)
        Me.pnlInfo.Controls.Add(Me.lblEstimatedNewVocsCapt)
        Me.pnlInfo.Controls.Add(Me.lblEstimatedVocSumCapt)
        Me.pnlInfo.Controls.Add(Me.lblRemainingLearnDaysCapt)
        Me.pnlInfo.Controls.Add(Me.lblDateInfo)
        Me.pnlInfo.Controls.Add(Me.lblEndDate)
        Me.pnlInfo.Controls.Add(Me.txtEndDate)
        Me.pnlInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlInfo.Location = New System.Drawing.Point(424, 64)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(369, 129)
        Me.pnlInfo.TabIndex = 24
        '
        'frmTutStart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.lblModel)
        Me.Controls.Add(Me.cmdChangeModel)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tabTutor)
        Me.Controls.Add(Me.lblTutorCapt)
        Me.Controls.Add(Me.cmdStandard)
        Me.Controls.Add(Me.pnlCalendar)
        Me.Controls.Add(Me.pnlRepetition)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTutStart"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tabTutor.ResumeLayout(False)
        Me.tpgSelAndSort.ResumeLayout(False)
        Me.tpgSelAndSort.PerformLayout()
        Me.pnlSort.ResumeLayout(False)
        Me.pnlSort.PerformLayout()
        Me.tpgSettings.ResumeLayout(False)
        Me.tpgSettings.PerformLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNewVocsPerDay.ResumeLayout(False)
        Me.pnlNewVocsPerDay.PerformLayout()
        Me.pnlVocsPerDay.ResumeLayout(False)
        Me.pnlVocsPerDay.PerformLayout()
        Me.tpgTutPic.ResumeLayout(False)
        CType(Me.picTutPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgCurve.ResumeLayout(False)
        CType(Me.picCurve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCalendar.ResumeLayout(False)
        Me.pnlCalendar.PerformLayout()
        CType(Me.dgvCalendar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRepetition.ResumeLayout(False)
        Me.pnlRepetition.PerformLayout()
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
