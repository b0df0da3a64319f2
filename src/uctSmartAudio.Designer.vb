Partial Class uctSmartAudio
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSimpleFormatTXT = New System.Windows.Forms.CheckBox
        Me.chkSimpleFormatWAV = New System.Windows.Forms.CheckBox
        Me.chkSimpleFormatMP3 = New System.Windows.Forms.CheckBox
        Me.chkSimpleFormatLRC = New System.Windows.Forms.CheckBox
        Me.tabSmartAudio = New System.Windows.Forms.TabControl
        Me.tpgSimple = New System.Windows.Forms.TabPage
        Me.lblSimpleRepeat = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.cmdSimpleOpenFolder = New System.Windows.Forms.Button
        Me.lblSimpleFormat = New System.Windows.Forms.Label
        Me.cboSimpleDirec = New System.Windows.Forms.ComboBox
        Me.lblContentInfo = New System.Windows.Forms.Label
        Me.lblDirecTitle = New System.Windows.Forms.Label
        Me.chkSimpleUseSys = New System.Windows.Forms.CheckBox
        Me.cboSimpleContBlock = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tpgContent = New System.Windows.Forms.TabPage
        Me.cboPhrMax = New System.Windows.Forms.ComboBox
        Me.cboWrdMax = New System.Windows.Forms.ComboBox
        Me.lblSeqInfo = New System.Windows.Forms.Label
        Me.chkPhrFirst = New System.Windows.Forms.CheckBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pnlPhr = New System.Windows.Forms.Panel
        Me.cboSeqPhr_2 = New System.Windows.Forms.ComboBox
        Me.cboSeqPhr_1 = New System.Windows.Forms.ComboBox
        Me.cmdEditSeqPhr_2 = New System.Windows.Forms.Button
        Me.cmdEditSeqPhr_1 = New System.Windows.Forms.Button
        Me.chkSeqPhr_2 = New System.Windows.Forms.CheckBox
        Me.chkSeqPhr_1 = New System.Windows.Forms.CheckBox
        Me.pnlWrd = New System.Windows.Forms.Panel
        Me.cboSeqWrd_1 = New System.Windows.Forms.ComboBox
        Me.cboSeqWrd_2 = New System.Windows.Forms.ComboBox
        Me.cmdEditSeqWrd_2 = New System.Windows.Forms.Button
        Me.cmdEditSeqWrd_1 = New System.Windows.Forms.Button
        Me.chkSeqWrd_1 = New System.Windows.Forms.CheckBox
        Me.chkSeqWrd_2 = New System.Windows.Forms.CheckBox
        Me.chkPhr = New System.Windows.Forms.CheckBox
        Me.chkWrd = New System.Windows.Forms.CheckBox
        Me.tpgSettings = New System.Windows.Forms.TabPage
        Me.chkSpell = New System.Windows.Forms.CheckBox
        Me.cboSpell = New System.Windows.Forms.ComboBox
        Me.pnlBackgroundSound = New System.Windows.Forms.Panel
        Me.lblBackgroundInfo = New System.Windows.Forms.Label
        Me.txtBackgroundTalkCount = New System.Windows.Forms.TextBox
        Me.lblBackgroundTalkCount = New System.Windows.Forms.Label
        Me.cboBackgroundTalkLangs = New System.Windows.Forms.ComboBox
        Me.lblBackgroundTalkLangs = New System.Windows.Forms.Label
        Me.lblBackgroundTalkVolumeUnit = New System.Windows.Forms.Label
        Me.txtBackgroundTalkVolume = New System.Windows.Forms.TextBox
        Me.chkBackgroundTalk = New System.Windows.Forms.CheckBox
        Me.lblBackgroundMusicVolumeUnit = New System.Windows.Forms.Label
        Me.txtBackgroundMusicVolume = New System.Windows.Forms.TextBox
        Me.chkBackgroundMusic = New System.Windows.Forms.CheckBox
        Me.lblBackgroundTitle = New System.Windows.Forms.Label
        Me.lblTextPartTitle = New System.Windows.Forms.Label
        Me.chkPhrAfterWrd = New System.Windows.Forms.CheckBox
        Me.chkIncludeIfHalfMissing = New System.Windows.Forms.CheckBox
        Me.chkWrdForm = New System.Windows.Forms.CheckBox
        Me.chkComment = New System.Windows.Forms.CheckBox
        Me.chkAddGenus = New System.Windows.Forms.CheckBox
        Me.tpgSys = New System.Windows.Forms.TabPage
        Me.chkMixAbf = New System.Windows.Forms.CheckBox
        Me.lblRepetition = New System.Windows.Forms.Label
        Me.optUseSort = New System.Windows.Forms.RadioButton
        Me.optUseSys = New System.Windows.Forms.RadioButton
        Me.pnlSys = New System.Windows.Forms.Panel
        Me.lblLearnSysInfo = New System.Windows.Forms.Label
        Me.cboLearnSys = New System.Windows.Forms.ComboBox
        Me.chkRepeatIfNew = New System.Windows.Forms.CheckBox
        Me.chkRepeatIfLowValue = New System.Windows.Forms.CheckBox
        Me.picLearnSys = New System.Windows.Forms.PictureBox
        Me.lblLearnSys = New System.Windows.Forms.Label
        Me.pnlSort = New System.Windows.Forms.Panel
        Me.lblSortInfo = New System.Windows.Forms.Label
        Me.tpgFormat = New System.Windows.Forms.TabPage
        Me.chkFormatLRC = New System.Windows.Forms.CheckBox
        Me.txtPathLRC = New System.Windows.Forms.TextBox
        Me.cmdPathLRC = New System.Windows.Forms.Button
        Me.chkWavStereo = New System.Windows.Forms.CheckBox
        Me.chkFormatTXT = New System.Windows.Forms.CheckBox
        Me.chkFormatWAV = New System.Windows.Forms.CheckBox
        Me.chkFormatMP3 = New System.Windows.Forms.CheckBox
        Me.lblFormat = New System.Windows.Forms.Label
        Me.txtPathTXT = New System.Windows.Forms.TextBox
        Me.pnlMP3 = New System.Windows.Forms.Panel
        Me.hsbMP3AlgorithmQuality = New System.Windows.Forms.HScrollBar
        Me.cboMP3BitRate = New System.Windows.Forms.ComboBox
        Me.cboMP3EncodingType = New System.Windows.Forms.ComboBox
        Me.hsbMP3VBRQuality = New System.Windows.Forms.HScrollBar
        Me.lblMP3 = New System.Windows.Forms.Label
        Me.lblMP3BitRate = New System.Windows.Forms.Label
        Me.lblMP3AlgorithmQualityLow = New System.Windows.Forms.Label
        Me.lblMP3AlgorithmQualityHigh = New System.Windows.Forms.Label
        Me.lblMP3EncodingType = New System.Windows.Forms.Label
        Me.lblMP3AlgorithmQuality = New System.Windows.Forms.Label
        Me.lblMP3VBRQuality = New System.Windows.Forms.Label
        Me.lblMP3VBRQualityHigh = New System.Windows.Forms.Label
        Me.lblMP3VBRQualityLow = New System.Windows.Forms.Label
        Me.txtPathWAV = New System.Windows.Forms.TextBox
        Me.txtPathMP3 = New System.Windows.Forms.TextBox
        Me.cmdPathTXT = New System.Windows.Forms.Button
        Me.cmdPathWAV = New System.Windows.Forms.Button
        Me.cmdPathMP3 = New System.Windows.Forms.Button
        Me.tpgFile = New System.Windows.Forms.TabPage
        Me.lblFileDuration = New System.Windows.Forms.Label
        Me.txtFileDuration = New System.Windows.Forms.TextBox
        Me.txtFileNum = New System.Windows.Forms.TextBox
        Me.lblFileElementInfo = New System.Windows.Forms.Label
        Me.lblSplitToFiles = New System.Windows.Forms.Label
        Me.lblFileNameExample = New System.Windows.Forms.Label
        Me.lblFileNumInfo = New System.Windows.Forms.Label
        Me.lblFileNum = New System.Windows.Forms.Label
        Me.lblTempBufferSize = New System.Windows.Forms.Label
        Me.lblFileName = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.cboFileElement = New System.Windows.Forms.ComboBox
        Me.optFileDuration = New System.Windows.Forms.RadioButton
        Me.optOneFile = New System.Windows.Forms.RadioButton
        Me.tabSmartAudio.SuspendLayout()
        Me.tpgSimple.SuspendLayout()
        Me.tpgContent.SuspendLayout()
        Me.pnlPhr.SuspendLayout()
        Me.pnlWrd.SuspendLayout()
        Me.tpgSettings.SuspendLayout()
        Me.pnlBackgroundSound.SuspendLayout()
        Me.tpgSys.SuspendLayout()
        Me.pnlSys.SuspendLayout()
        CType(Me.picLearnSys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSort.SuspendLayout()
        Me.tpgFormat.SuspendLayout()
        Me.pnlMP3.SuspendLayout()
        Me.tpgFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkSimpleFormatTXT
        '
        Me.chkSimpleFormatTXT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSimpleFormatTXT.AutoSize = True
        Me.chkSimpleFormatTXT.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSimpleFormatTXT.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSimpleFormatTXT.Location = New System.Drawing.Point(128, 200)
        Me.chkSimpleFormatTXT.Name = "chkSimpleFormatTXT"
        Me.chkSimpleFormatTXT.Size = New System.Drawing.Size(87, 18)
        Me.chkSimpleFormatTXT.TabIndex = 10
        Me.chkSimpleFormatTXT.Text = "TXT§08378§"
        Me.ToolTip1.SetToolTip(Me.chkSimpleFormatTXT, "Hörlektion als Textdatei speichern (zum Ausdrucken und Mitlesen des Gesprochenen)" & _
                "§08379§")
        Me.chkSimpleFormatTXT.UseVisualStyleBackColor = False
        '
        'chkSimpleFormatWAV
        '
        Me.chkSimpleFormatWAV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSimpleFormatWAV.AutoSize = True
        Me.chkSimpleFormatWAV.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSimpleFormatWAV.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSimpleFormatWAV.Location = New System.Drawing.Point(128, 180)
        Me.chkSimpleFormatWAV.Name = "chkSimpleFormatWAV"
        Me.chkSimpleFormatWAV.Size = New System.Drawing.Size(93, 18)
        Me.chkSimpleFormatWAV.TabIndex = 9
        Me.chkSimpleFormatWAV.Text = "WAV§08380§"
        Me.ToolTip1.SetToolTip(Me.chkSimpleFormatWAV, "Hörlektion im WAV-Format erstellen (z.B.  zum Brennen auf eine Audio-CD)§08381§")
        Me.chkSimpleFormatWAV.UseVisualStyleBackColor = False
        '
        'chkSimpleFormatMP3
        '
        Me.chkSimpleFormatMP3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSimpleFormatMP3.AutoSize = True
        Me.chkSimpleFormatMP3.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSimpleFormatMP3.Checked = True
        Me.chkSimpleFormatMP3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSimpleFormatMP3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSimpleFormatMP3.Location = New System.Drawing.Point(128, 159)
        Me.chkSimpleFormatMP3.Name = "chkSimpleFormatMP3"
        Me.chkSimpleFormatMP3.Size = New System.Drawing.Size(88, 18)
        Me.chkSimpleFormatMP3.TabIndex = 8
        Me.chkSimpleFormatMP3.Text = "MP3§08382§"
        Me.ToolTip1.SetToolTip(Me.chkSimpleFormatMP3, "Hörlektion im MP3-Format erstellen (für MP3-Player, iPods, Handys, die MP3 abspie" & _
                "len können etc.)§08383§")
        Me.chkSimpleFormatMP3.UseVisualStyleBackColor = False
        '
        'chkSimpleFormatLRC
        '
        Me.chkSimpleFormatLRC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSimpleFormatLRC.AutoSize = True
        Me.chkSimpleFormatLRC.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSimpleFormatLRC.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSimpleFormatLRC.Location = New System.Drawing.Point(128, 220)
        Me.chkSimpleFormatLRC.Name = "chkSimpleFormatLRC"
        Me.chkSimpleFormatLRC.Size = New System.Drawing.Size(88, 18)
        Me.chkSimpleFormatLRC.TabIndex = 11
        Me.chkSimpleFormatLRC.Text = "LRC§09922§"
        Me.ToolTip1.SetToolTip(Me.chkSimpleFormatLRC, "Hörlektion als Lyrics-Datei speichern (zum Mitlesen auf geeigneten Abspielgeräten)" & _
                "§09923§")
        Me.chkSimpleFormatLRC.UseVisualStyleBackColor = False
        '
        'tabSmartAudio
        '
        Me.tabSmartAudio.Controls.Add(Me.tpgSimple)
        Me.tabSmartAudio.Controls.Add(Me.tpgContent)
        Me.tabSmartAudio.Controls.Add(Me.tpgSettings)
        Me.tabSmartAudio.Controls.Add(Me.tpgSys)
        Me.tabSmartAudio.Controls.Add(Me.tpgFormat)
        Me.tabSmartAudio.Controls.Add(Me.tpgFile)
        Me.tabSmartAudio.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabSmartAudio.Location = New System.Drawing.Point(12, 12)
        Me.tabSmartAudio.Name = "tabSmartAudio"
        Me.tabSmartAudio.SelectedIndex = 0
        Me.tabSmartAudio.Size = New System.Drawing.Size(480, 416)
        Me.tabSmartAudio.TabIndex = 0
        '
        'tpgSimple
        '
        Me.tpgSimple.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSimple.Controls.Add(Me.chkSimpleFormatLRC)
        Me.tpgSimple.Controls.Add(Me.lblSimpleRepeat)
        Me.tpgSimple.Controls.Add(Me.lblInfo)
        Me.tpgSimple.Controls.Add(Me.cmdSimpleOpenFolder)
        Me.tpgSimple.Controls.Add(Me.chkSimpleFormatTXT)
        Me.tpgSimple.Controls.Add(Me.chkSimpleFormatWAV)
        Me.tpgSimple.Controls.Add(Me.chkSimpleFormatMP3)
        Me.tpgSimple.Controls.Add(Me.lblSimpleFormat)
        Me.tpgSimple.Controls.Add(Me.cboSimpleDirec)
        Me.tpgSimple.Controls.Add(Me.lblContentInfo)
        Me.tpgSimple.Controls.Add(Me.lblDirecTitle)
        Me.tpgSimple.Controls.Add(Me.chkSimpleUseSys)
        Me.tpgSimple.Controls.Add(Me.cboSimpleContBlock)
        Me.tpgSimple.Controls.Add(Me.Label1)
        Me.tpgSimple.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSimple.Location = New System.Drawing.Point(4, 23)
        Me.tpgSimple.Name = "tpgSimple"
        Me.tpgSimple.Size = New System.Drawing.Size(472, 389)
        Me.tpgSimple.TabIndex = 4
        Me.tpgSimple.Text = "Smart Audio§08376§"
        '
        'lblSimpleRepeat
        '
        Me.lblSimpleRepeat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSimpleRepeat.AutoSize = True
        Me.lblSimpleRepeat.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSimpleRepeat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSimpleRepeat.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSimpleRepeat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSimpleRepeat.Location = New System.Drawing.Point(16, 128)
        Me.lblSimpleRepeat.Name = "lblSimpleRepeat"
        Me.lblSimpleRepeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSimpleRepeat.Size = New System.Drawing.Size(130, 14)
        Me.lblSimpleRepeat.TabIndex = 5
        Me.lblSimpleRepeat.Text = "Wiederholungen:§08390§"
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo.Location = New System.Drawing.Point(16, 348)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(453, 37)
        Me.lblInfo.TabIndex = 13
        Me.lblInfo.Text = "Bitte klicken Sie unten auf das Disketten-Symbol, um die Hörlektion erstellen zu " & _
            "lassen!§08389§"
        '
        'cmdSimpleOpenFolder
        '
        Me.cmdSimpleOpenFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSimpleOpenFolder.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSimpleOpenFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSimpleOpenFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSimpleOpenFolder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSimpleOpenFolder.Location = New System.Drawing.Point(184, 160)
        Me.cmdSimpleOpenFolder.Name = "cmdSimpleOpenFolder"
        Me.cmdSimpleOpenFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSimpleOpenFolder.Size = New System.Drawing.Size(120, 24)
        Me.cmdSimpleOpenFolder.TabIndex = 12
        Me.cmdSimpleOpenFolder.Text = "Zielordner öffnen§08377§"
        Me.cmdSimpleOpenFolder.UseVisualStyleBackColor = False
        '
        'lblSimpleFormat
        '
        Me.lblSimpleFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSimpleFormat.AutoSize = True
        Me.lblSimpleFormat.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSimpleFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSimpleFormat.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSimpleFormat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSimpleFormat.Location = New System.Drawing.Point(16, 160)
        Me.lblSimpleFormat.Name = "lblSimpleFormat"
        Me.lblSimpleFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSimpleFormat.Size = New System.Drawing.Size(133, 14)
        Me.lblSimpleFormat.TabIndex = 7
        Me.lblSimpleFormat.Text = "Ausgabeformate:§08384§"
        '
        'cboSimpleDirec
        '
        Me.cboSimpleDirec.BackColor = System.Drawing.SystemColors.Window
        Me.cboSimpleDirec.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSimpleDirec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSimpleDirec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSimpleDirec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSimpleDirec.FormattingEnabled = True
        Me.cboSimpleDirec.Location = New System.Drawing.Point(128, 93)
        Me.cboSimpleDirec.Name = "cboSimpleDirec"
        Me.cboSimpleDirec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSimpleDirec.Size = New System.Drawing.Size(192, 22)
        Me.cboSimpleDirec.TabIndex = 4
        '
        'lblContentInfo
        '
        Me.lblContentInfo.AutoSize = True
        Me.lblContentInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblContentInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContentInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblContentInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblContentInfo.Location = New System.Drawing.Point(16, 64)
        Me.lblContentInfo.Name = "lblContentInfo"
        Me.lblContentInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContentInfo.Size = New System.Drawing.Size(99, 14)
        Me.lblContentInfo.TabIndex = 1
        Me.lblContentInfo.Text = "Lerninhalt:§08385§"
        '
        'lblDirecTitle
        '
        Me.lblDirecTitle.AutoSize = True
        Me.lblDirecTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDirecTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDirecTitle.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDirecTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDirecTitle.Location = New System.Drawing.Point(16, 96)
        Me.lblDirecTitle.Name = "lblDirecTitle"
        Me.lblDirecTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDirecTitle.Size = New System.Drawing.Size(126, 14)
        Me.lblDirecTitle.TabIndex = 3
        Me.lblDirecTitle.Text = "Sprachrichtung:§08386§"
        '
        'chkSimpleUseSys
        '
        Me.chkSimpleUseSys.AutoSize = True
        Me.chkSimpleUseSys.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSimpleUseSys.Checked = True
        Me.chkSimpleUseSys.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSimpleUseSys.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSimpleUseSys.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkSimpleUseSys.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSimpleUseSys.Location = New System.Drawing.Point(128, 128)
        Me.chkSimpleUseSys.Name = "chkSimpleUseSys"
        Me.chkSimpleUseSys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSimpleUseSys.Size = New System.Drawing.Size(221, 18)
        Me.chkSimpleUseSys.TabIndex = 6
        Me.chkSimpleUseSys.Text = "Einträge mehrfach vorsprechen§08387§"
        Me.chkSimpleUseSys.UseVisualStyleBackColor = False
        '
        'cboSimpleContBlock
        '
        Me.cboSimpleContBlock.BackColor = System.Drawing.SystemColors.Window
        Me.cboSimpleContBlock.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSimpleContBlock.DropDownHeight = 240
        Me.cboSimpleContBlock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSimpleContBlock.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSimpleContBlock.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSimpleContBlock.FormattingEnabled = True
        Me.cboSimpleContBlock.IntegralHeight = False
        Me.cboSimpleContBlock.Location = New System.Drawing.Point(128, 61)
        Me.cboSimpleContBlock.Name = "cboSimpleContBlock"
        Me.cboSimpleContBlock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSimpleContBlock.Size = New System.Drawing.Size(192, 22)
        Me.cboSimpleContBlock.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Smart Audio§08388§"
        '
        'tpgContent
        '
        Me.tpgContent.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgContent.Controls.Add(Me.cboPhrMax)
        Me.tpgContent.Controls.Add(Me.cboWrdMax)
        Me.tpgContent.Controls.Add(Me.lblSeqInfo)
        Me.tpgContent.Controls.Add(Me.chkPhrFirst)
        Me.tpgContent.Controls.Add(Me.lblTitle)
        Me.tpgContent.Controls.Add(Me.pnlPhr)
        Me.tpgContent.Controls.Add(Me.pnlWrd)
        Me.tpgContent.Controls.Add(Me.chkPhr)
        Me.tpgContent.Controls.Add(Me.chkWrd)
        Me.tpgContent.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgContent.Location = New System.Drawing.Point(4, 23)
        Me.tpgContent.Name = "tpgContent"
        Me.tpgContent.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgContent.Size = New System.Drawing.Size(472, 389)
        Me.tpgContent.TabIndex = 0
        Me.tpgContent.Text = "Inhalt§03037§"
        '
        'cboPhrMax
        '
        Me.cboPhrMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPhrMax.DropDownHeight = 240
        Me.cboPhrMax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhrMax.FormattingEnabled = True
        Me.cboPhrMax.IntegralHeight = False
        Me.cboPhrMax.Location = New System.Drawing.Point(104, 168)
        Me.cboPhrMax.MaxDropDownItems = 11
        Me.cboPhrMax.Name = "cboPhrMax"
        Me.cboPhrMax.Size = New System.Drawing.Size(263, 22)
        Me.cboPhrMax.TabIndex = 5
        '
        'cboWrdMax
        '
        Me.cboWrdMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboWrdMax.DropDownHeight = 240
        Me.cboWrdMax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWrdMax.FormattingEnabled = True
        Me.cboWrdMax.IntegralHeight = False
        Me.cboWrdMax.Location = New System.Drawing.Point(104, 62)
        Me.cboWrdMax.MaxDropDownItems = 11
        Me.cboWrdMax.Name = "cboWrdMax"
        Me.cboWrdMax.Size = New System.Drawing.Size(263, 22)
        Me.cboWrdMax.TabIndex = 2
        '
        'lblSeqInfo
        '
        Me.lblSeqInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeqInfo.Location = New System.Drawing.Point(13, 332)
        Me.lblSeqInfo.Name = "lblSeqInfo"
        Me.lblSeqInfo.Size = New System.Drawing.Size(456, 58)
        Me.lblSeqInfo.TabIndex = 7
        '
        'chkPhrFirst
        '
        Me.chkPhrFirst.AutoSize = True
        Me.chkPhrFirst.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhrFirst.Location = New System.Drawing.Point(376, 172)
        Me.chkPhrFirst.Name = "chkPhrFirst"
        Me.chkPhrFirst.Size = New System.Drawing.Size(163, 18)
        Me.chkPhrFirst.TabIndex = 6
        Me.chkPhrFirst.Text = "die ersten {{Sätze}}§03040§"
        Me.chkPhrFirst.UseVisualStyleBackColor = True
        Me.chkPhrFirst.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(392, 34)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Bitte geben Sie an, in welcher Abfolge die V+n{{keywords}} und/oder Sätze vorgesp" & _
            "rochen werden sollen:§03041§"
        '
        'pnlPhr
        '
        Me.pnlPhr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPhr.Controls.Add(Me.cboSeqPhr_2)
        Me.pnlPhr.Controls.Add(Me.cboSeqPhr_1)
        Me.pnlPhr.Controls.Add(Me.cmdEditSeqPhr_2)
        Me.pnlPhr.Controls.Add(Me.cmdEditSeqPhr_1)
        Me.pnlPhr.Controls.Add(Me.chkSeqPhr_2)
        Me.pnlPhr.Controls.Add(Me.chkSeqPhr_1)
        Me.pnlPhr.Location = New System.Drawing.Point(8, 194)
        Me.pnlPhr.Name = "pnlPhr"
        Me.pnlPhr.Size = New System.Drawing.Size(460, 66)
        Me.pnlPhr.TabIndex = 6
        '
        'cboSeqPhr_2
        '
        Me.cboSeqPhr_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSeqPhr_2.DropDownHeight = 240
        Me.cboSeqPhr_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeqPhr_2.FormattingEnabled = True
        Me.cboSeqPhr_2.IntegralHeight = False
        Me.cboSeqPhr_2.Location = New System.Drawing.Point(96, 34)
        Me.cboSeqPhr_2.Name = "cboSeqPhr_2"
        Me.cboSeqPhr_2.Size = New System.Drawing.Size(263, 22)
        Me.cboSeqPhr_2.TabIndex = 4
        Me.cboSeqPhr_2.Visible = False
        '
        'cboSeqPhr_1
        '
        Me.cboSeqPhr_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSeqPhr_1.DropDownHeight = 240
        Me.cboSeqPhr_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeqPhr_1.FormattingEnabled = True
        Me.cboSeqPhr_1.IntegralHeight = False
        Me.cboSeqPhr_1.Location = New System.Drawing.Point(96, 6)
        Me.cboSeqPhr_1.Name = "cboSeqPhr_1"
        Me.cboSeqPhr_1.Size = New System.Drawing.Size(263, 22)
        Me.cboSeqPhr_1.TabIndex = 1
        Me.cboSeqPhr_1.Visible = False
        '
        'cmdEditSeqPhr_2
        '
        Me.cmdEditSeqPhr_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditSeqPhr_2.Location = New System.Drawing.Point(368, 33)
        Me.cmdEditSeqPhr_2.Name = "cmdEditSeqPhr_2"
        Me.cmdEditSeqPhr_2.Size = New System.Drawing.Size(88, 24)
        Me.cmdEditSeqPhr_2.TabIndex = 5
        Me.cmdEditSeqPhr_2.Text = "Einstellungen§03042§"
        Me.cmdEditSeqPhr_2.UseVisualStyleBackColor = False
        Me.cmdEditSeqPhr_2.Visible = False
        '
        'cmdEditSeqPhr_1
        '
        Me.cmdEditSeqPhr_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditSeqPhr_1.Location = New System.Drawing.Point(368, 5)
        Me.cmdEditSeqPhr_1.Name = "cmdEditSeqPhr_1"
        Me.cmdEditSeqPhr_1.Size = New System.Drawing.Size(88, 24)
        Me.cmdEditSeqPhr_1.TabIndex = 2
        Me.cmdEditSeqPhr_1.Text = "Einstellungen§03043§"
        Me.cmdEditSeqPhr_1.UseVisualStyleBackColor = False
        Me.cmdEditSeqPhr_1.Visible = False
        '
        'chkSeqPhr_2
        '
        Me.chkSeqPhr_2.AutoSize = True
        Me.chkSeqPhr_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSeqPhr_2.Location = New System.Drawing.Point(24, 36)
        Me.chkSeqPhr_2.Name = "chkSeqPhr_2"
        Me.chkSeqPhr_2.Size = New System.Drawing.Size(118, 18)
        Me.chkSeqPhr_2.TabIndex = 3
        Me.chkSeqPhr_2.Text = "Abfolge 2:§03044§"
        Me.chkSeqPhr_2.UseVisualStyleBackColor = True
        '
        'chkSeqPhr_1
        '
        Me.chkSeqPhr_1.AutoSize = True
        Me.chkSeqPhr_1.Checked = True
        Me.chkSeqPhr_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSeqPhr_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSeqPhr_1.Location = New System.Drawing.Point(24, 8)
        Me.chkSeqPhr_1.Name = "chkSeqPhr_1"
        Me.chkSeqPhr_1.Size = New System.Drawing.Size(118, 18)
        Me.chkSeqPhr_1.TabIndex = 0
        Me.chkSeqPhr_1.Text = "Abfolge 1:§03045§"
        Me.chkSeqPhr_1.UseVisualStyleBackColor = True
        '
        'pnlWrd
        '
        Me.pnlWrd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlWrd.Controls.Add(Me.cboSeqWrd_1)
        Me.pnlWrd.Controls.Add(Me.cboSeqWrd_2)
        Me.pnlWrd.Controls.Add(Me.cmdEditSeqWrd_2)
        Me.pnlWrd.Controls.Add(Me.cmdEditSeqWrd_1)
        Me.pnlWrd.Controls.Add(Me.chkSeqWrd_1)
        Me.pnlWrd.Controls.Add(Me.chkSeqWrd_2)
        Me.pnlWrd.Location = New System.Drawing.Point(8, 88)
        Me.pnlWrd.Name = "pnlWrd"
        Me.pnlWrd.Size = New System.Drawing.Size(460, 64)
        Me.pnlWrd.TabIndex = 3
        '
        'cboSeqWrd_1
        '
        Me.cboSeqWrd_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSeqWrd_1.DropDownHeight = 240
        Me.cboSeqWrd_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeqWrd_1.FormattingEnabled = True
        Me.cboSeqWrd_1.IntegralHeight = False
        Me.cboSeqWrd_1.Location = New System.Drawing.Point(96, 6)
        Me.cboSeqWrd_1.Name = "cboSeqWrd_1"
        Me.cboSeqWrd_1.Size = New System.Drawing.Size(263, 22)
        Me.cboSeqWrd_1.TabIndex = 1
        Me.cboSeqWrd_1.Visible = False
        '
        'cboSeqWrd_2
        '
        Me.cboSeqWrd_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSeqWrd_2.DropDownHeight = 240
        Me.cboSeqWrd_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeqWrd_2.FormattingEnabled = True
        Me.cboSeqWrd_2.IntegralHeight = False
        Me.cboSeqWrd_2.Location = New System.Drawing.Point(96, 34)
        Me.cboSeqWrd_2.Name = "cboSeqWrd_2"
        Me.cboSeqWrd_2.Size = New System.Drawing.Size(263, 22)
        Me.cboSeqWrd_2.TabIndex = 4
        Me.cboSeqWrd_2.Visible = False
        '
        'cmdEditSeqWrd_2
        '
        Me.cmdEditSeqWrd_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditSeqWrd_2.Location = New System.Drawing.Point(368, 33)
        Me.cmdEditSeqWrd_2.Name = "cmdEditSeqWrd_2"
        Me.cmdEditSeqWrd_2.Size = New System.Drawing.Size(88, 24)
        Me.cmdEditSeqWrd_2.TabIndex = 5
        Me.cmdEditSeqWrd_2.Text = "Einstellungen§03046§"
        Me.cmdEditSeqWrd_2.UseVisualStyleBackColor = False
        Me.cmdEditSeqWrd_2.Visible = False
        '
        'cmdEditSeqWrd_1
        '
        Me.cmdEditSeqWrd_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditSeqWrd_1.Location = New System.Drawing.Point(368, 5)
        Me.cmdEditSeqWrd_1.Name = "cmdEditSeqWrd_1"
        Me.cmdEditSeqWrd_1.Size = New System.Drawing.Size(88, 24)
        Me.cmdEditSeqWrd_1.TabIndex = 2
        Me.cmdEditSeqWrd_1.Text = "Einstellungen§03047§"
        Me.cmdEditSeqWrd_1.UseVisualStyleBackColor = False
        Me.cmdEditSeqWrd_1.Visible = False
        '
        'chkSeqWrd_1
        '
        Me.chkSeqWrd_1.AutoSize = True
        Me.chkSeqWrd_1.Checked = True
        Me.chkSeqWrd_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSeqWrd_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSeqWrd_1.Location = New System.Drawing.Point(24, 8)
        Me.chkSeqWrd_1.Name = "chkSeqWrd_1"
        Me.chkSeqWrd_1.Size = New System.Drawing.Size(118, 18)
        Me.chkSeqWrd_1.TabIndex = 0
        Me.chkSeqWrd_1.Text = "Abfolge 1:§03048§"
        Me.chkSeqWrd_1.UseVisualStyleBackColor = True
        '
        'chkSeqWrd_2
        '
        Me.chkSeqWrd_2.AutoSize = True
        Me.chkSeqWrd_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSeqWrd_2.Location = New System.Drawing.Point(24, 36)
        Me.chkSeqWrd_2.Name = "chkSeqWrd_2"
        Me.chkSeqWrd_2.Size = New System.Drawing.Size(118, 18)
        Me.chkSeqWrd_2.TabIndex = 3
        Me.chkSeqWrd_2.Text = "Abfolge 2:§03049§"
        Me.chkSeqWrd_2.UseVisualStyleBackColor = True
        '
        'chkPhr
        '
        Me.chkPhr.AutoSize = True
        Me.chkPhr.Checked = True
        Me.chkPhr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhr.Location = New System.Drawing.Point(16, 170)
        Me.chkPhr.Name = "chkPhr"
        Me.chkPhr.Size = New System.Drawing.Size(101, 18)
        Me.chkPhr.TabIndex = 4
        Me.chkPhr.Text = "Sätze:§03050§"
        Me.chkPhr.UseVisualStyleBackColor = True
        '
        'chkWrd
        '
        Me.chkWrd.AutoSize = True
        Me.chkWrd.Checked = True
        Me.chkWrd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrd.Location = New System.Drawing.Point(16, 64)
        Me.chkWrd.Name = "chkWrd"
        Me.chkWrd.Size = New System.Drawing.Size(164, 18)
        Me.chkWrd.TabIndex = 1
        Me.chkWrd.Text = "V+n{{keywords}}:§03051§"
        Me.chkWrd.UseVisualStyleBackColor = True
        '
        'tpgSettings
        '
        Me.tpgSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSettings.Controls.Add(Me.cboSpell)
        Me.tpgSettings.Controls.Add(Me.chkSpell)
        Me.tpgSettings.Controls.Add(Me.pnlBackgroundSound)
        Me.tpgSettings.Controls.Add(Me.lblTextPartTitle)
        Me.tpgSettings.Controls.Add(Me.chkPhrAfterWrd)
        Me.tpgSettings.Controls.Add(Me.chkIncludeIfHalfMissing)
        Me.tpgSettings.Controls.Add(Me.chkWrdForm)
        Me.tpgSettings.Controls.Add(Me.chkComment)
        Me.tpgSettings.Controls.Add(Me.chkAddGenus)
        Me.tpgSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSettings.Location = New System.Drawing.Point(4, 23)
        Me.tpgSettings.Name = "tpgSettings"
        Me.tpgSettings.Size = New System.Drawing.Size(472, 389)
        Me.tpgSettings.TabIndex = 5
        Me.tpgSettings.Text = "Einstellungen§09315§"
        '
        'chkSpell
        '
        Me.chkSpell.AutoSize = True
        Me.chkSpell.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpell.Location = New System.Drawing.Point(16, 145)
        Me.chkSpell.Name = "chkSpell"
        Me.chkSpell.Size = New System.Drawing.Size(141, 18)
        Me.chkSpell.TabIndex = 13
        Me.chkSpell.Text = "Buchstabieren:§09924§"
        Me.chkSpell.UseVisualStyleBackColor = True
        Me.chkSpell.Visible = False
        '
        'cboSpell
        '
        Me.cboSpell.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSpell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpell.FormattingEnabled = True
        Me.cboSpell.Location = New System.Drawing.Point(152, 145)
        Me.cboSpell.Name = "cboSpell"
        Me.cboSpell.Size = New System.Drawing.Size(311, 22)
        Me.cboSpell.TabIndex = 12
        Me.cboSpell.Visible = False
        '
        'pnlBackgroundSound
        '
        Me.pnlBackgroundSound.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBackgroundSound.Controls.Add(Me.lblBackgroundInfo)
        Me.pnlBackgroundSound.Controls.Add(Me.txtBackgroundTalkCount)
        Me.pnlBackgroundSound.Controls.Add(Me.lblBackgroundTalkCount)
        Me.pnlBackgroundSound.Controls.Add(Me.cboBackgroundTalkLangs)
        Me.pnlBackgroundSound.Controls.Add(Me.lblBackgroundTalkLangs)
        Me.pnlBackgroundSound.Controls.Add(Me.lblBackgroundTalkVolumeUnit)
        Me.pnlBackgroundSound.Controls.Add(Me.txtBackgroundTalkVolume)
        Me.pnlBackgroundSound.Controls.Add(Me.chkBackgroundTalk)
        Me.pnlBackgroundSound.Controls.Add(Me.lblBackgroundMusicVolumeUnit)
        Me.pnlBackgroundSound.Controls.Add(Me.txtBackgroundMusicVolume)
        Me.pnlBackgroundSound.Controls.Add(Me.chkBackgroundMusic)
        Me.pnlBackgroundSound.Controls.Add(Me.lblBackgroundTitle)
        Me.pnlBackgroundSound.Location = New System.Drawing.Point(0, 188)
        Me.pnlBackgroundSound.Name = "pnlBackgroundSound"
        Me.pnlBackgroundSound.Size = New System.Drawing.Size(472, 198)
        Me.pnlBackgroundSound.TabIndex = 6
        Me.pnlBackgroundSound.Visible = False
        '
        'lblBackgroundInfo
        '
        Me.lblBackgroundInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBackgroundInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackgroundInfo.Location = New System.Drawing.Point(19, 122)
        Me.lblBackgroundInfo.Name = "lblBackgroundInfo"
        Me.lblBackgroundInfo.Size = New System.Drawing.Size(444, 64)
        Me.lblBackgroundInfo.TabIndex = 11
        Me.lblBackgroundInfo.Text = "#"
        Me.lblBackgroundInfo.Visible = False
        '
        'txtBackgroundTalkCount
        '
        Me.txtBackgroundTalkCount.Location = New System.Drawing.Point(255, 69)
        Me.txtBackgroundTalkCount.Name = "txtBackgroundTalkCount"
        Me.txtBackgroundTalkCount.Size = New System.Drawing.Size(40, 20)
        Me.txtBackgroundTalkCount.TabIndex = 8
        Me.txtBackgroundTalkCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBackgroundTalkCount.Visible = False
        '
        'lblBackgroundTalkCount
        '
        Me.lblBackgroundTalkCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBackgroundTalkCount.AutoSize = True
        Me.lblBackgroundTalkCount.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBackgroundTalkCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackgroundTalkCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackgroundTalkCount.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBackgroundTalkCount.Location = New System.Drawing.Point(37, 72)
        Me.lblBackgroundTalkCount.Name = "lblBackgroundTalkCount"
        Me.lblBackgroundTalkCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackgroundTalkCount.Size = New System.Drawing.Size(209, 14)
        Me.lblBackgroundTalkCount.TabIndex = 7
        Me.lblBackgroundTalkCount.Text = "Anzahl gleichzeitiger Gespräche:§09316§"
        Me.lblBackgroundTalkCount.Visible = False
        '
        'cboBackgroundTalkLangs
        '
        Me.cboBackgroundTalkLangs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBackgroundTalkLangs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackgroundTalkLangs.FormattingEnabled = True
        Me.cboBackgroundTalkLangs.Location = New System.Drawing.Point(255, 91)
        Me.cboBackgroundTalkLangs.Name = "cboBackgroundTalkLangs"
        Me.cboBackgroundTalkLangs.Size = New System.Drawing.Size(208, 22)
        Me.cboBackgroundTalkLangs.TabIndex = 10
        Me.cboBackgroundTalkLangs.Visible = False
        '
        'lblBackgroundTalkLangs
        '
        Me.lblBackgroundTalkLangs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBackgroundTalkLangs.AutoSize = True
        Me.lblBackgroundTalkLangs.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBackgroundTalkLangs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackgroundTalkLangs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackgroundTalkLangs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBackgroundTalkLangs.Location = New System.Drawing.Point(37, 94)
        Me.lblBackgroundTalkLangs.Name = "lblBackgroundTalkLangs"
        Me.lblBackgroundTalkLangs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackgroundTalkLangs.Size = New System.Drawing.Size(179, 14)
        Me.lblBackgroundTalkLangs.TabIndex = 9
        Me.lblBackgroundTalkLangs.Text = "Sprache(n) im Hintergrund:§09317§"
        Me.lblBackgroundTalkLangs.Visible = False
        '
        'lblBackgroundTalkVolumeUnit
        '
        Me.lblBackgroundTalkVolumeUnit.AutoSize = True
        Me.lblBackgroundTalkVolumeUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBackgroundTalkVolumeUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackgroundTalkVolumeUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackgroundTalkVolumeUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBackgroundTalkVolumeUnit.Location = New System.Drawing.Point(301, 52)
        Me.lblBackgroundTalkVolumeUnit.Name = "lblBackgroundTalkVolumeUnit"
        Me.lblBackgroundTalkVolumeUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackgroundTalkVolumeUnit.Size = New System.Drawing.Size(155, 14)
        Me.lblBackgroundTalkVolumeUnit.TabIndex = 6
        Me.lblBackgroundTalkVolumeUnit.Text = "{{X}}% der Lautstärke§09318§"
        Me.lblBackgroundTalkVolumeUnit.Visible = False
        '
        'txtBackgroundTalkVolume
        '
        Me.txtBackgroundTalkVolume.Location = New System.Drawing.Point(255, 48)
        Me.txtBackgroundTalkVolume.Name = "txtBackgroundTalkVolume"
        Me.txtBackgroundTalkVolume.Size = New System.Drawing.Size(40, 20)
        Me.txtBackgroundTalkVolume.TabIndex = 5
        Me.txtBackgroundTalkVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBackgroundTalkVolume.Visible = False
        '
        'chkBackgroundTalk
        '
        Me.chkBackgroundTalk.AutoSize = True
        Me.chkBackgroundTalk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBackgroundTalk.Location = New System.Drawing.Point(19, 50)
        Me.chkBackgroundTalk.Name = "chkBackgroundTalk"
        Me.chkBackgroundTalk.Size = New System.Drawing.Size(225, 18)
        Me.chkBackgroundTalk.TabIndex = 4
        Me.chkBackgroundTalk.Text = "Hintergrundgespräche einbinden§09319§"
        Me.chkBackgroundTalk.UseVisualStyleBackColor = True
        '
        'lblBackgroundMusicVolumeUnit
        '
        Me.lblBackgroundMusicVolumeUnit.AutoSize = True
        Me.lblBackgroundMusicVolumeUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBackgroundMusicVolumeUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackgroundMusicVolumeUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackgroundMusicVolumeUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBackgroundMusicVolumeUnit.Location = New System.Drawing.Point(301, 30)
        Me.lblBackgroundMusicVolumeUnit.Name = "lblBackgroundMusicVolumeUnit"
        Me.lblBackgroundMusicVolumeUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackgroundMusicVolumeUnit.Size = New System.Drawing.Size(155, 14)
        Me.lblBackgroundMusicVolumeUnit.TabIndex = 3
        Me.lblBackgroundMusicVolumeUnit.Text = "{{X}}% der Lautstärke§09320§"
        Me.lblBackgroundMusicVolumeUnit.Visible = False
        '
        'txtBackgroundMusicVolume
        '
        Me.txtBackgroundMusicVolume.Location = New System.Drawing.Point(255, 27)
        Me.txtBackgroundMusicVolume.Name = "txtBackgroundMusicVolume"
        Me.txtBackgroundMusicVolume.Size = New System.Drawing.Size(40, 20)
        Me.txtBackgroundMusicVolume.TabIndex = 2
        Me.txtBackgroundMusicVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBackgroundMusicVolume.Visible = False
        '
        'chkBackgroundMusic
        '
        Me.chkBackgroundMusic.AutoSize = True
        Me.chkBackgroundMusic.Checked = True
        Me.chkBackgroundMusic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBackgroundMusic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBackgroundMusic.Location = New System.Drawing.Point(19, 28)
        Me.chkBackgroundMusic.Name = "chkBackgroundMusic"
        Me.chkBackgroundMusic.Size = New System.Drawing.Size(200, 18)
        Me.chkBackgroundMusic.TabIndex = 1
        Me.chkBackgroundMusic.Text = "Hintergrundmusik einbinden§09321§"
        Me.chkBackgroundMusic.UseVisualStyleBackColor = True
        '
        'lblBackgroundTitle
        '
        Me.lblBackgroundTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBackgroundTitle.AutoSize = True
        Me.lblBackgroundTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBackgroundTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackgroundTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackgroundTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBackgroundTitle.Location = New System.Drawing.Point(16, 0)
        Me.lblBackgroundTitle.Name = "lblBackgroundTitle"
        Me.lblBackgroundTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackgroundTitle.Size = New System.Drawing.Size(240, 14)
        Me.lblBackgroundTitle.TabIndex = 0
        Me.lblBackgroundTitle.Text = "Hintergrundmusik und -gespräche§09322§"
        '
        'lblTextPartTitle
        '
        Me.lblTextPartTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTextPartTitle.AutoSize = True
        Me.lblTextPartTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTextPartTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTextPartTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextPartTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTextPartTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblTextPartTitle.Name = "lblTextPartTitle"
        Me.lblTextPartTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTextPartTitle.Size = New System.Drawing.Size(317, 14)
        Me.lblTextPartTitle.TabIndex = 0
        Me.lblTextPartTitle.Text = "Welche Textteile sollen mitgesprochen werden?§09323§"
        '
        'chkPhrAfterWrd
        '
        Me.chkPhrAfterWrd.AutoSize = True
        Me.chkPhrAfterWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhrAfterWrd.Location = New System.Drawing.Point(16, 124)
        Me.chkPhrAfterWrd.Name = "chkPhrAfterWrd"
        Me.chkPhrAfterWrd.Size = New System.Drawing.Size(484, 18)
        Me.chkPhrAfterWrd.TabIndex = 5
        Me.chkPhrAfterWrd.Text = "Zusammengehörige V+n{{keywords}} und Sätze immer direkt hintereinander sprechen§0" & _
            "3038§"
        Me.chkPhrAfterWrd.UseVisualStyleBackColor = True
        '
        'chkIncludeIfHalfMissing
        '
        Me.chkIncludeIfHalfMissing.AutoSize = True
        Me.chkIncludeIfHalfMissing.Checked = True
        Me.chkIncludeIfHalfMissing.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeIfHalfMissing.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncludeIfHalfMissing.Location = New System.Drawing.Point(16, 104)
        Me.chkIncludeIfHalfMissing.Name = "chkIncludeIfHalfMissing"
        Me.chkIncludeIfHalfMissing.Size = New System.Drawing.Size(389, 18)
        Me.chkIncludeIfHalfMissing.TabIndex = 4
        Me.chkIncludeIfHalfMissing.Text = "Auch V+einträge sprechen, bei denen nur eine Sprache vertont ist§09168§"
        Me.chkIncludeIfHalfMissing.UseVisualStyleBackColor = True
        '
        'chkWrdForm
        '
        Me.chkWrdForm.AutoSize = True
        Me.chkWrdForm.Checked = True
        Me.chkWrdForm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWrdForm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrdForm.Location = New System.Drawing.Point(16, 44)
        Me.chkWrdForm.Name = "chkWrdForm"
        Me.chkWrdForm.Size = New System.Drawing.Size(388, 18)
        Me.chkWrdForm.TabIndex = 1
        Me.chkWrdForm.Text = "Zugehörige Formen (z.B. unregelmäßige Verbformen) mitsprechen§03039§"
        Me.chkWrdForm.UseVisualStyleBackColor = True
        '
        'chkComment
        '
        Me.chkComment.AutoSize = True
        Me.chkComment.Checked = True
        Me.chkComment.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkComment.Location = New System.Drawing.Point(16, 64)
        Me.chkComment.Name = "chkComment"
        Me.chkComment.Size = New System.Drawing.Size(441, 18)
        Me.chkComment.TabIndex = 2
        Me.chkComment.Text = "Zugehörige Anmerkungen (z.B. Tempusangaben) mitsprechen, sofern vertont§08829§"
        Me.chkComment.UseVisualStyleBackColor = True
        '
        'chkAddGenus
        '
        Me.chkAddGenus.AutoSize = True
        Me.chkAddGenus.Checked = True
        Me.chkAddGenus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddGenus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddGenus.Location = New System.Drawing.Point(16, 84)
        Me.chkAddGenus.Name = "chkAddGenus"
        Me.chkAddGenus.Size = New System.Drawing.Size(339, 18)
        Me.chkAddGenus.TabIndex = 3
        Me.chkAddGenus.Text = "Romanische Sprachen: Genusangabe (m/f) mitsprechen§06477§"
        Me.chkAddGenus.UseVisualStyleBackColor = True
        '
        'tpgSys
        '
        Me.tpgSys.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSys.Controls.Add(Me.chkMixAbf)
        Me.tpgSys.Controls.Add(Me.lblRepetition)
        Me.tpgSys.Controls.Add(Me.optUseSort)
        Me.tpgSys.Controls.Add(Me.optUseSys)
        Me.tpgSys.Controls.Add(Me.pnlSys)
        Me.tpgSys.Controls.Add(Me.pnlSort)
        Me.tpgSys.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSys.Location = New System.Drawing.Point(4, 23)
        Me.tpgSys.Name = "tpgSys"
        Me.tpgSys.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSys.Size = New System.Drawing.Size(472, 389)
        Me.tpgSys.TabIndex = 1
        Me.tpgSys.Text = "Wiederholungen§03052§"
        '
        'chkMixAbf
        '
        Me.chkMixAbf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMixAbf.AutoSize = True
        Me.chkMixAbf.Location = New System.Drawing.Point(16, 88)
        Me.chkMixAbf.Name = "chkMixAbf"
        Me.chkMixAbf.Size = New System.Drawing.Size(319, 18)
        Me.chkMixAbf.TabIndex = 3
        Me.chkMixAbf.Text = "V+einträge in Zufallsreihenfolge vom Vorrat nehmen§09841§"
        Me.chkMixAbf.UseVisualStyleBackColor = True
        '
        'lblRepetition
        '
        Me.lblRepetition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRepetition.AutoSize = True
        Me.lblRepetition.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRepetition.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRepetition.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRepetition.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRepetition.Location = New System.Drawing.Point(16, 16)
        Me.lblRepetition.Name = "lblRepetition"
        Me.lblRepetition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRepetition.Size = New System.Drawing.Size(396, 14)
        Me.lblRepetition.TabIndex = 0
        Me.lblRepetition.Text = "Wiederholungen beim Sprechen der ausgewählten V+einträge:§03053§"
        '
        'optUseSort
        '
        Me.optUseSort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optUseSort.AutoSize = True
        Me.optUseSort.Location = New System.Drawing.Point(16, 40)
        Me.optUseSort.Name = "optUseSort"
        Me.optUseSort.Size = New System.Drawing.Size(263, 18)
        Me.optUseSort.TabIndex = 1
        Me.optUseSort.Text = "Jeden V+eintrag nur einmal vorsprechen§03054§"
        Me.optUseSort.UseVisualStyleBackColor = True
        '
        'optUseSys
        '
        Me.optUseSys.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optUseSys.AutoSize = True
        Me.optUseSys.Checked = True
        Me.optUseSys.Location = New System.Drawing.Point(16, 60)
        Me.optUseSys.Name = "optUseSys"
        Me.optUseSys.Size = New System.Drawing.Size(295, 18)
        Me.optUseSys.TabIndex = 2
        Me.optUseSys.TabStop = True
        Me.optUseSys.Text = "V+einträge mehrfach vorsprechen (empfohlen)§03055§"
        Me.optUseSys.UseVisualStyleBackColor = True
        '
        'pnlSys
        '
        Me.pnlSys.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSys.Controls.Add(Me.lblLearnSysInfo)
        Me.pnlSys.Controls.Add(Me.cboLearnSys)
        Me.pnlSys.Controls.Add(Me.chkRepeatIfNew)
        Me.pnlSys.Controls.Add(Me.chkRepeatIfLowValue)
        Me.pnlSys.Controls.Add(Me.picLearnSys)
        Me.pnlSys.Controls.Add(Me.lblLearnSys)
        Me.pnlSys.Location = New System.Drawing.Point(8, 108)
        Me.pnlSys.Name = "pnlSys"
        Me.pnlSys.Size = New System.Drawing.Size(460, 276)
        Me.pnlSys.TabIndex = 4
        Me.pnlSys.Visible = False
        '
        'lblLearnSysInfo
        '
        Me.lblLearnSysInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLearnSysInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLearnSysInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLearnSysInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLearnSysInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLearnSysInfo.Location = New System.Drawing.Point(318, 108)
        Me.lblLearnSysInfo.Name = "lblLearnSysInfo"
        Me.lblLearnSysInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLearnSysInfo.Size = New System.Drawing.Size(134, 164)
        Me.lblLearnSysInfo.TabIndex = 4
        Me.lblLearnSysInfo.Text = "#"
        Me.lblLearnSysInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboLearnSys
        '
        Me.cboLearnSys.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLearnSys.DropDownHeight = 240
        Me.cboLearnSys.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLearnSys.FormattingEnabled = True
        Me.cboLearnSys.IntegralHeight = False
        Me.cboLearnSys.Location = New System.Drawing.Point(8, 80)
        Me.cboLearnSys.Name = "cboLearnSys"
        Me.cboLearnSys.Size = New System.Drawing.Size(372, 22)
        Me.cboLearnSys.TabIndex = 3
        '
        'chkRepeatIfNew
        '
        Me.chkRepeatIfNew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRepeatIfNew.AutoSize = True
        Me.chkRepeatIfNew.Location = New System.Drawing.Point(8, 0)
        Me.chkRepeatIfNew.Name = "chkRepeatIfNew"
        Me.chkRepeatIfNew.Size = New System.Drawing.Size(300, 18)
        Me.chkRepeatIfNew.TabIndex = 0
        Me.chkRepeatIfNew.Text = "Neue V+einträge besonders häufig wiederholen§03056§"
        Me.chkRepeatIfNew.UseVisualStyleBackColor = True
        '
        'chkRepeatIfLowValue
        '
        Me.chkRepeatIfLowValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRepeatIfLowValue.AutoSize = True
        Me.chkRepeatIfLowValue.Location = New System.Drawing.Point(8, 20)
        Me.chkRepeatIfLowValue.Name = "chkRepeatIfLowValue"
        Me.chkRepeatIfLowValue.Size = New System.Drawing.Size(377, 18)
        Me.chkRepeatIfLowValue.TabIndex = 1
        Me.chkRepeatIfLowValue.Text = "V+einträge mit niedriger Wertung besonders häufig wiederholen§03057§"
        Me.chkRepeatIfLowValue.UseVisualStyleBackColor = True
        '
        'picLearnSys
        '
        Me.picLearnSys.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLearnSys.Location = New System.Drawing.Point(8, 108)
        Me.picLearnSys.Name = "picLearnSys"
        Me.picLearnSys.Size = New System.Drawing.Size(304, 164)
        Me.picLearnSys.TabIndex = 15
        Me.picLearnSys.TabStop = False
        '
        'lblLearnSys
        '
        Me.lblLearnSys.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLearnSys.AutoSize = True
        Me.lblLearnSys.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLearnSys.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLearnSys.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLearnSys.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLearnSys.Location = New System.Drawing.Point(8, 56)
        Me.lblLearnSys.Name = "lblLearnSys"
        Me.lblLearnSys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLearnSys.Size = New System.Drawing.Size(245, 14)
        Me.lblLearnSys.TabIndex = 2
        Me.lblLearnSys.Text = "Lernsystem (Karteikarten-System):§03058§"
        '
        'pnlSort
        '
        Me.pnlSort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSort.Controls.Add(Me.lblSortInfo)
        Me.pnlSort.Location = New System.Drawing.Point(8, 108)
        Me.pnlSort.Name = "pnlSort"
        Me.pnlSort.Size = New System.Drawing.Size(456, 96)
        Me.pnlSort.TabIndex = 34
        Me.pnlSort.Visible = False
        '
        'lblSortInfo
        '
        Me.lblSortInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSortInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSortInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSortInfo.Location = New System.Drawing.Point(8, 8)
        Me.lblSortInfo.Name = "lblSortInfo"
        Me.lblSortInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortInfo.Size = New System.Drawing.Size(440, 80)
        Me.lblSortInfo.TabIndex = 9
        Me.lblSortInfo.Text = "#"
        '
        'tpgFormat
        '
        Me.tpgFormat.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgFormat.Controls.Add(Me.chkFormatLRC)
        Me.tpgFormat.Controls.Add(Me.txtPathLRC)
        Me.tpgFormat.Controls.Add(Me.cmdPathLRC)
        Me.tpgFormat.Controls.Add(Me.chkWavStereo)
        Me.tpgFormat.Controls.Add(Me.chkFormatTXT)
        Me.tpgFormat.Controls.Add(Me.chkFormatWAV)
        Me.tpgFormat.Controls.Add(Me.chkFormatMP3)
        Me.tpgFormat.Controls.Add(Me.lblFormat)
        Me.tpgFormat.Controls.Add(Me.txtPathTXT)
        Me.tpgFormat.Controls.Add(Me.pnlMP3)
        Me.tpgFormat.Controls.Add(Me.txtPathWAV)
        Me.tpgFormat.Controls.Add(Me.txtPathMP3)
        Me.tpgFormat.Controls.Add(Me.cmdPathTXT)
        Me.tpgFormat.Controls.Add(Me.cmdPathWAV)
        Me.tpgFormat.Controls.Add(Me.cmdPathMP3)
        Me.tpgFormat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgFormat.Location = New System.Drawing.Point(4, 23)
        Me.tpgFormat.Name = "tpgFormat"
        Me.tpgFormat.Size = New System.Drawing.Size(472, 389)
        Me.tpgFormat.TabIndex = 2
        Me.tpgFormat.Text = "Ausgabeformat(e)§03059§"
        '
        'chkFormatLRC
        '
        Me.chkFormatLRC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFormatLRC.AutoSize = True
        Me.chkFormatLRC.Location = New System.Drawing.Point(16, 182)
        Me.chkFormatLRC.Name = "chkFormatLRC"
        Me.chkFormatLRC.Size = New System.Drawing.Size(372, 18)
        Me.chkFormatLRC.TabIndex = 12
        Me.chkFormatLRC.Text = "LRC (Lyrics-Datei zum Mitlesen auf geeigneten Abspielgeräten)§09925§"
        Me.chkFormatLRC.UseVisualStyleBackColor = True
        '
        'txtPathLRC
        '
        Me.txtPathLRC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPathLRC.Location = New System.Drawing.Point(32, 202)
        Me.txtPathLRC.Name = "txtPathLRC"
        Me.txtPathLRC.ReadOnly = True
        Me.txtPathLRC.Size = New System.Drawing.Size(352, 20)
        Me.txtPathLRC.TabIndex = 13
        '
        'cmdPathLRC
        '
        Me.cmdPathLRC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPathLRC.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPathLRC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPathLRC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPathLRC.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPathLRC.Location = New System.Drawing.Point(392, 200)
        Me.cmdPathLRC.Name = "cmdPathLRC"
        Me.cmdPathLRC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPathLRC.Size = New System.Drawing.Size(64, 22)
        Me.cmdPathLRC.TabIndex = 14
        Me.cmdPathLRC.Text = "{{Dateiordner}} Ändern...§09926§"
        Me.cmdPathLRC.UseVisualStyleBackColor = False
        '
        'chkWavStereo
        '
        Me.chkWavStereo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkWavStereo.AutoSize = True
        Me.chkWavStereo.Location = New System.Drawing.Point(296, 90)
        Me.chkWavStereo.Name = "chkWavStereo"
        Me.chkWavStereo.Size = New System.Drawing.Size(100, 18)
        Me.chkWavStereo.TabIndex = 5
        Me.chkWavStereo.Text = "Stereo§03060§"
        Me.chkWavStereo.UseVisualStyleBackColor = True
        '
        'chkFormatTXT
        '
        Me.chkFormatTXT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFormatTXT.AutoSize = True
        Me.chkFormatTXT.Location = New System.Drawing.Point(16, 136)
        Me.chkFormatTXT.Name = "chkFormatTXT"
        Me.chkFormatTXT.Size = New System.Drawing.Size(338, 18)
        Me.chkFormatTXT.TabIndex = 8
        Me.chkFormatTXT.Text = "TXT (zum Ausdrucken und Mitlesen des Gesprochenen)§03061§"
        Me.chkFormatTXT.UseVisualStyleBackColor = True
        '
        'chkFormatWAV
        '
        Me.chkFormatWAV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFormatWAV.AutoSize = True
        Me.chkFormatWAV.Location = New System.Drawing.Point(16, 90)
        Me.chkFormatWAV.Name = "chkFormatWAV"
        Me.chkFormatWAV.Size = New System.Drawing.Size(280, 18)
        Me.chkFormatWAV.TabIndex = 4
        Me.chkFormatWAV.Text = "WAV (z.B. zum Brennen auf eine Audio-CD)§03062§"
        Me.chkFormatWAV.UseVisualStyleBackColor = True
        '
        'chkFormatMP3
        '
        Me.chkFormatMP3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFormatMP3.AutoSize = True
        Me.chkFormatMP3.Checked = True
        Me.chkFormatMP3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFormatMP3.Location = New System.Drawing.Point(16, 44)
        Me.chkFormatMP3.Name = "chkFormatMP3"
        Me.chkFormatMP3.Size = New System.Drawing.Size(395, 18)
        Me.chkFormatMP3.TabIndex = 1
        Me.chkFormatMP3.Text = "MP3 (für MP3-Player, iPods, Handys, die MP3 abspielen können etc.)§03063§"
        Me.chkFormatMP3.UseVisualStyleBackColor = True
        '
        'lblFormat
        '
        Me.lblFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormat.AutoSize = True
        Me.lblFormat.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFormat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFormat.Location = New System.Drawing.Point(16, 16)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFormat.Size = New System.Drawing.Size(267, 14)
        Me.lblFormat.TabIndex = 0
        Me.lblFormat.Text = "Ausgabeformat(e) und Ausgabeordner:§03064§"
        '
        'txtPathTXT
        '
        Me.txtPathTXT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPathTXT.Location = New System.Drawing.Point(32, 156)
        Me.txtPathTXT.Name = "txtPathTXT"
        Me.txtPathTXT.ReadOnly = True
        Me.txtPathTXT.Size = New System.Drawing.Size(352, 20)
        Me.txtPathTXT.TabIndex = 9
        '
        'pnlMP3
        '
        Me.pnlMP3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMP3.Controls.Add(Me.hsbMP3AlgorithmQuality)
        Me.pnlMP3.Controls.Add(Me.cboMP3BitRate)
        Me.pnlMP3.Controls.Add(Me.cboMP3EncodingType)
        Me.pnlMP3.Controls.Add(Me.hsbMP3VBRQuality)
        Me.pnlMP3.Controls.Add(Me.lblMP3)
        Me.pnlMP3.Controls.Add(Me.lblMP3BitRate)
        Me.pnlMP3.Controls.Add(Me.lblMP3AlgorithmQualityLow)
        Me.pnlMP3.Controls.Add(Me.lblMP3AlgorithmQualityHigh)
        Me.pnlMP3.Controls.Add(Me.lblMP3EncodingType)
        Me.pnlMP3.Controls.Add(Me.lblMP3AlgorithmQuality)
        Me.pnlMP3.Controls.Add(Me.lblMP3VBRQuality)
        Me.pnlMP3.Controls.Add(Me.lblMP3VBRQualityHigh)
        Me.pnlMP3.Controls.Add(Me.lblMP3VBRQualityLow)
        Me.pnlMP3.Location = New System.Drawing.Point(8, 223)
        Me.pnlMP3.Name = "pnlMP3"
        Me.pnlMP3.Size = New System.Drawing.Size(456, 165)
        Me.pnlMP3.TabIndex = 15
        '
        'hsbMP3AlgorithmQuality
        '
        Me.hsbMP3AlgorithmQuality.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsbMP3AlgorithmQuality.LargeChange = 1
        Me.hsbMP3AlgorithmQuality.Location = New System.Drawing.Point(160, 86)
        Me.hsbMP3AlgorithmQuality.Maximum = 9
        Me.hsbMP3AlgorithmQuality.Name = "hsbMP3AlgorithmQuality"
        Me.hsbMP3AlgorithmQuality.Size = New System.Drawing.Size(184, 16)
        Me.hsbMP3AlgorithmQuality.TabIndex = 6
        Me.hsbMP3AlgorithmQuality.Value = 2
        '
        'cboMP3BitRate
        '
        Me.cboMP3BitRate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMP3BitRate.DropDownHeight = 240
        Me.cboMP3BitRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMP3BitRate.FormattingEnabled = True
        Me.cboMP3BitRate.IntegralHeight = False
        Me.cboMP3BitRate.Location = New System.Drawing.Point(160, 58)
        Me.cboMP3BitRate.MaxDropDownItems = 11
        Me.cboMP3BitRate.Name = "cboMP3BitRate"
        Me.cboMP3BitRate.Size = New System.Drawing.Size(184, 22)
        Me.cboMP3BitRate.TabIndex = 4
        '
        'cboMP3EncodingType
        '
        Me.cboMP3EncodingType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMP3EncodingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMP3EncodingType.FormattingEnabled = True
        Me.cboMP3EncodingType.Location = New System.Drawing.Point(160, 32)
        Me.cboMP3EncodingType.Name = "cboMP3EncodingType"
        Me.cboMP3EncodingType.Size = New System.Drawing.Size(184, 22)
        Me.cboMP3EncodingType.TabIndex = 2
        '
        'hsbMP3VBRQuality
        '
        Me.hsbMP3VBRQuality.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsbMP3VBRQuality.LargeChange = 1
        Me.hsbMP3VBRQuality.Location = New System.Drawing.Point(160, 126)
        Me.hsbMP3VBRQuality.Maximum = 4
        Me.hsbMP3VBRQuality.Name = "hsbMP3VBRQuality"
        Me.hsbMP3VBRQuality.Size = New System.Drawing.Size(184, 16)
        Me.hsbMP3VBRQuality.TabIndex = 10
        Me.hsbMP3VBRQuality.Value = 2
        Me.hsbMP3VBRQuality.Visible = False
        '
        'lblMP3
        '
        Me.lblMP3.AutoSize = True
        Me.lblMP3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMP3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMP3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMP3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMP3.Location = New System.Drawing.Point(8, 8)
        Me.lblMP3.Name = "lblMP3"
        Me.lblMP3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMP3.Size = New System.Drawing.Size(134, 14)
        Me.lblMP3.TabIndex = 0
        Me.lblMP3.Text = "MP3-Codierung§03065§"
        '
        'lblMP3BitRate
        '
        Me.lblMP3BitRate.AutoSize = True
        Me.lblMP3BitRate.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMP3BitRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMP3BitRate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMP3BitRate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMP3BitRate.Location = New System.Drawing.Point(8, 58)
        Me.lblMP3BitRate.Name = "lblMP3BitRate"
        Me.lblMP3BitRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMP3BitRate.Size = New System.Drawing.Size(83, 14)
        Me.lblMP3BitRate.TabIndex = 3
        Me.lblMP3BitRate.Text = "Bitrate:§03066§"
        '
        'lblMP3AlgorithmQualityLow
        '
        Me.lblMP3AlgorithmQualityLow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMP3AlgorithmQualityLow.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMP3AlgorithmQualityLow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMP3AlgorithmQualityLow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMP3AlgorithmQualityLow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMP3AlgorithmQualityLow.Location = New System.Drawing.Point(264, 106)
        Me.lblMP3AlgorithmQualityLow.Name = "lblMP3AlgorithmQualityLow"
        Me.lblMP3AlgorithmQualityLow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMP3AlgorithmQualityLow.Size = New System.Drawing.Size(80, 17)
        Me.lblMP3AlgorithmQualityLow.TabIndex = 8
        Me.lblMP3AlgorithmQualityLow.Text = "schnell§03067§"
        Me.lblMP3AlgorithmQualityLow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMP3AlgorithmQualityHigh
        '
        Me.lblMP3AlgorithmQualityHigh.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMP3AlgorithmQualityHigh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMP3AlgorithmQualityHigh.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMP3AlgorithmQualityHigh.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMP3AlgorithmQualityHigh.Location = New System.Drawing.Point(160, 106)
        Me.lblMP3AlgorithmQualityHigh.Name = "lblMP3AlgorithmQualityHigh"
        Me.lblMP3AlgorithmQualityHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMP3AlgorithmQualityHigh.Size = New System.Drawing.Size(88, 17)
        Me.lblMP3AlgorithmQualityHigh.TabIndex = 7
        Me.lblMP3AlgorithmQualityHigh.Text = "gründlich§03068§"
        '
        'lblMP3EncodingType
        '
        Me.lblMP3EncodingType.AutoSize = True
        Me.lblMP3EncodingType.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMP3EncodingType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMP3EncodingType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMP3EncodingType.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMP3EncodingType.Location = New System.Drawing.Point(8, 32)
        Me.lblMP3EncodingType.Name = "lblMP3EncodingType"
        Me.lblMP3EncodingType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMP3EncodingType.Size = New System.Drawing.Size(160, 14)
        Me.lblMP3EncodingType.TabIndex = 1
        Me.lblMP3EncodingType.Text = "Codierungs-Verfahren:§03069§"
        '
        'lblMP3AlgorithmQuality
        '
        Me.lblMP3AlgorithmQuality.AutoSize = True
        Me.lblMP3AlgorithmQuality.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMP3AlgorithmQuality.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMP3AlgorithmQuality.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMP3AlgorithmQuality.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMP3AlgorithmQuality.Location = New System.Drawing.Point(8, 86)
        Me.lblMP3AlgorithmQuality.Name = "lblMP3AlgorithmQuality"
        Me.lblMP3AlgorithmQuality.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMP3AlgorithmQuality.Size = New System.Drawing.Size(111, 14)
        Me.lblMP3AlgorithmQuality.TabIndex = 5
        Me.lblMP3AlgorithmQuality.Text = "Berechnung:§03070§"
        '
        'lblMP3VBRQuality
        '
        Me.lblMP3VBRQuality.AutoSize = True
        Me.lblMP3VBRQuality.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMP3VBRQuality.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMP3VBRQuality.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMP3VBRQuality.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMP3VBRQuality.Location = New System.Drawing.Point(8, 126)
        Me.lblMP3VBRQuality.Name = "lblMP3VBRQuality"
        Me.lblMP3VBRQuality.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMP3VBRQuality.Size = New System.Drawing.Size(94, 14)
        Me.lblMP3VBRQuality.TabIndex = 9
        Me.lblMP3VBRQuality.Text = "Ergebnis:§03071§"
        Me.lblMP3VBRQuality.Visible = False
        '
        'lblMP3VBRQualityHigh
        '
        Me.lblMP3VBRQualityHigh.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMP3VBRQualityHigh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMP3VBRQualityHigh.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMP3VBRQualityHigh.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMP3VBRQualityHigh.Location = New System.Drawing.Point(160, 146)
        Me.lblMP3VBRQualityHigh.Name = "lblMP3VBRQualityHigh"
        Me.lblMP3VBRQualityHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMP3VBRQualityHigh.Size = New System.Drawing.Size(96, 17)
        Me.lblMP3VBRQualityHigh.TabIndex = 11
        Me.lblMP3VBRQualityHigh.Text = "hohe Qualität§03072§"
        Me.lblMP3VBRQualityHigh.Visible = False
        '
        'lblMP3VBRQualityLow
        '
        Me.lblMP3VBRQualityLow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMP3VBRQualityLow.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMP3VBRQualityLow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMP3VBRQualityLow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMP3VBRQualityLow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMP3VBRQualityLow.Location = New System.Drawing.Point(272, 146)
        Me.lblMP3VBRQualityLow.Name = "lblMP3VBRQualityLow"
        Me.lblMP3VBRQualityLow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMP3VBRQualityLow.Size = New System.Drawing.Size(72, 17)
        Me.lblMP3VBRQualityLow.TabIndex = 12
        Me.lblMP3VBRQualityLow.Text = "kleine Dateien§03073§"
        Me.lblMP3VBRQualityLow.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblMP3VBRQualityLow.Visible = False
        '
        'txtPathWAV
        '
        Me.txtPathWAV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPathWAV.Location = New System.Drawing.Point(32, 110)
        Me.txtPathWAV.Name = "txtPathWAV"
        Me.txtPathWAV.ReadOnly = True
        Me.txtPathWAV.Size = New System.Drawing.Size(352, 20)
        Me.txtPathWAV.TabIndex = 6
        '
        'txtPathMP3
        '
        Me.txtPathMP3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPathMP3.Location = New System.Drawing.Point(32, 64)
        Me.txtPathMP3.Name = "txtPathMP3"
        Me.txtPathMP3.ReadOnly = True
        Me.txtPathMP3.Size = New System.Drawing.Size(352, 20)
        Me.txtPathMP3.TabIndex = 2
        '
        'cmdPathTXT
        '
        Me.cmdPathTXT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPathTXT.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPathTXT.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPathTXT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPathTXT.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPathTXT.Location = New System.Drawing.Point(392, 154)
        Me.cmdPathTXT.Name = "cmdPathTXT"
        Me.cmdPathTXT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPathTXT.Size = New System.Drawing.Size(64, 22)
        Me.cmdPathTXT.TabIndex = 10
        Me.cmdPathTXT.Text = "{{Dateiordner}} Ändern...§03074§"
        Me.cmdPathTXT.UseVisualStyleBackColor = False
        '
        'cmdPathWAV
        '
        Me.cmdPathWAV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPathWAV.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPathWAV.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPathWAV.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPathWAV.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPathWAV.Location = New System.Drawing.Point(392, 108)
        Me.cmdPathWAV.Name = "cmdPathWAV"
        Me.cmdPathWAV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPathWAV.Size = New System.Drawing.Size(64, 22)
        Me.cmdPathWAV.TabIndex = 7
        Me.cmdPathWAV.Text = "{{Dateiordner}} Ändern...§03075§"
        Me.cmdPathWAV.UseVisualStyleBackColor = False
        '
        'cmdPathMP3
        '
        Me.cmdPathMP3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPathMP3.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPathMP3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPathMP3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPathMP3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPathMP3.Location = New System.Drawing.Point(392, 62)
        Me.cmdPathMP3.Name = "cmdPathMP3"
        Me.cmdPathMP3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPathMP3.Size = New System.Drawing.Size(64, 22)
        Me.cmdPathMP3.TabIndex = 3
        Me.cmdPathMP3.Text = "{{Dateiordner}} Ändern...§03076§"
        Me.cmdPathMP3.UseVisualStyleBackColor = False
        '
        'tpgFile
        '
        Me.tpgFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgFile.Controls.Add(Me.lblFileDuration)
        Me.tpgFile.Controls.Add(Me.txtFileDuration)
        Me.tpgFile.Controls.Add(Me.txtFileNum)
        Me.tpgFile.Controls.Add(Me.lblFileElementInfo)
        Me.tpgFile.Controls.Add(Me.lblSplitToFiles)
        Me.tpgFile.Controls.Add(Me.lblFileNameExample)
        Me.tpgFile.Controls.Add(Me.lblFileNumInfo)
        Me.tpgFile.Controls.Add(Me.lblFileNum)
        Me.tpgFile.Controls.Add(Me.lblTempBufferSize)
        Me.tpgFile.Controls.Add(Me.lblFileName)
        Me.tpgFile.Controls.Add(Me.txtFileName)
        Me.tpgFile.Controls.Add(Me.cboFileElement)
        Me.tpgFile.Controls.Add(Me.optFileDuration)
        Me.tpgFile.Controls.Add(Me.optOneFile)
        Me.tpgFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgFile.Location = New System.Drawing.Point(4, 23)
        Me.tpgFile.Name = "tpgFile"
        Me.tpgFile.Size = New System.Drawing.Size(472, 389)
        Me.tpgFile.TabIndex = 3
        Me.tpgFile.Text = "Dateiname(n)§03077§"
        '
        'lblFileDuration
        '
        Me.lblFileDuration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFileDuration.AutoSize = True
        Me.lblFileDuration.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFileDuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileDuration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileDuration.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFileDuration.Location = New System.Drawing.Point(248, 318)
        Me.lblFileDuration.Name = "lblFileDuration"
        Me.lblFileDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileDuration.Size = New System.Drawing.Size(86, 14)
        Me.lblFileDuration.TabIndex = 12
        Me.lblFileDuration.Text = "Minuten§03078§"
        '
        'txtFileDuration
        '
        Me.txtFileDuration.Location = New System.Drawing.Point(200, 314)
        Me.txtFileDuration.Name = "txtFileDuration"
        Me.txtFileDuration.Size = New System.Drawing.Size(40, 20)
        Me.txtFileDuration.TabIndex = 11
        Me.txtFileDuration.Text = "5"
        Me.txtFileDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFileNum
        '
        Me.txtFileNum.Location = New System.Drawing.Point(200, 232)
        Me.txtFileNum.Name = "txtFileNum"
        Me.txtFileNum.Size = New System.Drawing.Size(40, 20)
        Me.txtFileNum.TabIndex = 7
        Me.txtFileNum.Text = "1"
        Me.txtFileNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFileElementInfo
        '
        Me.lblFileElementInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFileElementInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFileElementInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileElementInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileElementInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFileElementInfo.Location = New System.Drawing.Point(16, 40)
        Me.lblFileElementInfo.Name = "lblFileElementInfo"
        Me.lblFileElementInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileElementInfo.Size = New System.Drawing.Size(432, 56)
        Me.lblFileElementInfo.TabIndex = 1
        Me.lblFileElementInfo.Text = "#"
        '
        'lblSplitToFiles
        '
        Me.lblSplitToFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSplitToFiles.AutoSize = True
        Me.lblSplitToFiles.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSplitToFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSplitToFiles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplitToFiles.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSplitToFiles.Location = New System.Drawing.Point(16, 272)
        Me.lblSplitToFiles.Name = "lblSplitToFiles"
        Me.lblSplitToFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSplitToFiles.Size = New System.Drawing.Size(264, 14)
        Me.lblSplitToFiles.TabIndex = 8
        Me.lblSplitToFiles.Text = "Aufteilung in ein oder mehrere Dateien§03079§"
        '
        'lblFileNameExample
        '
        Me.lblFileNameExample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFileNameExample.AutoSize = True
        Me.lblFileNameExample.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFileNameExample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileNameExample.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileNameExample.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFileNameExample.Location = New System.Drawing.Point(16, 136)
        Me.lblFileNameExample.Name = "lblFileNameExample"
        Me.lblFileNameExample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileNameExample.Size = New System.Drawing.Size(352, 14)
        Me.lblFileNameExample.TabIndex = 4
        Me.lblFileNameExample.Text = "Beispielergebnis: (bitte fügen Sie oben Text und Platzhalter ein)§03080§"
        '
        'lblFileNumInfo
        '
        Me.lblFileNumInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFileNumInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFileNumInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileNumInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileNumInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFileNumInfo.Location = New System.Drawing.Point(16, 160)
        Me.lblFileNumInfo.Name = "lblFileNumInfo"
        Me.lblFileNumInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileNumInfo.Size = New System.Drawing.Size(432, 72)
        Me.lblFileNumInfo.TabIndex = 5
        Me.lblFileNumInfo.Text = "#"
        '
        'lblFileNum
        '
        Me.lblFileNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFileNum.AutoSize = True
        Me.lblFileNum.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFileNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileNum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileNum.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFileNum.Location = New System.Drawing.Point(16, 235)
        Me.lblFileNum.Name = "lblFileNum"
        Me.lblFileNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileNum.Size = New System.Drawing.Size(210, 14)
        Me.lblFileNum.TabIndex = 6
        Me.lblFileNum.Text = "Fortlaufende Nummer beginnt bei:§03081§"
        '
        'lblTempBufferSize
        '
        Me.lblTempBufferSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTempBufferSize.AutoSize = True
        Me.lblTempBufferSize.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTempBufferSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTempBufferSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempBufferSize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTempBufferSize.Location = New System.Drawing.Point(16, 344)
        Me.lblTempBufferSize.Name = "lblTempBufferSize"
        Me.lblTempBufferSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTempBufferSize.Size = New System.Drawing.Size(264, 14)
        Me.lblTempBufferSize.TabIndex = 13
        Me.lblTempBufferSize.Text = "Temporär erforderlicher Festplattenspeicher:§03082§"
        '
        'lblFileName
        '
        Me.lblFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFileName.AutoSize = True
        Me.lblFileName.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFileName.Location = New System.Drawing.Point(16, 16)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileName.Size = New System.Drawing.Size(242, 14)
        Me.lblFileName.TabIndex = 0
        Me.lblFileName.Text = "Dateiname für die Ausgabedateien:§03083§"
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.HideSelection = False
        Me.txtFileName.Location = New System.Drawing.Point(16, 104)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(280, 20)
        Me.txtFileName.TabIndex = 2
        '
        'cboFileElement
        '
        Me.cboFileElement.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFileElement.DropDownHeight = 240
        Me.cboFileElement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFileElement.FormattingEnabled = True
        Me.cboFileElement.IntegralHeight = False
        Me.cboFileElement.Location = New System.Drawing.Point(304, 104)
        Me.cboFileElement.MaxDropDownItems = 11
        Me.cboFileElement.Name = "cboFileElement"
        Me.cboFileElement.Size = New System.Drawing.Size(144, 22)
        Me.cboFileElement.TabIndex = 3
        '
        'optFileDuration
        '
        Me.optFileDuration.AutoSize = True
        Me.optFileDuration.Checked = True
        Me.optFileDuration.Location = New System.Drawing.Point(16, 316)
        Me.optFileDuration.Name = "optFileDuration"
        Me.optFileDuration.Size = New System.Drawing.Size(198, 18)
        Me.optFileDuration.TabIndex = 10
        Me.optFileDuration.TabStop = True
        Me.optFileDuration.Text = "Dateilänge jeweils maximal:§03084§"
        Me.optFileDuration.UseVisualStyleBackColor = True
        '
        'optOneFile
        '
        Me.optOneFile.AutoSize = True
        Me.optOneFile.Location = New System.Drawing.Point(16, 296)
        Me.optOneFile.Name = "optOneFile"
        Me.optOneFile.Size = New System.Drawing.Size(203, 18)
        Me.optOneFile.TabIndex = 9
        Me.optOneFile.Text = "Alles in eine Datei speichern§03085§"
        Me.optOneFile.UseVisualStyleBackColor = True
        '
        'uctSmartAudio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.tabSmartAudio)
        Me.Location = New System.Drawing.Point(4, -4)
        Me.Name = "uctSmartAudio"
        Me.Size = New System.Drawing.Size(506, 439)
        Me.tabSmartAudio.ResumeLayout(False)
        Me.tpgSimple.ResumeLayout(False)
        Me.tpgSimple.PerformLayout()
        Me.tpgContent.ResumeLayout(False)
        Me.tpgContent.PerformLayout()
        Me.pnlPhr.ResumeLayout(False)
        Me.pnlPhr.PerformLayout()
        Me.pnlWrd.ResumeLayout(False)
        Me.pnlWrd.PerformLayout()
        Me.tpgSettings.ResumeLayout(False)
        Me.tpgSettings.PerformLayout()
        Me.pnlBackgroundSound.ResumeLayout(False)
        Me.pnlBackgroundSound.PerformLayout()
        Me.tpgSys.ResumeLayout(False)
        Me.tpgSys.PerformLayout()
        Me.pnlSys.ResumeLayout(False)
        Me.pnlSys.PerformLayout()
        CType(Me.picLearnSys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSort.ResumeLayout(False)
        Me.tpgFormat.ResumeLayout(False)
        Me.tpgFormat.PerformLayout()
        Me.pnlMP3.ResumeLayout(False)
        Me.pnlMP3.PerformLayout()
        Me.tpgFile.ResumeLayout(False)
        Me.tpgFile.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
