<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmartAudioInfo
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPathCapt = New System.Windows.Forms.Label
        Me.lblFileCapt = New System.Windows.Forms.Label
        Me.lblEntryCapt = New System.Windows.Forms.Label
        Me.lblFileSizeWavCapt = New System.Windows.Forms.Label
        Me.lblFileSizeMP3Capt = New System.Windows.Forms.Label
        Me.lblTask = New System.Windows.Forms.Label
        Me.lblProgress = New System.Windows.Forms.Label
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.txtEntry = New System.Windows.Forms.TextBox
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.picProgress = New System.Windows.Forms.PictureBox
        Me.lblTotalSizeMP3Capt = New System.Windows.Forms.Label
        Me.lblTotalSizeWavCapt = New System.Windows.Forms.Label
        Me.lblFileSizeWav = New System.Windows.Forms.Label
        Me.lblFileSizeMP3 = New System.Windows.Forms.Label
        Me.lblTotalSizeWav = New System.Windows.Forms.Label
        Me.lblTotalSizeMP3 = New System.Windows.Forms.Label
        Me.picSys = New System.Windows.Forms.PictureBox
        Me.lblSysTitle = New System.Windows.Forms.Label
        Me.lblTotalDuration = New System.Windows.Forms.Label
        Me.lblFileDuration = New System.Windows.Forms.Label
        Me.lblTotalDurationCapt = New System.Windows.Forms.Label
        Me.lblFileDurationCapt = New System.Windows.Forms.Label
        Me.lblLinVert = New System.Windows.Forms.Label
        Me.lblDuration = New System.Windows.Forms.Label
        Me.lblDurationCapt = New System.Windows.Forms.Label
        Me.cmdOpenFolders = New System.Windows.Forms.Button
        Me.chkShowMP3Compression = New System.Windows.Forms.CheckBox
        Me.lblSkip = New System.Windows.Forms.Label
        Me.bgwSmartAudio = New System.ComponentModel.BackgroundWorker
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
        Me.cmdOK.Location = New System.Drawing.Point(376, 368)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(104, 26)
        Me.cmdOK.TabIndex = 223
        Me.cmdOK.Text = "S&chließen§03113§"
        Me.cmdOK.UseVisualStyleBackColor = False
        Me.cmdOK.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(376, 368)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(104, 26)
        Me.cmdCancel.TabIndex = 222
        Me.cmdCancel.Text = "Abbrechen§03114§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(16, 17)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(369, 14)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Die Dateien werden erstellt. Bitte haben Sie etwas Geduld!§03115§"
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(16, 40)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(464, 72)
        Me.lblInfo.TabIndex = 1
        Me.lblInfo.Text = "#"
        '
        'lblPathCapt
        '
        Me.lblPathCapt.AutoSize = True
        Me.lblPathCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPathCapt.Location = New System.Drawing.Point(16, 152)
        Me.lblPathCapt.Name = "lblPathCapt"
        Me.lblPathCapt.Size = New System.Drawing.Size(101, 14)
        Me.lblPathCapt.TabIndex = 3
        Me.lblPathCapt.Text = "Zielordner:§03116§"
        '
        'lblFileCapt
        '
        Me.lblFileCapt.AutoSize = True
        Me.lblFileCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCapt.Location = New System.Drawing.Point(16, 176)
        Me.lblFileCapt.Name = "lblFileCapt"
        Me.lblFileCapt.Size = New System.Drawing.Size(117, 14)
        Me.lblFileCapt.TabIndex = 5
        Me.lblFileCapt.Text = "Aktuelle Datei:§03117§"
        '
        'lblEntryCapt
        '
        Me.lblEntryCapt.AutoSize = True
        Me.lblEntryCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryCapt.Location = New System.Drawing.Point(16, 200)
        Me.lblEntryCapt.Name = "lblEntryCapt"
        Me.lblEntryCapt.Size = New System.Drawing.Size(132, 14)
        Me.lblEntryCapt.TabIndex = 7
        Me.lblEntryCapt.Text = "Aktueller Eintrag:§03118§"
        '
        'lblFileSizeWavCapt
        '
        Me.lblFileSizeWavCapt.AutoSize = True
        Me.lblFileSizeWavCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSizeWavCapt.Location = New System.Drawing.Point(16, 264)
        Me.lblFileSizeWavCapt.Name = "lblFileSizeWavCapt"
        Me.lblFileSizeWavCapt.Size = New System.Drawing.Size(204, 14)
        Me.lblFileSizeWavCapt.TabIndex = 11
        Me.lblFileSizeWavCapt.Text = "Größe der aktuellen WAV-Datei:§03119§"
        '
        'lblFileSizeMP3Capt
        '
        Me.lblFileSizeMP3Capt.AutoSize = True
        Me.lblFileSizeMP3Capt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSizeMP3Capt.Location = New System.Drawing.Point(16, 288)
        Me.lblFileSizeMP3Capt.Name = "lblFileSizeMP3Capt"
        Me.lblFileSizeMP3Capt.Size = New System.Drawing.Size(188, 14)
        Me.lblFileSizeMP3Capt.TabIndex = 13
        Me.lblFileSizeMP3Capt.Text = "Größe der letzten MP3-Datei:§03120§"
        '
        'lblTask
        '
        Me.lblTask.AutoSize = True
        Me.lblTask.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTask.Location = New System.Drawing.Point(16, 372)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.Size = New System.Drawing.Size(0, 14)
        Me.lblTask.TabIndex = 25
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(16, 128)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(110, 14)
        Me.lblProgress.TabIndex = 2
        Me.lblProgress.Text = "Fortschritt:§03121§"
        '
        'txtFile
        '
        Me.txtFile.BackColor = System.Drawing.SystemColors.Control
        Me.txtFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFile.Location = New System.Drawing.Point(120, 176)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.Size = New System.Drawing.Size(360, 20)
        Me.txtFile.TabIndex = 6
        '
        'txtEntry
        '
        Me.txtEntry.BackColor = System.Drawing.SystemColors.Control
        Me.txtEntry.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEntry.Location = New System.Drawing.Point(120, 200)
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
        Me.txtPath.Location = New System.Drawing.Point(120, 152)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(360, 20)
        Me.txtPath.TabIndex = 4
        '
        'picProgress
        '
        Me.picProgress.BackColor = System.Drawing.SystemColors.Control
        Me.picProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProgress.Location = New System.Drawing.Point(120, 128)
        Me.picProgress.Name = "picProgress"
        Me.picProgress.Size = New System.Drawing.Size(360, 20)
        Me.picProgress.TabIndex = 237
        Me.picProgress.TabStop = False
        '
        'lblTotalSizeMP3Capt
        '
        Me.lblTotalSizeMP3Capt.AutoSize = True
        Me.lblTotalSizeMP3Capt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeMP3Capt.Location = New System.Drawing.Point(288, 288)
        Me.lblTotalSizeMP3Capt.Name = "lblTotalSizeMP3Capt"
        Me.lblTotalSizeMP3Capt.Size = New System.Drawing.Size(141, 14)
        Me.lblTotalSizeMP3Capt.TabIndex = 20
        Me.lblTotalSizeMP3Capt.Text = "Gesamtgröße MP3:§03122§"
        '
        'lblTotalSizeWavCapt
        '
        Me.lblTotalSizeWavCapt.AutoSize = True
        Me.lblTotalSizeWavCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeWavCapt.Location = New System.Drawing.Point(288, 264)
        Me.lblTotalSizeWavCapt.Name = "lblTotalSizeWavCapt"
        Me.lblTotalSizeWavCapt.Size = New System.Drawing.Size(147, 14)
        Me.lblTotalSizeWavCapt.TabIndex = 18
        Me.lblTotalSizeWavCapt.Text = "Gesamtgröße WAV:§03123§"
        '
        'lblFileSizeWav
        '
        Me.lblFileSizeWav.BackColor = System.Drawing.SystemColors.Control
        Me.lblFileSizeWav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileSizeWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSizeWav.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFileSizeWav.Location = New System.Drawing.Point(184, 264)
        Me.lblFileSizeWav.Name = "lblFileSizeWav"
        Me.lblFileSizeWav.Size = New System.Drawing.Size(80, 17)
        Me.lblFileSizeWav.TabIndex = 12
        Me.lblFileSizeWav.Text = "KB§03124§"
        Me.lblFileSizeWav.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFileSizeMP3
        '
        Me.lblFileSizeMP3.BackColor = System.Drawing.SystemColors.Control
        Me.lblFileSizeMP3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileSizeMP3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSizeMP3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFileSizeMP3.Location = New System.Drawing.Point(184, 288)
        Me.lblFileSizeMP3.Name = "lblFileSizeMP3"
        Me.lblFileSizeMP3.Size = New System.Drawing.Size(80, 17)
        Me.lblFileSizeMP3.TabIndex = 14
        Me.lblFileSizeMP3.Text = "KB§03125§"
        Me.lblFileSizeMP3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalSizeWav
        '
        Me.lblTotalSizeWav.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalSizeWav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalSizeWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeWav.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalSizeWav.Location = New System.Drawing.Point(400, 264)
        Me.lblTotalSizeWav.Name = "lblTotalSizeWav"
        Me.lblTotalSizeWav.Size = New System.Drawing.Size(80, 17)
        Me.lblTotalSizeWav.TabIndex = 19
        Me.lblTotalSizeWav.Text = "KB§03126§"
        Me.lblTotalSizeWav.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalSizeMP3
        '
        Me.lblTotalSizeMP3.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalSizeMP3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalSizeMP3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeMP3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalSizeMP3.Location = New System.Drawing.Point(400, 288)
        Me.lblTotalSizeMP3.Name = "lblTotalSizeMP3"
        Me.lblTotalSizeMP3.Size = New System.Drawing.Size(80, 17)
        Me.lblTotalSizeMP3.TabIndex = 21
        Me.lblTotalSizeMP3.Text = "KB§03127§"
        Me.lblTotalSizeMP3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'picSys
        '
        Me.picSys.Location = New System.Drawing.Point(496, 40)
        Me.picSys.Name = "picSys"
        Me.picSys.Size = New System.Drawing.Size(240, 296)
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
        Me.lblSysTitle.Text = "Fortschritt im Lernsystem:§03128§"
        '
        'lblTotalDuration
        '
        Me.lblTotalDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalDuration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalDuration.Location = New System.Drawing.Point(400, 240)
        Me.lblTotalDuration.Name = "lblTotalDuration"
        Me.lblTotalDuration.Size = New System.Drawing.Size(80, 17)
        Me.lblTotalDuration.TabIndex = 17
        Me.lblTotalDuration.Text = "0:00 Min§03129§"
        Me.lblTotalDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFileDuration
        '
        Me.lblFileDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblFileDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileDuration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFileDuration.Location = New System.Drawing.Point(184, 240)
        Me.lblFileDuration.Name = "lblFileDuration"
        Me.lblFileDuration.Size = New System.Drawing.Size(80, 17)
        Me.lblFileDuration.TabIndex = 10
        Me.lblFileDuration.Text = "0:00 Min§03130§"
        Me.lblFileDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalDurationCapt
        '
        Me.lblTotalDurationCapt.AutoSize = True
        Me.lblTotalDurationCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDurationCapt.Location = New System.Drawing.Point(288, 240)
        Me.lblTotalDurationCapt.Name = "lblTotalDurationCapt"
        Me.lblTotalDurationCapt.Size = New System.Drawing.Size(133, 14)
        Me.lblTotalDurationCapt.TabIndex = 16
        Me.lblTotalDurationCapt.Text = "Gesamt-Spielzeit:§03131§"
        '
        'lblFileDurationCapt
        '
        Me.lblFileDurationCapt.AutoSize = True
        Me.lblFileDurationCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileDurationCapt.Location = New System.Drawing.Point(16, 240)
        Me.lblFileDurationCapt.Name = "lblFileDurationCapt"
        Me.lblFileDurationCapt.Size = New System.Drawing.Size(202, 14)
        Me.lblFileDurationCapt.TabIndex = 9
        Me.lblFileDurationCapt.Text = "Dauer der aktuellen WAV-Datei:§03132§"
        '
        'lblLinVert
        '
        Me.lblLinVert.BackColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinVert.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLinVert.Location = New System.Drawing.Point(276, 240)
        Me.lblLinVert.Name = "lblLinVert"
        Me.lblLinVert.Size = New System.Drawing.Size(1, 88)
        Me.lblLinVert.TabIndex = 28
        '
        'lblDuration
        '
        Me.lblDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDuration.Location = New System.Drawing.Point(400, 312)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(80, 17)
        Me.lblDuration.TabIndex = 23
        Me.lblDuration.Text = "0:00 Min§03133§"
        Me.lblDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDurationCapt
        '
        Me.lblDurationCapt.AutoSize = True
        Me.lblDurationCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationCapt.Location = New System.Drawing.Point(288, 312)
        Me.lblDurationCapt.Name = "lblDurationCapt"
        Me.lblDurationCapt.Size = New System.Drawing.Size(145, 14)
        Me.lblDurationCapt.TabIndex = 22
        Me.lblDurationCapt.Text = "Berechnungsdauer:§03134§"
        '
        'cmdOpenFolders
        '
        Me.cmdOpenFolders.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOpenFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOpenFolders.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpenFolders.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOpenFolders.Location = New System.Drawing.Point(488, 368)
        Me.cmdOpenFolders.Name = "cmdOpenFolders"
        Me.cmdOpenFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOpenFolders.Size = New System.Drawing.Size(248, 26)
        Me.cmdOpenFolders.TabIndex = 27
        Me.cmdOpenFolders.Text = "Zielordner im Windows-Explorer öffnen§03136§"
        Me.cmdOpenFolders.UseVisualStyleBackColor = False
        '
        'chkShowMP3Compression
        '
        Me.chkShowMP3Compression.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowMP3Compression.AutoSize = True
        Me.chkShowMP3Compression.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkShowMP3Compression.Location = New System.Drawing.Point(16, 312)
        Me.chkShowMP3Compression.Name = "chkShowMP3Compression"
        Me.chkShowMP3Compression.Size = New System.Drawing.Size(257, 18)
        Me.chkShowMP3Compression.TabIndex = 15
        Me.chkShowMP3Compression.Text = "MP3-Kompression: Fortschritt anzeigen§03137§"
        Me.chkShowMP3Compression.UseVisualStyleBackColor = True
        '
        'lblSkip
        '
        Me.lblSkip.BackColor = System.Drawing.SystemColors.Control
        Me.lblSkip.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSkip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSkip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSkip.Location = New System.Drawing.Point(16, 342)
        Me.lblSkip.Name = "lblSkip"
        Me.lblSkip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSkip.Size = New System.Drawing.Size(720, 20)
        Me.lblSkip.TabIndex = 246
        Me.lblSkip.Text = "#"
        Me.lblSkip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSkip.Visible = False
        '
        'bgwSmartAudio
        '
        Me.bgwSmartAudio.WorkerReportsProgress = True
        Me.bgwSmartAudio.WorkerSupportsCancellation = True
        '
        'timDuration
        '
        '
        'frmSmartAudioInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(751, 412)
        Me.Controls.Add(Me.lblDuration)
        Me.Controls.Add(Me.lblTotalDuration)
        Me.Controls.Add(Me.lblFileDuration)
        Me.Controls.Add(Me.lblTotalSizeMP3)
        Me.Controls.Add(Me.lblTotalSizeWav)
        Me.Controls.Add(Me.lblFileSizeMP3)
        Me.Controls.Add(Me.lblFileSizeWav)
        Me.Controls.Add(Me.picProgress)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.txtEntry)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.lblSkip)
        Me.Controls.Add(Me.chkShowMP3Compression)
        Me.Controls.Add(Me.cmdOpenFolders)
        Me.Controls.Add(Me.lblDurationCapt)
        Me.Controls.Add(Me.lblLinVert)
        Me.Controls.Add(Me.lblTotalDurationCapt)
        Me.Controls.Add(Me.lblFileDurationCapt)
        Me.Controls.Add(Me.lblSysTitle)
        Me.Controls.Add(Me.picSys)
        Me.Controls.Add(Me.lblTotalSizeMP3Capt)
        Me.Controls.Add(Me.lblTotalSizeWavCapt)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblTask)
        Me.Controls.Add(Me.lblFileSizeMP3Capt)
        Me.Controls.Add(Me.lblFileSizeWavCapt)
        Me.Controls.Add(Me.lblEntryCapt)
        Me.Controls.Add(Me.lblFileCapt)
        Me.Controls.Add(Me.lblPathCapt)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSmartAudioInfo"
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
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblPathCapt As System.Windows.Forms.Label
    Friend WithEvents lblFileCapt As System.Windows.Forms.Label
    Friend WithEvents lblEntryCapt As System.Windows.Forms.Label
    Friend WithEvents lblFileSizeWavCapt As System.Windows.Forms.Label
    Friend WithEvents lblFileSizeMP3Capt As System.Windows.Forms.Label
    Friend WithEvents lblTask As System.Windows.Forms.Label
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents txtEntry As System.Windows.Forms.TextBox
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents picProgress As System.Windows.Forms.PictureBox
    Friend WithEvents lblTotalSizeMP3Capt As System.Windows.Forms.Label
    Friend WithEvents lblTotalSizeWavCapt As System.Windows.Forms.Label
    Friend WithEvents lblFileSizeWav As System.Windows.Forms.Label
    Friend WithEvents lblFileSizeMP3 As System.Windows.Forms.Label
    Friend WithEvents lblTotalSizeWav As System.Windows.Forms.Label
    Friend WithEvents lblTotalSizeMP3 As System.Windows.Forms.Label
    Friend WithEvents picSys As System.Windows.Forms.PictureBox
    Friend WithEvents lblSysTitle As System.Windows.Forms.Label
    Friend WithEvents lblTotalDuration As System.Windows.Forms.Label
    Friend WithEvents lblFileDuration As System.Windows.Forms.Label
    Friend WithEvents lblTotalDurationCapt As System.Windows.Forms.Label
    Friend WithEvents lblFileDurationCapt As System.Windows.Forms.Label
    Friend WithEvents lblLinVert As System.Windows.Forms.Label
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Friend WithEvents lblDurationCapt As System.Windows.Forms.Label
    Public WithEvents cmdOpenFolders As System.Windows.Forms.Button
    Friend WithEvents chkShowMP3Compression As System.Windows.Forms.CheckBox
    Public WithEvents lblSkip As System.Windows.Forms.Label
    Friend WithEvents bgwSmartAudio As System.ComponentModel.BackgroundWorker
    Friend WithEvents timDuration As System.Windows.Forms.Timer
End Class
