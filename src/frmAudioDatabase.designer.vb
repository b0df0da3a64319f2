<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioDatabase
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtAdd2 = New System.Windows.Forms.TextBox
        Me.txtAdd3 = New System.Windows.Forms.TextBox
        Me.txtCopyright = New System.Windows.Forms.TextBox
        Me.cboRegion = New System.Windows.Forms.ComboBox
        Me.lblTwinCount = New System.Windows.Forms.Label
        Me.cboAddOn = New System.Windows.Forms.ComboBox
        Me.cboAdd1 = New System.Windows.Forms.ComboBox
        Me.cboSpeaker = New System.Windows.Forms.ComboBox
        Me.cboSex = New System.Windows.Forms.ComboBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.picProgress = New System.Windows.Forms.PictureBox
        Me.cmdStart = New System.Windows.Forms.Button
        Me.pnlStatus = New System.Windows.Forms.Panel
        Me.lblProspectiveEnd = New System.Windows.Forms.Label
        Me.txtDestFolderFile = New System.Windows.Forms.TextBox
        Me.lblDestPathFileCapt = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtSourcePathFile = New System.Windows.Forms.TextBox
        Me.lblProgress = New System.Windows.Forms.Label
        Me.txtEntry = New System.Windows.Forms.TextBox
        Me.lblSourcePathFile = New System.Windows.Forms.Label
        Me.lblEntryCapt = New System.Windows.Forms.Label
        Me.lblWavToMP3 = New System.Windows.Forms.Label
        Me.lblDuration = New System.Windows.Forms.Label
        Me.lblTotalDuration = New System.Windows.Forms.Label
        Me.lblTotalSizeMP3 = New System.Windows.Forms.Label
        Me.lblTotalSizeWav = New System.Windows.Forms.Label
        Me.lblDurationCapt = New System.Windows.Forms.Label
        Me.lblTotalDurationCapt = New System.Windows.Forms.Label
        Me.lblTotalSizeMP3Capt = New System.Windows.Forms.Label
        Me.lblTotalSizeWavCapt = New System.Windows.Forms.Label
        Me.pnlStat = New System.Windows.Forms.Panel
        Me.lblTwinCountCapt = New System.Windows.Forms.Label
        Me.lblWavCount = New System.Windows.Forms.Label
        Me.lblWavCountCapt = New System.Windows.Forms.Label
        Me.lstSourceColls = New System.Windows.Forms.CheckedListBox
        Me.lblSourceColls = New System.Windows.Forms.Label
        Me.cmdSourceCollAll = New System.Windows.Forms.Button
        Me.cmdSourceCollNone = New System.Windows.Forms.Button
        Me.lblRegion = New System.Windows.Forms.Label
        Me.txtYear = New System.Windows.Forms.TextBox
        Me.lblYear = New System.Windows.Forms.Label
        Me.lblSpeaker = New System.Windows.Forms.Label
        Me.lblSex = New System.Windows.Forms.Label
        Me.lblAdd1 = New System.Windows.Forms.Label
        Me.lblAdd2 = New System.Windows.Forms.Label
        Me.lblAdd3 = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.cboLang = New System.Windows.Forms.ComboBox
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.chkSaveOldFolderFile = New System.Windows.Forms.CheckBox
        Me.cmdConvertAll = New System.Windows.Forms.Button
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStatus.SuspendLayout()
        Me.pnlStat.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtAdd2
        '
        Me.txtAdd2.BackColor = System.Drawing.SystemColors.Window
        Me.txtAdd2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtAdd2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdd2.Location = New System.Drawing.Point(504, 188)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(264, 20)
        Me.txtAdd2.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.txtAdd2, "Zusatzfeld für künftige Erweiterungen§06931§")
        '
        'txtAdd3
        '
        Me.txtAdd3.BackColor = System.Drawing.SystemColors.Window
        Me.txtAdd3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtAdd3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdd3.Location = New System.Drawing.Point(504, 212)
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(264, 20)
        Me.txtAdd3.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.txtAdd3, "Zusatzfeld für künftige Erweiterungen§06932§")
        '
        'txtCopyright
        '
        Me.txtCopyright.BackColor = System.Drawing.SystemColors.Window
        Me.txtCopyright.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtCopyright.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCopyright.Location = New System.Drawing.Point(504, 140)
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.Size = New System.Drawing.Size(264, 20)
        Me.txtCopyright.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.txtCopyright, "Copyright / Quelle der Vertonung§06933§")
        '
        'cboRegion
        '
        Me.cboRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegion.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboRegion.FormattingEnabled = True
        Me.cboRegion.Location = New System.Drawing.Point(504, 44)
        Me.cboRegion.Name = "cboRegion"
        Me.cboRegion.Size = New System.Drawing.Size(264, 22)
        Me.cboRegion.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cboRegion, "Region (z.B. BE für britisches Englisch, AE für amerikanisches Englisch)§06934§")
        '
        'lblTwinCount
        '
        Me.lblTwinCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblTwinCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTwinCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTwinCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTwinCount.Location = New System.Drawing.Point(136, 56)
        Me.lblTwinCount.Name = "lblTwinCount"
        Me.lblTwinCount.Size = New System.Drawing.Size(80, 17)
        Me.lblTwinCount.TabIndex = 4
        Me.lblTwinCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblTwinCount, "Gibt die Anzahl der Dateien an, die nicht neu umgewandelt wurden, weil sie bereit" & _
                "s vorhanden waren (geprüft wird Vertonungstext, Dateigröße und RMS-Wert)§07936§")
        '
        'cboAddOn
        '
        Me.cboAddOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddOn.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboAddOn.FormattingEnabled = True
        Me.cboAddOn.Location = New System.Drawing.Point(680, 20)
        Me.cboAddOn.Name = "cboAddOn"
        Me.cboAddOn.Size = New System.Drawing.Size(88, 22)
        Me.cboAddOn.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cboAddOn, "Zusatz zum Sprachcode§07402§")
        '
        'cboAdd1
        '
        Me.cboAdd1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboAdd1.FormattingEnabled = True
        Me.cboAdd1.Location = New System.Drawing.Point(504, 163)
        Me.cboAdd1.Name = "cboAdd1"
        Me.cboAdd1.Size = New System.Drawing.Size(264, 22)
        Me.cboAdd1.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cboAdd1, "Zusatzfeld für künftige Erweiterungen§06930§")
        '
        'cboSpeaker
        '
        Me.cboSpeaker.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboSpeaker.FormattingEnabled = True
        Me.cboSpeaker.Location = New System.Drawing.Point(504, 91)
        Me.cboSpeaker.Name = "cboSpeaker"
        Me.cboSpeaker.Size = New System.Drawing.Size(264, 22)
        Me.cboSpeaker.TabIndex = 12
        '
        'cboSex
        '
        Me.cboSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSex.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboSex.FormattingEnabled = True
        Me.cboSex.Location = New System.Drawing.Point(504, 115)
        Me.cboSex.Name = "cboSex"
        Me.cboSex.Size = New System.Drawing.Size(264, 22)
        Me.cboSex.TabIndex = 14
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(676, 507)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 27
        Me.cmdCancel.Text = "S&chließen§06936§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'picProgress
        '
        Me.picProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picProgress.BackColor = System.Drawing.SystemColors.Control
        Me.picProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.picProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picProgress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picProgress.Location = New System.Drawing.Point(136, 36)
        Me.picProgress.Name = "picProgress"
        Me.picProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picProgress.Size = New System.Drawing.Size(624, 19)
        Me.picProgress.TabIndex = 59
        Me.picProgress.TabStop = False
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStart.Location = New System.Drawing.Point(488, 507)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(184, 25)
        Me.cmdStart.TabIndex = 26
        Me.cmdStart.Text = "Übertragung starten§07937§"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'pnlStatus
        '
        Me.pnlStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStatus.Controls.Add(Me.lblProspectiveEnd)
        Me.pnlStatus.Controls.Add(Me.txtDestFolderFile)
        Me.pnlStatus.Controls.Add(Me.lblDestPathFileCapt)
        Me.pnlStatus.Controls.Add(Me.lblTitle)
        Me.pnlStatus.Controls.Add(Me.txtSourcePathFile)
        Me.pnlStatus.Controls.Add(Me.lblProgress)
        Me.pnlStatus.Controls.Add(Me.txtEntry)
        Me.pnlStatus.Controls.Add(Me.lblSourcePathFile)
        Me.pnlStatus.Controls.Add(Me.lblEntryCapt)
        Me.pnlStatus.Controls.Add(Me.picProgress)
        Me.pnlStatus.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlStatus.Location = New System.Drawing.Point(8, 280)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(784, 132)
        Me.pnlStatus.TabIndex = 24
        Me.pnlStatus.Visible = False
        '
        'lblProspectiveEnd
        '
        Me.lblProspectiveEnd.AutoSize = True
        Me.lblProspectiveEnd.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblProspectiveEnd.Location = New System.Drawing.Point(496, 8)
        Me.lblProspectiveEnd.Name = "lblProspectiveEnd"
        Me.lblProspectiveEnd.Size = New System.Drawing.Size(246, 14)
        Me.lblProspectiveEnd.TabIndex = 1
        Me.lblProspectiveEnd.Text = "Voraussichtliches Ende der Berechnung:§07403§"
        Me.lblProspectiveEnd.Visible = False
        '
        'txtDestFolderFile
        '
        Me.txtDestFolderFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestFolderFile.BackColor = System.Drawing.SystemColors.Control
        Me.txtDestFolderFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestFolderFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDestFolderFile.Location = New System.Drawing.Point(136, 84)
        Me.txtDestFolderFile.Name = "txtDestFolderFile"
        Me.txtDestFolderFile.ReadOnly = True
        Me.txtDestFolderFile.Size = New System.Drawing.Size(624, 20)
        Me.txtDestFolderFile.TabIndex = 6
        '
        'lblDestPathFileCapt
        '
        Me.lblDestPathFileCapt.AutoSize = True
        Me.lblDestPathFileCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDestPathFileCapt.Location = New System.Drawing.Point(16, 84)
        Me.lblDestPathFileCapt.Name = "lblDestPathFileCapt"
        Me.lblDestPathFileCapt.Size = New System.Drawing.Size(92, 14)
        Me.lblDestPathFileCapt.TabIndex = 5
        Me.lblDestPathFileCapt.Text = "Zieldatei:§06965§"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(16, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(405, 14)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Die Dateien werden umgewandelt. Bitte haben Sie etwas Geduld!§06938§"
        '
        'txtSourcePathFile
        '
        Me.txtSourcePathFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSourcePathFile.BackColor = System.Drawing.SystemColors.Control
        Me.txtSourcePathFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtSourcePathFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSourcePathFile.Location = New System.Drawing.Point(136, 60)
        Me.txtSourcePathFile.Name = "txtSourcePathFile"
        Me.txtSourcePathFile.ReadOnly = True
        Me.txtSourcePathFile.Size = New System.Drawing.Size(624, 20)
        Me.txtSourcePathFile.TabIndex = 4
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(16, 36)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(110, 14)
        Me.lblProgress.TabIndex = 2
        Me.lblProgress.Text = "Fortschritt:§06939§"
        '
        'txtEntry
        '
        Me.txtEntry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEntry.BackColor = System.Drawing.SystemColors.Control
        Me.txtEntry.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEntry.Location = New System.Drawing.Point(136, 108)
        Me.txtEntry.Name = "txtEntry"
        Me.txtEntry.ReadOnly = True
        Me.txtEntry.Size = New System.Drawing.Size(624, 20)
        Me.txtEntry.TabIndex = 8
        '
        'lblSourcePathFile
        '
        Me.lblSourcePathFile.AutoSize = True
        Me.lblSourcePathFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourcePathFile.Location = New System.Drawing.Point(16, 60)
        Me.lblSourcePathFile.Name = "lblSourcePathFile"
        Me.lblSourcePathFile.Size = New System.Drawing.Size(99, 14)
        Me.lblSourcePathFile.TabIndex = 3
        Me.lblSourcePathFile.Text = "Quelldatei:§06940§"
        '
        'lblEntryCapt
        '
        Me.lblEntryCapt.AutoSize = True
        Me.lblEntryCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryCapt.Location = New System.Drawing.Point(16, 108)
        Me.lblEntryCapt.Name = "lblEntryCapt"
        Me.lblEntryCapt.Size = New System.Drawing.Size(143, 14)
        Me.lblEntryCapt.TabIndex = 7
        Me.lblEntryCapt.Text = "Aktuelle Vertonung:§06941§"
        '
        'lblWavToMP3
        '
        Me.lblWavToMP3.AutoSize = True
        Me.lblWavToMP3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWavToMP3.Location = New System.Drawing.Point(16, 8)
        Me.lblWavToMP3.Name = "lblWavToMP3"
        Me.lblWavToMP3.Size = New System.Drawing.Size(328, 14)
        Me.lblWavToMP3.TabIndex = 0
        Me.lblWavToMP3.Text = "Statistik für die neu umgewandelten Vertonungen:§06943§"
        '
        'lblDuration
        '
        Me.lblDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDuration.Location = New System.Drawing.Point(368, 56)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(80, 17)
        Me.lblDuration.TabIndex = 8
        Me.lblDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalDuration
        '
        Me.lblTotalDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalDuration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalDuration.Location = New System.Drawing.Point(368, 32)
        Me.lblTotalDuration.Name = "lblTotalDuration"
        Me.lblTotalDuration.Size = New System.Drawing.Size(80, 17)
        Me.lblTotalDuration.TabIndex = 6
        Me.lblTotalDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalSizeMP3
        '
        Me.lblTotalSizeMP3.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalSizeMP3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalSizeMP3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeMP3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalSizeMP3.Location = New System.Drawing.Point(608, 56)
        Me.lblTotalSizeMP3.Name = "lblTotalSizeMP3"
        Me.lblTotalSizeMP3.Size = New System.Drawing.Size(96, 17)
        Me.lblTotalSizeMP3.TabIndex = 12
        Me.lblTotalSizeMP3.Text = "KB§06944§"
        Me.lblTotalSizeMP3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalSizeWav
        '
        Me.lblTotalSizeWav.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalSizeWav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalSizeWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeWav.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalSizeWav.Location = New System.Drawing.Point(608, 32)
        Me.lblTotalSizeWav.Name = "lblTotalSizeWav"
        Me.lblTotalSizeWav.Size = New System.Drawing.Size(96, 17)
        Me.lblTotalSizeWav.TabIndex = 10
        Me.lblTotalSizeWav.Text = "KB§06945§"
        Me.lblTotalSizeWav.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDurationCapt
        '
        Me.lblDurationCapt.AutoSize = True
        Me.lblDurationCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationCapt.Location = New System.Drawing.Point(248, 56)
        Me.lblDurationCapt.Name = "lblDurationCapt"
        Me.lblDurationCapt.Size = New System.Drawing.Size(145, 14)
        Me.lblDurationCapt.TabIndex = 7
        Me.lblDurationCapt.Text = "Berechnungsdauer:§06946§"
        '
        'lblTotalDurationCapt
        '
        Me.lblTotalDurationCapt.AutoSize = True
        Me.lblTotalDurationCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDurationCapt.Location = New System.Drawing.Point(248, 32)
        Me.lblTotalDurationCapt.Name = "lblTotalDurationCapt"
        Me.lblTotalDurationCapt.Size = New System.Drawing.Size(133, 14)
        Me.lblTotalDurationCapt.TabIndex = 5
        Me.lblTotalDurationCapt.Text = "Gesamt-Spielzeit:§06947§"
        '
        'lblTotalSizeMP3Capt
        '
        Me.lblTotalSizeMP3Capt.AutoSize = True
        Me.lblTotalSizeMP3Capt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeMP3Capt.Location = New System.Drawing.Point(480, 56)
        Me.lblTotalSizeMP3Capt.Name = "lblTotalSizeMP3Capt"
        Me.lblTotalSizeMP3Capt.Size = New System.Drawing.Size(141, 14)
        Me.lblTotalSizeMP3Capt.TabIndex = 11
        Me.lblTotalSizeMP3Capt.Text = "Gesamtgröße MP3:§06948§"
        '
        'lblTotalSizeWavCapt
        '
        Me.lblTotalSizeWavCapt.AutoSize = True
        Me.lblTotalSizeWavCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSizeWavCapt.Location = New System.Drawing.Point(480, 32)
        Me.lblTotalSizeWavCapt.Name = "lblTotalSizeWavCapt"
        Me.lblTotalSizeWavCapt.Size = New System.Drawing.Size(146, 14)
        Me.lblTotalSizeWavCapt.TabIndex = 9
        Me.lblTotalSizeWavCapt.Text = "Gesamtgröße WAV:§06949§"
        '
        'pnlStat
        '
        Me.pnlStat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStat.Controls.Add(Me.lblTwinCount)
        Me.pnlStat.Controls.Add(Me.lblTwinCountCapt)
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
        Me.pnlStat.Location = New System.Drawing.Point(8, 420)
        Me.pnlStat.Name = "pnlStat"
        Me.pnlStat.Size = New System.Drawing.Size(784, 84)
        Me.pnlStat.TabIndex = 25
        Me.pnlStat.Visible = False
        '
        'lblTwinCountCapt
        '
        Me.lblTwinCountCapt.AutoSize = True
        Me.lblTwinCountCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTwinCountCapt.Location = New System.Drawing.Point(16, 56)
        Me.lblTwinCountCapt.Name = "lblTwinCountCapt"
        Me.lblTwinCountCapt.Size = New System.Drawing.Size(141, 14)
        Me.lblTwinCountCapt.TabIndex = 3
        Me.lblTwinCountCapt.Text = "Bereits vorhanden:§06950§"
        '
        'lblWavCount
        '
        Me.lblWavCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblWavCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWavCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWavCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWavCount.Location = New System.Drawing.Point(136, 32)
        Me.lblWavCount.Name = "lblWavCount"
        Me.lblWavCount.Size = New System.Drawing.Size(80, 17)
        Me.lblWavCount.TabIndex = 2
        Me.lblWavCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblWavCountCapt
        '
        Me.lblWavCountCapt.AutoSize = True
        Me.lblWavCountCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWavCountCapt.Location = New System.Drawing.Point(16, 32)
        Me.lblWavCountCapt.Name = "lblWavCountCapt"
        Me.lblWavCountCapt.Size = New System.Drawing.Size(144, 14)
        Me.lblWavCountCapt.TabIndex = 1
        Me.lblWavCountCapt.Text = "Anzahl der Dateien:§06951§"
        '
        'lstSourceColls
        '
        Me.lstSourceColls.CheckOnClick = True
        Me.lstSourceColls.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstSourceColls.FormattingEnabled = True
        Me.lstSourceColls.Location = New System.Drawing.Point(104, 20)
        Me.lstSourceColls.Name = "lstSourceColls"
        Me.lstSourceColls.Size = New System.Drawing.Size(264, 244)
        Me.lstSourceColls.TabIndex = 3
        '
        'lblSourceColls
        '
        Me.lblSourceColls.AutoSize = True
        Me.lblSourceColls.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourceColls.Location = New System.Drawing.Point(24, 20)
        Me.lblSourceColls.Name = "lblSourceColls"
        Me.lblSourceColls.Size = New System.Drawing.Size(111, 14)
        Me.lblSourceColls.TabIndex = 0
        Me.lblSourceColls.Text = "Quelldateien:§06952§"
        '
        'cmdSourceCollAll
        '
        Me.cmdSourceCollAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSourceCollAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSourceCollAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSourceCollAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSourceCollAll.Location = New System.Drawing.Point(32, 44)
        Me.cmdSourceCollAll.Name = "cmdSourceCollAll"
        Me.cmdSourceCollAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSourceCollAll.Size = New System.Drawing.Size(64, 25)
        Me.cmdSourceCollAll.TabIndex = 1
        Me.cmdSourceCollAll.Text = "Alle§06953§"
        Me.cmdSourceCollAll.UseVisualStyleBackColor = False
        '
        'cmdSourceCollNone
        '
        Me.cmdSourceCollNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSourceCollNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSourceCollNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSourceCollNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSourceCollNone.Location = New System.Drawing.Point(32, 76)
        Me.cmdSourceCollNone.Name = "cmdSourceCollNone"
        Me.cmdSourceCollNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSourceCollNone.Size = New System.Drawing.Size(64, 25)
        Me.cmdSourceCollNone.TabIndex = 2
        Me.cmdSourceCollNone.Text = "Keine§06954§"
        Me.cmdSourceCollNone.UseVisualStyleBackColor = False
        '
        'lblRegion
        '
        Me.lblRegion.AutoSize = True
        Me.lblRegion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegion.Location = New System.Drawing.Point(384, 44)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(85, 14)
        Me.lblRegion.TabIndex = 7
        Me.lblRegion.Text = "Region:§06955§"
        '
        'txtYear
        '
        Me.txtYear.BackColor = System.Drawing.SystemColors.Window
        Me.txtYear.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtYear.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtYear.Location = New System.Drawing.Point(504, 68)
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(264, 20)
        Me.txtYear.TabIndex = 10
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYear.Location = New System.Drawing.Point(384, 68)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(144, 14)
        Me.lblYear.TabIndex = 9
        Me.lblYear.Text = "Jahr der Aufnahme:§06956§"
        '
        'lblSpeaker
        '
        Me.lblSpeaker.AutoSize = True
        Me.lblSpeaker.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpeaker.Location = New System.Drawing.Point(384, 92)
        Me.lblSpeaker.Name = "lblSpeaker"
        Me.lblSpeaker.Size = New System.Drawing.Size(154, 14)
        Me.lblSpeaker.TabIndex = 11
        Me.lblSpeaker.Text = "Name des Sprechers:§06957§"
        '
        'lblSex
        '
        Me.lblSex.AutoSize = True
        Me.lblSex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSex.Location = New System.Drawing.Point(384, 116)
        Me.lblSex.Name = "lblSex"
        Me.lblSex.Size = New System.Drawing.Size(115, 14)
        Me.lblSex.TabIndex = 13
        Me.lblSex.Text = "Sprecher: m/f§06958§"
        '
        'lblAdd1
        '
        Me.lblAdd1.AutoSize = True
        Me.lblAdd1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1.Location = New System.Drawing.Point(384, 164)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.Size = New System.Drawing.Size(95, 14)
        Me.lblAdd1.TabIndex = 17
        Me.lblAdd1.Text = "Zusatz 1:§06959§"
        '
        'lblAdd2
        '
        Me.lblAdd2.AutoSize = True
        Me.lblAdd2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd2.Location = New System.Drawing.Point(384, 188)
        Me.lblAdd2.Name = "lblAdd2"
        Me.lblAdd2.Size = New System.Drawing.Size(95, 14)
        Me.lblAdd2.TabIndex = 19
        Me.lblAdd2.Text = "Zusatz 2:§06960§"
        '
        'lblAdd3
        '
        Me.lblAdd3.AutoSize = True
        Me.lblAdd3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd3.Location = New System.Drawing.Point(384, 212)
        Me.lblAdd3.Name = "lblAdd3"
        Me.lblAdd3.Size = New System.Drawing.Size(95, 14)
        Me.lblAdd3.TabIndex = 21
        Me.lblAdd3.Text = "Zusatz 3:§06961§"
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(384, 140)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(137, 14)
        Me.lblCopyright.TabIndex = 15
        Me.lblCopyright.Text = "Copyright / Quelle:§06962§"
        '
        'cboLang
        '
        Me.cboLang.DropDownHeight = 400
        Me.cboLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboLang.FormattingEnabled = True
        Me.cboLang.IntegralHeight = False
        Me.cboLang.Location = New System.Drawing.Point(504, 20)
        Me.cboLang.Name = "cboLang"
        Me.cboLang.Size = New System.Drawing.Size(176, 22)
        Me.cboLang.TabIndex = 5
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLanguage.Location = New System.Drawing.Point(384, 20)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(93, 14)
        Me.lblLanguage.TabIndex = 4
        Me.lblLanguage.Text = "Sprache:§06963§"
        '
        'chkSaveOldFolderFile
        '
        Me.chkSaveOldFolderFile.AutoSize = True
        Me.chkSaveOldFolderFile.Checked = True
        Me.chkSaveOldFolderFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaveOldFolderFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkSaveOldFolderFile.Location = New System.Drawing.Point(384, 244)
        Me.chkSaveOldFolderFile.Name = "chkSaveOldFolderFile"
        Me.chkSaveOldFolderFile.Size = New System.Drawing.Size(282, 18)
        Me.chkSaveOldFolderFile.TabIndex = 23
        Me.chkSaveOldFolderFile.Text = "Bisherige Dateinamen in Tabelle verzeichnen§06964§"
        Me.chkSaveOldFolderFile.UseVisualStyleBackColor = True
        '
        'cmdConvertAll
        '
        Me.cmdConvertAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdConvertAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdConvertAll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdConvertAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdConvertAll.Location = New System.Drawing.Point(16, 507)
        Me.cmdConvertAll.Name = "cmdConvertAll"
        Me.cmdConvertAll.Size = New System.Drawing.Size(208, 25)
        Me.cmdConvertAll.TabIndex = 28
        Me.cmdConvertAll.Text = "Alle Vertonungen umbenennen§§§§"
        Me.cmdConvertAll.UseVisualStyleBackColor = False
        Me.cmdConvertAll.Visible = False
        '
        'frmAudioDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.cboSex)
        Me.Controls.Add(Me.cboSpeaker)
        Me.Controls.Add(Me.cboAdd1)
        Me.Controls.Add(Me.cboAddOn)
        Me.Controls.Add(Me.cmdConvertAll)
        Me.Controls.Add(Me.lstSourceColls)
        Me.Controls.Add(Me.chkSaveOldFolderFile)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.cboRegion)
        Me.Controls.Add(Me.cboLang)
        Me.Controls.Add(Me.txtCopyright)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.txtAdd3)
        Me.Controls.Add(Me.lblAdd3)
        Me.Controls.Add(Me.txtAdd2)
        Me.Controls.Add(Me.lblAdd2)
        Me.Controls.Add(Me.lblAdd1)
        Me.Controls.Add(Me.lblSex)
        Me.Controls.Add(Me.lblSpeaker)
        Me.Controls.Add(Me.txtYear)
        Me.Controls.Add(Me.lblYear)
        Me.Controls.Add(Me.lblRegion)
        Me.Controls.Add(Me.cmdSourceCollNone)
        Me.Controls.Add(Me.cmdSourceCollAll)
        Me.Controls.Add(Me.lblSourceColls)
        Me.Controls.Add(Me.pnlStat)
        Me.Controls.Add(Me.pnlStatus)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.cmdCancel)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAudioDatabase"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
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
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents txtSourcePathFile As System.Windows.Forms.TextBox
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents txtEntry As System.Windows.Forms.TextBox
    Friend WithEvents lblSourcePathFile As System.Windows.Forms.Label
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
    Friend WithEvents lstSourceColls As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblSourceColls As System.Windows.Forms.Label
    Public WithEvents cmdSourceCollAll As System.Windows.Forms.Button
    Public WithEvents cmdSourceCollNone As System.Windows.Forms.Button
    Friend WithEvents lblRegion As System.Windows.Forms.Label
    Friend WithEvents txtYear As System.Windows.Forms.TextBox
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents lblSpeaker As System.Windows.Forms.Label
    Friend WithEvents lblSex As System.Windows.Forms.Label
    Friend WithEvents lblAdd1 As System.Windows.Forms.Label
    Friend WithEvents txtAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents lblAdd2 As System.Windows.Forms.Label
    Friend WithEvents txtAdd3 As System.Windows.Forms.TextBox
    Friend WithEvents lblAdd3 As System.Windows.Forms.Label
    Friend WithEvents txtCopyright As System.Windows.Forms.TextBox
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents cboLang As System.Windows.Forms.ComboBox
    Friend WithEvents cboRegion As System.Windows.Forms.ComboBox
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents chkSaveOldFolderFile As System.Windows.Forms.CheckBox
    Friend WithEvents lblTwinCount As System.Windows.Forms.Label
    Friend WithEvents lblTwinCountCapt As System.Windows.Forms.Label
    Friend WithEvents txtDestFolderFile As System.Windows.Forms.TextBox
    Friend WithEvents lblDestPathFileCapt As System.Windows.Forms.Label
    Friend WithEvents cmdConvertAll As System.Windows.Forms.Button
    Friend WithEvents cboAddOn As System.Windows.Forms.ComboBox
    Friend WithEvents lblProspectiveEnd As System.Windows.Forms.Label
    Friend WithEvents cboAdd1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSpeaker As System.Windows.Forms.ComboBox
    Friend WithEvents cboSex As System.Windows.Forms.ComboBox
End Class
