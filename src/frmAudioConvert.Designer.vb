#Region "Option-Statements"

Option Explicit On
Option Strict On

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioConvert
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.picProgress = New System.Windows.Forms.PictureBox()
        Me.cmdSettings = New System.Windows.Forms.Button()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.pnlStatus = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtSourcePathFile = New System.Windows.Forms.TextBox()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.txtEntry = New System.Windows.Forms.TextBox()
        Me.lblSourcePathFile = New System.Windows.Forms.Label()
        Me.lblEntryCapt = New System.Windows.Forms.Label()
        Me.txtDestPathFile = New System.Windows.Forms.TextBox()
        Me.lblDestPathFile = New System.Windows.Forms.Label()
        Me.lblWavToMP3 = New System.Windows.Forms.Label()
        Me.lblDuration = New System.Windows.Forms.Label()
        Me.lblTotalDuration = New System.Windows.Forms.Label()
        Me.lblTotalSizeMP3 = New System.Windows.Forms.Label()
        Me.lblTotalSizeWav = New System.Windows.Forms.Label()
        Me.lblDurationCapt = New System.Windows.Forms.Label()
        Me.lblTotalDurationCapt = New System.Windows.Forms.Label()
        Me.lblTotalSizeMP3Capt = New System.Windows.Forms.Label()
        Me.lblTotalSizeWavCapt = New System.Windows.Forms.Label()
        Me.pnlStat = New System.Windows.Forms.Panel()
        Me.lblWavCount = New System.Windows.Forms.Label()
        Me.lblWavCountCapt = New System.Windows.Forms.Label()
        Me.lblLangCapt = New System.Windows.Forms.Label()
        Me.lblLang = New System.Windows.Forms.Label()
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStatus.SuspendLayout()
        Me.pnlStat.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(408, 332)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "S&chließen§06094§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'picProgress
        '
        Me.picProgress.BackColor = System.Drawing.SystemColors.Control
        Me.picProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.picProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picProgress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picProgress.Location = New System.Drawing.Point(136, 48)
        Me.picProgress.Name = "picProgress"
        Me.picProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picProgress.Size = New System.Drawing.Size(360, 19)
        Me.picProgress.TabIndex = 59
        Me.picProgress.TabStop = False
        '
        'cmdSettings
        '
        Me.cmdSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSettings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSettings.Location = New System.Drawing.Point(24, 332)
        Me.cmdSettings.Name = "cmdSettings"
        Me.cmdSettings.Size = New System.Drawing.Size(200, 25)
        Me.cmdSettings.TabIndex = 1
        Me.cmdSettings.Text = "Einstellungen zur Umwandlung§06095§"
        Me.cmdSettings.UseVisualStyleBackColor = False
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStart.Location = New System.Drawing.Point(232, 332)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(144, 25)
        Me.cmdStart.TabIndex = 2
        Me.cmdStart.Text = "Umwandlung starten§06096§"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'pnlStatus
        '
        Me.pnlStatus.Controls.Add(Me.lblTitle)
        Me.pnlStatus.Controls.Add(Me.txtSourcePathFile)
        Me.pnlStatus.Controls.Add(Me.lblProgress)
        Me.pnlStatus.Controls.Add(Me.txtEntry)
        Me.pnlStatus.Controls.Add(Me.lblSourcePathFile)
        Me.pnlStatus.Controls.Add(Me.lblEntryCapt)
        Me.pnlStatus.Controls.Add(Me.picProgress)
        Me.pnlStatus.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlStatus.Location = New System.Drawing.Point(8, 72)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(504, 128)
        Me.pnlStatus.TabIndex = 0
        Me.pnlStatus.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(405, 14)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Die Dateien werden umgewandelt. Bitte haben Sie etwas Geduld!§06097§"
        '
        'txtSourcePathFile
        '
        Me.txtSourcePathFile.BackColor = System.Drawing.SystemColors.Control
        Me.txtSourcePathFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtSourcePathFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSourcePathFile.Location = New System.Drawing.Point(136, 72)
        Me.txtSourcePathFile.Name = "txtSourcePathFile"
        Me.txtSourcePathFile.ReadOnly = True
        Me.txtSourcePathFile.Size = New System.Drawing.Size(360, 20)
        Me.txtSourcePathFile.TabIndex = 3
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(16, 48)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(110, 14)
        Me.lblProgress.TabIndex = 1
        Me.lblProgress.Text = "Fortschritt:§06098§"
        '
        'txtEntry
        '
        Me.txtEntry.BackColor = System.Drawing.SystemColors.Control
        Me.txtEntry.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEntry.Location = New System.Drawing.Point(136, 96)
        Me.txtEntry.Name = "txtEntry"
        Me.txtEntry.ReadOnly = True
        Me.txtEntry.Size = New System.Drawing.Size(360, 20)
        Me.txtEntry.TabIndex = 7
        '
        'lblSourcePathFile
        '
        Me.lblSourcePathFile.AutoSize = True
        Me.lblSourcePathFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourcePathFile.Location = New System.Drawing.Point(16, 72)
        Me.lblSourcePathFile.Name = "lblSourcePathFile"
        Me.lblSourcePathFile.Size = New System.Drawing.Size(99, 14)
        Me.lblSourcePathFile.TabIndex = 2
        Me.lblSourcePathFile.Text = "Quelldatei:§06099§"
        '
        'lblEntryCapt
        '
        Me.lblEntryCapt.AutoSize = True
        Me.lblEntryCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryCapt.Location = New System.Drawing.Point(16, 96)
        Me.lblEntryCapt.Name = "lblEntryCapt"
        Me.lblEntryCapt.Size = New System.Drawing.Size(144, 14)
        Me.lblEntryCapt.TabIndex = 6
        Me.lblEntryCapt.Text = "Aktuelle Vertonung:§06100§"
        '
        'txtDestPathFile
        '
        Me.txtDestPathFile.BackColor = System.Drawing.SystemColors.Control
        Me.txtDestPathFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestPathFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDestPathFile.Location = New System.Drawing.Point(104, 48)
        Me.txtDestPathFile.Name = "txtDestPathFile"
        Me.txtDestPathFile.ReadOnly = True
        Me.txtDestPathFile.Size = New System.Drawing.Size(400, 20)
        Me.txtDestPathFile.TabIndex = 5
        '
        'lblDestPathFile
        '
        Me.lblDestPathFile.AutoSize = True
        Me.lblDestPathFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDestPathFile.Location = New System.Drawing.Point(24, 48)
        Me.lblDestPathFile.Name = "lblDestPathFile"
        Me.lblDestPathFile.Size = New System.Drawing.Size(92, 14)
        Me.lblDestPathFile.TabIndex = 4
        Me.lblDestPathFile.Text = "Zieldatei:§06101§"
        '
        'lblWavToMP3
        '
        Me.lblWavToMP3.AutoSize = True
        Me.lblWavToMP3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWavToMP3.Location = New System.Drawing.Point(16, 8)
        Me.lblWavToMP3.Name = "lblWavToMP3"
        Me.lblWavToMP3.Size = New System.Drawing.Size(329, 14)
        Me.lblWavToMP3.TabIndex = 60
        Me.lblWavToMP3.Text = "Statistik für die neu umgewandelten Vertonungen:§06102§"
        '
        'lblDuration
        '
        Me.lblDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDuration.Location = New System.Drawing.Point(136, 84)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(80, 17)
        Me.lblDuration.TabIndex = 11
        Me.lblDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalDuration
        '
        Me.lblTotalDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalDuration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalDuration.Location = New System.Drawing.Point(136, 60)
        Me.lblTotalDuration.Name = "lblTotalDuration"
        Me.lblTotalDuration.Size = New System.Drawing.Size(80, 17)
        Me.lblTotalDuration.TabIndex = 9
        Me.lblTotalDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalSizeMP3
        '
        Me.lblTotalSizeMP3.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalSizeMP3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalSizeMP3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeMP3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalSizeMP3.Location = New System.Drawing.Point(400, 60)
        Me.lblTotalSizeMP3.Name = "lblTotalSizeMP3"
        Me.lblTotalSizeMP3.Size = New System.Drawing.Size(96, 17)
        Me.lblTotalSizeMP3.TabIndex = 15
        Me.lblTotalSizeMP3.Text = "KB§06103§"
        Me.lblTotalSizeMP3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalSizeWav
        '
        Me.lblTotalSizeWav.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalSizeWav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalSizeWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeWav.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalSizeWav.Location = New System.Drawing.Point(400, 36)
        Me.lblTotalSizeWav.Name = "lblTotalSizeWav"
        Me.lblTotalSizeWav.Size = New System.Drawing.Size(96, 17)
        Me.lblTotalSizeWav.TabIndex = 13
        Me.lblTotalSizeWav.Text = "KB§06104§"
        Me.lblTotalSizeWav.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDurationCapt
        '
        Me.lblDurationCapt.AutoSize = True
        Me.lblDurationCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationCapt.Location = New System.Drawing.Point(16, 84)
        Me.lblDurationCapt.Name = "lblDurationCapt"
        Me.lblDurationCapt.Size = New System.Drawing.Size(145, 14)
        Me.lblDurationCapt.TabIndex = 10
        Me.lblDurationCapt.Text = "Berechnungsdauer:§06105§"
        '
        'lblTotalDurationCapt
        '
        Me.lblTotalDurationCapt.AutoSize = True
        Me.lblTotalDurationCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDurationCapt.Location = New System.Drawing.Point(16, 60)
        Me.lblTotalDurationCapt.Name = "lblTotalDurationCapt"
        Me.lblTotalDurationCapt.Size = New System.Drawing.Size(133, 14)
        Me.lblTotalDurationCapt.TabIndex = 8
        Me.lblTotalDurationCapt.Text = "Gesamt-Spielzeit:§06106§"
        '
        'lblTotalSizeMP3Capt
        '
        Me.lblTotalSizeMP3Capt.AutoSize = True
        Me.lblTotalSizeMP3Capt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeMP3Capt.Location = New System.Drawing.Point(272, 60)
        Me.lblTotalSizeMP3Capt.Name = "lblTotalSizeMP3Capt"
        Me.lblTotalSizeMP3Capt.Size = New System.Drawing.Size(141, 14)
        Me.lblTotalSizeMP3Capt.TabIndex = 14
        Me.lblTotalSizeMP3Capt.Text = "Gesamtgröße MP3:§06107§"
        '
        'lblTotalSizeWavCapt
        '
        Me.lblTotalSizeWavCapt.AutoSize = True
        Me.lblTotalSizeWavCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeWavCapt.Location = New System.Drawing.Point(272, 36)
        Me.lblTotalSizeWavCapt.Name = "lblTotalSizeWavCapt"
        Me.lblTotalSizeWavCapt.Size = New System.Drawing.Size(147, 14)
        Me.lblTotalSizeWavCapt.TabIndex = 12
        Me.lblTotalSizeWavCapt.Text = "Gesamtgröße WAV:§06108§"
        '
        'pnlStat
        '
        Me.pnlStat.Controls.Add(Me.lblWavCount)
        Me.pnlStat.Controls.Add(Me.lblDuration)
        Me.pnlStat.Controls.Add(Me.lblTotalDuration)
        Me.pnlStat.Controls.Add(Me.lblTotalSizeMP3)
        Me.pnlStat.Controls.Add(Me.lblTotalSizeWav)
        Me.pnlStat.Controls.Add(Me.lblWavCountCapt)
        Me.pnlStat.Controls.Add(Me.lblWavToMP3)
        Me.pnlStat.Controls.Add(Me.lblTotalSizeWavCapt)
        Me.pnlStat.Controls.Add(Me.lblTotalSizeMP3Capt)
        Me.pnlStat.Controls.Add(Me.lblTotalDurationCapt)
        Me.pnlStat.Controls.Add(Me.lblDurationCapt)
        Me.pnlStat.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlStat.Location = New System.Drawing.Point(8, 208)
        Me.pnlStat.Name = "pnlStat"
        Me.pnlStat.Size = New System.Drawing.Size(504, 112)
        Me.pnlStat.TabIndex = 4
        Me.pnlStat.Visible = False
        '
        'lblWavCount
        '
        Me.lblWavCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblWavCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWavCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWavCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWavCount.Location = New System.Drawing.Point(136, 36)
        Me.lblWavCount.Name = "lblWavCount"
        Me.lblWavCount.Size = New System.Drawing.Size(80, 17)
        Me.lblWavCount.TabIndex = 62
        Me.lblWavCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblWavCountCapt
        '
        Me.lblWavCountCapt.AutoSize = True
        Me.lblWavCountCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWavCountCapt.Location = New System.Drawing.Point(16, 36)
        Me.lblWavCountCapt.Name = "lblWavCountCapt"
        Me.lblWavCountCapt.Size = New System.Drawing.Size(144, 14)
        Me.lblWavCountCapt.TabIndex = 61
        Me.lblWavCountCapt.Text = "Anzahl der Dateien:§06109§"
        '
        'lblLangCapt
        '
        Me.lblLangCapt.AutoSize = True
        Me.lblLangCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLangCapt.Location = New System.Drawing.Point(24, 24)
        Me.lblLangCapt.Name = "lblLangCapt"
        Me.lblLangCapt.Size = New System.Drawing.Size(97, 14)
        Me.lblLangCapt.TabIndex = 6
        Me.lblLangCapt.Text = "Sprache:§06110§"
        '
        'lblLang
        '
        Me.lblLang.AutoSize = True
        Me.lblLang.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLang.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLang.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLang.Location = New System.Drawing.Point(104, 24)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.Size = New System.Drawing.Size(22, 14)
        Me.lblLang.TabIndex = 63
        Me.lblLang.Text = "     "
        Me.lblLang.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmAudioConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(522, 374)
        Me.Controls.Add(Me.lblLang)
        Me.Controls.Add(Me.lblLangCapt)
        Me.Controls.Add(Me.pnlStat)
        Me.Controls.Add(Me.pnlStatus)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.cmdSettings)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtDestPathFile)
        Me.Controls.Add(Me.lblDestPathFile)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAudioConvert"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.pnlStat.ResumeLayout(False)
        Me.pnlStat.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents picProgress As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSettings As System.Windows.Forms.Button
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents txtSourcePathFile As System.Windows.Forms.TextBox
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents txtEntry As System.Windows.Forms.TextBox
    Friend WithEvents lblSourcePathFile As System.Windows.Forms.Label
    Friend WithEvents txtDestPathFile As System.Windows.Forms.TextBox
    Friend WithEvents lblDestPathFile As System.Windows.Forms.Label
    Friend WithEvents lblEntryCapt As System.Windows.Forms.Label
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Friend WithEvents lblTotalDuration As System.Windows.Forms.Label
    Friend WithEvents lblTotalSizeMP3 As System.Windows.Forms.Label
    Friend WithEvents lblTotalSizeWav As System.Windows.Forms.Label
    Friend WithEvents lblDurationCapt As System.Windows.Forms.Label
    Friend WithEvents lblTotalDurationCapt As System.Windows.Forms.Label
    Friend WithEvents lblTotalSizeMP3Capt As System.Windows.Forms.Label
    Friend WithEvents lblTotalSizeWavCapt As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblWavToMP3 As System.Windows.Forms.Label
    Friend WithEvents pnlStat As System.Windows.Forms.Panel
    Friend WithEvents lblWavCount As System.Windows.Forms.Label
    Friend WithEvents lblWavCountCapt As System.Windows.Forms.Label
    Friend WithEvents lblLangCapt As System.Windows.Forms.Label
    Friend WithEvents lblLang As System.Windows.Forms.Label
End Class
