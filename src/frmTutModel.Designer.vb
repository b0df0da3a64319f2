<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTutModel
#Region "Windows-Formular-Designer generierter Code "
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents lblRemark As System.Windows.Forms.Label
	Friend WithEvents lblModel As System.Windows.Forms.Label
	Friend WithEvents optModelEndDate As System.Windows.Forms.RadioButton
	Friend WithEvents optModelVocsPerDay As System.Windows.Forms.RadioButton
	Friend WithEvents optModelLeitner As System.Windows.Forms.RadioButton
	Friend WithEvents lblInfo As System.Windows.Forms.Label
	Friend WithEvents lblEndDate As System.Windows.Forms.Label
	Friend WithEvents lblEndDateInfo As System.Windows.Forms.Label
	Friend WithEvents lblVocsPerDayInfo As System.Windows.Forms.Label
	Friend WithEvents lblVocsPerDay As System.Windows.Forms.Label
	Friend WithEvents lblDelayInfo As System.Windows.Forms.Label
	Friend WithEvents lblDelay As System.Windows.Forms.Label
	Friend WithEvents lblNewVocsInfo As System.Windows.Forms.Label
	Friend WithEvents lblNewVocs As System.Windows.Forms.Label
	Friend WithEvents lblCalendarInfo As System.Windows.Forms.Label
	Friend WithEvents lblCalendar As System.Windows.Forms.Label
	Friend WithEvents lblCategoryInfo As System.Windows.Forms.Label
	Friend WithEvents lblModelInfo As System.Windows.Forms.Label
	Friend WithEvents lblClickOK As System.Windows.Forms.Label
	Friend WithEvents lblCalendarAgent As System.Windows.Forms.Label
	Friend WithEvents lblNewVocsAgent As System.Windows.Forms.Label
	Friend WithEvents lblDelayAgent As System.Windows.Forms.Label
	Friend WithEvents lblVocsPerDayAgent As System.Windows.Forms.Label
	Friend WithEvents lblEndDateAgent As System.Windows.Forms.Label
	Friend WithEvents pnlModel As System.Windows.Forms.Panel
	Friend WithEvents lblModelLeitnerInfo As System.Windows.Forms.Label
	Friend WithEvents lblModelVocsPerDayInfo As System.Windows.Forms.Label
	Friend WithEvents lblModelEndDateInfo As System.Windows.Forms.Label
	Friend WithEvents lblModelSummary As System.Windows.Forms.Label
	'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
	'Sie kann mit dem Windows Form-Designer verändert werden.
	'Das Verändern mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblRemark = New System.Windows.Forms.Label
        Me.lblModel = New System.Windows.Forms.Label
        Me.optModelEndDate = New System.Windows.Forms.RadioButton
        Me.optModelVocsPerDay = New System.Windows.Forms.RadioButton
        Me.optModelLeitner = New System.Windows.Forms.RadioButton
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.lblEndDateInfo = New System.Windows.Forms.Label
        Me.lblVocsPerDayInfo = New System.Windows.Forms.Label
        Me.lblVocsPerDay = New System.Windows.Forms.Label
        Me.lblDelayInfo = New System.Windows.Forms.Label
        Me.lblDelay = New System.Windows.Forms.Label
        Me.lblNewVocsInfo = New System.Windows.Forms.Label
        Me.lblNewVocs = New System.Windows.Forms.Label
        Me.lblCalendarInfo = New System.Windows.Forms.Label
        Me.lblCalendar = New System.Windows.Forms.Label
        Me.lblCategoryInfo = New System.Windows.Forms.Label
        Me.lblModelInfo = New System.Windows.Forms.Label
        Me.lblClickOK = New System.Windows.Forms.Label
        Me.lblCalendarAgent = New System.Windows.Forms.Label
        Me.lblNewVocsAgent = New System.Windows.Forms.Label
        Me.lblDelayAgent = New System.Windows.Forms.Label
        Me.lblVocsPerDayAgent = New System.Windows.Forms.Label
        Me.lblEndDateAgent = New System.Windows.Forms.Label
        Me.pnlModel = New System.Windows.Forms.Panel
        Me.lblModelLeitnerInfo = New System.Windows.Forms.Label
        Me.lblModelVocsPerDayInfo = New System.Windows.Forms.Label
        Me.lblModelEndDateInfo = New System.Windows.Forms.Label
        Me.lblModelSummary = New System.Windows.Forms.Label
        Me.pnlModel.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(576, 464)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
        Me.cmdCancel.TabIndex = 20
        Me.cmdCancel.Text = "&Abbrechen§03561§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(480, 464)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(88, 25)
        Me.cmdOK.TabIndex = 19
        Me.cmdOK.Text = "&OK§03562§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblRemark
        '
        Me.lblRemark.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblRemark.Location = New System.Drawing.Point(24, 24)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(640, 32)
        Me.lblRemark.TabIndex = 0
        Me.lblRemark.Text = "#"
        '
        'lblModel
        '
        Me.lblModel.AutoSize = True
        Me.lblModel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblModel.Location = New System.Drawing.Point(24, 72)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(340, 16)
        Me.lblModel.TabIndex = 1
        Me.lblModel.Text = "Bitte wählen Sie ein Modell für Ihr Tutorium:§03563§"
        '
        'optModelEndDate
        '
        Me.optModelEndDate.AutoSize = True
        Me.optModelEndDate.Checked = True
        Me.optModelEndDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.optModelEndDate.Location = New System.Drawing.Point(16, 12)
        Me.optModelEndDate.Name = "optModelEndDate"
        Me.optModelEndDate.Size = New System.Drawing.Size(161, 18)
        Me.optModelEndDate.TabIndex = 2
        Me.optModelEndDate.TabStop = True
        Me.optModelEndDate.Text = "festes Zieldatum§03564§"
        Me.optModelEndDate.UseVisualStyleBackColor = True
        '
        'optModelVocsPerDay
        '
        Me.optModelVocsPerDay.AutoSize = True
        Me.optModelVocsPerDay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.optModelVocsPerDay.Location = New System.Drawing.Point(16, 36)
        Me.optModelVocsPerDay.Name = "optModelVocsPerDay"
        Me.optModelVocsPerDay.Size = New System.Drawing.Size(186, 18)
        Me.optModelVocsPerDay.TabIndex = 3
        Me.optModelVocsPerDay.Text = "festes Tagespensum§03565§"
        Me.optModelVocsPerDay.UseVisualStyleBackColor = True
        '
        'optModelLeitner
        '
        Me.optModelLeitner.AutoSize = True
        Me.optModelLeitner.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.optModelLeitner.Location = New System.Drawing.Point(16, 60)
        Me.optModelLeitner.Name = "optModelLeitner"
        Me.optModelLeitner.Size = New System.Drawing.Size(194, 18)
        Me.optModelLeitner.TabIndex = 4
        Me.optModelLeitner.Text = "feste Abfrageintervalle§03566§"
        Me.optModelLeitner.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblInfo.Location = New System.Drawing.Point(24, 208)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(274, 16)
        Me.lblInfo.TabIndex = 6
        Me.lblInfo.Text = "Merkmale des gewählten Modells:§03567§"
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEndDate.Location = New System.Drawing.Point(48, 288)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(107, 14)
        Me.lblEndDate.TabIndex = 7
        Me.lblEndDate.Text = "Zieldatum:§03568§"
        '
        'lblEndDateInfo
        '
        Me.lblEndDateInfo.AutoSize = True
        Me.lblEndDateInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblEndDateInfo.Location = New System.Drawing.Point(196, 288)
        Me.lblEndDateInfo.Name = "lblEndDateInfo"
        Me.lblEndDateInfo.Size = New System.Drawing.Size(13, 14)
        Me.lblEndDateInfo.TabIndex = 8
        Me.lblEndDateInfo.Text = "#"
        '
        'lblVocsPerDayInfo
        '
        Me.lblVocsPerDayInfo.AutoSize = True
        Me.lblVocsPerDayInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblVocsPerDayInfo.Location = New System.Drawing.Point(196, 312)
        Me.lblVocsPerDayInfo.Name = "lblVocsPerDayInfo"
        Me.lblVocsPerDayInfo.Size = New System.Drawing.Size(13, 14)
        Me.lblVocsPerDayInfo.TabIndex = 10
        Me.lblVocsPerDayInfo.Text = "#"
        '
        'lblVocsPerDay
        '
        Me.lblVocsPerDay.AutoSize = True
        Me.lblVocsPerDay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblVocsPerDay.Location = New System.Drawing.Point(48, 312)
        Me.lblVocsPerDay.Name = "lblVocsPerDay"
        Me.lblVocsPerDay.Size = New System.Drawing.Size(132, 14)
        Me.lblVocsPerDay.TabIndex = 9
        Me.lblVocsPerDay.Text = "Tagespensum:§03569§"
        '
        'lblDelayInfo
        '
        Me.lblDelayInfo.AutoSize = True
        Me.lblDelayInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDelayInfo.Location = New System.Drawing.Point(196, 336)
        Me.lblDelayInfo.Name = "lblDelayInfo"
        Me.lblDelayInfo.Size = New System.Drawing.Size(13, 14)
        Me.lblDelayInfo.TabIndex = 12
        Me.lblDelayInfo.Text = "#"
        '
        'lblDelay
        '
        Me.lblDelay.AutoSize = True
        Me.lblDelay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDelay.Location = New System.Drawing.Point(48, 336)
        Me.lblDelay.Name = "lblDelay"
        Me.lblDelay.Size = New System.Drawing.Size(147, 14)
        Me.lblDelay.TabIndex = 11
        Me.lblDelay.Text = "Abfrageintervalle:§03570§"
        '
        'lblNewVocsInfo
        '
        Me.lblNewVocsInfo.AutoSize = True
        Me.lblNewVocsInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblNewVocsInfo.Location = New System.Drawing.Point(196, 360)
        Me.lblNewVocsInfo.Name = "lblNewVocsInfo"
        Me.lblNewVocsInfo.Size = New System.Drawing.Size(13, 14)
        Me.lblNewVocsInfo.TabIndex = 14
        Me.lblNewVocsInfo.Text = "#"
        '
        'lblNewVocs
        '
        Me.lblNewVocs.AutoSize = True
        Me.lblNewVocs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNewVocs.Location = New System.Drawing.Point(48, 360)
        Me.lblNewVocs.Name = "lblNewVocs"
        Me.lblNewVocs.Size = New System.Drawing.Size(128, 14)
        Me.lblNewVocs.TabIndex = 13
        Me.lblNewVocs.Text = "Neuaufnahme:§03571§"
        '
        'lblCalendarInfo
        '
        Me.lblCalendarInfo.AutoSize = True
        Me.lblCalendarInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCalendarInfo.Location = New System.Drawing.Point(196, 384)
        Me.lblCalendarInfo.Name = "lblCalendarInfo"
        Me.lblCalendarInfo.Size = New System.Drawing.Size(13, 14)
        Me.lblCalendarInfo.TabIndex = 16
        Me.lblCalendarInfo.Text = "#"
        '
        'lblCalendar
        '
        Me.lblCalendar.AutoSize = True
        Me.lblCalendar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCalendar.Location = New System.Drawing.Point(48, 384)
        Me.lblCalendar.Name = "lblCalendar"
        Me.lblCalendar.Size = New System.Drawing.Size(141, 14)
        Me.lblCalendar.TabIndex = 15
        Me.lblCalendar.Text = "Terminkalender:§03572§"
        '
        'lblCategoryInfo
        '
        Me.lblCategoryInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCategoryInfo.Location = New System.Drawing.Point(24, 416)
        Me.lblCategoryInfo.Name = "lblCategoryInfo"
        Me.lblCategoryInfo.Size = New System.Drawing.Size(624, 48)
        Me.lblCategoryInfo.TabIndex = 17
        Me.lblCategoryInfo.Text = "(Bewegen Sie die Maus über einen Begriff, um eine Erklärung anzeigen zu lassen)§0" & _
            "3573§"
        '
        'lblModelInfo
        '
        Me.lblModelInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblModelInfo.Location = New System.Drawing.Point(392, 104)
        Me.lblModelInfo.Name = "lblModelInfo"
        Me.lblModelInfo.Size = New System.Drawing.Size(248, 80)
        Me.lblModelInfo.TabIndex = 5
        Me.lblModelInfo.Text = "#"
        '
        'lblClickOK
        '
        Me.lblClickOK.AutoSize = True
        Me.lblClickOK.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblClickOK.Location = New System.Drawing.Point(24, 469)
        Me.lblClickOK.Name = "lblClickOK"
        Me.lblClickOK.Size = New System.Drawing.Size(458, 14)
        Me.lblClickOK.TabIndex = 18
        Me.lblClickOK.Text = "Klicken Sie auf OK, um weitere Einstellungen zu dem gewählten Modell vorzunehmen§" & _
            "03574§"
        '
        'lblCalendarAgent
        '
        Me.lblCalendarAgent.AutoSize = True
        Me.lblCalendarAgent.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCalendarAgent.Location = New System.Drawing.Point(168, 384)
        Me.lblCalendarAgent.Name = "lblCalendarAgent"
        Me.lblCalendarAgent.Size = New System.Drawing.Size(19, 14)
        Me.lblCalendarAgent.TabIndex = 25
        Me.lblCalendarAgent.Text = ">>"
        '
        'lblNewVocsAgent
        '
        Me.lblNewVocsAgent.AutoSize = True
        Me.lblNewVocsAgent.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblNewVocsAgent.Location = New System.Drawing.Point(168, 360)
        Me.lblNewVocsAgent.Name = "lblNewVocsAgent"
        Me.lblNewVocsAgent.Size = New System.Drawing.Size(19, 14)
        Me.lblNewVocsAgent.TabIndex = 24
        Me.lblNewVocsAgent.Text = ">>"
        '
        'lblDelayAgent
        '
        Me.lblDelayAgent.AutoSize = True
        Me.lblDelayAgent.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDelayAgent.Location = New System.Drawing.Point(168, 336)
        Me.lblDelayAgent.Name = "lblDelayAgent"
        Me.lblDelayAgent.Size = New System.Drawing.Size(19, 14)
        Me.lblDelayAgent.TabIndex = 23
        Me.lblDelayAgent.Text = ">>"
        '
        'lblVocsPerDayAgent
        '
        Me.lblVocsPerDayAgent.AutoSize = True
        Me.lblVocsPerDayAgent.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblVocsPerDayAgent.Location = New System.Drawing.Point(168, 312)
        Me.lblVocsPerDayAgent.Name = "lblVocsPerDayAgent"
        Me.lblVocsPerDayAgent.Size = New System.Drawing.Size(19, 14)
        Me.lblVocsPerDayAgent.TabIndex = 22
        Me.lblVocsPerDayAgent.Text = ">>"
        '
        'lblEndDateAgent
        '
        Me.lblEndDateAgent.AutoSize = True
        Me.lblEndDateAgent.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblEndDateAgent.Location = New System.Drawing.Point(168, 288)
        Me.lblEndDateAgent.Name = "lblEndDateAgent"
        Me.lblEndDateAgent.Size = New System.Drawing.Size(19, 14)
        Me.lblEndDateAgent.TabIndex = 21
        Me.lblEndDateAgent.Text = ">>"
        '
        'pnlModel
        '
        Me.pnlModel.BackColor = System.Drawing.SystemColors.Control
        Me.pnlModel.Controls.Add(Me.lblModelLeitnerInfo)
        Me.pnlModel.Controls.Add(Me.lblModelVocsPerDayInfo)
        Me.pnlModel.Controls.Add(Me.lblModelEndDateInfo)
        Me.pnlModel.Controls.Add(Me.optModelEndDate)
        Me.pnlModel.Controls.Add(Me.optModelVocsPerDay)
        Me.pnlModel.Controls.Add(Me.optModelLeitner)
        Me.pnlModel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlModel.Location = New System.Drawing.Point(32, 96)
        Me.pnlModel.Name = "pnlModel"
        Me.pnlModel.Size = New System.Drawing.Size(344, 88)
        Me.pnlModel.TabIndex = 26
        '
        'lblModelLeitnerInfo
        '
        Me.lblModelLeitnerInfo.AutoSize = True
        Me.lblModelLeitnerInfo.Location = New System.Drawing.Point(184, 62)
        Me.lblModelLeitnerInfo.Name = "lblModelLeitnerInfo"
        Me.lblModelLeitnerInfo.Size = New System.Drawing.Size(164, 14)
        Me.lblModelLeitnerInfo.TabIndex = 7
        Me.lblModelLeitnerInfo.Text = "(-> streng nach Leitner)§03575§"
        '
        'lblModelVocsPerDayInfo
        '
        Me.lblModelVocsPerDayInfo.AutoSize = True
        Me.lblModelVocsPerDayInfo.Location = New System.Drawing.Point(184, 38)
        Me.lblModelVocsPerDayInfo.Name = "lblModelVocsPerDayInfo"
        Me.lblModelVocsPerDayInfo.Size = New System.Drawing.Size(181, 14)
        Me.lblModelVocsPerDayInfo.TabIndex = 6
        Me.lblModelVocsPerDayInfo.Text = "(-> kontinuierliches Lernen)§03576§"
        '
        'lblModelEndDateInfo
        '
        Me.lblModelEndDateInfo.AutoSize = True
        Me.lblModelEndDateInfo.Location = New System.Drawing.Point(184, 14)
        Me.lblModelEndDateInfo.Name = "lblModelEndDateInfo"
        Me.lblModelEndDateInfo.Size = New System.Drawing.Size(175, 14)
        Me.lblModelEndDateInfo.TabIndex = 5
        Me.lblModelEndDateInfo.Text = "(-> Prüfungsvorbereitung)§03577§"
        '
        'lblModelSummary
        '
        Me.lblModelSummary.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblModelSummary.Location = New System.Drawing.Point(24, 232)
        Me.lblModelSummary.Name = "lblModelSummary"
        Me.lblModelSummary.Size = New System.Drawing.Size(624, 54)
        Me.lblModelSummary.TabIndex = 27
        Me.lblModelSummary.Text = "#"
        '
        'frmTutModel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(681, 505)
        Me.Controls.Add(Me.lblModelSummary)
        Me.Controls.Add(Me.pnlModel)
        Me.Controls.Add(Me.lblCalendarAgent)
        Me.Controls.Add(Me.lblNewVocsAgent)
        Me.Controls.Add(Me.lblDelayAgent)
        Me.Controls.Add(Me.lblVocsPerDayAgent)
        Me.Controls.Add(Me.lblEndDateAgent)
        Me.Controls.Add(Me.lblClickOK)
        Me.Controls.Add(Me.lblModelInfo)
        Me.Controls.Add(Me.lblCategoryInfo)
        Me.Controls.Add(Me.lblCalendarInfo)
        Me.Controls.Add(Me.lblCalendar)
        Me.Controls.Add(Me.lblNewVocsInfo)
        Me.Controls.Add(Me.lblNewVocs)
        Me.Controls.Add(Me.lblDelayInfo)
        Me.Controls.Add(Me.lblDelay)
        Me.Controls.Add(Me.lblVocsPerDayInfo)
        Me.Controls.Add(Me.lblVocsPerDay)
        Me.Controls.Add(Me.lblEndDateInfo)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblModel)
        Me.Controls.Add(Me.lblRemark)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTutModel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.pnlModel.ResumeLayout(False)
        Me.pnlModel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
