<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmartMobileInfo
#Region "Vom Windows Form-Designer generierter Code"
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Kann mit dem Windows Form-Designer modifiziert werden.
    'Nicht mit dem Code-Editor bearbeiten.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblPathCapt = New System.Windows.Forms.Label
        Me.lblFileCapt = New System.Windows.Forms.Label
        Me.lblEntryCapt = New System.Windows.Forms.Label
        Me.lblFolderLengthCapt = New System.Windows.Forms.Label
        Me.lblTask = New System.Windows.Forms.Label
        Me.lblProgress = New System.Windows.Forms.Label
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.txtEntry = New System.Windows.Forms.TextBox
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.picProgress = New System.Windows.Forms.PictureBox
        Me.lblTotalLengthCapt = New System.Windows.Forms.Label
        Me.lblFolderLength = New System.Windows.Forms.Label
        Me.lblTotalLength = New System.Windows.Forms.Label
        Me.picSys = New System.Windows.Forms.PictureBox
        Me.lblSysTitle = New System.Windows.Forms.Label
        Me.lblTotalFileCount = New System.Windows.Forms.Label
        Me.lblFolderFileCount = New System.Windows.Forms.Label
        Me.lblTotalFileCountCapt = New System.Windows.Forms.Label
        Me.lblFolderFileCountCapt = New System.Windows.Forms.Label
        Me.lblLinVert = New System.Windows.Forms.Label
        Me.lblDuration = New System.Windows.Forms.Label
        Me.lblDurationCapt = New System.Windows.Forms.Label
        Me.cmdOpenFolders = New System.Windows.Forms.Button
        Me.bgwSmartMobile = New System.ComponentModel.BackgroundWorker
        Me.timDuration = New System.Windows.Forms.Timer(Me.components)
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(376, 264)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(104, 26)
        Me.cmdOK.TabIndex = 223
        Me.cmdOK.Text = "S&chließen§08743§"
        Me.cmdOK.UseVisualStyleBackColor = False
        Me.cmdOK.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(376, 264)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(104, 26)
        Me.cmdCancel.TabIndex = 222
        Me.cmdCancel.Text = "Abbrechen§08744§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(16, 17)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(375, 14)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Die Grafiken werden erstellt. Bitte haben Sie etwas Geduld!§08745§"
        '
        'lblPathCapt
        '
        Me.lblPathCapt.AutoSize = True
        Me.lblPathCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPathCapt.Location = New System.Drawing.Point(16, 88)
        Me.lblPathCapt.Name = "lblPathCapt"
        Me.lblPathCapt.Size = New System.Drawing.Size(101, 14)
        Me.lblPathCapt.TabIndex = 3
        Me.lblPathCapt.Text = "Zielordner:§08746§"
        '
        'lblFileCapt
        '
        Me.lblFileCapt.AutoSize = True
        Me.lblFileCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCapt.Location = New System.Drawing.Point(16, 112)
        Me.lblFileCapt.Name = "lblFileCapt"
        Me.lblFileCapt.Size = New System.Drawing.Size(13, 14)
        Me.lblFileCapt.TabIndex = 5
        Me.lblFileCapt.Text = "#"
        '
        'lblEntryCapt
        '
        Me.lblEntryCapt.AutoSize = True
        Me.lblEntryCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryCapt.Location = New System.Drawing.Point(16, 136)
        Me.lblEntryCapt.Name = "lblEntryCapt"
        Me.lblEntryCapt.Size = New System.Drawing.Size(130, 14)
        Me.lblEntryCapt.TabIndex = 7
        Me.lblEntryCapt.Text = "Aktueller Eintrag:§08748§"
        '
        'lblFolderLengthCapt
        '
        Me.lblFolderLengthCapt.AutoSize = True
        Me.lblFolderLengthCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderLengthCapt.Location = New System.Drawing.Point(16, 200)
        Me.lblFolderLengthCapt.Name = "lblFolderLengthCapt"
        Me.lblFolderLengthCapt.Size = New System.Drawing.Size(13, 14)
        Me.lblFolderLengthCapt.TabIndex = 11
        Me.lblFolderLengthCapt.Text = "#"
        '
        'lblTask
        '
        Me.lblTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTask.AutoSize = True
        Me.lblTask.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTask.Location = New System.Drawing.Point(16, 270)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.Size = New System.Drawing.Size(0, 14)
        Me.lblTask.TabIndex = 25
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(16, 64)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(110, 14)
        Me.lblProgress.TabIndex = 2
        Me.lblProgress.Text = "Fortschritt:§08750§"
        '
        'txtFolder
        '
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Control
        Me.txtFolder.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFolder.Location = New System.Drawing.Point(120, 112)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(360, 20)
        Me.txtFolder.TabIndex = 6
        '
        'txtEntry
        '
        Me.txtEntry.BackColor = System.Drawing.SystemColors.Control
        Me.txtEntry.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEntry.Location = New System.Drawing.Point(120, 136)
        Me.txtEntry.Name = "txtEntry"
        Me.txtEntry.ReadOnly = True
        Me.txtEntry.Size = New System.Drawing.Size(360, 20)
        Me.txtEntry.TabIndex = 8
        '
        'txtPath
        '
        Me.txtPath.BackColor = System.Drawing.SystemColors.Control
        Me.txtPath.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPath.Location = New System.Drawing.Point(120, 88)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(360, 20)
        Me.txtPath.TabIndex = 4
        '
        'picProgress
        '
        Me.picProgress.BackColor = System.Drawing.SystemColors.Control
        Me.picProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProgress.Location = New System.Drawing.Point(120, 64)
        Me.picProgress.Name = "picProgress"
        Me.picProgress.Size = New System.Drawing.Size(360, 20)
        Me.picProgress.TabIndex = 237
        Me.picProgress.TabStop = False
        '
        'lblTotalLengthCapt
        '
        Me.lblTotalLengthCapt.AutoSize = True
        Me.lblTotalLengthCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalLengthCapt.Location = New System.Drawing.Point(288, 200)
        Me.lblTotalLengthCapt.Name = "lblTotalLengthCapt"
        Me.lblTotalLengthCapt.Size = New System.Drawing.Size(118, 14)
        Me.lblTotalLengthCapt.TabIndex = 18
        Me.lblTotalLengthCapt.Text = "Gesamtgröße:§08751§"
        '
        'lblFolderLength
        '
        Me.lblFolderLength.BackColor = System.Drawing.SystemColors.Control
        Me.lblFolderLength.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolderLength.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFolderLength.Location = New System.Drawing.Point(184, 200)
        Me.lblFolderLength.Name = "lblFolderLength"
        Me.lblFolderLength.Size = New System.Drawing.Size(80, 17)
        Me.lblFolderLength.TabIndex = 12
        Me.lblFolderLength.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalLength
        '
        Me.lblTotalLength.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalLength.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalLength.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalLength.Location = New System.Drawing.Point(400, 200)
        Me.lblTotalLength.Name = "lblTotalLength"
        Me.lblTotalLength.Size = New System.Drawing.Size(80, 17)
        Me.lblTotalLength.TabIndex = 19
        Me.lblTotalLength.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'picSys
        '
        Me.picSys.Location = New System.Drawing.Point(496, 40)
        Me.picSys.Name = "picSys"
        Me.picSys.Size = New System.Drawing.Size(240, 200)
        Me.picSys.TabIndex = 244
        Me.picSys.TabStop = False
        '
        'lblSysTitle
        '
        Me.lblSysTitle.AutoSize = True
        Me.lblSysTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSysTitle.Location = New System.Drawing.Point(496, 16)
        Me.lblSysTitle.Name = "lblSysTitle"
        Me.lblSysTitle.Size = New System.Drawing.Size(198, 14)
        Me.lblSysTitle.TabIndex = 24
        Me.lblSysTitle.Text = "Fortschritt im Lernsystem:§08754§"
        '
        'lblTotalFileCount
        '
        Me.lblTotalFileCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalFileCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalFileCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalFileCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalFileCount.Location = New System.Drawing.Point(400, 176)
        Me.lblTotalFileCount.Name = "lblTotalFileCount"
        Me.lblTotalFileCount.Size = New System.Drawing.Size(80, 17)
        Me.lblTotalFileCount.TabIndex = 17
        Me.lblTotalFileCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFolderFileCount
        '
        Me.lblFolderFileCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblFolderFileCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolderFileCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderFileCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFolderFileCount.Location = New System.Drawing.Point(184, 176)
        Me.lblFolderFileCount.Name = "lblFolderFileCount"
        Me.lblFolderFileCount.Size = New System.Drawing.Size(80, 17)
        Me.lblFolderFileCount.TabIndex = 10
        Me.lblFolderFileCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalFileCountCapt
        '
        Me.lblTotalFileCountCapt.AutoSize = True
        Me.lblTotalFileCountCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalFileCountCapt.Location = New System.Drawing.Point(288, 176)
        Me.lblTotalFileCountCapt.Name = "lblTotalFileCountCapt"
        Me.lblTotalFileCountCapt.Size = New System.Drawing.Size(13, 14)
        Me.lblTotalFileCountCapt.TabIndex = 16
        Me.lblTotalFileCountCapt.Text = "#"
        '
        'lblFolderFileCountCapt
        '
        Me.lblFolderFileCountCapt.AutoSize = True
        Me.lblFolderFileCountCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderFileCountCapt.Location = New System.Drawing.Point(16, 176)
        Me.lblFolderFileCountCapt.Name = "lblFolderFileCountCapt"
        Me.lblFolderFileCountCapt.Size = New System.Drawing.Size(13, 14)
        Me.lblFolderFileCountCapt.TabIndex = 9
        Me.lblFolderFileCountCapt.Text = "#"
        '
        'lblLinVert
        '
        Me.lblLinVert.BackColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinVert.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLinVert.Location = New System.Drawing.Point(276, 176)
        Me.lblLinVert.Name = "lblLinVert"
        Me.lblLinVert.Size = New System.Drawing.Size(1, 64)
        Me.lblLinVert.TabIndex = 28
        '
        'lblDuration
        '
        Me.lblDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDuration.Location = New System.Drawing.Point(400, 224)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(80, 17)
        Me.lblDuration.TabIndex = 23
        Me.lblDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDurationCapt
        '
        Me.lblDurationCapt.AutoSize = True
        Me.lblDurationCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationCapt.Location = New System.Drawing.Point(288, 224)
        Me.lblDurationCapt.Name = "lblDurationCapt"
        Me.lblDurationCapt.Size = New System.Drawing.Size(145, 14)
        Me.lblDurationCapt.TabIndex = 22
        Me.lblDurationCapt.Text = "Berechnungsdauer:§08760§"
        '
        'cmdOpenFolders
        '
        Me.cmdOpenFolders.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOpenFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOpenFolders.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpenFolders.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOpenFolders.Location = New System.Drawing.Point(488, 264)
        Me.cmdOpenFolders.Name = "cmdOpenFolders"
        Me.cmdOpenFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOpenFolders.Size = New System.Drawing.Size(248, 26)
        Me.cmdOpenFolders.TabIndex = 27
        Me.cmdOpenFolders.Text = "Zielordner im Windows-Explorer öffnen§08761§"
        Me.cmdOpenFolders.UseVisualStyleBackColor = False
        '
        'bgwSmartMobile
        '
        Me.bgwSmartMobile.WorkerReportsProgress = True
        Me.bgwSmartMobile.WorkerSupportsCancellation = True
        '
        'frmSmartMobileInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(751, 305)
        Me.Controls.Add(Me.lblDuration)
        Me.Controls.Add(Me.lblTotalFileCount)
        Me.Controls.Add(Me.lblFolderFileCount)
        Me.Controls.Add(Me.lblTotalLength)
        Me.Controls.Add(Me.lblFolderLength)
        Me.Controls.Add(Me.picProgress)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.txtEntry)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.cmdOpenFolders)
        Me.Controls.Add(Me.lblDurationCapt)
        Me.Controls.Add(Me.lblLinVert)
        Me.Controls.Add(Me.lblTotalFileCountCapt)
        Me.Controls.Add(Me.lblFolderFileCountCapt)
        Me.Controls.Add(Me.lblSysTitle)
        Me.Controls.Add(Me.picSys)
        Me.Controls.Add(Me.lblTotalLengthCapt)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblTask)
        Me.Controls.Add(Me.lblFolderLengthCapt)
        Me.Controls.Add(Me.lblEntryCapt)
        Me.Controls.Add(Me.lblFileCapt)
        Me.Controls.Add(Me.lblPathCapt)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSmartMobileInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblPathCapt As System.Windows.Forms.Label
    Friend WithEvents lblFileCapt As System.Windows.Forms.Label
    Friend WithEvents lblEntryCapt As System.Windows.Forms.Label
    Friend WithEvents lblFolderLengthCapt As System.Windows.Forms.Label
    Friend WithEvents lblTask As System.Windows.Forms.Label
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtEntry As System.Windows.Forms.TextBox
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents picProgress As System.Windows.Forms.PictureBox
    Friend WithEvents lblTotalLengthCapt As System.Windows.Forms.Label
    Friend WithEvents lblFolderLength As System.Windows.Forms.Label
    Friend WithEvents lblTotalLength As System.Windows.Forms.Label
    Friend WithEvents picSys As System.Windows.Forms.PictureBox
    Friend WithEvents lblSysTitle As System.Windows.Forms.Label
    Friend WithEvents lblTotalFileCount As System.Windows.Forms.Label
    Friend WithEvents lblFolderFileCount As System.Windows.Forms.Label
    Friend WithEvents lblTotalFileCountCapt As System.Windows.Forms.Label
    Friend WithEvents lblFolderFileCountCapt As System.Windows.Forms.Label
    Friend WithEvents lblLinVert As System.Windows.Forms.Label
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Friend WithEvents lblDurationCapt As System.Windows.Forms.Label
    Public WithEvents cmdOpenFolders As System.Windows.Forms.Button
    Friend WithEvents bgwSmartMobile As System.ComponentModel.BackgroundWorker
    Friend WithEvents timDuration As System.Windows.Forms.Timer
#End Region
End Class
