<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTutUnitOpt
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
        Me.components = New System.ComponentModel.Container
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.chkSetLearnSys = New System.Windows.Forms.CheckBox
        Me.cboChapDirOpen = New System.Windows.Forms.ComboBox
        Me.lblFunctions = New System.Windows.Forms.Label
        Me.lblChapDirOpen = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkShowRemarks = New System.Windows.Forms.CheckBox
        Me.chkIncludeNewVocs = New System.Windows.Forms.CheckBox
        Me.chkShowBlinkingNames = New System.Windows.Forms.CheckBox
        Me.chkFillWithLearnedVocs = New System.Windows.Forms.CheckBox
        Me.chkShowPlanDif = New System.Windows.Forms.CheckBox
        Me.chkShowRemainingDays = New System.Windows.Forms.CheckBox
        Me.cboSuggestTutUnitSize = New System.Windows.Forms.ComboBox
        Me.lblSuggestTutUnitSize = New System.Windows.Forms.Label
        Me.chkShowStatus = New System.Windows.Forms.CheckBox
        Me.lblShow = New System.Windows.Forms.Label
        Me.chkGroupByTutBox = New System.Windows.Forms.CheckBox
        Me.chkGroupByChapters = New System.Windows.Forms.CheckBox
        Me.lblMainControls = New System.Windows.Forms.Label
        Me.chkShowChapDir = New System.Windows.Forms.CheckBox
        Me.chkShowTutSys = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(169, 502)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(97, 24)
        Me.cmdOK.TabIndex = 16
        Me.cmdOK.Text = "OK§03829§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(273, 502)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(97, 24)
        Me.cmdCancel.TabIndex = 17
        Me.cmdCancel.Text = "Abbrechen§03830§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'chkSetLearnSys
        '
        Me.chkSetLearnSys.AutoSize = True
        Me.chkSetLearnSys.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSetLearnSys.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSetLearnSys.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSetLearnSys.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSetLearnSys.Location = New System.Drawing.Point(24, 432)
        Me.chkSetLearnSys.Name = "chkSetLearnSys"
        Me.chkSetLearnSys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSetLearnSys.Size = New System.Drawing.Size(339, 18)
        Me.chkSetLearnSys.TabIndex = 13
        Me.chkSetLearnSys.Text = "Lernsystem für die Lektion vom Tutor auswählen lassen§03831§"
        Me.chkSetLearnSys.UseVisualStyleBackColor = False
        '
        'cboChapDirOpen
        '
        Me.cboChapDirOpen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboChapDirOpen.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapDirOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapDirOpen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapDirOpen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapDirOpen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapDirOpen.FormattingEnabled = True
        Me.cboChapDirOpen.Location = New System.Drawing.Point(24, 172)
        Me.cboChapDirOpen.Name = "cboChapDirOpen"
        Me.cboChapDirOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapDirOpen.Size = New System.Drawing.Size(346, 22)
        Me.cboChapDirOpen.TabIndex = 3
        '
        'lblFunctions
        '
        Me.lblFunctions.AutoSize = True
        Me.lblFunctions.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFunctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFunctions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFunctions.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFunctions.Location = New System.Drawing.Point(24, 404)
        Me.lblFunctions.Name = "lblFunctions"
        Me.lblFunctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFunctions.Size = New System.Drawing.Size(235, 16)
        Me.lblFunctions.TabIndex = 12
        Me.lblFunctions.Text = "Lernsystem- und V+auswahl§03832§"
        '
        'lblChapDirOpen
        '
        Me.lblChapDirOpen.AutoSize = True
        Me.lblChapDirOpen.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblChapDirOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChapDirOpen.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblChapDirOpen.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblChapDirOpen.Location = New System.Drawing.Point(24, 100)
        Me.lblChapDirOpen.Name = "lblChapDirOpen"
        Me.lblChapDirOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChapDirOpen.Size = New System.Drawing.Size(301, 16)
        Me.lblChapDirOpen.TabIndex = 0
        Me.lblChapDirOpen.Text = "Anzeige der ausgewählten V+einträge§03833§"
        '
        'chkShowRemarks
        '
        Me.chkShowRemarks.AutoSize = True
        Me.chkShowRemarks.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowRemarks.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowRemarks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowRemarks.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowRemarks.Location = New System.Drawing.Point(24, 300)
        Me.chkShowRemarks.Name = "chkShowRemarks"
        Me.chkShowRemarks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowRemarks.Size = New System.Drawing.Size(326, 18)
        Me.chkShowRemarks.TabIndex = 8
        Me.chkShowRemarks.Text = "Sprüche des Tutors &kommentieren den Lernfortschritt§03834§"
        Me.chkShowRemarks.UseVisualStyleBackColor = False
        '
        'chkIncludeNewVocs
        '
        Me.chkIncludeNewVocs.AutoSize = True
        Me.chkIncludeNewVocs.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkIncludeNewVocs.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIncludeNewVocs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncludeNewVocs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkIncludeNewVocs.Location = New System.Drawing.Point(24, 452)
        Me.chkIncludeNewVocs.Name = "chkIncludeNewVocs"
        Me.chkIncludeNewVocs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIncludeNewVocs.Size = New System.Drawing.Size(363, 18)
        Me.chkIncludeNewVocs.TabIndex = 14
        Me.chkIncludeNewVocs.Text = "Neu eingegebene V+einträge in laufende Tutorien aufnehmen§03835§"
        Me.chkIncludeNewVocs.UseVisualStyleBackColor = False
        '
        'chkShowBlinkingNames
        '
        Me.chkShowBlinkingNames.AutoSize = True
        Me.chkShowBlinkingNames.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowBlinkingNames.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowBlinkingNames.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowBlinkingNames.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowBlinkingNames.Location = New System.Drawing.Point(24, 320)
        Me.chkShowBlinkingNames.Name = "chkShowBlinkingNames"
        Me.chkShowBlinkingNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowBlinkingNames.Size = New System.Drawing.Size(330, 18)
        Me.chkShowBlinkingNames.TabIndex = 9
        Me.chkShowBlinkingNames.Text = "Dateinamen blinken, wenn heute gelernt werden muss§03836§"
        Me.chkShowBlinkingNames.UseVisualStyleBackColor = False
        '
        'chkFillWithLearnedVocs
        '
        Me.chkFillWithLearnedVocs.AutoSize = True
        Me.chkFillWithLearnedVocs.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFillWithLearnedVocs.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFillWithLearnedVocs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFillWithLearnedVocs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFillWithLearnedVocs.Location = New System.Drawing.Point(24, 472)
        Me.chkFillWithLearnedVocs.Name = "chkFillWithLearnedVocs"
        Me.chkFillWithLearnedVocs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFillWithLearnedVocs.Size = New System.Drawing.Size(377, 18)
        Me.chkFillWithLearnedVocs.TabIndex = 15
        Me.chkFillWithLearnedVocs.Text = "Lücken im Abfrageplan mit Wiederholungs-V+einträgen auffüllen§03837§"
        Me.chkFillWithLearnedVocs.UseVisualStyleBackColor = False
        '
        'chkShowPlanDif
        '
        Me.chkShowPlanDif.AutoSize = True
        Me.chkShowPlanDif.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowPlanDif.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowPlanDif.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowPlanDif.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowPlanDif.Location = New System.Drawing.Point(24, 260)
        Me.chkShowPlanDif.Name = "chkShowPlanDif"
        Me.chkShowPlanDif.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowPlanDif.Size = New System.Drawing.Size(360, 18)
        Me.chkShowPlanDif.TabIndex = 6
        Me.chkShowPlanDif.Text = "Vorsprung und Rückstand gegenüber dem Zeitplan anzeigen§03838§"
        Me.chkShowPlanDif.UseVisualStyleBackColor = False
        '
        'chkShowRemainingDays
        '
        Me.chkShowRemainingDays.AutoSize = True
        Me.chkShowRemainingDays.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowRemainingDays.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowRemainingDays.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowRemainingDays.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowRemainingDays.Location = New System.Drawing.Point(24, 280)
        Me.chkShowRemainingDays.Name = "chkShowRemainingDays"
        Me.chkShowRemainingDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowRemainingDays.Size = New System.Drawing.Size(285, 18)
        Me.chkShowRemainingDays.TabIndex = 7
        Me.chkShowRemainingDays.Text = "Anzahl der verbleibenden Lerntage anzeigen§03839§"
        Me.chkShowRemainingDays.UseVisualStyleBackColor = False
        '
        'cboSuggestTutUnitSize
        '
        Me.cboSuggestTutUnitSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSuggestTutUnitSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboSuggestTutUnitSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSuggestTutUnitSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSuggestTutUnitSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSuggestTutUnitSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSuggestTutUnitSize.FormattingEnabled = True
        Me.cboSuggestTutUnitSize.Location = New System.Drawing.Point(24, 364)
        Me.cboSuggestTutUnitSize.Name = "cboSuggestTutUnitSize"
        Me.cboSuggestTutUnitSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSuggestTutUnitSize.Size = New System.Drawing.Size(346, 22)
        Me.cboSuggestTutUnitSize.TabIndex = 11
        '
        'lblSuggestTutUnitSize
        '
        Me.lblSuggestTutUnitSize.AutoSize = True
        Me.lblSuggestTutUnitSize.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSuggestTutUnitSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSuggestTutUnitSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSuggestTutUnitSize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSuggestTutUnitSize.Location = New System.Drawing.Point(24, 344)
        Me.lblSuggestTutUnitSize.Name = "lblSuggestTutUnitSize"
        Me.lblSuggestTutUnitSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSuggestTutUnitSize.Size = New System.Drawing.Size(319, 14)
        Me.lblSuggestTutUnitSize.TabIndex = 10
        Me.lblSuggestTutUnitSize.Text = "V+auswahl der nächsten Tutoriumslektion voreinstellen:§03840§"
        '
        'chkShowStatus
        '
        Me.chkShowStatus.AutoSize = True
        Me.chkShowStatus.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowStatus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowStatus.Location = New System.Drawing.Point(24, 240)
        Me.chkShowStatus.Name = "chkShowStatus"
        Me.chkShowStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowStatus.Size = New System.Drawing.Size(206, 18)
        Me.chkShowStatus.TabIndex = 5
        Me.chkShowStatus.Text = "Fortschritts-Balken anzeigen§03841§"
        Me.chkShowStatus.UseVisualStyleBackColor = False
        '
        'lblShow
        '
        Me.lblShow.AutoSize = True
        Me.lblShow.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblShow.Location = New System.Drawing.Point(24, 212)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShow.Size = New System.Drawing.Size(394, 16)
        Me.lblShow.TabIndex = 4
        Me.lblShow.Text = "Weitere Anzeigeelemente bei aktivierter Zeitplanung§03842§"
        '
        'chkGroupByTutBox
        '
        Me.chkGroupByTutBox.AutoSize = True
        Me.chkGroupByTutBox.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupByTutBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupByTutBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupByTutBox.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupByTutBox.Location = New System.Drawing.Point(24, 128)
        Me.chkGroupByTutBox.Name = "chkGroupByTutBox"
        Me.chkGroupByTutBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupByTutBox.Size = New System.Drawing.Size(367, 18)
        Me.chkGroupByTutBox.TabIndex = 1
        Me.chkGroupByTutBox.Text = "Nach Position im Tutorsystem gruppieren (Vorrat, Fläche 1, ...)§03843§"
        Me.chkGroupByTutBox.UseVisualStyleBackColor = False
        '
        'chkGroupByChapters
        '
        Me.chkGroupByChapters.AutoSize = True
        Me.chkGroupByChapters.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupByChapters.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupByChapters.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupByChapters.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupByChapters.Location = New System.Drawing.Point(24, 148)
        Me.chkGroupByChapters.Name = "chkGroupByChapters"
        Me.chkGroupByChapters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupByChapters.Size = New System.Drawing.Size(325, 18)
        Me.chkGroupByChapters.TabIndex = 2
        Me.chkGroupByChapters.Text = "Nach Kapiteln gruppieren (wie in der Kapitelauswahl)§03844§"
        Me.chkGroupByChapters.UseVisualStyleBackColor = False
        '
        'lblMainControls
        '
        Me.lblMainControls.AutoSize = True
        Me.lblMainControls.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMainControls.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMainControls.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblMainControls.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMainControls.Location = New System.Drawing.Point(24, 20)
        Me.lblMainControls.Name = "lblMainControls"
        Me.lblMainControls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMainControls.Size = New System.Drawing.Size(210, 16)
        Me.lblMainControls.TabIndex = 18
        Me.lblMainControls.Text = "Haupt-Anzeigeelemente§03845§"
        '
        'chkShowChapDir
        '
        Me.chkShowChapDir.AutoSize = True
        Me.chkShowChapDir.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowChapDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowChapDir.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowChapDir.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowChapDir.Location = New System.Drawing.Point(24, 68)
        Me.chkShowChapDir.Name = "chkShowChapDir"
        Me.chkShowChapDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowChapDir.Size = New System.Drawing.Size(238, 18)
        Me.chkShowChapDir.TabIndex = 20
        Me.chkShowChapDir.Text = "Liste der ausgewählten V+einträge§03846§"
        Me.chkShowChapDir.UseVisualStyleBackColor = False
        '
        'chkShowTutSys
        '
        Me.chkShowTutSys.AutoSize = True
        Me.chkShowTutSys.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowTutSys.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowTutSys.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowTutSys.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowTutSys.Location = New System.Drawing.Point(24, 48)
        Me.chkShowTutSys.Name = "chkShowTutSys"
        Me.chkShowTutSys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowTutSys.Size = New System.Drawing.Size(216, 18)
        Me.chkShowTutSys.TabIndex = 19
        Me.chkShowTutSys.Text = "Tutorsystem (Kärtchen-Grafik)§03847§"
        Me.chkShowTutSys.UseVisualStyleBackColor = False
        '
        'frmTutUnitOpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(394, 540)
        Me.Controls.Add(Me.chkShowChapDir)
        Me.Controls.Add(Me.chkShowTutSys)
        Me.Controls.Add(Me.lblMainControls)
        Me.Controls.Add(Me.chkGroupByChapters)
        Me.Controls.Add(Me.chkGroupByTutBox)
        Me.Controls.Add(Me.lblShow)
        Me.Controls.Add(Me.chkShowStatus)
        Me.Controls.Add(Me.cboSuggestTutUnitSize)
        Me.Controls.Add(Me.lblSuggestTutUnitSize)
        Me.Controls.Add(Me.chkShowRemainingDays)
        Me.Controls.Add(Me.chkShowPlanDif)
        Me.Controls.Add(Me.chkShowRemarks)
        Me.Controls.Add(Me.chkIncludeNewVocs)
        Me.Controls.Add(Me.chkShowBlinkingNames)
        Me.Controls.Add(Me.chkFillWithLearnedVocs)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.chkSetLearnSys)
        Me.Controls.Add(Me.cboChapDirOpen)
        Me.Controls.Add(Me.lblFunctions)
        Me.Controls.Add(Me.lblChapDirOpen)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTutUnitOpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents chkSetLearnSys As System.Windows.Forms.CheckBox
    Public WithEvents cboChapDirOpen As System.Windows.Forms.ComboBox
    Public WithEvents lblFunctions As System.Windows.Forms.Label
    Public WithEvents lblChapDirOpen As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkShowRemarks As System.Windows.Forms.CheckBox
    Public WithEvents chkIncludeNewVocs As System.Windows.Forms.CheckBox
    Public WithEvents chkShowBlinkingNames As System.Windows.Forms.CheckBox
    Public WithEvents chkFillWithLearnedVocs As System.Windows.Forms.CheckBox
    Public WithEvents chkShowPlanDif As System.Windows.Forms.CheckBox
    Public WithEvents chkShowRemainingDays As System.Windows.Forms.CheckBox
    Public WithEvents cboSuggestTutUnitSize As System.Windows.Forms.ComboBox
    Public WithEvents lblSuggestTutUnitSize As System.Windows.Forms.Label
    Public WithEvents chkShowStatus As System.Windows.Forms.CheckBox
    Public WithEvents lblShow As System.Windows.Forms.Label
    Public WithEvents chkGroupByTutBox As System.Windows.Forms.CheckBox
    Public WithEvents chkGroupByChapters As System.Windows.Forms.CheckBox
    Public WithEvents lblMainControls As System.Windows.Forms.Label
    Public WithEvents chkShowChapDir As System.Windows.Forms.CheckBox
    Public WithEvents chkShowTutSys As System.Windows.Forms.CheckBox
End Class
