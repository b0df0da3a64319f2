<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilterOpt
#Region "Vom Windows Form-Designer generierter Code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer

    ' Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    ' Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    ' Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cboDirStyleSizeAdd = New System.Windows.Forms.ComboBox
        Me.picColSc = New System.Windows.Forms.PictureBox
        Me.hsbColorScale = New System.Windows.Forms.HScrollBar
        Me.chkStatsLeft = New System.Windows.Forms.CheckBox
        Me.chkChapUnderline = New System.Windows.Forms.CheckBox
        Me.chkShowID = New System.Windows.Forms.CheckBox
        Me.chkValFromLearned = New System.Windows.Forms.CheckBox
        Me.cboStats_0 = New System.Windows.Forms.ComboBox
        Me.cboStats_1 = New System.Windows.Forms.ComboBox
        Me.cboStats_2 = New System.Windows.Forms.ComboBox
        Me.cboStats_3 = New System.Windows.Forms.ComboBox
        Me.cboStats_4 = New System.Windows.Forms.ComboBox
        Me.cboFurtherFilter = New System.Windows.Forms.ComboBox
        Me.lblDirStyleSizeAdd = New System.Windows.Forms.Label
        Me.lblColSc = New System.Windows.Forms.Label
        Me.lblPerc0 = New System.Windows.Forms.Label
        Me.lblPerc100 = New System.Windows.Forms.Label
        Me.lblFurtherSettings = New System.Windows.Forms.Label
        Me.lblColorScaleHigh = New System.Windows.Forms.Label
        Me.lblColorScaleLow = New System.Windows.Forms.Label
        Me.lblColorScale = New System.Windows.Forms.Label
        Me.lblStats = New System.Windows.Forms.Label
        Me.lblStats_0 = New System.Windows.Forms.Label
        Me.lblStats_1 = New System.Windows.Forms.Label
        Me.lblStats_2 = New System.Windows.Forms.Label
        Me.lblStats_3 = New System.Windows.Forms.Label
        Me.lblStats_4 = New System.Windows.Forms.Label
        Me.lblFurtherFilter = New System.Windows.Forms.Label
        Me.lblStats2 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cboStats_5 = New System.Windows.Forms.ComboBox
        Me.lblStats_5 = New System.Windows.Forms.Label
        CType(Me.picColSc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboDirStyleSizeAdd
        '
        Me.cboDirStyleSizeAdd.BackColor = System.Drawing.SystemColors.Window
        Me.cboDirStyleSizeAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDirStyleSizeAdd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDirStyleSizeAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDirStyleSizeAdd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDirStyleSizeAdd.FormattingEnabled = True
        Me.cboDirStyleSizeAdd.Location = New System.Drawing.Point(252, 332)
        Me.cboDirStyleSizeAdd.Name = "cboDirStyleSizeAdd"
        Me.cboDirStyleSizeAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDirStyleSizeAdd.Size = New System.Drawing.Size(161, 22)
        Me.cboDirStyleSizeAdd.TabIndex = 20
        '
        'picColSc
        '
        Me.picColSc.BackColor = System.Drawing.SystemColors.Control
        Me.picColSc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picColSc.Cursor = System.Windows.Forms.Cursors.Default
        Me.picColSc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picColSc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picColSc.Location = New System.Drawing.Point(252, 404)
        Me.picColSc.Name = "picColSc"
        Me.picColSc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picColSc.Size = New System.Drawing.Size(161, 21)
        Me.picColSc.TabIndex = 149
        Me.picColSc.TabStop = False
        '
        'hsbColorScale
        '
        Me.hsbColorScale.Cursor = System.Windows.Forms.Cursors.Default
        Me.hsbColorScale.LargeChange = 1
        Me.hsbColorScale.Location = New System.Drawing.Point(252, 382)
        Me.hsbColorScale.Maximum = 10
        Me.hsbColorScale.Name = "hsbColorScale"
        Me.hsbColorScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hsbColorScale.Size = New System.Drawing.Size(161, 17)
        Me.hsbColorScale.TabIndex = 25
        Me.hsbColorScale.TabStop = True
        Me.hsbColorScale.Value = 5
        '
        'chkStatsLeft
        '
        Me.chkStatsLeft.AutoSize = True
        Me.chkStatsLeft.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkStatsLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStatsLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStatsLeft.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkStatsLeft.Location = New System.Drawing.Point(20, 236)
        Me.chkStatsLeft.Name = "chkStatsLeft"
        Me.chkStatsLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStatsLeft.Size = New System.Drawing.Size(298, 18)
        Me.chkStatsLeft.TabIndex = 15
        Me.chkStatsLeft.Text = "Statistik links und Kapitelnamen rechts anzeigen§01623§"
        Me.chkStatsLeft.UseVisualStyleBackColor = False
        '
        'chkChapUnderline
        '
        Me.chkChapUnderline.AutoSize = True
        Me.chkChapUnderline.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkChapUnderline.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkChapUnderline.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChapUnderline.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkChapUnderline.Location = New System.Drawing.Point(20, 284)
        Me.chkChapUnderline.Name = "chkChapUnderline"
        Me.chkChapUnderline.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkChapUnderline.Size = New System.Drawing.Size(264, 18)
        Me.chkChapUnderline.TabIndex = 17
        Me.chkChapUnderline.Text = "Hilfslinie unter dem Mauszeiger anzeigen§01624§"
        Me.chkChapUnderline.UseVisualStyleBackColor = False
        '
        'chkShowID
        '
        Me.chkShowID.AutoSize = True
        Me.chkShowID.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowID.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowID.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowID.Location = New System.Drawing.Point(20, 308)
        Me.chkShowID.Name = "chkShowID"
        Me.chkShowID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowID.Size = New System.Drawing.Size(303, 18)
        Me.chkShowID.TabIndex = 18
        Me.chkShowID.Text = "Kapitelnummer statt des Kapitelnamens anzeigen§01625§"
        Me.chkShowID.UseVisualStyleBackColor = False
        '
        'chkValFromLearned
        '
        Me.chkValFromLearned.AutoSize = True
        Me.chkValFromLearned.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkValFromLearned.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkValFromLearned.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkValFromLearned.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkValFromLearned.Location = New System.Drawing.Point(20, 260)
        Me.chkValFromLearned.Name = "chkValFromLearned"
        Me.chkValFromLearned.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkValFromLearned.Size = New System.Drawing.Size(401, 18)
        Me.chkValFromLearned.TabIndex = 16
        Me.chkValFromLearned.Text = "'Durchschnittliche Bewertung' bezieht sich nur auf trainierte V+einträge§01626§"
        Me.chkValFromLearned.UseVisualStyleBackColor = False
        '
        'cboStats_0
        '
        Me.cboStats_0.BackColor = System.Drawing.SystemColors.Window
        Me.cboStats_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStats_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStats_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStats_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStats_0.FormattingEnabled = True
        Me.cboStats_0.Location = New System.Drawing.Point(252, 44)
        Me.cboStats_0.Name = "cboStats_0"
        Me.cboStats_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStats_0.Size = New System.Drawing.Size(161, 22)
        Me.cboStats_0.TabIndex = 3
        '
        'cboStats_1
        '
        Me.cboStats_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboStats_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStats_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStats_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStats_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStats_1.FormattingEnabled = True
        Me.cboStats_1.Location = New System.Drawing.Point(252, 68)
        Me.cboStats_1.Name = "cboStats_1"
        Me.cboStats_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStats_1.Size = New System.Drawing.Size(161, 22)
        Me.cboStats_1.TabIndex = 5
        '
        'cboStats_2
        '
        Me.cboStats_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboStats_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStats_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStats_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStats_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStats_2.FormattingEnabled = True
        Me.cboStats_2.Location = New System.Drawing.Point(252, 92)
        Me.cboStats_2.Name = "cboStats_2"
        Me.cboStats_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStats_2.Size = New System.Drawing.Size(161, 22)
        Me.cboStats_2.TabIndex = 7
        '
        'cboStats_3
        '
        Me.cboStats_3.BackColor = System.Drawing.SystemColors.Window
        Me.cboStats_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStats_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStats_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStats_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStats_3.FormattingEnabled = True
        Me.cboStats_3.Location = New System.Drawing.Point(252, 116)
        Me.cboStats_3.Name = "cboStats_3"
        Me.cboStats_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStats_3.Size = New System.Drawing.Size(161, 22)
        Me.cboStats_3.TabIndex = 9
        '
        'cboStats_4
        '
        Me.cboStats_4.BackColor = System.Drawing.SystemColors.Window
        Me.cboStats_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStats_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStats_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStats_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStats_4.FormattingEnabled = True
        Me.cboStats_4.Location = New System.Drawing.Point(252, 140)
        Me.cboStats_4.Name = "cboStats_4"
        Me.cboStats_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStats_4.Size = New System.Drawing.Size(161, 22)
        Me.cboStats_4.TabIndex = 11
        '
        'cboFurtherFilter
        '
        Me.cboFurtherFilter.BackColor = System.Drawing.SystemColors.Window
        Me.cboFurtherFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFurtherFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFurtherFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFurtherFilter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFurtherFilter.FormattingEnabled = True
        Me.cboFurtherFilter.Location = New System.Drawing.Point(252, 356)
        Me.cboFurtherFilter.Name = "cboFurtherFilter"
        Me.cboFurtherFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFurtherFilter.Size = New System.Drawing.Size(161, 22)
        Me.cboFurtherFilter.TabIndex = 22
        '
        'lblDirStyleSizeAdd
        '
        Me.lblDirStyleSizeAdd.AutoSize = True
        Me.lblDirStyleSizeAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDirStyleSizeAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDirStyleSizeAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirStyleSizeAdd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDirStyleSizeAdd.Location = New System.Drawing.Point(20, 336)
        Me.lblDirStyleSizeAdd.Name = "lblDirStyleSizeAdd"
        Me.lblDirStyleSizeAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDirStyleSizeAdd.Size = New System.Drawing.Size(242, 14)
        Me.lblDirStyleSizeAdd.TabIndex = 19
        Me.lblDirStyleSizeAdd.Text = "Schriftgröße des Inhaltsverzeichnisses:§01627§"
        '
        'lblColSc
        '
        Me.lblColSc.AutoSize = True
        Me.lblColSc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColSc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColSc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColSc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColSc.Location = New System.Drawing.Point(20, 408)
        Me.lblColSc.Name = "lblColSc"
        Me.lblColSc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColSc.Size = New System.Drawing.Size(194, 14)
        Me.lblColSc.TabIndex = 27
        Me.lblColSc.Text = "Farben für Wertung 0 - 100%:§01628§"
        '
        'lblPerc0
        '
        Me.lblPerc0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPerc0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPerc0.Location = New System.Drawing.Point(196, 408)
        Me.lblPerc0.Name = "lblPerc0"
        Me.lblPerc0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc0.Size = New System.Drawing.Size(49, 17)
        Me.lblPerc0.TabIndex = 28
        Me.lblPerc0.Text = "0%"
        Me.lblPerc0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPerc100
        '
        Me.lblPerc100.AutoSize = True
        Me.lblPerc100.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPerc100.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc100.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc100.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPerc100.Location = New System.Drawing.Point(420, 408)
        Me.lblPerc100.Name = "lblPerc100"
        Me.lblPerc100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc100.Size = New System.Drawing.Size(35, 14)
        Me.lblPerc100.TabIndex = 29
        Me.lblPerc100.Text = "100%"
        '
        'lblFurtherSettings
        '
        Me.lblFurtherSettings.AutoSize = True
        Me.lblFurtherSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFurtherSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFurtherSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFurtherSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFurtherSettings.Location = New System.Drawing.Point(20, 208)
        Me.lblFurtherSettings.Name = "lblFurtherSettings"
        Me.lblFurtherSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFurtherSettings.Size = New System.Drawing.Size(197, 16)
        Me.lblFurtherSettings.TabIndex = 14
        Me.lblFurtherSettings.Text = "Weitere Einstellungen§01629§"
        '
        'lblColorScaleHigh
        '
        Me.lblColorScaleHigh.AutoSize = True
        Me.lblColorScaleHigh.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColorScaleHigh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColorScaleHigh.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColorScaleHigh.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColorScaleHigh.Location = New System.Drawing.Point(420, 384)
        Me.lblColorScaleHigh.Name = "lblColorScaleHigh"
        Me.lblColorScaleHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColorScaleHigh.Size = New System.Drawing.Size(73, 14)
        Me.lblColorScaleHigh.TabIndex = 26
        Me.lblColorScaleHigh.Text = "{{Strenge der Farbskala:}} hoch§01630§"
        '
        'lblColorScaleLow
        '
        Me.lblColorScaleLow.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColorScaleLow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColorScaleLow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColorScaleLow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColorScaleLow.Location = New System.Drawing.Point(196, 384)
        Me.lblColorScaleLow.Name = "lblColorScaleLow"
        Me.lblColorScaleLow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColorScaleLow.Size = New System.Drawing.Size(49, 17)
        Me.lblColorScaleLow.TabIndex = 24
        Me.lblColorScaleLow.Text = "{{Strenge der Farbskala:}} niedrig§01631§"
        Me.lblColorScaleLow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblColorScale
        '
        Me.lblColorScale.AutoSize = True
        Me.lblColorScale.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColorScale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColorScale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColorScale.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColorScale.Location = New System.Drawing.Point(20, 384)
        Me.lblColorScale.Name = "lblColorScale"
        Me.lblColorScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColorScale.Size = New System.Drawing.Size(159, 14)
        Me.lblColorScale.TabIndex = 23
        Me.lblColorScale.Text = "Strenge der Farbskala:§01632§"
        '
        'lblStats
        '
        Me.lblStats.AutoSize = True
        Me.lblStats.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStats.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStats.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStats.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStats.Location = New System.Drawing.Point(20, 20)
        Me.lblStats.Name = "lblStats"
        Me.lblStats.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStats.Size = New System.Drawing.Size(185, 16)
        Me.lblStats.TabIndex = 0
        Me.lblStats.Text = "Spalten der Statistik§01633§"
        '
        'lblStats_0
        '
        Me.lblStats_0.AutoSize = True
        Me.lblStats_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStats_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStats_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStats_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStats_0.Location = New System.Drawing.Point(20, 48)
        Me.lblStats_0.Name = "lblStats_0"
        Me.lblStats_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStats_0.Size = New System.Drawing.Size(153, 14)
        Me.lblStats_0.TabIndex = 2
        Me.lblStats_0.Text = "Anzahl der V+einträge:§01634§"
        '
        'lblStats_1
        '
        Me.lblStats_1.AutoSize = True
        Me.lblStats_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStats_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStats_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStats_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStats_1.Location = New System.Drawing.Point(20, 72)
        Me.lblStats_1.Name = "lblStats_1"
        Me.lblStats_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStats_1.Size = New System.Drawing.Size(250, 14)
        Me.lblStats_1.TabIndex = 4
        Me.lblStats_1.Text = "Anzahl der trainierten V+einträge (absolut):§01635§"
        '
        'lblStats_2
        '
        Me.lblStats_2.AutoSize = True
        Me.lblStats_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStats_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStats_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStats_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStats_2.Location = New System.Drawing.Point(20, 96)
        Me.lblStats_2.Name = "lblStats_2"
        Me.lblStats_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStats_2.Size = New System.Drawing.Size(263, 14)
        Me.lblStats_2.TabIndex = 6
        Me.lblStats_2.Text = "Anzahl der trainierten V+einträge (in Prozent):§01636§"
        '
        'lblStats_3
        '
        Me.lblStats_3.AutoSize = True
        Me.lblStats_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStats_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStats_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStats_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStats_3.Location = New System.Drawing.Point(20, 120)
        Me.lblStats_3.Name = "lblStats_3"
        Me.lblStats_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStats_3.Size = New System.Drawing.Size(240, 14)
        Me.lblStats_3.TabIndex = 8
        Me.lblStats_3.Text = "Durchschnittliche Anzahl der Lektionen:§01637§"
        '
        'lblStats_4
        '
        Me.lblStats_4.AutoSize = True
        Me.lblStats_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStats_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStats_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStats_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStats_4.Location = New System.Drawing.Point(20, 144)
        Me.lblStats_4.Name = "lblStats_4"
        Me.lblStats_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStats_4.Size = New System.Drawing.Size(192, 14)
        Me.lblStats_4.TabIndex = 10
        Me.lblStats_4.Text = "Durchschnittliche Bewertung:§01638§"
        '
        'lblFurtherFilter
        '
        Me.lblFurtherFilter.AutoSize = True
        Me.lblFurtherFilter.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFurtherFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFurtherFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFurtherFilter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFurtherFilter.Location = New System.Drawing.Point(20, 360)
        Me.lblFurtherFilter.Name = "lblFurtherFilter"
        Me.lblFurtherFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFurtherFilter.Size = New System.Drawing.Size(249, 14)
        Me.lblFurtherFilter.TabIndex = 21
        Me.lblFurtherFilter.Text = "Filter für Lektionszahl, Wertung und Alter:§01639§"
        '
        'lblStats2
        '
        Me.lblStats2.AutoSize = True
        Me.lblStats2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStats2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStats2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStats2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStats2.Location = New System.Drawing.Point(252, 20)
        Me.lblStats2.Name = "lblStats2"
        Me.lblStats2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStats2.Size = New System.Drawing.Size(156, 16)
        Me.lblStats2.TabIndex = 1
        Me.lblStats2.Text = "Art der Anzeige§01640§"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(360, 448)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(97, 24)
        Me.cmdCancel.TabIndex = 31
        Me.cmdCancel.Text = "Abbrechen§01641§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(256, 448)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(97, 24)
        Me.cmdOK.TabIndex = 30
        Me.cmdOK.Text = "OK§01642§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cboStats_5
        '
        Me.cboStats_5.BackColor = System.Drawing.SystemColors.Window
        Me.cboStats_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStats_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStats_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStats_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStats_5.FormattingEnabled = True
        Me.cboStats_5.Location = New System.Drawing.Point(252, 164)
        Me.cboStats_5.Name = "cboStats_5"
        Me.cboStats_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStats_5.Size = New System.Drawing.Size(161, 22)
        Me.cboStats_5.TabIndex = 13
        '
        'lblStats_5
        '
        Me.lblStats_5.AutoSize = True
        Me.lblStats_5.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStats_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStats_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStats_5.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStats_5.Location = New System.Drawing.Point(20, 168)
        Me.lblStats_5.Name = "lblStats_5"
        Me.lblStats_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStats_5.Size = New System.Drawing.Size(190, 14)
        Me.lblStats_5.TabIndex = 12
        Me.lblStats_5.Text = "Alter der trainierten V+einträge:§01643§"
        '
        'frmFilterOpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(471, 482)
        Me.Controls.Add(Me.cboDirStyleSizeAdd)
        Me.Controls.Add(Me.picColSc)
        Me.Controls.Add(Me.hsbColorScale)
        Me.Controls.Add(Me.cboFurtherFilter)
        Me.Controls.Add(Me.cboStats_5)
        Me.Controls.Add(Me.cboStats_0)
        Me.Controls.Add(Me.cboStats_1)
        Me.Controls.Add(Me.cboStats_2)
        Me.Controls.Add(Me.cboStats_3)
        Me.Controls.Add(Me.cboStats_4)
        Me.Controls.Add(Me.lblStats_5)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.chkStatsLeft)
        Me.Controls.Add(Me.chkChapUnderline)
        Me.Controls.Add(Me.chkShowID)
        Me.Controls.Add(Me.chkValFromLearned)
        Me.Controls.Add(Me.lblDirStyleSizeAdd)
        Me.Controls.Add(Me.lblColSc)
        Me.Controls.Add(Me.lblPerc0)
        Me.Controls.Add(Me.lblPerc100)
        Me.Controls.Add(Me.lblFurtherSettings)
        Me.Controls.Add(Me.lblColorScaleHigh)
        Me.Controls.Add(Me.lblColorScaleLow)
        Me.Controls.Add(Me.lblColorScale)
        Me.Controls.Add(Me.lblStats)
        Me.Controls.Add(Me.lblStats_0)
        Me.Controls.Add(Me.lblStats_1)
        Me.Controls.Add(Me.lblStats_2)
        Me.Controls.Add(Me.lblStats_3)
        Me.Controls.Add(Me.lblStats_4)
        Me.Controls.Add(Me.lblFurtherFilter)
        Me.Controls.Add(Me.lblStats2)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFilterOpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picColSc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cboDirStyleSizeAdd As System.Windows.Forms.ComboBox
    Public WithEvents picColSc As System.Windows.Forms.PictureBox
    Public WithEvents hsbColorScale As System.Windows.Forms.HScrollBar
    Public WithEvents chkStatsLeft As System.Windows.Forms.CheckBox
    Public WithEvents chkChapUnderline As System.Windows.Forms.CheckBox
    Public WithEvents chkShowID As System.Windows.Forms.CheckBox
    Public WithEvents chkValFromLearned As System.Windows.Forms.CheckBox
    Public WithEvents cboStats_0 As System.Windows.Forms.ComboBox
    Public WithEvents cboStats_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboStats_2 As System.Windows.Forms.ComboBox
    Public WithEvents cboStats_3 As System.Windows.Forms.ComboBox
    Public WithEvents cboStats_4 As System.Windows.Forms.ComboBox
    Public WithEvents cboFurtherFilter As System.Windows.Forms.ComboBox
    Public WithEvents lblDirStyleSizeAdd As System.Windows.Forms.Label
    Public WithEvents lblColSc As System.Windows.Forms.Label
    Public WithEvents lblPerc0 As System.Windows.Forms.Label
    Public WithEvents lblPerc100 As System.Windows.Forms.Label
    Public WithEvents lblFurtherSettings As System.Windows.Forms.Label
    Public WithEvents lblColorScaleHigh As System.Windows.Forms.Label
    Public WithEvents lblColorScaleLow As System.Windows.Forms.Label
    Public WithEvents lblColorScale As System.Windows.Forms.Label
    Public WithEvents lblStats As System.Windows.Forms.Label
    Public WithEvents lblStats_0 As System.Windows.Forms.Label
    Public WithEvents lblStats_1 As System.Windows.Forms.Label
    Public WithEvents lblStats_2 As System.Windows.Forms.Label
    Public WithEvents lblStats_3 As System.Windows.Forms.Label
    Public WithEvents lblStats_4 As System.Windows.Forms.Label
    Public WithEvents lblFurtherFilter As System.Windows.Forms.Label
    Public WithEvents lblStats2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cboStats_5 As System.Windows.Forms.ComboBox
    Public WithEvents lblStats_5 As System.Windows.Forms.Label
#End Region 
End Class
