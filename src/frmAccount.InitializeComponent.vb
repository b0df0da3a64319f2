Partial Class frmAccount
    Inherits System.Windows.Forms.Form
#Region "Vom Windows Form Designer generierter Code"

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Sie kann mit dem Windows Form-Designer geändert werden.  Die Verwendung des
    'Code-Editors zum Ändern ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdChooseRemote = New System.Windows.Forms.Button
        Me.cmdExport = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.txtPath_0 = New System.Windows.Forms.TextBox
        Me.chkGroupLocal_ComVoc = New System.Windows.Forms.CheckBox
        Me.chkGroupLocal_ComCfgDefSetSty = New System.Windows.Forms.CheckBox
        Me.chkGroupLocal_ComMedia = New System.Windows.Forms.CheckBox
        Me.chkGroupLocal_ComMid = New System.Windows.Forms.CheckBox
        Me.chkGroupLocal_ComPicWav = New System.Windows.Forms.CheckBox
        Me.chkGroupRemote_ComPicWav = New System.Windows.Forms.CheckBox
        Me.chkGroupRemote_ComMid = New System.Windows.Forms.CheckBox
        Me.chkGroupRemote_ComMedia = New System.Windows.Forms.CheckBox
        Me.chkGroupRemote_ComCfgDefSetSty = New System.Windows.Forms.CheckBox
        Me.chkGroupRemote_ComVoc = New System.Windows.Forms.CheckBox
        Me.txtPath_1 = New System.Windows.Forms.TextBox
        Me.cmdSelectNone_1 = New System.Windows.Forms.Button
        Me.cmdSelectAll_1 = New System.Windows.Forms.Button
        Me.lblLastLogout_1 = New System.Windows.Forms.Label
        Me.lblFirstLogin_1 = New System.Windows.Forms.Label
        Me.lblTotalSize_1 = New System.Windows.Forms.Label
        Me.lblSizeRemote_PriPicWav = New System.Windows.Forms.Label
        Me.lblSizeRemote_PriMid = New System.Windows.Forms.Label
        Me.lblSizeRemote_PriMedia = New System.Windows.Forms.Label
        Me.lblSizeRemote_PriCfgDefSetSty = New System.Windows.Forms.Label
        Me.lblSizeRemote_PriTrain = New System.Windows.Forms.Label
        Me.lblSizeRemote_PriVoc = New System.Windows.Forms.Label
        Me.chkGroupRemote_PriPicWav = New System.Windows.Forms.CheckBox
        Me.chkGroupRemote_PriMid = New System.Windows.Forms.CheckBox
        Me.chkGroupRemote_PriMedia = New System.Windows.Forms.CheckBox
        Me.chkGroupRemote_PriCfgDefSetSty = New System.Windows.Forms.CheckBox
        Me.chkGroupRemote_PriTrain = New System.Windows.Forms.CheckBox
        Me.chkGroupRemote_PriVoc = New System.Windows.Forms.CheckBox
        Me.lblFirstLoginCapt_1 = New System.Windows.Forms.Label
        Me.lblGroupSum_1 = New System.Windows.Forms.Label
        Me.lblLastLogoutCapt_1 = New System.Windows.Forms.Label
        Me.cmdSelectNone_0 = New System.Windows.Forms.Button
        Me.cmdSelectAll_0 = New System.Windows.Forms.Button
        Me.lblLastLogout_0 = New System.Windows.Forms.Label
        Me.lblFirstLogin_0 = New System.Windows.Forms.Label
        Me.lblSizeLocal_PriVoc = New System.Windows.Forms.Label
        Me.lblSizeLocal_PriTrain = New System.Windows.Forms.Label
        Me.lblSizeLocal_PriCfgDefSetSty = New System.Windows.Forms.Label
        Me.lblSizeLocal_PriMedia = New System.Windows.Forms.Label
        Me.lblSizeLocal_PriMid = New System.Windows.Forms.Label
        Me.lblSizeLocal_PriPicWav = New System.Windows.Forms.Label
        Me.lblTotalSize_0 = New System.Windows.Forms.Label
        Me.chkGroupLocal_PriVoc = New System.Windows.Forms.CheckBox
        Me.chkGroupLocal_PriTrain = New System.Windows.Forms.CheckBox
        Me.chkGroupLocal_PriCfgDefSetSty = New System.Windows.Forms.CheckBox
        Me.chkGroupLocal_PriMedia = New System.Windows.Forms.CheckBox
        Me.chkGroupLocal_PriMid = New System.Windows.Forms.CheckBox
        Me.chkGroupLocal_PriPicWav = New System.Windows.Forms.CheckBox
        Me.lblLastLogoutCapt_0 = New System.Windows.Forms.Label
        Me.lblGroupSum_0 = New System.Windows.Forms.Label
        Me.lblFirstLoginCapt_0 = New System.Windows.Forms.Label
        Me.chkOverwrite = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblName_1 = New System.Windows.Forms.Label
        Me.lblName_0 = New System.Windows.Forms.Label
        Me.lblAccount_1 = New System.Windows.Forms.Label
        Me.lblAccount_0 = New System.Windows.Forms.Label
        Me.lblSelect_0 = New System.Windows.Forms.Label
        Me.lblSelect_1 = New System.Windows.Forms.Label
        Me.pnlAccount_0 = New System.Windows.Forms.Panel
        Me.lblSizeLocal_ComPicWav = New System.Windows.Forms.Label
        Me.lblSizeLocal_ComMid = New System.Windows.Forms.Label
        Me.lblSizeLocal_ComMedia = New System.Windows.Forms.Label
        Me.lblSizeLocal_ComCfgDefSetSty = New System.Windows.Forms.Label
        Me.lblSizeLocal_ComVoc = New System.Windows.Forms.Label
        Me.pnlAccount_1 = New System.Windows.Forms.Panel
        Me.lblSizeRemote_ComPicWav = New System.Windows.Forms.Label
        Me.lblSizeRemote_ComMid = New System.Windows.Forms.Label
        Me.lblSizeRemote_ComMedia = New System.Windows.Forms.Label
        Me.lblSizeRemote_ComCfgDefSetSty = New System.Windows.Forms.Label
        Me.lblSizeRemote_ComVoc = New System.Windows.Forms.Label
        Me.pnlAccount_0.SuspendLayout()
        Me.pnlAccount_1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdChooseRemote
        '
        Me.cmdChooseRemote.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChooseRemote.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChooseRemote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChooseRemote.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChooseRemote.Location = New System.Drawing.Point(704, 63)
        Me.cmdChooseRemote.Name = "cmdChooseRemote"
        Me.cmdChooseRemote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChooseRemote.Size = New System.Drawing.Size(32, 21)
        Me.cmdChooseRemote.TabIndex = 8
        Me.cmdChooseRemote.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdChooseRemote, "Stellt den Ordner eines externen Benutzerkontos ein§00001§")
        Me.cmdChooseRemote.UseVisualStyleBackColor = False
        '
        'cmdExport
        '
        Me.cmdExport.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExport.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdExport.Location = New System.Drawing.Point(248, 24)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExport.Size = New System.Drawing.Size(120, 33)
        Me.cmdExport.TabIndex = 2
        Me.cmdExport.Text = "{{Benutzerkonto}} &Exportieren -->§00002§"
        Me.ToolTip1.SetToolTip(Me.cmdExport, "Kopiert die ausgewählten Daten vom lokalen Benutzerkonto in das externe Benutzerk" & _
                "onto§00003§")
        Me.cmdExport.UseVisualStyleBackColor = False
        '
        'cmdImport
        '
        Me.cmdImport.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImport.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdImport.Location = New System.Drawing.Point(392, 24)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImport.Size = New System.Drawing.Size(120, 33)
        Me.cmdImport.TabIndex = 3
        Me.cmdImport.Text = "<-- {{Benutzerkonto}} &Importieren§00004§"
        Me.ToolTip1.SetToolTip(Me.cmdImport, "Kopiert die ausgewählten Daten vom externen Benutzerkonto in das lokale Benutzerk" & _
                "onto§00005§")
        Me.cmdImport.UseVisualStyleBackColor = False
        '
        'txtPath_0
        '
        Me.txtPath_0.AcceptsReturn = True
        Me.txtPath_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtPath_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPath_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPath_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPath_0.Location = New System.Drawing.Point(24, 64)
        Me.txtPath_0.MaxLength = 0
        Me.txtPath_0.Name = "txtPath_0"
        Me.txtPath_0.ReadOnly = True
        Me.txtPath_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPath_0.Size = New System.Drawing.Size(344, 20)
        Me.txtPath_0.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtPath_0, "Das Verzeichnis, unter dem das aktive Benutzerkonto gespeichert ist (unveränderli" & _
                "ch)§00006§")
        '
        'chkGroupLocal_ComVoc
        '
        Me.chkGroupLocal_ComVoc.AutoSize = True
        Me.chkGroupLocal_ComVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupLocal_ComVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupLocal_ComVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupLocal_ComVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupLocal_ComVoc.Location = New System.Drawing.Point(16, 236)
        Me.chkGroupLocal_ComVoc.Name = "chkGroupLocal_ComVoc"
        Me.chkGroupLocal_ComVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupLocal_ComVoc.Size = New System.Drawing.Size(173, 18)
        Me.chkGroupLocal_ComVoc.TabIndex = 25
        Me.chkGroupLocal_ComVoc.Text = "Öffentliche V+dateien§00007§"
        Me.ToolTip1.SetToolTip(Me.chkGroupLocal_ComVoc, "Die allen Anwendern zugänglichen (aber nicht mitgelieferten) V+dateien§00008§")
        Me.chkGroupLocal_ComVoc.UseVisualStyleBackColor = False
        '
        'chkGroupLocal_ComCfgDefSetSty
        '
        Me.chkGroupLocal_ComCfgDefSetSty.AutoSize = True
        Me.chkGroupLocal_ComCfgDefSetSty.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupLocal_ComCfgDefSetSty.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupLocal_ComCfgDefSetSty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupLocal_ComCfgDefSetSty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupLocal_ComCfgDefSetSty.Location = New System.Drawing.Point(16, 256)
        Me.chkGroupLocal_ComCfgDefSetSty.Name = "chkGroupLocal_ComCfgDefSetSty"
        Me.chkGroupLocal_ComCfgDefSetSty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupLocal_ComCfgDefSetSty.Size = New System.Drawing.Size(217, 18)
        Me.chkGroupLocal_ComCfgDefSetSty.TabIndex = 27
        Me.chkGroupLocal_ComCfgDefSetSty.Text = "Öffentliche Menü-Einstellungen§00009§"
        Me.ToolTip1.SetToolTip(Me.chkGroupLocal_ComCfgDefSetSty, "Die allen Anwendern zugänglichen (aber nicht mitgelieferten) Einstellungen§00010§")
        Me.chkGroupLocal_ComCfgDefSetSty.UseVisualStyleBackColor = False
        '
        'chkGroupLocal_ComMedia
        '
        Me.chkGroupLocal_ComMedia.AutoSize = True
        Me.chkGroupLocal_ComMedia.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupLocal_ComMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupLocal_ComMedia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupLocal_ComMedia.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupLocal_ComMedia.Location = New System.Drawing.Point(16, 276)
        Me.chkGroupLocal_ComMedia.Name = "chkGroupLocal_ComMedia"
        Me.chkGroupLocal_ComMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupLocal_ComMedia.Size = New System.Drawing.Size(191, 18)
        Me.chkGroupLocal_ComMedia.TabIndex = 29
        Me.chkGroupLocal_ComMedia.Text = "Öffentliche Media-Dateien§00011§"
        Me.ToolTip1.SetToolTip(Me.chkGroupLocal_ComMedia, "Die allen Anwendern zugänglichen (aber nicht mitgelieferten) Media-Dateien§00012§")
        Me.chkGroupLocal_ComMedia.UseVisualStyleBackColor = False
        '
        'chkGroupLocal_ComMid
        '
        Me.chkGroupLocal_ComMid.AutoSize = True
        Me.chkGroupLocal_ComMid.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupLocal_ComMid.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupLocal_ComMid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupLocal_ComMid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupLocal_ComMid.Location = New System.Drawing.Point(16, 296)
        Me.chkGroupLocal_ComMid.Name = "chkGroupLocal_ComMid"
        Me.chkGroupLocal_ComMid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupLocal_ComMid.Size = New System.Drawing.Size(186, 18)
        Me.chkGroupLocal_ComMid.TabIndex = 31
        Me.chkGroupLocal_ComMid.Text = "Öffentliche Musikdateien§00013§"
        Me.ToolTip1.SetToolTip(Me.chkGroupLocal_ComMid, "Die allen Anwendern zugänglichen (aber nicht mitgelieferten) Musikdateien§00014§")
        Me.chkGroupLocal_ComMid.UseVisualStyleBackColor = False
        '
        'chkGroupLocal_ComPicWav
        '
        Me.chkGroupLocal_ComPicWav.AutoSize = True
        Me.chkGroupLocal_ComPicWav.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupLocal_ComPicWav.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupLocal_ComPicWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupLocal_ComPicWav.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupLocal_ComPicWav.Location = New System.Drawing.Point(16, 316)
        Me.chkGroupLocal_ComPicWav.Name = "chkGroupLocal_ComPicWav"
        Me.chkGroupLocal_ComPicWav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupLocal_ComPicWav.Size = New System.Drawing.Size(192, 18)
        Me.chkGroupLocal_ComPicWav.TabIndex = 33
        Me.chkGroupLocal_ComPicWav.Text = "Öffentliche Tutoren-Bilder§00015§"
        Me.ToolTip1.SetToolTip(Me.chkGroupLocal_ComPicWav, "Die allen Anwendern zugänglichen (aber nicht mitgelieferten) Tutoren-Bilder§00016§")
        Me.chkGroupLocal_ComPicWav.UseVisualStyleBackColor = False
        '
        'chkGroupRemote_ComPicWav
        '
        Me.chkGroupRemote_ComPicWav.AutoSize = True
        Me.chkGroupRemote_ComPicWav.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupRemote_ComPicWav.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupRemote_ComPicWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupRemote_ComPicWav.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupRemote_ComPicWav.Location = New System.Drawing.Point(16, 316)
        Me.chkGroupRemote_ComPicWav.Name = "chkGroupRemote_ComPicWav"
        Me.chkGroupRemote_ComPicWav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupRemote_ComPicWav.Size = New System.Drawing.Size(192, 18)
        Me.chkGroupRemote_ComPicWav.TabIndex = 43
        Me.chkGroupRemote_ComPicWav.Text = "Öffentliche Tutoren-Bilder§00017§"
        Me.ToolTip1.SetToolTip(Me.chkGroupRemote_ComPicWav, "Die allen Anwendern zugänglichen (aber nicht mitgelieferten) Tutoren-Bilder§00018§")
        Me.chkGroupRemote_ComPicWav.UseVisualStyleBackColor = False
        '
        'chkGroupRemote_ComMid
        '
        Me.chkGroupRemote_ComMid.AutoSize = True
        Me.chkGroupRemote_ComMid.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupRemote_ComMid.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupRemote_ComMid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupRemote_ComMid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupRemote_ComMid.Location = New System.Drawing.Point(16, 296)
        Me.chkGroupRemote_ComMid.Name = "chkGroupRemote_ComMid"
        Me.chkGroupRemote_ComMid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupRemote_ComMid.Size = New System.Drawing.Size(186, 18)
        Me.chkGroupRemote_ComMid.TabIndex = 41
        Me.chkGroupRemote_ComMid.Text = "Öffentliche Musikdateien§00019§"
        Me.ToolTip1.SetToolTip(Me.chkGroupRemote_ComMid, "Die allen Anwendern zugänglichen (aber nicht mitgelieferten) Musikdateien§00020§")
        Me.chkGroupRemote_ComMid.UseVisualStyleBackColor = False
        '
        'chkGroupRemote_ComMedia
        '
        Me.chkGroupRemote_ComMedia.AutoSize = True
        Me.chkGroupRemote_ComMedia.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupRemote_ComMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupRemote_ComMedia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupRemote_ComMedia.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupRemote_ComMedia.Location = New System.Drawing.Point(16, 276)
        Me.chkGroupRemote_ComMedia.Name = "chkGroupRemote_ComMedia"
        Me.chkGroupRemote_ComMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupRemote_ComMedia.Size = New System.Drawing.Size(192, 18)
        Me.chkGroupRemote_ComMedia.TabIndex = 39
        Me.chkGroupRemote_ComMedia.Text = "Öffentliche Media-Dateien§00021§"
        Me.ToolTip1.SetToolTip(Me.chkGroupRemote_ComMedia, "Die allen Anwendern zugänglichen (aber nicht mitgelieferten) Media-Dateien§00022§")
        Me.chkGroupRemote_ComMedia.UseVisualStyleBackColor = False
        '
        'chkGroupRemote_ComCfgDefSetSty
        '
        Me.chkGroupRemote_ComCfgDefSetSty.AutoSize = True
        Me.chkGroupRemote_ComCfgDefSetSty.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupRemote_ComCfgDefSetSty.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupRemote_ComCfgDefSetSty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupRemote_ComCfgDefSetSty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupRemote_ComCfgDefSetSty.Location = New System.Drawing.Point(16, 256)
        Me.chkGroupRemote_ComCfgDefSetSty.Name = "chkGroupRemote_ComCfgDefSetSty"
        Me.chkGroupRemote_ComCfgDefSetSty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupRemote_ComCfgDefSetSty.Size = New System.Drawing.Size(217, 18)
        Me.chkGroupRemote_ComCfgDefSetSty.TabIndex = 37
        Me.chkGroupRemote_ComCfgDefSetSty.Text = "Öffentliche Menü-Einstellungen§00023§"
        Me.ToolTip1.SetToolTip(Me.chkGroupRemote_ComCfgDefSetSty, "Die allen Anwendern zugänglichen (aber nicht mitgelieferten) Einstellungen§00024§")
        Me.chkGroupRemote_ComCfgDefSetSty.UseVisualStyleBackColor = False
        '
        'chkGroupRemote_ComVoc
        '
        Me.chkGroupRemote_ComVoc.AutoSize = True
        Me.chkGroupRemote_ComVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupRemote_ComVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupRemote_ComVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupRemote_ComVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupRemote_ComVoc.Location = New System.Drawing.Point(16, 236)
        Me.chkGroupRemote_ComVoc.Name = "chkGroupRemote_ComVoc"
        Me.chkGroupRemote_ComVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupRemote_ComVoc.Size = New System.Drawing.Size(173, 18)
        Me.chkGroupRemote_ComVoc.TabIndex = 35
        Me.chkGroupRemote_ComVoc.Text = "Öffentliche V+dateien§00025§"
        Me.ToolTip1.SetToolTip(Me.chkGroupRemote_ComVoc, "Die allen Anwendern zugänglichen (aber nicht mitgelieferten) V+dateien§00026§")
        Me.chkGroupRemote_ComVoc.UseVisualStyleBackColor = False
        '
        'txtPath_1
        '
        Me.txtPath_1.AcceptsReturn = True
        Me.txtPath_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtPath_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPath_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPath_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPath_1.Location = New System.Drawing.Point(392, 64)
        Me.txtPath_1.MaxLength = 0
        Me.txtPath_1.Name = "txtPath_1"
        Me.txtPath_1.ReadOnly = True
        Me.txtPath_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPath_1.Size = New System.Drawing.Size(304, 20)
        Me.txtPath_1.TabIndex = 7
        '
        'cmdSelectNone_1
        '
        Me.cmdSelectNone_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelectNone_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectNone_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectNone_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelectNone_1.Location = New System.Drawing.Point(272, 60)
        Me.cmdSelectNone_1.Name = "cmdSelectNone_1"
        Me.cmdSelectNone_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectNone_1.Size = New System.Drawing.Size(56, 25)
        Me.cmdSelectNone_1.TabIndex = 6
        Me.cmdSelectNone_1.Text = "Keine {{Daten importieren}}§00027§"
        Me.cmdSelectNone_1.UseVisualStyleBackColor = False
        '
        'cmdSelectAll_1
        '
        Me.cmdSelectAll_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelectAll_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectAll_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectAll_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelectAll_1.Location = New System.Drawing.Point(224, 60)
        Me.cmdSelectAll_1.Name = "cmdSelectAll_1"
        Me.cmdSelectAll_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectAll_1.Size = New System.Drawing.Size(48, 25)
        Me.cmdSelectAll_1.TabIndex = 5
        Me.cmdSelectAll_1.Text = "Alle {{Daten importieren}}§00028§"
        Me.cmdSelectAll_1.UseVisualStyleBackColor = False
        '
        'lblLastLogout_1
        '
        Me.lblLastLogout_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLastLogout_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastLogout_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastLogout_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLastLogout_1.Location = New System.Drawing.Point(112, 32)
        Me.lblLastLogout_1.Name = "lblLastLogout_1"
        Me.lblLastLogout_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastLogout_1.Size = New System.Drawing.Size(216, 17)
        Me.lblLastLogout_1.TabIndex = 3
        Me.lblLastLogout_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFirstLogin_1
        '
        Me.lblFirstLogin_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFirstLogin_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFirstLogin_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstLogin_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFirstLogin_1.Location = New System.Drawing.Point(112, 12)
        Me.lblFirstLogin_1.Name = "lblFirstLogin_1"
        Me.lblFirstLogin_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFirstLogin_1.Size = New System.Drawing.Size(216, 17)
        Me.lblFirstLogin_1.TabIndex = 1
        Me.lblFirstLogin_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalSize_1
        '
        Me.lblTotalSize_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTotalSize_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalSize_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSize_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTotalSize_1.Location = New System.Drawing.Point(152, 348)
        Me.lblTotalSize_1.Name = "lblTotalSize_1"
        Me.lblTotalSize_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalSize_1.Size = New System.Drawing.Size(176, 17)
        Me.lblTotalSize_1.TabIndex = 24
        Me.lblTotalSize_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeRemote_PriPicWav
        '
        Me.lblSizeRemote_PriPicWav.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeRemote_PriPicWav.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeRemote_PriPicWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeRemote_PriPicWav.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeRemote_PriPicWav.Location = New System.Drawing.Point(256, 200)
        Me.lblSizeRemote_PriPicWav.Name = "lblSizeRemote_PriPicWav"
        Me.lblSizeRemote_PriPicWav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeRemote_PriPicWav.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeRemote_PriPicWav.TabIndex = 22
        Me.lblSizeRemote_PriPicWav.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeRemote_PriMid
        '
        Me.lblSizeRemote_PriMid.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeRemote_PriMid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeRemote_PriMid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeRemote_PriMid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeRemote_PriMid.Location = New System.Drawing.Point(256, 180)
        Me.lblSizeRemote_PriMid.Name = "lblSizeRemote_PriMid"
        Me.lblSizeRemote_PriMid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeRemote_PriMid.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeRemote_PriMid.TabIndex = 20
        Me.lblSizeRemote_PriMid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeRemote_PriMedia
        '
        Me.lblSizeRemote_PriMedia.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeRemote_PriMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeRemote_PriMedia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeRemote_PriMedia.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeRemote_PriMedia.Location = New System.Drawing.Point(256, 160)
        Me.lblSizeRemote_PriMedia.Name = "lblSizeRemote_PriMedia"
        Me.lblSizeRemote_PriMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeRemote_PriMedia.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeRemote_PriMedia.TabIndex = 14
        Me.lblSizeRemote_PriMedia.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeRemote_PriCfgDefSetSty
        '
        Me.lblSizeRemote_PriCfgDefSetSty.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeRemote_PriCfgDefSetSty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeRemote_PriCfgDefSetSty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeRemote_PriCfgDefSetSty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeRemote_PriCfgDefSetSty.Location = New System.Drawing.Point(256, 140)
        Me.lblSizeRemote_PriCfgDefSetSty.Name = "lblSizeRemote_PriCfgDefSetSty"
        Me.lblSizeRemote_PriCfgDefSetSty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeRemote_PriCfgDefSetSty.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeRemote_PriCfgDefSetSty.TabIndex = 12
        Me.lblSizeRemote_PriCfgDefSetSty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeRemote_PriTrain
        '
        Me.lblSizeRemote_PriTrain.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeRemote_PriTrain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeRemote_PriTrain.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeRemote_PriTrain.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeRemote_PriTrain.Location = New System.Drawing.Point(256, 120)
        Me.lblSizeRemote_PriTrain.Name = "lblSizeRemote_PriTrain"
        Me.lblSizeRemote_PriTrain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeRemote_PriTrain.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeRemote_PriTrain.TabIndex = 10
        Me.lblSizeRemote_PriTrain.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeRemote_PriVoc
        '
        Me.lblSizeRemote_PriVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeRemote_PriVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeRemote_PriVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeRemote_PriVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeRemote_PriVoc.Location = New System.Drawing.Point(256, 100)
        Me.lblSizeRemote_PriVoc.Name = "lblSizeRemote_PriVoc"
        Me.lblSizeRemote_PriVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeRemote_PriVoc.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeRemote_PriVoc.TabIndex = 8
        Me.lblSizeRemote_PriVoc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkGroupRemote_PriPicWav
        '
        Me.chkGroupRemote_PriPicWav.AutoSize = True
        Me.chkGroupRemote_PriPicWav.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupRemote_PriPicWav.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupRemote_PriPicWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupRemote_PriPicWav.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupRemote_PriPicWav.Location = New System.Drawing.Point(16, 200)
        Me.chkGroupRemote_PriPicWav.Name = "chkGroupRemote_PriPicWav"
        Me.chkGroupRemote_PriPicWav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupRemote_PriPicWav.Size = New System.Drawing.Size(136, 18)
        Me.chkGroupRemote_PriPicWav.TabIndex = 21
        Me.chkGroupRemote_PriPicWav.Text = "Tutoren-Bilder§00029§"
        Me.chkGroupRemote_PriPicWav.UseVisualStyleBackColor = False
        '
        'chkGroupRemote_PriMid
        '
        Me.chkGroupRemote_PriMid.AutoSize = True
        Me.chkGroupRemote_PriMid.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupRemote_PriMid.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupRemote_PriMid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupRemote_PriMid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupRemote_PriMid.Location = New System.Drawing.Point(16, 180)
        Me.chkGroupRemote_PriMid.Name = "chkGroupRemote_PriMid"
        Me.chkGroupRemote_PriMid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupRemote_PriMid.Size = New System.Drawing.Size(130, 18)
        Me.chkGroupRemote_PriMid.TabIndex = 19
        Me.chkGroupRemote_PriMid.Text = "Musikdateien§00030§"
        Me.chkGroupRemote_PriMid.UseVisualStyleBackColor = False
        '
        'chkGroupRemote_PriMedia
        '
        Me.chkGroupRemote_PriMedia.AutoSize = True
        Me.chkGroupRemote_PriMedia.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupRemote_PriMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupRemote_PriMedia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupRemote_PriMedia.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupRemote_PriMedia.Location = New System.Drawing.Point(16, 160)
        Me.chkGroupRemote_PriMedia.Name = "chkGroupRemote_PriMedia"
        Me.chkGroupRemote_PriMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupRemote_PriMedia.Size = New System.Drawing.Size(136, 18)
        Me.chkGroupRemote_PriMedia.TabIndex = 13
        Me.chkGroupRemote_PriMedia.Text = "Media-Dateien§00033§"
        Me.chkGroupRemote_PriMedia.UseVisualStyleBackColor = False
        '
        'chkGroupRemote_PriCfgDefSetSty
        '
        Me.chkGroupRemote_PriCfgDefSetSty.AutoSize = True
        Me.chkGroupRemote_PriCfgDefSetSty.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupRemote_PriCfgDefSetSty.Checked = True
        Me.chkGroupRemote_PriCfgDefSetSty.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGroupRemote_PriCfgDefSetSty.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupRemote_PriCfgDefSetSty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupRemote_PriCfgDefSetSty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupRemote_PriCfgDefSetSty.Location = New System.Drawing.Point(16, 140)
        Me.chkGroupRemote_PriCfgDefSetSty.Name = "chkGroupRemote_PriCfgDefSetSty"
        Me.chkGroupRemote_PriCfgDefSetSty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupRemote_PriCfgDefSetSty.Size = New System.Drawing.Size(248, 18)
        Me.chkGroupRemote_PriCfgDefSetSty.TabIndex = 11
        Me.chkGroupRemote_PriCfgDefSetSty.Text = "Menü-Einstellungen und Lernsysteme§00034§"
        Me.chkGroupRemote_PriCfgDefSetSty.UseVisualStyleBackColor = False
        '
        'chkGroupRemote_PriTrain
        '
        Me.chkGroupRemote_PriTrain.AutoSize = True
        Me.chkGroupRemote_PriTrain.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupRemote_PriTrain.Checked = True
        Me.chkGroupRemote_PriTrain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGroupRemote_PriTrain.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupRemote_PriTrain.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupRemote_PriTrain.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupRemote_PriTrain.Location = New System.Drawing.Point(16, 120)
        Me.chkGroupRemote_PriTrain.Name = "chkGroupRemote_PriTrain"
        Me.chkGroupRemote_PriTrain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupRemote_PriTrain.Size = New System.Drawing.Size(259, 18)
        Me.chkGroupRemote_PriTrain.TabIndex = 9
        Me.chkGroupRemote_PriTrain.Text = "Tutorien, Lernergebnisse und Lektionen§00035§"
        Me.chkGroupRemote_PriTrain.UseVisualStyleBackColor = False
        '
        'chkGroupRemote_PriVoc
        '
        Me.chkGroupRemote_PriVoc.AutoSize = True
        Me.chkGroupRemote_PriVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupRemote_PriVoc.Checked = True
        Me.chkGroupRemote_PriVoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGroupRemote_PriVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupRemote_PriVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupRemote_PriVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupRemote_PriVoc.Location = New System.Drawing.Point(16, 100)
        Me.chkGroupRemote_PriVoc.Name = "chkGroupRemote_PriVoc"
        Me.chkGroupRemote_PriVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupRemote_PriVoc.Size = New System.Drawing.Size(117, 18)
        Me.chkGroupRemote_PriVoc.TabIndex = 7
        Me.chkGroupRemote_PriVoc.Text = "V+dateien§00036§"
        Me.chkGroupRemote_PriVoc.UseVisualStyleBackColor = False
        '
        'lblFirstLoginCapt_1
        '
        Me.lblFirstLoginCapt_1.AutoSize = True
        Me.lblFirstLoginCapt_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFirstLoginCapt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFirstLoginCapt_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstLoginCapt_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFirstLoginCapt_1.Location = New System.Drawing.Point(16, 12)
        Me.lblFirstLoginCapt_1.Name = "lblFirstLoginCapt_1"
        Me.lblFirstLoginCapt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFirstLoginCapt_1.Size = New System.Drawing.Size(116, 14)
        Me.lblFirstLoginCapt_1.TabIndex = 0
        Me.lblFirstLoginCapt_1.Text = "Erste Sitzung:§00037§"
        '
        'lblGroupSum_1
        '
        Me.lblGroupSum_1.AutoSize = True
        Me.lblGroupSum_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGroupSum_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroupSum_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupSum_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGroupSum_1.Location = New System.Drawing.Point(16, 348)
        Me.lblGroupSum_1.Name = "lblGroupSum_1"
        Me.lblGroupSum_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroupSum_1.Size = New System.Drawing.Size(142, 14)
        Me.lblGroupSum_1.TabIndex = 23
        Me.lblGroupSum_1.Text = "Insgesamt markiert:§00038§"
        '
        'lblLastLogoutCapt_1
        '
        Me.lblLastLogoutCapt_1.AutoSize = True
        Me.lblLastLogoutCapt_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLastLogoutCapt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastLogoutCapt_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastLogoutCapt_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLastLogoutCapt_1.Location = New System.Drawing.Point(16, 32)
        Me.lblLastLogoutCapt_1.Name = "lblLastLogoutCapt_1"
        Me.lblLastLogoutCapt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastLogoutCapt_1.Size = New System.Drawing.Size(121, 14)
        Me.lblLastLogoutCapt_1.TabIndex = 2
        Me.lblLastLogoutCapt_1.Text = "Letzte Sitzung:§00039§"
        '
        'cmdSelectNone_0
        '
        Me.cmdSelectNone_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelectNone_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectNone_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectNone_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelectNone_0.Location = New System.Drawing.Point(272, 60)
        Me.cmdSelectNone_0.Name = "cmdSelectNone_0"
        Me.cmdSelectNone_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectNone_0.Size = New System.Drawing.Size(56, 25)
        Me.cmdSelectNone_0.TabIndex = 6
        Me.cmdSelectNone_0.Text = "Keine {{Daten exportieren}}§00040§"
        Me.cmdSelectNone_0.UseVisualStyleBackColor = False
        '
        'cmdSelectAll_0
        '
        Me.cmdSelectAll_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelectAll_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectAll_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectAll_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelectAll_0.Location = New System.Drawing.Point(224, 60)
        Me.cmdSelectAll_0.Name = "cmdSelectAll_0"
        Me.cmdSelectAll_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectAll_0.Size = New System.Drawing.Size(48, 25)
        Me.cmdSelectAll_0.TabIndex = 5
        Me.cmdSelectAll_0.Text = "Alle {{Daten exportieren}}§00041§"
        Me.cmdSelectAll_0.UseVisualStyleBackColor = False
        '
        'lblLastLogout_0
        '
        Me.lblLastLogout_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLastLogout_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastLogout_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastLogout_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLastLogout_0.Location = New System.Drawing.Point(112, 32)
        Me.lblLastLogout_0.Name = "lblLastLogout_0"
        Me.lblLastLogout_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastLogout_0.Size = New System.Drawing.Size(216, 17)
        Me.lblLastLogout_0.TabIndex = 3
        Me.lblLastLogout_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFirstLogin_0
        '
        Me.lblFirstLogin_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFirstLogin_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFirstLogin_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstLogin_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFirstLogin_0.Location = New System.Drawing.Point(112, 12)
        Me.lblFirstLogin_0.Name = "lblFirstLogin_0"
        Me.lblFirstLogin_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFirstLogin_0.Size = New System.Drawing.Size(216, 17)
        Me.lblFirstLogin_0.TabIndex = 1
        Me.lblFirstLogin_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeLocal_PriVoc
        '
        Me.lblSizeLocal_PriVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeLocal_PriVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeLocal_PriVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeLocal_PriVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeLocal_PriVoc.Location = New System.Drawing.Point(256, 101)
        Me.lblSizeLocal_PriVoc.Name = "lblSizeLocal_PriVoc"
        Me.lblSizeLocal_PriVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeLocal_PriVoc.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeLocal_PriVoc.TabIndex = 8
        Me.lblSizeLocal_PriVoc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeLocal_PriTrain
        '
        Me.lblSizeLocal_PriTrain.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeLocal_PriTrain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeLocal_PriTrain.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeLocal_PriTrain.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeLocal_PriTrain.Location = New System.Drawing.Point(256, 121)
        Me.lblSizeLocal_PriTrain.Name = "lblSizeLocal_PriTrain"
        Me.lblSizeLocal_PriTrain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeLocal_PriTrain.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeLocal_PriTrain.TabIndex = 10
        Me.lblSizeLocal_PriTrain.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeLocal_PriCfgDefSetSty
        '
        Me.lblSizeLocal_PriCfgDefSetSty.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeLocal_PriCfgDefSetSty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeLocal_PriCfgDefSetSty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeLocal_PriCfgDefSetSty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeLocal_PriCfgDefSetSty.Location = New System.Drawing.Point(256, 141)
        Me.lblSizeLocal_PriCfgDefSetSty.Name = "lblSizeLocal_PriCfgDefSetSty"
        Me.lblSizeLocal_PriCfgDefSetSty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeLocal_PriCfgDefSetSty.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeLocal_PriCfgDefSetSty.TabIndex = 12
        Me.lblSizeLocal_PriCfgDefSetSty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeLocal_PriMedia
        '
        Me.lblSizeLocal_PriMedia.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeLocal_PriMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeLocal_PriMedia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeLocal_PriMedia.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeLocal_PriMedia.Location = New System.Drawing.Point(256, 161)
        Me.lblSizeLocal_PriMedia.Name = "lblSizeLocal_PriMedia"
        Me.lblSizeLocal_PriMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeLocal_PriMedia.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeLocal_PriMedia.TabIndex = 14
        Me.lblSizeLocal_PriMedia.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeLocal_PriMid
        '
        Me.lblSizeLocal_PriMid.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeLocal_PriMid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeLocal_PriMid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeLocal_PriMid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeLocal_PriMid.Location = New System.Drawing.Point(256, 181)
        Me.lblSizeLocal_PriMid.Name = "lblSizeLocal_PriMid"
        Me.lblSizeLocal_PriMid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeLocal_PriMid.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeLocal_PriMid.TabIndex = 20
        Me.lblSizeLocal_PriMid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeLocal_PriPicWav
        '
        Me.lblSizeLocal_PriPicWav.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeLocal_PriPicWav.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeLocal_PriPicWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeLocal_PriPicWav.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeLocal_PriPicWav.Location = New System.Drawing.Point(256, 201)
        Me.lblSizeLocal_PriPicWav.Name = "lblSizeLocal_PriPicWav"
        Me.lblSizeLocal_PriPicWav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeLocal_PriPicWav.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeLocal_PriPicWav.TabIndex = 22
        Me.lblSizeLocal_PriPicWav.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalSize_0
        '
        Me.lblTotalSize_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTotalSize_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalSize_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSize_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTotalSize_0.Location = New System.Drawing.Point(152, 348)
        Me.lblTotalSize_0.Name = "lblTotalSize_0"
        Me.lblTotalSize_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalSize_0.Size = New System.Drawing.Size(176, 17)
        Me.lblTotalSize_0.TabIndex = 24
        Me.lblTotalSize_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkGroupLocal_PriVoc
        '
        Me.chkGroupLocal_PriVoc.AutoSize = True
        Me.chkGroupLocal_PriVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupLocal_PriVoc.Checked = True
        Me.chkGroupLocal_PriVoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGroupLocal_PriVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupLocal_PriVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupLocal_PriVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupLocal_PriVoc.Location = New System.Drawing.Point(16, 100)
        Me.chkGroupLocal_PriVoc.Name = "chkGroupLocal_PriVoc"
        Me.chkGroupLocal_PriVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupLocal_PriVoc.Size = New System.Drawing.Size(117, 18)
        Me.chkGroupLocal_PriVoc.TabIndex = 7
        Me.chkGroupLocal_PriVoc.Text = "V+dateien§00042§"
        Me.chkGroupLocal_PriVoc.UseVisualStyleBackColor = False
        '
        'chkGroupLocal_PriTrain
        '
        Me.chkGroupLocal_PriTrain.AutoSize = True
        Me.chkGroupLocal_PriTrain.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupLocal_PriTrain.Checked = True
        Me.chkGroupLocal_PriTrain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGroupLocal_PriTrain.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupLocal_PriTrain.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupLocal_PriTrain.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupLocal_PriTrain.Location = New System.Drawing.Point(16, 120)
        Me.chkGroupLocal_PriTrain.Name = "chkGroupLocal_PriTrain"
        Me.chkGroupLocal_PriTrain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupLocal_PriTrain.Size = New System.Drawing.Size(259, 18)
        Me.chkGroupLocal_PriTrain.TabIndex = 9
        Me.chkGroupLocal_PriTrain.Text = "Tutorien, Lernergebnisse und Lektionen§00043§"
        Me.chkGroupLocal_PriTrain.UseVisualStyleBackColor = False
        '
        'chkGroupLocal_PriCfgDefSetSty
        '
        Me.chkGroupLocal_PriCfgDefSetSty.AutoSize = True
        Me.chkGroupLocal_PriCfgDefSetSty.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupLocal_PriCfgDefSetSty.Checked = True
        Me.chkGroupLocal_PriCfgDefSetSty.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGroupLocal_PriCfgDefSetSty.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupLocal_PriCfgDefSetSty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupLocal_PriCfgDefSetSty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupLocal_PriCfgDefSetSty.Location = New System.Drawing.Point(16, 140)
        Me.chkGroupLocal_PriCfgDefSetSty.Name = "chkGroupLocal_PriCfgDefSetSty"
        Me.chkGroupLocal_PriCfgDefSetSty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupLocal_PriCfgDefSetSty.Size = New System.Drawing.Size(248, 18)
        Me.chkGroupLocal_PriCfgDefSetSty.TabIndex = 11
        Me.chkGroupLocal_PriCfgDefSetSty.Text = "Menü-Einstellungen und Lernsysteme§00044§"
        Me.chkGroupLocal_PriCfgDefSetSty.UseVisualStyleBackColor = False
        '
        'chkGroupLocal_PriMedia
        '
        Me.chkGroupLocal_PriMedia.AutoSize = True
        Me.chkGroupLocal_PriMedia.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupLocal_PriMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupLocal_PriMedia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupLocal_PriMedia.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupLocal_PriMedia.Location = New System.Drawing.Point(16, 160)
        Me.chkGroupLocal_PriMedia.Name = "chkGroupLocal_PriMedia"
        Me.chkGroupLocal_PriMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupLocal_PriMedia.Size = New System.Drawing.Size(136, 18)
        Me.chkGroupLocal_PriMedia.TabIndex = 13
        Me.chkGroupLocal_PriMedia.Text = "Media-Dateien§00045§"
        Me.chkGroupLocal_PriMedia.UseVisualStyleBackColor = False
        '
        'chkGroupLocal_PriMid
        '
        Me.chkGroupLocal_PriMid.AutoSize = True
        Me.chkGroupLocal_PriMid.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupLocal_PriMid.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupLocal_PriMid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupLocal_PriMid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupLocal_PriMid.Location = New System.Drawing.Point(16, 180)
        Me.chkGroupLocal_PriMid.Name = "chkGroupLocal_PriMid"
        Me.chkGroupLocal_PriMid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupLocal_PriMid.Size = New System.Drawing.Size(130, 18)
        Me.chkGroupLocal_PriMid.TabIndex = 19
        Me.chkGroupLocal_PriMid.Text = "Musikdateien§00048§"
        Me.chkGroupLocal_PriMid.UseVisualStyleBackColor = False
        '
        'chkGroupLocal_PriPicWav
        '
        Me.chkGroupLocal_PriPicWav.AutoSize = True
        Me.chkGroupLocal_PriPicWav.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGroupLocal_PriPicWav.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGroupLocal_PriPicWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupLocal_PriPicWav.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGroupLocal_PriPicWav.Location = New System.Drawing.Point(16, 200)
        Me.chkGroupLocal_PriPicWav.Name = "chkGroupLocal_PriPicWav"
        Me.chkGroupLocal_PriPicWav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGroupLocal_PriPicWav.Size = New System.Drawing.Size(136, 18)
        Me.chkGroupLocal_PriPicWav.TabIndex = 21
        Me.chkGroupLocal_PriPicWav.Text = "Tutoren-Bilder§00049§"
        Me.chkGroupLocal_PriPicWav.UseVisualStyleBackColor = False
        '
        'lblLastLogoutCapt_0
        '
        Me.lblLastLogoutCapt_0.AutoSize = True
        Me.lblLastLogoutCapt_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLastLogoutCapt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastLogoutCapt_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastLogoutCapt_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLastLogoutCapt_0.Location = New System.Drawing.Point(16, 32)
        Me.lblLastLogoutCapt_0.Name = "lblLastLogoutCapt_0"
        Me.lblLastLogoutCapt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastLogoutCapt_0.Size = New System.Drawing.Size(121, 14)
        Me.lblLastLogoutCapt_0.TabIndex = 2
        Me.lblLastLogoutCapt_0.Text = "Letzte Sitzung:§00050§"
        '
        'lblGroupSum_0
        '
        Me.lblGroupSum_0.AutoSize = True
        Me.lblGroupSum_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGroupSum_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroupSum_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupSum_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGroupSum_0.Location = New System.Drawing.Point(16, 348)
        Me.lblGroupSum_0.Name = "lblGroupSum_0"
        Me.lblGroupSum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroupSum_0.Size = New System.Drawing.Size(142, 14)
        Me.lblGroupSum_0.TabIndex = 23
        Me.lblGroupSum_0.Text = "Insgesamt markiert:§00051§"
        '
        'lblFirstLoginCapt_0
        '
        Me.lblFirstLoginCapt_0.AutoSize = True
        Me.lblFirstLoginCapt_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFirstLoginCapt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFirstLoginCapt_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstLoginCapt_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFirstLoginCapt_0.Location = New System.Drawing.Point(16, 12)
        Me.lblFirstLoginCapt_0.Name = "lblFirstLoginCapt_0"
        Me.lblFirstLoginCapt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFirstLoginCapt_0.Size = New System.Drawing.Size(116, 14)
        Me.lblFirstLoginCapt_0.TabIndex = 0
        Me.lblFirstLoginCapt_0.Text = "Erste Sitzung:§00052§"
        '
        'chkOverwrite
        '
        Me.chkOverwrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkOverwrite.AutoSize = True
        Me.chkOverwrite.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkOverwrite.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOverwrite.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverwrite.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkOverwrite.Location = New System.Drawing.Point(24, 508)
        Me.chkOverwrite.Name = "chkOverwrite"
        Me.chkOverwrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOverwrite.Size = New System.Drawing.Size(258, 18)
        Me.chkOverwrite.TabIndex = 11
        Me.chkOverwrite.Text = "Dateien ohne Nachfrage überschreiben§00053§"
        Me.chkOverwrite.UseVisualStyleBackColor = False
        Me.chkOverwrite.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(648, 498)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(88, 28)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "S&chließen§00054§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatus.Location = New System.Drawing.Point(24, 484)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(624, 17)
        Me.lblStatus.TabIndex = 12
        '
        'lblName_1
        '
        Me.lblName_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblName_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblName_1.Location = New System.Drawing.Point(520, 40)
        Me.lblName_1.Name = "lblName_1"
        Me.lblName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName_1.Size = New System.Drawing.Size(216, 17)
        Me.lblName_1.TabIndex = 5
        Me.lblName_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblName_0
        '
        Me.lblName_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblName_0.Location = New System.Drawing.Point(24, 40)
        Me.lblName_0.Name = "lblName_0"
        Me.lblName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName_0.Size = New System.Drawing.Size(216, 17)
        Me.lblName_0.TabIndex = 1
        Me.lblName_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAccount_1
        '
        Me.lblAccount_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAccount_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAccount_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAccount_1.Location = New System.Drawing.Point(520, 24)
        Me.lblAccount_1.Name = "lblAccount_1"
        Me.lblAccount_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAccount_1.Size = New System.Drawing.Size(216, 17)
        Me.lblAccount_1.TabIndex = 4
        Me.lblAccount_1.Text = "Kopie§00055§"
        Me.lblAccount_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAccount_0
        '
        Me.lblAccount_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAccount_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAccount_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAccount_0.Location = New System.Drawing.Point(24, 24)
        Me.lblAccount_0.Name = "lblAccount_0"
        Me.lblAccount_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAccount_0.Size = New System.Drawing.Size(216, 17)
        Me.lblAccount_0.TabIndex = 0
        Me.lblAccount_0.Text = "Aktives Benutzerkonto§00056§"
        Me.lblAccount_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSelect_0
        '
        Me.lblSelect_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelect_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelect_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelect_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelect_0.Location = New System.Drawing.Point(16, 60)
        Me.lblSelect_0.Name = "lblSelect_0"
        Me.lblSelect_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelect_0.Size = New System.Drawing.Size(192, 32)
        Me.lblSelect_0.TabIndex = 4
        Me.lblSelect_0.Text = "Bitte markieren Sie, welche Daten beim Export kopiert werden sollen:§00057§"
        '
        'lblSelect_1
        '
        Me.lblSelect_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelect_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelect_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelect_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelect_1.Location = New System.Drawing.Point(16, 60)
        Me.lblSelect_1.Name = "lblSelect_1"
        Me.lblSelect_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelect_1.Size = New System.Drawing.Size(192, 32)
        Me.lblSelect_1.TabIndex = 4
        Me.lblSelect_1.Text = "Bitte markieren Sie, welche Daten beim Import kopiert werden sollen:§00058§"
        '
        'pnlAccount_0
        '
        Me.pnlAccount_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAccount_0.Controls.Add(Me.chkGroupLocal_ComPicWav)
        Me.pnlAccount_0.Controls.Add(Me.lblSizeLocal_ComPicWav)
        Me.pnlAccount_0.Controls.Add(Me.chkGroupLocal_ComMid)
        Me.pnlAccount_0.Controls.Add(Me.lblSizeLocal_ComMid)
        Me.pnlAccount_0.Controls.Add(Me.chkGroupLocal_ComMedia)
        Me.pnlAccount_0.Controls.Add(Me.lblSizeLocal_ComMedia)
        Me.pnlAccount_0.Controls.Add(Me.chkGroupLocal_ComCfgDefSetSty)
        Me.pnlAccount_0.Controls.Add(Me.lblSizeLocal_ComCfgDefSetSty)
        Me.pnlAccount_0.Controls.Add(Me.chkGroupLocal_ComVoc)
        Me.pnlAccount_0.Controls.Add(Me.lblSizeLocal_ComVoc)
        Me.pnlAccount_0.Controls.Add(Me.cmdSelectNone_0)
        Me.pnlAccount_0.Controls.Add(Me.lblFirstLoginCapt_0)
        Me.pnlAccount_0.Controls.Add(Me.lblSelect_0)
        Me.pnlAccount_0.Controls.Add(Me.lblGroupSum_0)
        Me.pnlAccount_0.Controls.Add(Me.cmdSelectAll_0)
        Me.pnlAccount_0.Controls.Add(Me.lblLastLogoutCapt_0)
        Me.pnlAccount_0.Controls.Add(Me.lblLastLogout_0)
        Me.pnlAccount_0.Controls.Add(Me.chkGroupLocal_PriPicWav)
        Me.pnlAccount_0.Controls.Add(Me.lblFirstLogin_0)
        Me.pnlAccount_0.Controls.Add(Me.chkGroupLocal_PriMid)
        Me.pnlAccount_0.Controls.Add(Me.lblSizeLocal_PriVoc)
        Me.pnlAccount_0.Controls.Add(Me.lblSizeLocal_PriTrain)
        Me.pnlAccount_0.Controls.Add(Me.lblSizeLocal_PriCfgDefSetSty)
        Me.pnlAccount_0.Controls.Add(Me.chkGroupLocal_PriMedia)
        Me.pnlAccount_0.Controls.Add(Me.lblSizeLocal_PriMedia)
        Me.pnlAccount_0.Controls.Add(Me.chkGroupLocal_PriCfgDefSetSty)
        Me.pnlAccount_0.Controls.Add(Me.chkGroupLocal_PriTrain)
        Me.pnlAccount_0.Controls.Add(Me.chkGroupLocal_PriVoc)
        Me.pnlAccount_0.Controls.Add(Me.lblSizeLocal_PriMid)
        Me.pnlAccount_0.Controls.Add(Me.lblTotalSize_0)
        Me.pnlAccount_0.Controls.Add(Me.lblSizeLocal_PriPicWav)
        Me.pnlAccount_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlAccount_0.Location = New System.Drawing.Point(24, 96)
        Me.pnlAccount_0.Name = "pnlAccount_0"
        Me.pnlAccount_0.Size = New System.Drawing.Size(344, 376)
        Me.pnlAccount_0.TabIndex = 14
        '
        'lblSizeLocal_ComPicWav
        '
        Me.lblSizeLocal_ComPicWav.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeLocal_ComPicWav.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeLocal_ComPicWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeLocal_ComPicWav.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeLocal_ComPicWav.Location = New System.Drawing.Point(256, 317)
        Me.lblSizeLocal_ComPicWav.Name = "lblSizeLocal_ComPicWav"
        Me.lblSizeLocal_ComPicWav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeLocal_ComPicWav.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeLocal_ComPicWav.TabIndex = 34
        Me.lblSizeLocal_ComPicWav.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeLocal_ComMid
        '
        Me.lblSizeLocal_ComMid.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeLocal_ComMid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeLocal_ComMid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeLocal_ComMid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeLocal_ComMid.Location = New System.Drawing.Point(256, 297)
        Me.lblSizeLocal_ComMid.Name = "lblSizeLocal_ComMid"
        Me.lblSizeLocal_ComMid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeLocal_ComMid.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeLocal_ComMid.TabIndex = 32
        Me.lblSizeLocal_ComMid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeLocal_ComMedia
        '
        Me.lblSizeLocal_ComMedia.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeLocal_ComMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeLocal_ComMedia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeLocal_ComMedia.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeLocal_ComMedia.Location = New System.Drawing.Point(256, 277)
        Me.lblSizeLocal_ComMedia.Name = "lblSizeLocal_ComMedia"
        Me.lblSizeLocal_ComMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeLocal_ComMedia.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeLocal_ComMedia.TabIndex = 30
        Me.lblSizeLocal_ComMedia.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeLocal_ComCfgDefSetSty
        '
        Me.lblSizeLocal_ComCfgDefSetSty.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeLocal_ComCfgDefSetSty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeLocal_ComCfgDefSetSty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeLocal_ComCfgDefSetSty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeLocal_ComCfgDefSetSty.Location = New System.Drawing.Point(256, 257)
        Me.lblSizeLocal_ComCfgDefSetSty.Name = "lblSizeLocal_ComCfgDefSetSty"
        Me.lblSizeLocal_ComCfgDefSetSty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeLocal_ComCfgDefSetSty.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeLocal_ComCfgDefSetSty.TabIndex = 28
        Me.lblSizeLocal_ComCfgDefSetSty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeLocal_ComVoc
        '
        Me.lblSizeLocal_ComVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeLocal_ComVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeLocal_ComVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeLocal_ComVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeLocal_ComVoc.Location = New System.Drawing.Point(256, 237)
        Me.lblSizeLocal_ComVoc.Name = "lblSizeLocal_ComVoc"
        Me.lblSizeLocal_ComVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeLocal_ComVoc.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeLocal_ComVoc.TabIndex = 26
        Me.lblSizeLocal_ComVoc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlAccount_1
        '
        Me.pnlAccount_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAccount_1.Controls.Add(Me.chkGroupRemote_ComPicWav)
        Me.pnlAccount_1.Controls.Add(Me.lblSizeRemote_ComPicWav)
        Me.pnlAccount_1.Controls.Add(Me.chkGroupRemote_ComMid)
        Me.pnlAccount_1.Controls.Add(Me.lblSizeRemote_ComMid)
        Me.pnlAccount_1.Controls.Add(Me.chkGroupRemote_ComMedia)
        Me.pnlAccount_1.Controls.Add(Me.lblSizeRemote_ComMedia)
        Me.pnlAccount_1.Controls.Add(Me.chkGroupRemote_ComCfgDefSetSty)
        Me.pnlAccount_1.Controls.Add(Me.lblSizeRemote_ComCfgDefSetSty)
        Me.pnlAccount_1.Controls.Add(Me.chkGroupRemote_ComVoc)
        Me.pnlAccount_1.Controls.Add(Me.lblSizeRemote_ComVoc)
        Me.pnlAccount_1.Controls.Add(Me.cmdSelectNone_1)
        Me.pnlAccount_1.Controls.Add(Me.lblFirstLoginCapt_1)
        Me.pnlAccount_1.Controls.Add(Me.lblSelect_1)
        Me.pnlAccount_1.Controls.Add(Me.lblLastLogoutCapt_1)
        Me.pnlAccount_1.Controls.Add(Me.cmdSelectAll_1)
        Me.pnlAccount_1.Controls.Add(Me.lblGroupSum_1)
        Me.pnlAccount_1.Controls.Add(Me.lblLastLogout_1)
        Me.pnlAccount_1.Controls.Add(Me.chkGroupRemote_PriVoc)
        Me.pnlAccount_1.Controls.Add(Me.lblFirstLogin_1)
        Me.pnlAccount_1.Controls.Add(Me.chkGroupRemote_PriTrain)
        Me.pnlAccount_1.Controls.Add(Me.lblTotalSize_1)
        Me.pnlAccount_1.Controls.Add(Me.chkGroupRemote_PriCfgDefSetSty)
        Me.pnlAccount_1.Controls.Add(Me.lblSizeRemote_PriPicWav)
        Me.pnlAccount_1.Controls.Add(Me.chkGroupRemote_PriMedia)
        Me.pnlAccount_1.Controls.Add(Me.lblSizeRemote_PriMid)
        Me.pnlAccount_1.Controls.Add(Me.chkGroupRemote_PriMid)
        Me.pnlAccount_1.Controls.Add(Me.lblSizeRemote_PriMedia)
        Me.pnlAccount_1.Controls.Add(Me.chkGroupRemote_PriPicWav)
        Me.pnlAccount_1.Controls.Add(Me.lblSizeRemote_PriCfgDefSetSty)
        Me.pnlAccount_1.Controls.Add(Me.lblSizeRemote_PriVoc)
        Me.pnlAccount_1.Controls.Add(Me.lblSizeRemote_PriTrain)
        Me.pnlAccount_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlAccount_1.Location = New System.Drawing.Point(392, 96)
        Me.pnlAccount_1.Name = "pnlAccount_1"
        Me.pnlAccount_1.Size = New System.Drawing.Size(344, 376)
        Me.pnlAccount_1.TabIndex = 15
        '
        'lblSizeRemote_ComPicWav
        '
        Me.lblSizeRemote_ComPicWav.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeRemote_ComPicWav.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeRemote_ComPicWav.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeRemote_ComPicWav.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeRemote_ComPicWav.Location = New System.Drawing.Point(256, 317)
        Me.lblSizeRemote_ComPicWav.Name = "lblSizeRemote_ComPicWav"
        Me.lblSizeRemote_ComPicWav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeRemote_ComPicWav.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeRemote_ComPicWav.TabIndex = 44
        Me.lblSizeRemote_ComPicWav.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeRemote_ComMid
        '
        Me.lblSizeRemote_ComMid.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeRemote_ComMid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeRemote_ComMid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeRemote_ComMid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeRemote_ComMid.Location = New System.Drawing.Point(256, 297)
        Me.lblSizeRemote_ComMid.Name = "lblSizeRemote_ComMid"
        Me.lblSizeRemote_ComMid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeRemote_ComMid.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeRemote_ComMid.TabIndex = 42
        Me.lblSizeRemote_ComMid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeRemote_ComMedia
        '
        Me.lblSizeRemote_ComMedia.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeRemote_ComMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeRemote_ComMedia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeRemote_ComMedia.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeRemote_ComMedia.Location = New System.Drawing.Point(256, 277)
        Me.lblSizeRemote_ComMedia.Name = "lblSizeRemote_ComMedia"
        Me.lblSizeRemote_ComMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeRemote_ComMedia.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeRemote_ComMedia.TabIndex = 40
        Me.lblSizeRemote_ComMedia.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeRemote_ComCfgDefSetSty
        '
        Me.lblSizeRemote_ComCfgDefSetSty.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeRemote_ComCfgDefSetSty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeRemote_ComCfgDefSetSty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeRemote_ComCfgDefSetSty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeRemote_ComCfgDefSetSty.Location = New System.Drawing.Point(256, 257)
        Me.lblSizeRemote_ComCfgDefSetSty.Name = "lblSizeRemote_ComCfgDefSetSty"
        Me.lblSizeRemote_ComCfgDefSetSty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeRemote_ComCfgDefSetSty.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeRemote_ComCfgDefSetSty.TabIndex = 38
        Me.lblSizeRemote_ComCfgDefSetSty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSizeRemote_ComVoc
        '
        Me.lblSizeRemote_ComVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSizeRemote_ComVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSizeRemote_ComVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSizeRemote_ComVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSizeRemote_ComVoc.Location = New System.Drawing.Point(256, 237)
        Me.lblSizeRemote_ComVoc.Name = "lblSizeRemote_ComVoc"
        Me.lblSizeRemote_ComVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSizeRemote_ComVoc.Size = New System.Drawing.Size(72, 17)
        Me.lblSizeRemote_ComVoc.TabIndex = 36
        Me.lblSizeRemote_ComVoc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.pnlAccount_1)
        Me.Controls.Add(Me.pnlAccount_0)
        Me.Controls.Add(Me.txtPath_0)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtPath_1)
        Me.Controls.Add(Me.cmdChooseRemote)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.chkOverwrite)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblName_1)
        Me.Controls.Add(Me.lblName_0)
        Me.Controls.Add(Me.lblAccount_1)
        Me.Controls.Add(Me.lblAccount_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccount"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlAccount_0.ResumeLayout(False)
        Me.pnlAccount_0.PerformLayout()
        Me.pnlAccount_1.ResumeLayout(False)
        Me.pnlAccount_1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
