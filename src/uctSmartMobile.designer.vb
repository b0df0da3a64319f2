Partial Class uctSmartMobile
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdOutSimple_4 = New System.Windows.Forms.Button
        Me.cmdOutSimple_3 = New System.Windows.Forms.Button
        Me.cmdOutSimple_2 = New System.Windows.Forms.Button
        Me.cmdOutSimple_1 = New System.Windows.Forms.Button
        Me.tabSmartMobile = New System.Windows.Forms.TabControl
        Me.tpgSimple = New System.Windows.Forms.TabPage
        Me.cboSimpleFormat = New System.Windows.Forms.ComboBox
        Me.cboSimpleContMaster = New System.Windows.Forms.ComboBox
        Me.chkSimpleUseSys = New System.Windows.Forms.CheckBox
        Me.lblSimplePicSizeCapt = New System.Windows.Forms.Label
        Me.txtSimplePicSizeY = New System.Windows.Forms.TextBox
        Me.txtSimplePicSizeX = New System.Windows.Forms.TextBox
        Me.lblSimplePicSizeTimes = New System.Windows.Forms.Label
        Me.lblSimpleRepeat = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.cmdSimpleOpenFolder = New System.Windows.Forms.Button
        Me.lblSimpleFormat = New System.Windows.Forms.Label
        Me.lblContentInfo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tpgContent = New System.Windows.Forms.TabPage
        Me.lblOutSimple_4 = New System.Windows.Forms.Label
        Me.lblOutSimple_3 = New System.Windows.Forms.Label
        Me.lblOutSimple_2 = New System.Windows.Forms.Label
        Me.lblOutSimple_1 = New System.Windows.Forms.Label
        Me.cboContMaster = New System.Windows.Forms.ComboBox
        Me.lblContMaster = New System.Windows.Forms.Label
        Me.lblContTitle = New System.Windows.Forms.Label
        Me.cboCont_4 = New System.Windows.Forms.ComboBox
        Me.cboCont_3 = New System.Windows.Forms.ComboBox
        Me.cboCont_2 = New System.Windows.Forms.ComboBox
        Me.cboCont_1 = New System.Windows.Forms.ComboBox
        Me.chkPic_4 = New System.Windows.Forms.CheckBox
        Me.chkPic_3 = New System.Windows.Forms.CheckBox
        Me.chkPic_2 = New System.Windows.Forms.CheckBox
        Me.chkPic_1 = New System.Windows.Forms.CheckBox
        Me.lblOutSimpleCapt_4 = New System.Windows.Forms.Label
        Me.lblOutSimpleCapt_3 = New System.Windows.Forms.Label
        Me.lblOutSimpleCapt_2 = New System.Windows.Forms.Label
        Me.lblOutSimpleCapt_1 = New System.Windows.Forms.Label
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
        Me.pnlLayout = New System.Windows.Forms.Panel
        Me.lblExpMax = New System.Windows.Forms.Label
        Me.dudExpMin = New System.Windows.Forms.DomainUpDown
        Me.cboYAlign = New System.Windows.Forms.ComboBox
        Me.cboXAlign = New System.Windows.Forms.ComboBox
        Me.lblXAlign = New System.Windows.Forms.Label
        Me.lblYAlign = New System.Windows.Forms.Label
        Me.dudExpMax = New System.Windows.Forms.DomainUpDown
        Me.lblExpMin = New System.Windows.Forms.Label
        Me.lblLayoutTitle = New System.Windows.Forms.Label
        Me.lblAudioFormat = New System.Windows.Forms.Label
        Me.cboAudioFormatAsStream = New System.Windows.Forms.ComboBox
        Me.lblPicLayout = New System.Windows.Forms.Label
        Me.cboPicLayout = New System.Windows.Forms.ComboBox
        Me.lblPicSizeUnit = New System.Windows.Forms.Label
        Me.txtPicSizeY = New System.Windows.Forms.TextBox
        Me.txtPicSizeX = New System.Windows.Forms.TextBox
        Me.lblPicSizeTimes = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblPicSize = New System.Windows.Forms.Label
        Me.lblPicFormat = New System.Windows.Forms.Label
        Me.cboFormat = New System.Windows.Forms.ComboBox
        Me.lblFormat = New System.Windows.Forms.Label
        Me.txtPathPIC = New System.Windows.Forms.TextBox
        Me.cmdPathPIC = New System.Windows.Forms.Button
        Me.cboAudioFormatAsFile = New System.Windows.Forms.ComboBox
        Me.tpgTiming = New System.Windows.Forms.TabPage
        Me.pnlAudio = New System.Windows.Forms.Panel
        Me.lblBackgroundMusicVolumeUnit = New System.Windows.Forms.Label
        Me.txtBackgroundMusicVolume = New System.Windows.Forms.TextBox
        Me.chkBackgroundMusic = New System.Windows.Forms.CheckBox
        Me.chkAudioComment_2 = New System.Windows.Forms.CheckBox
        Me.chkAudioForm_2 = New System.Windows.Forms.CheckBox
        Me.chkAudioPhr_2 = New System.Windows.Forms.CheckBox
        Me.chkAudioWrd_2 = New System.Windows.Forms.CheckBox
        Me.lblAudioTitle_2 = New System.Windows.Forms.Label
        Me.chkAudioComment_1 = New System.Windows.Forms.CheckBox
        Me.chkAudioForm_1 = New System.Windows.Forms.CheckBox
        Me.chkAudioPhr_1 = New System.Windows.Forms.CheckBox
        Me.chkAudioWrd_1 = New System.Windows.Forms.CheckBox
        Me.lblAudioTitle_1 = New System.Windows.Forms.Label
        Me.lblDurationCapt_4 = New System.Windows.Forms.Label
        Me.lblDurationCapt_3 = New System.Windows.Forms.Label
        Me.lblDurationCapt_2 = New System.Windows.Forms.Label
        Me.lblDurationCapt_1 = New System.Windows.Forms.Label
        Me.lblTimingTitle = New System.Windows.Forms.Label
        Me.pnlDuration = New System.Windows.Forms.Panel
        Me.lblVideoFrameRateCapt = New System.Windows.Forms.Label
        Me.lblVideoFrameRateUnit = New System.Windows.Forms.Label
        Me.txtVideoFrameRate = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblAddDurationPerChar_2 = New System.Windows.Forms.Label
        Me.lblAddDurationPerChar_1 = New System.Windows.Forms.Label
        Me.lblAddDurationPerCharUnit_2 = New System.Windows.Forms.Label
        Me.txtAddDurationPerChar_2 = New System.Windows.Forms.TextBox
        Me.lblAddDurationPerCharUnit_1 = New System.Windows.Forms.Label
        Me.txtAddDurationPerChar_1 = New System.Windows.Forms.TextBox
        Me.lblDurationUnitPause = New System.Windows.Forms.Label
        Me.txtDurationPause = New System.Windows.Forms.TextBox
        Me.lblDurationUnit_4 = New System.Windows.Forms.Label
        Me.txtDuration_4 = New System.Windows.Forms.TextBox
        Me.lblDurationUnit_3 = New System.Windows.Forms.Label
        Me.txtDuration_3 = New System.Windows.Forms.TextBox
        Me.lblDurationUnit_2 = New System.Windows.Forms.Label
        Me.txtDuration_2 = New System.Windows.Forms.TextBox
        Me.lblDurationUnit_1 = New System.Windows.Forms.Label
        Me.txtDuration_1 = New System.Windows.Forms.TextBox
        Me.tpgFolder = New System.Windows.Forms.TabPage
        Me.pnlSplitVideos = New System.Windows.Forms.Panel
        Me.lblSplitVideos = New System.Windows.Forms.Label
        Me.lblVideoDuration = New System.Windows.Forms.Label
        Me.lblVideoDurationUnit = New System.Windows.Forms.Label
        Me.txtVideoDuration = New System.Windows.Forms.TextBox
        Me.pnlSplitFolders = New System.Windows.Forms.Panel
        Me.lblFolderSize = New System.Windows.Forms.Label
        Me.txtFolderSize = New System.Windows.Forms.TextBox
        Me.lblSplitToFolders = New System.Windows.Forms.Label
        Me.optFolderSize = New System.Windows.Forms.RadioButton
        Me.optOneFolder = New System.Windows.Forms.RadioButton
        Me.txtFolderNum = New System.Windows.Forms.TextBox
        Me.lblFolderElementInfo = New System.Windows.Forms.Label
        Me.lblFolderNameExample = New System.Windows.Forms.Label
        Me.lblFolderNumInfo = New System.Windows.Forms.Label
        Me.lblFolderNum = New System.Windows.Forms.Label
        Me.lblFolderName = New System.Windows.Forms.Label
        Me.txtFolderName = New System.Windows.Forms.TextBox
        Me.cboFolderElement = New System.Windows.Forms.ComboBox
        Me.txtPathVID = New System.Windows.Forms.TextBox
        Me.cmdPathVID = New System.Windows.Forms.Button
        Me.tabSmartMobile.SuspendLayout()
        Me.tpgSimple.SuspendLayout()
        Me.tpgContent.SuspendLayout()
        Me.tpgSys.SuspendLayout()
        Me.pnlSys.SuspendLayout()
        CType(Me.picLearnSys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSort.SuspendLayout()
        Me.tpgFormat.SuspendLayout()
        Me.pnlLayout.SuspendLayout()
        Me.tpgTiming.SuspendLayout()
        Me.pnlAudio.SuspendLayout()
        Me.pnlDuration.SuspendLayout()
        Me.tpgFolder.SuspendLayout()
        Me.pnlSplitVideos.SuspendLayout()
        Me.pnlSplitFolders.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOutSimple_4
        '
        Me.cmdOutSimple_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOutSimple_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutSimple_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutSimple_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOutSimple_4.Location = New System.Drawing.Point(230, 309)
        Me.cmdOutSimple_4.Name = "cmdOutSimple_4"
        Me.cmdOutSimple_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutSimple_4.Size = New System.Drawing.Size(120, 25)
        Me.cmdOutSimple_4.TabIndex = 26
        Me.cmdOutSimple_4.Text = "Format ändern§08667§"
        Me.cmdOutSimple_4.UseVisualStyleBackColor = False
        Me.cmdOutSimple_4.Visible = False
        '
        'cmdOutSimple_3
        '
        Me.cmdOutSimple_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOutSimple_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutSimple_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutSimple_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOutSimple_3.Location = New System.Drawing.Point(230, 237)
        Me.cmdOutSimple_3.Name = "cmdOutSimple_3"
        Me.cmdOutSimple_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutSimple_3.Size = New System.Drawing.Size(120, 25)
        Me.cmdOutSimple_3.TabIndex = 19
        Me.cmdOutSimple_3.Text = "Format ändern§08669§"
        Me.cmdOutSimple_3.UseVisualStyleBackColor = False
        Me.cmdOutSimple_3.Visible = False
        '
        'cmdOutSimple_2
        '
        Me.cmdOutSimple_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOutSimple_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutSimple_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutSimple_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOutSimple_2.Location = New System.Drawing.Point(230, 165)
        Me.cmdOutSimple_2.Name = "cmdOutSimple_2"
        Me.cmdOutSimple_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutSimple_2.Size = New System.Drawing.Size(120, 25)
        Me.cmdOutSimple_2.TabIndex = 12
        Me.cmdOutSimple_2.Text = "Format ändern§08671§"
        Me.cmdOutSimple_2.UseVisualStyleBackColor = False
        Me.cmdOutSimple_2.Visible = False
        '
        'cmdOutSimple_1
        '
        Me.cmdOutSimple_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOutSimple_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutSimple_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutSimple_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOutSimple_1.Location = New System.Drawing.Point(230, 93)
        Me.cmdOutSimple_1.Name = "cmdOutSimple_1"
        Me.cmdOutSimple_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutSimple_1.Size = New System.Drawing.Size(120, 25)
        Me.cmdOutSimple_1.TabIndex = 5
        Me.cmdOutSimple_1.Text = "Format ändern§08674§"
        Me.cmdOutSimple_1.UseVisualStyleBackColor = False
        Me.cmdOutSimple_1.Visible = False
        '
        'tabSmartMobile
        '
        Me.tabSmartMobile.Controls.Add(Me.tpgSimple)
        Me.tabSmartMobile.Controls.Add(Me.tpgContent)
        Me.tabSmartMobile.Controls.Add(Me.tpgSys)
        Me.tabSmartMobile.Controls.Add(Me.tpgFormat)
        Me.tabSmartMobile.Controls.Add(Me.tpgTiming)
        Me.tabSmartMobile.Controls.Add(Me.tpgFolder)
        Me.tabSmartMobile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabSmartMobile.Location = New System.Drawing.Point(12, 12)
        Me.tabSmartMobile.Name = "tabSmartMobile"
        Me.tabSmartMobile.SelectedIndex = 0
        Me.tabSmartMobile.Size = New System.Drawing.Size(480, 416)
        Me.tabSmartMobile.TabIndex = 0
        '
        'tpgSimple
        '
        Me.tpgSimple.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSimple.Controls.Add(Me.cboSimpleFormat)
        Me.tpgSimple.Controls.Add(Me.cboSimpleContMaster)
        Me.tpgSimple.Controls.Add(Me.chkSimpleUseSys)
        Me.tpgSimple.Controls.Add(Me.lblSimplePicSizeCapt)
        Me.tpgSimple.Controls.Add(Me.txtSimplePicSizeY)
        Me.tpgSimple.Controls.Add(Me.txtSimplePicSizeX)
        Me.tpgSimple.Controls.Add(Me.lblSimplePicSizeTimes)
        Me.tpgSimple.Controls.Add(Me.lblSimpleRepeat)
        Me.tpgSimple.Controls.Add(Me.lblInfo)
        Me.tpgSimple.Controls.Add(Me.cmdSimpleOpenFolder)
        Me.tpgSimple.Controls.Add(Me.lblSimpleFormat)
        Me.tpgSimple.Controls.Add(Me.lblContentInfo)
        Me.tpgSimple.Controls.Add(Me.Label1)
        Me.tpgSimple.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSimple.Location = New System.Drawing.Point(4, 23)
        Me.tpgSimple.Name = "tpgSimple"
        Me.tpgSimple.Size = New System.Drawing.Size(472, 389)
        Me.tpgSimple.TabIndex = 4
        Me.tpgSimple.Text = "Smart Mobile§08654§"
        '
        'cboSimpleFormat
        '
        Me.cboSimpleFormat.BackColor = System.Drawing.SystemColors.Window
        Me.cboSimpleFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSimpleFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSimpleFormat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSimpleFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSimpleFormat.FormattingEnabled = True
        Me.cboSimpleFormat.Location = New System.Drawing.Point(128, 125)
        Me.cboSimpleFormat.Name = "cboSimpleFormat"
        Me.cboSimpleFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSimpleFormat.Size = New System.Drawing.Size(196, 22)
        Me.cboSimpleFormat.TabIndex = 8
        '
        'cboSimpleContMaster
        '
        Me.cboSimpleContMaster.BackColor = System.Drawing.SystemColors.Window
        Me.cboSimpleContMaster.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSimpleContMaster.DropDownHeight = 240
        Me.cboSimpleContMaster.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSimpleContMaster.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSimpleContMaster.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSimpleContMaster.FormattingEnabled = True
        Me.cboSimpleContMaster.IntegralHeight = False
        Me.cboSimpleContMaster.Location = New System.Drawing.Point(128, 61)
        Me.cboSimpleContMaster.Name = "cboSimpleContMaster"
        Me.cboSimpleContMaster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSimpleContMaster.Size = New System.Drawing.Size(320, 22)
        Me.cboSimpleContMaster.TabIndex = 2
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
        Me.chkSimpleUseSys.Location = New System.Drawing.Point(128, 96)
        Me.chkSimpleUseSys.Name = "chkSimpleUseSys"
        Me.chkSimpleUseSys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSimpleUseSys.Size = New System.Drawing.Size(203, 18)
        Me.chkSimpleUseSys.TabIndex = 6
        Me.chkSimpleUseSys.Text = "Einträge mehrfach anzeigen§08662§"
        Me.chkSimpleUseSys.UseVisualStyleBackColor = False
        '
        'lblSimplePicSizeCapt
        '
        Me.lblSimplePicSizeCapt.AutoSize = True
        Me.lblSimplePicSizeCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSimplePicSizeCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSimplePicSizeCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSimplePicSizeCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSimplePicSizeCapt.Location = New System.Drawing.Point(428, 129)
        Me.lblSimplePicSizeCapt.Name = "lblSimplePicSizeCapt"
        Me.lblSimplePicSizeCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSimplePicSizeCapt.Size = New System.Drawing.Size(125, 14)
        Me.lblSimplePicSizeCapt.TabIndex = 12
        Me.lblSimplePicSizeCapt.Text = "Punkte{{pixels}}§08655§"
        '
        'txtSimplePicSizeY
        '
        Me.txtSimplePicSizeY.AcceptsReturn = True
        Me.txtSimplePicSizeY.BackColor = System.Drawing.SystemColors.Window
        Me.txtSimplePicSizeY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSimplePicSizeY.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSimplePicSizeY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSimplePicSizeY.Location = New System.Drawing.Point(386, 126)
        Me.txtSimplePicSizeY.MaxLength = 0
        Me.txtSimplePicSizeY.Name = "txtSimplePicSizeY"
        Me.txtSimplePicSizeY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSimplePicSizeY.Size = New System.Drawing.Size(40, 20)
        Me.txtSimplePicSizeY.TabIndex = 11
        Me.txtSimplePicSizeY.Text = "240"
        Me.txtSimplePicSizeY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSimplePicSizeX
        '
        Me.txtSimplePicSizeX.AcceptsReturn = True
        Me.txtSimplePicSizeX.BackColor = System.Drawing.SystemColors.Window
        Me.txtSimplePicSizeX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSimplePicSizeX.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSimplePicSizeX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSimplePicSizeX.Location = New System.Drawing.Point(334, 126)
        Me.txtSimplePicSizeX.MaxLength = 0
        Me.txtSimplePicSizeX.Name = "txtSimplePicSizeX"
        Me.txtSimplePicSizeX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSimplePicSizeX.Size = New System.Drawing.Size(32, 20)
        Me.txtSimplePicSizeX.TabIndex = 9
        Me.txtSimplePicSizeX.Text = "320"
        Me.txtSimplePicSizeX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSimplePicSizeTimes
        '
        Me.lblSimplePicSizeTimes.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSimplePicSizeTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSimplePicSizeTimes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSimplePicSizeTimes.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSimplePicSizeTimes.Location = New System.Drawing.Point(368, 129)
        Me.lblSimplePicSizeTimes.Name = "lblSimplePicSizeTimes"
        Me.lblSimplePicSizeTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSimplePicSizeTimes.Size = New System.Drawing.Size(17, 17)
        Me.lblSimplePicSizeTimes.TabIndex = 10
        Me.lblSimplePicSizeTimes.Text = "{{320}} x {{240 Pixel}}§08656§"
        Me.lblSimplePicSizeTimes.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.lblSimpleRepeat.Location = New System.Drawing.Point(16, 96)
        Me.lblSimpleRepeat.Name = "lblSimpleRepeat"
        Me.lblSimpleRepeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSimpleRepeat.Size = New System.Drawing.Size(130, 14)
        Me.lblSimpleRepeat.TabIndex = 5
        Me.lblSimpleRepeat.Text = "Wiederholungen:§08657§"
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo.Location = New System.Drawing.Point(16, 352)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(456, 14)
        Me.lblInfo.TabIndex = 14
        Me.lblInfo.Text = "Bitte klicken Sie unten auf das Disketten-Symbol, um die Grafiken erstellen zu l" & _
            "assen!§08658§"
        '
        'cmdSimpleOpenFolder
        '
        Me.cmdSimpleOpenFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSimpleOpenFolder.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSimpleOpenFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSimpleOpenFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSimpleOpenFolder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSimpleOpenFolder.Location = New System.Drawing.Point(112, 160)
        Me.cmdSimpleOpenFolder.Name = "cmdSimpleOpenFolder"
        Me.cmdSimpleOpenFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSimpleOpenFolder.Size = New System.Drawing.Size(120, 24)
        Me.cmdSimpleOpenFolder.TabIndex = 13
        Me.cmdSimpleOpenFolder.Text = "Zielordner öffnen§08659§"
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
        Me.lblSimpleFormat.Location = New System.Drawing.Point(16, 128)
        Me.lblSimpleFormat.Name = "lblSimpleFormat"
        Me.lblSimpleFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSimpleFormat.Size = New System.Drawing.Size(127, 14)
        Me.lblSimpleFormat.TabIndex = 7
        Me.lblSimpleFormat.Text = "Ausgabeformat:§08660§"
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
        Me.lblContentInfo.Text = "Lerninhalt:§08661§"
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
        Me.Label1.Size = New System.Drawing.Size(142, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Smart Mobile§08663§"
        '
        'tpgContent
        '
        Me.tpgContent.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgContent.Controls.Add(Me.lblOutSimple_4)
        Me.tpgContent.Controls.Add(Me.lblOutSimple_3)
        Me.tpgContent.Controls.Add(Me.lblOutSimple_2)
        Me.tpgContent.Controls.Add(Me.lblOutSimple_1)
        Me.tpgContent.Controls.Add(Me.cboContMaster)
        Me.tpgContent.Controls.Add(Me.lblContMaster)
        Me.tpgContent.Controls.Add(Me.lblContTitle)
        Me.tpgContent.Controls.Add(Me.cboCont_4)
        Me.tpgContent.Controls.Add(Me.cboCont_3)
        Me.tpgContent.Controls.Add(Me.cmdOutSimple_4)
        Me.tpgContent.Controls.Add(Me.cboCont_2)
        Me.tpgContent.Controls.Add(Me.cmdOutSimple_3)
        Me.tpgContent.Controls.Add(Me.cboCont_1)
        Me.tpgContent.Controls.Add(Me.cmdOutSimple_2)
        Me.tpgContent.Controls.Add(Me.chkPic_4)
        Me.tpgContent.Controls.Add(Me.cmdOutSimple_1)
        Me.tpgContent.Controls.Add(Me.chkPic_3)
        Me.tpgContent.Controls.Add(Me.chkPic_2)
        Me.tpgContent.Controls.Add(Me.chkPic_1)
        Me.tpgContent.Controls.Add(Me.lblOutSimpleCapt_4)
        Me.tpgContent.Controls.Add(Me.lblOutSimpleCapt_3)
        Me.tpgContent.Controls.Add(Me.lblOutSimpleCapt_2)
        Me.tpgContent.Controls.Add(Me.lblOutSimpleCapt_1)
        Me.tpgContent.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgContent.Location = New System.Drawing.Point(4, 23)
        Me.tpgContent.Name = "tpgContent"
        Me.tpgContent.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgContent.Size = New System.Drawing.Size(472, 389)
        Me.tpgContent.TabIndex = 0
        Me.tpgContent.Text = "Inhalt§08664§"
        '
        'lblOutSimple_4
        '
        Me.lblOutSimple_4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutSimple_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOutSimple_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutSimple_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutSimple_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOutSimple_4.Location = New System.Drawing.Point(104, 338)
        Me.lblOutSimple_4.Name = "lblOutSimple_4"
        Me.lblOutSimple_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutSimple_4.Size = New System.Drawing.Size(360, 42)
        Me.lblOutSimple_4.TabIndex = 30
        Me.lblOutSimple_4.Visible = False
        '
        'lblOutSimple_3
        '
        Me.lblOutSimple_3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutSimple_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOutSimple_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutSimple_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutSimple_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOutSimple_3.Location = New System.Drawing.Point(104, 266)
        Me.lblOutSimple_3.Name = "lblOutSimple_3"
        Me.lblOutSimple_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutSimple_3.Size = New System.Drawing.Size(360, 42)
        Me.lblOutSimple_3.TabIndex = 23
        Me.lblOutSimple_3.Visible = False
        '
        'lblOutSimple_2
        '
        Me.lblOutSimple_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutSimple_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOutSimple_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutSimple_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutSimple_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOutSimple_2.Location = New System.Drawing.Point(104, 194)
        Me.lblOutSimple_2.Name = "lblOutSimple_2"
        Me.lblOutSimple_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutSimple_2.Size = New System.Drawing.Size(360, 42)
        Me.lblOutSimple_2.TabIndex = 16
        Me.lblOutSimple_2.Visible = False
        '
        'lblOutSimple_1
        '
        Me.lblOutSimple_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutSimple_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOutSimple_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutSimple_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutSimple_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOutSimple_1.Location = New System.Drawing.Point(104, 122)
        Me.lblOutSimple_1.Name = "lblOutSimple_1"
        Me.lblOutSimple_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutSimple_1.Size = New System.Drawing.Size(360, 42)
        Me.lblOutSimple_1.TabIndex = 9
        Me.lblOutSimple_1.Visible = False
        '
        'cboContMaster
        '
        Me.cboContMaster.BackColor = System.Drawing.SystemColors.Window
        Me.cboContMaster.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboContMaster.DropDownHeight = 200
        Me.cboContMaster.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContMaster.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboContMaster.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboContMaster.FormattingEnabled = True
        Me.cboContMaster.IntegralHeight = False
        Me.cboContMaster.Location = New System.Drawing.Point(104, 55)
        Me.cboContMaster.Name = "cboContMaster"
        Me.cboContMaster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboContMaster.Size = New System.Drawing.Size(320, 22)
        Me.cboContMaster.TabIndex = 2
        '
        'lblContMaster
        '
        Me.lblContMaster.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblContMaster.AutoSize = True
        Me.lblContMaster.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblContMaster.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContMaster.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContMaster.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblContMaster.Location = New System.Drawing.Point(16, 58)
        Me.lblContMaster.Name = "lblContMaster"
        Me.lblContMaster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContMaster.Size = New System.Drawing.Size(108, 14)
        Me.lblContMaster.TabIndex = 1
        Me.lblContMaster.Text = "Lerninhalt:§08665§"
        '
        'lblContTitle
        '
        Me.lblContTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblContTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblContTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblContTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblContTitle.Name = "lblContTitle"
        Me.lblContTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContTitle.Size = New System.Drawing.Size(448, 32)
        Me.lblContTitle.TabIndex = 0
        Me.lblContTitle.Text = "Smart Mobile wandelt die ausgewählten V+einträge in Bildfolgen um, die Sie auf Mo" & _
            "bilgeräten (z.B. Handys) ansehen können:§08830§"
        '
        'cboCont_4
        '
        Me.cboCont_4.BackColor = System.Drawing.SystemColors.Window
        Me.cboCont_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCont_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCont_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboCont_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCont_4.FormattingEnabled = True
        Me.cboCont_4.Location = New System.Drawing.Point(104, 310)
        Me.cboCont_4.Name = "cboCont_4"
        Me.cboCont_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCont_4.Size = New System.Drawing.Size(120, 22)
        Me.cboCont_4.TabIndex = 25
        Me.cboCont_4.Visible = False
        '
        'cboCont_3
        '
        Me.cboCont_3.BackColor = System.Drawing.SystemColors.Window
        Me.cboCont_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCont_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCont_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboCont_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCont_3.FormattingEnabled = True
        Me.cboCont_3.Location = New System.Drawing.Point(104, 238)
        Me.cboCont_3.Name = "cboCont_3"
        Me.cboCont_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCont_3.Size = New System.Drawing.Size(120, 22)
        Me.cboCont_3.TabIndex = 18
        Me.cboCont_3.Visible = False
        '
        'cboCont_2
        '
        Me.cboCont_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboCont_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCont_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCont_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboCont_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCont_2.FormattingEnabled = True
        Me.cboCont_2.Location = New System.Drawing.Point(104, 166)
        Me.cboCont_2.Name = "cboCont_2"
        Me.cboCont_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCont_2.Size = New System.Drawing.Size(120, 22)
        Me.cboCont_2.TabIndex = 11
        Me.cboCont_2.Visible = False
        '
        'cboCont_1
        '
        Me.cboCont_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboCont_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCont_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCont_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboCont_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCont_1.FormattingEnabled = True
        Me.cboCont_1.Location = New System.Drawing.Point(104, 94)
        Me.cboCont_1.Name = "cboCont_1"
        Me.cboCont_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCont_1.Size = New System.Drawing.Size(120, 22)
        Me.cboCont_1.TabIndex = 4
        Me.cboCont_1.Visible = False
        '
        'chkPic_4
        '
        Me.chkPic_4.AutoSize = True
        Me.chkPic_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkPic_4.Location = New System.Drawing.Point(24, 313)
        Me.chkPic_4.Name = "chkPic_4"
        Me.chkPic_4.Size = New System.Drawing.Size(100, 18)
        Me.chkPic_4.TabIndex = 24
        Me.chkPic_4.Text = "4. Bild:§08672§"
        Me.chkPic_4.UseVisualStyleBackColor = True
        '
        'chkPic_3
        '
        Me.chkPic_3.AutoSize = True
        Me.chkPic_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkPic_3.Location = New System.Drawing.Point(24, 241)
        Me.chkPic_3.Name = "chkPic_3"
        Me.chkPic_3.Size = New System.Drawing.Size(100, 18)
        Me.chkPic_3.TabIndex = 17
        Me.chkPic_3.Text = "3. Bild:§08675§"
        Me.chkPic_3.UseVisualStyleBackColor = True
        '
        'chkPic_2
        '
        Me.chkPic_2.AutoSize = True
        Me.chkPic_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkPic_2.Location = New System.Drawing.Point(24, 169)
        Me.chkPic_2.Name = "chkPic_2"
        Me.chkPic_2.Size = New System.Drawing.Size(100, 18)
        Me.chkPic_2.TabIndex = 10
        Me.chkPic_2.Text = "2. Bild:§08676§"
        Me.chkPic_2.UseVisualStyleBackColor = True
        '
        'chkPic_1
        '
        Me.chkPic_1.AutoSize = True
        Me.chkPic_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkPic_1.Location = New System.Drawing.Point(24, 97)
        Me.chkPic_1.Name = "chkPic_1"
        Me.chkPic_1.Size = New System.Drawing.Size(100, 18)
        Me.chkPic_1.TabIndex = 3
        Me.chkPic_1.Text = "1. Bild:§08677§"
        Me.chkPic_1.UseVisualStyleBackColor = True
        '
        'lblOutSimpleCapt_4
        '
        Me.lblOutSimpleCapt_4.AutoSize = True
        Me.lblOutSimpleCapt_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOutSimpleCapt_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutSimpleCapt_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblOutSimpleCapt_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOutSimpleCapt_4.Location = New System.Drawing.Point(40, 338)
        Me.lblOutSimpleCapt_4.Name = "lblOutSimpleCapt_4"
        Me.lblOutSimpleCapt_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutSimpleCapt_4.Size = New System.Drawing.Size(85, 14)
        Me.lblOutSimpleCapt_4.TabIndex = 29
        Me.lblOutSimpleCapt_4.Text = "Format:§08666§"
        Me.lblOutSimpleCapt_4.Visible = False
        '
        'lblOutSimpleCapt_3
        '
        Me.lblOutSimpleCapt_3.AutoSize = True
        Me.lblOutSimpleCapt_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOutSimpleCapt_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutSimpleCapt_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblOutSimpleCapt_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOutSimpleCapt_3.Location = New System.Drawing.Point(40, 266)
        Me.lblOutSimpleCapt_3.Name = "lblOutSimpleCapt_3"
        Me.lblOutSimpleCapt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutSimpleCapt_3.Size = New System.Drawing.Size(85, 14)
        Me.lblOutSimpleCapt_3.TabIndex = 22
        Me.lblOutSimpleCapt_3.Text = "Format:§08668§"
        Me.lblOutSimpleCapt_3.Visible = False
        '
        'lblOutSimpleCapt_2
        '
        Me.lblOutSimpleCapt_2.AutoSize = True
        Me.lblOutSimpleCapt_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOutSimpleCapt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutSimpleCapt_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblOutSimpleCapt_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOutSimpleCapt_2.Location = New System.Drawing.Point(40, 194)
        Me.lblOutSimpleCapt_2.Name = "lblOutSimpleCapt_2"
        Me.lblOutSimpleCapt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutSimpleCapt_2.Size = New System.Drawing.Size(85, 14)
        Me.lblOutSimpleCapt_2.TabIndex = 15
        Me.lblOutSimpleCapt_2.Text = "Format:§08670§"
        Me.lblOutSimpleCapt_2.Visible = False
        '
        'lblOutSimpleCapt_1
        '
        Me.lblOutSimpleCapt_1.AutoSize = True
        Me.lblOutSimpleCapt_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOutSimpleCapt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutSimpleCapt_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblOutSimpleCapt_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOutSimpleCapt_1.Location = New System.Drawing.Point(40, 122)
        Me.lblOutSimpleCapt_1.Name = "lblOutSimpleCapt_1"
        Me.lblOutSimpleCapt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutSimpleCapt_1.Size = New System.Drawing.Size(85, 14)
        Me.lblOutSimpleCapt_1.TabIndex = 8
        Me.lblOutSimpleCapt_1.Text = "Format:§08673§"
        Me.lblOutSimpleCapt_1.Visible = False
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
        Me.tpgSys.Text = "Wiederholungen§08678§"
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
        Me.chkMixAbf.Text = "V+einträge in Zufallsreihenfolge vom Vorrat nehmen§09842§"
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
        Me.lblRepetition.Size = New System.Drawing.Size(395, 14)
        Me.lblRepetition.TabIndex = 0
        Me.lblRepetition.Text = "Wiederholungen beim Anzeigen der ausgewählten V+einträge:§08679§"
        '
        'optUseSort
        '
        Me.optUseSort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optUseSort.AutoSize = True
        Me.optUseSort.Location = New System.Drawing.Point(16, 40)
        Me.optUseSort.Name = "optUseSort"
        Me.optUseSort.Size = New System.Drawing.Size(245, 18)
        Me.optUseSort.TabIndex = 1
        Me.optUseSort.Text = "Jeden V+eintrag nur einmal anzeigen§08680§"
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
        Me.optUseSys.Size = New System.Drawing.Size(277, 18)
        Me.optUseSys.TabIndex = 2
        Me.optUseSys.TabStop = True
        Me.optUseSys.Text = "V+einträge mehrfach anzeigen (empfohlen)§08681§"
        Me.optUseSys.UseVisualStyleBackColor = True
        '
        'pnlSys
        '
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
        Me.chkRepeatIfNew.Text = "Neue V+einträge besonders häufig wiederholen§08682§"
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
        Me.chkRepeatIfLowValue.Text = "V+einträge mit niedriger Wertung besonders häufig wiederholen§08683§"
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
        Me.lblLearnSys.Text = "Lernsystem (Karteikarten-System):§08684§"
        '
        'pnlSort
        '
        Me.pnlSort.Controls.Add(Me.lblSortInfo)
        Me.pnlSort.Location = New System.Drawing.Point(8, 108)
        Me.pnlSort.Name = "pnlSort"
        Me.pnlSort.Size = New System.Drawing.Size(460, 96)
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
        Me.lblSortInfo.Size = New System.Drawing.Size(444, 80)
        Me.lblSortInfo.TabIndex = 9
        Me.lblSortInfo.Text = "#"
        '
        'tpgFormat
        '
        Me.tpgFormat.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgFormat.Controls.Add(Me.txtPathVID)
        Me.tpgFormat.Controls.Add(Me.cmdPathVID)
        Me.tpgFormat.Controls.Add(Me.pnlLayout)
        Me.tpgFormat.Controls.Add(Me.lblLayoutTitle)
        Me.tpgFormat.Controls.Add(Me.lblAudioFormat)
        Me.tpgFormat.Controls.Add(Me.cboAudioFormatAsStream)
        Me.tpgFormat.Controls.Add(Me.lblPicLayout)
        Me.tpgFormat.Controls.Add(Me.cboPicLayout)
        Me.tpgFormat.Controls.Add(Me.lblPicSizeUnit)
        Me.tpgFormat.Controls.Add(Me.txtPicSizeY)
        Me.tpgFormat.Controls.Add(Me.txtPicSizeX)
        Me.tpgFormat.Controls.Add(Me.lblPicSizeTimes)
        Me.tpgFormat.Controls.Add(Me.Label4)
        Me.tpgFormat.Controls.Add(Me.lblPicSize)
        Me.tpgFormat.Controls.Add(Me.lblPicFormat)
        Me.tpgFormat.Controls.Add(Me.cboFormat)
        Me.tpgFormat.Controls.Add(Me.lblFormat)
        Me.tpgFormat.Controls.Add(Me.txtPathPIC)
        Me.tpgFormat.Controls.Add(Me.cmdPathPIC)
        Me.tpgFormat.Controls.Add(Me.cboAudioFormatAsFile)
        Me.tpgFormat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgFormat.Location = New System.Drawing.Point(4, 23)
        Me.tpgFormat.Name = "tpgFormat"
        Me.tpgFormat.Size = New System.Drawing.Size(472, 389)
        Me.tpgFormat.TabIndex = 2
        Me.tpgFormat.Text = "Ausgabeformat§08685§"
        '
        'pnlLayout
        '
        Me.pnlLayout.Controls.Add(Me.lblExpMax)
        Me.pnlLayout.Controls.Add(Me.dudExpMin)
        Me.pnlLayout.Controls.Add(Me.cboYAlign)
        Me.pnlLayout.Controls.Add(Me.cboXAlign)
        Me.pnlLayout.Controls.Add(Me.lblXAlign)
        Me.pnlLayout.Controls.Add(Me.lblYAlign)
        Me.pnlLayout.Controls.Add(Me.dudExpMax)
        Me.pnlLayout.Controls.Add(Me.lblExpMin)
        Me.pnlLayout.Location = New System.Drawing.Point(9, 210)
        Me.pnlLayout.Name = "pnlLayout"
        Me.pnlLayout.Size = New System.Drawing.Size(387, 88)
        Me.pnlLayout.TabIndex = 15
        '
        'lblExpMax
        '
        Me.lblExpMax.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblExpMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpMax.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblExpMax.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblExpMax.Location = New System.Drawing.Point(185, 2)
        Me.lblExpMax.Name = "lblExpMax"
        Me.lblExpMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpMax.Size = New System.Drawing.Size(21, 14)
        Me.lblExpMax.TabIndex = 2
        Me.lblExpMax.Text = "{{X}} - {{Y Pixel}}§08692§"
        Me.lblExpMax.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dudExpMin
        '
        Me.dudExpMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dudExpMin.Location = New System.Drawing.Point(135, 0)
        Me.dudExpMin.Name = "dudExpMin"
        Me.dudExpMin.Size = New System.Drawing.Size(48, 20)
        Me.dudExpMin.TabIndex = 1
        Me.dudExpMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboYAlign
        '
        Me.cboYAlign.BackColor = System.Drawing.SystemColors.Window
        Me.cboYAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboYAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboYAlign.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboYAlign.FormattingEnabled = True
        Me.cboYAlign.Location = New System.Drawing.Point(135, 55)
        Me.cboYAlign.Name = "cboYAlign"
        Me.cboYAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboYAlign.Size = New System.Drawing.Size(120, 22)
        Me.cboYAlign.TabIndex = 7
        '
        'cboXAlign
        '
        Me.cboXAlign.BackColor = System.Drawing.SystemColors.Window
        Me.cboXAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboXAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboXAlign.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboXAlign.FormattingEnabled = True
        Me.cboXAlign.Location = New System.Drawing.Point(135, 27)
        Me.cboXAlign.Name = "cboXAlign"
        Me.cboXAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboXAlign.Size = New System.Drawing.Size(120, 22)
        Me.cboXAlign.TabIndex = 5
        '
        'lblXAlign
        '
        Me.lblXAlign.AutoSize = True
        Me.lblXAlign.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblXAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXAlign.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblXAlign.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblXAlign.Location = New System.Drawing.Point(7, 30)
        Me.lblXAlign.Name = "lblXAlign"
        Me.lblXAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXAlign.Size = New System.Drawing.Size(161, 14)
        Me.lblXAlign.TabIndex = 4
        Me.lblXAlign.Text = "Ausrichtung &horizontal:§08690§"
        '
        'lblYAlign
        '
        Me.lblYAlign.AutoSize = True
        Me.lblYAlign.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblYAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblYAlign.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblYAlign.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblYAlign.Location = New System.Drawing.Point(7, 58)
        Me.lblYAlign.Name = "lblYAlign"
        Me.lblYAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblYAlign.Size = New System.Drawing.Size(148, 14)
        Me.lblYAlign.TabIndex = 6
        Me.lblYAlign.Text = "Ausrichtung &vertikal:§08691§"
        '
        'dudExpMax
        '
        Me.dudExpMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dudExpMax.Location = New System.Drawing.Point(207, 0)
        Me.dudExpMax.Name = "dudExpMax"
        Me.dudExpMax.Size = New System.Drawing.Size(48, 20)
        Me.dudExpMax.TabIndex = 3
        Me.dudExpMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblExpMin
        '
        Me.lblExpMin.AutoSize = True
        Me.lblExpMin.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblExpMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpMin.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblExpMin.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblExpMin.Location = New System.Drawing.Point(7, 2)
        Me.lblExpMin.Name = "lblExpMin"
        Me.lblExpMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpMin.Size = New System.Drawing.Size(161, 14)
        Me.lblExpMin.TabIndex = 0
        Me.lblExpMin.Text = "Standard-Schriftgröße:§08693§"
        '
        'lblLayoutTitle
        '
        Me.lblLayoutTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLayoutTitle.AutoSize = True
        Me.lblLayoutTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLayoutTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLayoutTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLayoutTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLayoutTitle.Location = New System.Drawing.Point(16, 152)
        Me.lblLayoutTitle.Name = "lblLayoutTitle"
        Me.lblLayoutTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLayoutTitle.Size = New System.Drawing.Size(115, 14)
        Me.lblLayoutTitle.TabIndex = 11
        Me.lblLayoutTitle.Text = "Darstellung:§09329§"
        '
        'lblAudioFormat
        '
        Me.lblAudioFormat.AutoSize = True
        Me.lblAudioFormat.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAudioFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAudioFormat.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAudioFormat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAudioFormat.Location = New System.Drawing.Point(16, 104)
        Me.lblAudioFormat.Name = "lblAudioFormat"
        Me.lblAudioFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAudioFormat.Size = New System.Drawing.Size(114, 14)
        Me.lblAudioFormat.TabIndex = 8
        Me.lblAudioFormat.Text = "Audioqualität:§09330§"
        Me.lblAudioFormat.Visible = False
        '
        'cboAudioFormatAsStream
        '
        Me.cboAudioFormatAsStream.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAudioFormatAsStream.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAudioFormatAsStream.FormattingEnabled = True
        Me.cboAudioFormatAsStream.Location = New System.Drawing.Point(144, 101)
        Me.cboAudioFormatAsStream.Name = "cboAudioFormatAsStream"
        Me.cboAudioFormatAsStream.Size = New System.Drawing.Size(208, 22)
        Me.cboAudioFormatAsStream.TabIndex = 9
        Me.cboAudioFormatAsStream.Visible = False
        '
        'lblPicLayout
        '
        Me.lblPicLayout.AutoSize = True
        Me.lblPicLayout.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicLayout.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicLayout.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblPicLayout.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicLayout.Location = New System.Drawing.Point(16, 184)
        Me.lblPicLayout.Name = "lblPicLayout"
        Me.lblPicLayout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicLayout.Size = New System.Drawing.Size(116, 14)
        Me.lblPicLayout.TabIndex = 12
        Me.lblPicLayout.Text = "Bildaufteilung:§09331§"
        Me.lblPicLayout.Visible = False
        '
        'cboPicLayout
        '
        Me.cboPicLayout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPicLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPicLayout.FormattingEnabled = True
        Me.cboPicLayout.Location = New System.Drawing.Point(144, 181)
        Me.cboPicLayout.Name = "cboPicLayout"
        Me.cboPicLayout.Size = New System.Drawing.Size(208, 22)
        Me.cboPicLayout.TabIndex = 13
        Me.cboPicLayout.Visible = False
        '
        'lblPicSizeUnit
        '
        Me.lblPicSizeUnit.AutoSize = True
        Me.lblPicSizeUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicSizeUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicSizeUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicSizeUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicSizeUnit.Location = New System.Drawing.Point(272, 77)
        Me.lblPicSizeUnit.Name = "lblPicSizeUnit"
        Me.lblPicSizeUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicSizeUnit.Size = New System.Drawing.Size(125, 14)
        Me.lblPicSizeUnit.TabIndex = 7
        Me.lblPicSizeUnit.Text = "Punkte{{pixels}}§08686§"
        '
        'txtPicSizeY
        '
        Me.txtPicSizeY.AcceptsReturn = True
        Me.txtPicSizeY.BackColor = System.Drawing.SystemColors.Window
        Me.txtPicSizeY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPicSizeY.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPicSizeY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPicSizeY.Location = New System.Drawing.Point(216, 74)
        Me.txtPicSizeY.MaxLength = 0
        Me.txtPicSizeY.Name = "txtPicSizeY"
        Me.txtPicSizeY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPicSizeY.Size = New System.Drawing.Size(48, 20)
        Me.txtPicSizeY.TabIndex = 6
        Me.txtPicSizeY.Text = "240"
        Me.txtPicSizeY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPicSizeX
        '
        Me.txtPicSizeX.AcceptsReturn = True
        Me.txtPicSizeX.BackColor = System.Drawing.SystemColors.Window
        Me.txtPicSizeX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPicSizeX.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPicSizeX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPicSizeX.Location = New System.Drawing.Point(144, 74)
        Me.txtPicSizeX.MaxLength = 0
        Me.txtPicSizeX.Name = "txtPicSizeX"
        Me.txtPicSizeX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPicSizeX.Size = New System.Drawing.Size(48, 20)
        Me.txtPicSizeX.TabIndex = 4
        Me.txtPicSizeX.Text = "320"
        Me.txtPicSizeX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPicSizeTimes
        '
        Me.lblPicSizeTimes.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicSizeTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicSizeTimes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicSizeTimes.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicSizeTimes.Location = New System.Drawing.Point(194, 77)
        Me.lblPicSizeTimes.Name = "lblPicSizeTimes"
        Me.lblPicSizeTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicSizeTimes.Size = New System.Drawing.Size(21, 17)
        Me.lblPicSizeTimes.TabIndex = 5
        Me.lblPicSizeTimes.Text = "{{320}} x {{240 Pixel}}§08687§"
        Me.lblPicSizeTimes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label4.Location = New System.Drawing.Point(16, 316)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(139, 14)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Ausgabeordner:§08688§"
        '
        'lblPicSize
        '
        Me.lblPicSize.AutoSize = True
        Me.lblPicSize.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicSize.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblPicSize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicSize.Location = New System.Drawing.Point(16, 76)
        Me.lblPicSize.Name = "lblPicSize"
        Me.lblPicSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicSize.Size = New System.Drawing.Size(98, 14)
        Me.lblPicSize.TabIndex = 3
        Me.lblPicSize.Text = "Bildgröße:§08689§"
        '
        'lblPicFormat
        '
        Me.lblPicFormat.AutoSize = True
        Me.lblPicFormat.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicFormat.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblPicFormat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicFormat.Location = New System.Drawing.Point(16, 48)
        Me.lblPicFormat.Name = "lblPicFormat"
        Me.lblPicFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicFormat.Size = New System.Drawing.Size(112, 14)
        Me.lblPicFormat.TabIndex = 1
        Me.lblPicFormat.Text = "Grafikformat:§08694§"
        '
        'cboFormat
        '
        Me.cboFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.FormattingEnabled = True
        Me.cboFormat.Location = New System.Drawing.Point(144, 45)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(208, 22)
        Me.cboFormat.TabIndex = 2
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
        Me.lblFormat.Size = New System.Drawing.Size(138, 14)
        Me.lblFormat.TabIndex = 0
        Me.lblFormat.Text = "Ausgabeformat:§08695§"
        '
        'txtPathPIC
        '
        Me.txtPathPIC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPathPIC.Location = New System.Drawing.Point(16, 344)
        Me.txtPathPIC.Name = "txtPathPIC"
        Me.txtPathPIC.ReadOnly = True
        Me.txtPathPIC.Size = New System.Drawing.Size(368, 20)
        Me.txtPathPIC.TabIndex = 17
        '
        'cmdPathPIC
        '
        Me.cmdPathPIC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPathPIC.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPathPIC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPathPIC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPathPIC.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPathPIC.Location = New System.Drawing.Point(392, 342)
        Me.cmdPathPIC.Name = "cmdPathPIC"
        Me.cmdPathPIC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPathPIC.Size = New System.Drawing.Size(64, 22)
        Me.cmdPathPIC.TabIndex = 18
        Me.cmdPathPIC.Text = "{{Dateiordner}} Ändern...§08696§"
        Me.cmdPathPIC.UseVisualStyleBackColor = False
        '
        'cboAudioFormatAsFile
        '
        Me.cboAudioFormatAsFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAudioFormatAsFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAudioFormatAsFile.FormattingEnabled = True
        Me.cboAudioFormatAsFile.Location = New System.Drawing.Point(144, 101)
        Me.cboAudioFormatAsFile.Name = "cboAudioFormatAsFile"
        Me.cboAudioFormatAsFile.Size = New System.Drawing.Size(208, 22)
        Me.cboAudioFormatAsFile.TabIndex = 10
        Me.cboAudioFormatAsFile.Visible = False
        '
        'tpgTiming
        '
        Me.tpgTiming.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgTiming.Controls.Add(Me.pnlAudio)
        Me.tpgTiming.Controls.Add(Me.lblDurationCapt_4)
        Me.tpgTiming.Controls.Add(Me.lblDurationCapt_3)
        Me.tpgTiming.Controls.Add(Me.lblDurationCapt_2)
        Me.tpgTiming.Controls.Add(Me.lblDurationCapt_1)
        Me.tpgTiming.Controls.Add(Me.lblTimingTitle)
        Me.tpgTiming.Controls.Add(Me.pnlDuration)
        Me.tpgTiming.Controls.Add(Me.lblDurationUnit_4)
        Me.tpgTiming.Controls.Add(Me.txtDuration_4)
        Me.tpgTiming.Controls.Add(Me.lblDurationUnit_3)
        Me.tpgTiming.Controls.Add(Me.txtDuration_3)
        Me.tpgTiming.Controls.Add(Me.lblDurationUnit_2)
        Me.tpgTiming.Controls.Add(Me.txtDuration_2)
        Me.tpgTiming.Controls.Add(Me.lblDurationUnit_1)
        Me.tpgTiming.Controls.Add(Me.txtDuration_1)
        Me.tpgTiming.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgTiming.Location = New System.Drawing.Point(4, 23)
        Me.tpgTiming.Name = "tpgTiming"
        Me.tpgTiming.Size = New System.Drawing.Size(472, 389)
        Me.tpgTiming.TabIndex = 5
        Me.tpgTiming.Text = "Zeitablauf§09332§"
        '
        'pnlAudio
        '
        Me.pnlAudio.Controls.Add(Me.lblBackgroundMusicVolumeUnit)
        Me.pnlAudio.Controls.Add(Me.txtBackgroundMusicVolume)
        Me.pnlAudio.Controls.Add(Me.chkBackgroundMusic)
        Me.pnlAudio.Controls.Add(Me.chkAudioComment_2)
        Me.pnlAudio.Controls.Add(Me.chkAudioForm_2)
        Me.pnlAudio.Controls.Add(Me.chkAudioPhr_2)
        Me.pnlAudio.Controls.Add(Me.chkAudioWrd_2)
        Me.pnlAudio.Controls.Add(Me.lblAudioTitle_2)
        Me.pnlAudio.Controls.Add(Me.chkAudioComment_1)
        Me.pnlAudio.Controls.Add(Me.chkAudioForm_1)
        Me.pnlAudio.Controls.Add(Me.chkAudioPhr_1)
        Me.pnlAudio.Controls.Add(Me.chkAudioWrd_1)
        Me.pnlAudio.Controls.Add(Me.lblAudioTitle_1)
        Me.pnlAudio.Location = New System.Drawing.Point(8, 253)
        Me.pnlAudio.Name = "pnlAudio"
        Me.pnlAudio.Size = New System.Drawing.Size(462, 135)
        Me.pnlAudio.TabIndex = 14
        Me.pnlAudio.Visible = False
        '
        'lblBackgroundMusicVolumeUnit
        '
        Me.lblBackgroundMusicVolumeUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBackgroundMusicVolumeUnit.AutoSize = True
        Me.lblBackgroundMusicVolumeUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBackgroundMusicVolumeUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackgroundMusicVolumeUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackgroundMusicVolumeUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBackgroundMusicVolumeUnit.Location = New System.Drawing.Point(267, 109)
        Me.lblBackgroundMusicVolumeUnit.Name = "lblBackgroundMusicVolumeUnit"
        Me.lblBackgroundMusicVolumeUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackgroundMusicVolumeUnit.Size = New System.Drawing.Size(155, 14)
        Me.lblBackgroundMusicVolumeUnit.TabIndex = 13
        Me.lblBackgroundMusicVolumeUnit.Text = "{{X}}% der Lautstärke§09362§"
        Me.lblBackgroundMusicVolumeUnit.Visible = False
        '
        'txtBackgroundMusicVolume
        '
        Me.txtBackgroundMusicVolume.Location = New System.Drawing.Point(221, 106)
        Me.txtBackgroundMusicVolume.Name = "txtBackgroundMusicVolume"
        Me.txtBackgroundMusicVolume.Size = New System.Drawing.Size(40, 20)
        Me.txtBackgroundMusicVolume.TabIndex = 12
        Me.txtBackgroundMusicVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBackgroundMusicVolume.Visible = False
        '
        'chkBackgroundMusic
        '
        Me.chkBackgroundMusic.AutoSize = True
        Me.chkBackgroundMusic.Checked = True
        Me.chkBackgroundMusic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBackgroundMusic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBackgroundMusic.Location = New System.Drawing.Point(11, 108)
        Me.chkBackgroundMusic.Name = "chkBackgroundMusic"
        Me.chkBackgroundMusic.Size = New System.Drawing.Size(200, 18)
        Me.chkBackgroundMusic.TabIndex = 11
        Me.chkBackgroundMusic.Text = "Hintergrundmusik einbinden§09363§"
        Me.chkBackgroundMusic.UseVisualStyleBackColor = True
        Me.chkBackgroundMusic.Visible = False
        '
        'chkAudioComment_2
        '
        Me.chkAudioComment_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAudioComment_2.AutoSize = True
        Me.chkAudioComment_2.Location = New System.Drawing.Point(237, 76)
        Me.chkAudioComment_2.Name = "chkAudioComment_2"
        Me.chkAudioComment_2.Size = New System.Drawing.Size(135, 18)
        Me.chkAudioComment_2.TabIndex = 10
        Me.chkAudioComment_2.Text = "Anmerkungen§09333§"
        Me.chkAudioComment_2.UseVisualStyleBackColor = True
        '
        'chkAudioForm_2
        '
        Me.chkAudioForm_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAudioForm_2.AutoSize = True
        Me.chkAudioForm_2.Location = New System.Drawing.Point(237, 58)
        Me.chkAudioForm_2.Name = "chkAudioForm_2"
        Me.chkAudioForm_2.Size = New System.Drawing.Size(104, 18)
        Me.chkAudioForm_2.TabIndex = 9
        Me.chkAudioForm_2.Text = "Formen§09334§"
        Me.chkAudioForm_2.UseVisualStyleBackColor = True
        '
        'chkAudioPhr_2
        '
        Me.chkAudioPhr_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAudioPhr_2.AutoSize = True
        Me.chkAudioPhr_2.Location = New System.Drawing.Point(237, 40)
        Me.chkAudioPhr_2.Name = "chkAudioPhr_2"
        Me.chkAudioPhr_2.Size = New System.Drawing.Size(96, 18)
        Me.chkAudioPhr_2.TabIndex = 8
        Me.chkAudioPhr_2.Text = "Sätze§09335§"
        Me.chkAudioPhr_2.UseVisualStyleBackColor = True
        '
        'chkAudioWrd_2
        '
        Me.chkAudioWrd_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAudioWrd_2.AutoSize = True
        Me.chkAudioWrd_2.Location = New System.Drawing.Point(237, 22)
        Me.chkAudioWrd_2.Name = "chkAudioWrd_2"
        Me.chkAudioWrd_2.Size = New System.Drawing.Size(153, 18)
        Me.chkAudioWrd_2.TabIndex = 7
        Me.chkAudioWrd_2.Text = "V+n{{keywords}}§09336§"
        Me.chkAudioWrd_2.UseVisualStyleBackColor = True
        '
        'lblAudioTitle_2
        '
        Me.lblAudioTitle_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAudioTitle_2.AutoSize = True
        Me.lblAudioTitle_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAudioTitle_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAudioTitle_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAudioTitle_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAudioTitle_2.Location = New System.Drawing.Point(234, 0)
        Me.lblAudioTitle_2.Name = "lblAudioTitle_2"
        Me.lblAudioTitle_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAudioTitle_2.Size = New System.Drawing.Size(193, 14)
        Me.lblAudioTitle_2.TabIndex = 6
        Me.lblAudioTitle_2.Text = "In Sprache 2 vorsprechen:§09337§"
        '
        'chkAudioComment_1
        '
        Me.chkAudioComment_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAudioComment_1.AutoSize = True
        Me.chkAudioComment_1.Location = New System.Drawing.Point(11, 76)
        Me.chkAudioComment_1.Name = "chkAudioComment_1"
        Me.chkAudioComment_1.Size = New System.Drawing.Size(135, 18)
        Me.chkAudioComment_1.TabIndex = 5
        Me.chkAudioComment_1.Text = "Anmerkungen§09338§"
        Me.chkAudioComment_1.UseVisualStyleBackColor = True
        '
        'chkAudioForm_1
        '
        Me.chkAudioForm_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAudioForm_1.AutoSize = True
        Me.chkAudioForm_1.Location = New System.Drawing.Point(11, 58)
        Me.chkAudioForm_1.Name = "chkAudioForm_1"
        Me.chkAudioForm_1.Size = New System.Drawing.Size(104, 18)
        Me.chkAudioForm_1.TabIndex = 4
        Me.chkAudioForm_1.Text = "Formen§09339§"
        Me.chkAudioForm_1.UseVisualStyleBackColor = True
        '
        'chkAudioPhr_1
        '
        Me.chkAudioPhr_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAudioPhr_1.AutoSize = True
        Me.chkAudioPhr_1.Location = New System.Drawing.Point(11, 40)
        Me.chkAudioPhr_1.Name = "chkAudioPhr_1"
        Me.chkAudioPhr_1.Size = New System.Drawing.Size(96, 18)
        Me.chkAudioPhr_1.TabIndex = 3
        Me.chkAudioPhr_1.Text = "Sätze§09340§"
        Me.chkAudioPhr_1.UseVisualStyleBackColor = True
        '
        'chkAudioWrd_1
        '
        Me.chkAudioWrd_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAudioWrd_1.AutoSize = True
        Me.chkAudioWrd_1.Location = New System.Drawing.Point(11, 22)
        Me.chkAudioWrd_1.Name = "chkAudioWrd_1"
        Me.chkAudioWrd_1.Size = New System.Drawing.Size(153, 18)
        Me.chkAudioWrd_1.TabIndex = 2
        Me.chkAudioWrd_1.Text = "V+n{{keywords}}§09341§"
        Me.chkAudioWrd_1.UseVisualStyleBackColor = True
        '
        'lblAudioTitle_1
        '
        Me.lblAudioTitle_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAudioTitle_1.AutoSize = True
        Me.lblAudioTitle_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAudioTitle_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAudioTitle_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAudioTitle_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAudioTitle_1.Location = New System.Drawing.Point(8, 0)
        Me.lblAudioTitle_1.Name = "lblAudioTitle_1"
        Me.lblAudioTitle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAudioTitle_1.Size = New System.Drawing.Size(193, 14)
        Me.lblAudioTitle_1.TabIndex = 1
        Me.lblAudioTitle_1.Text = "In Sprache 1 vorsprechen:§09342§"
        '
        'lblDurationCapt_4
        '
        Me.lblDurationCapt_4.AutoSize = True
        Me.lblDurationCapt_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDurationCapt_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDurationCapt_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDurationCapt_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDurationCapt_4.Location = New System.Drawing.Point(16, 113)
        Me.lblDurationCapt_4.Name = "lblDurationCapt_4"
        Me.lblDurationCapt_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDurationCapt_4.Size = New System.Drawing.Size(78, 14)
        Me.lblDurationCapt_4.TabIndex = 10
        Me.lblDurationCapt_4.Text = "Bild 4:§09343§"
        Me.lblDurationCapt_4.Visible = False
        '
        'lblDurationCapt_3
        '
        Me.lblDurationCapt_3.AutoSize = True
        Me.lblDurationCapt_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDurationCapt_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDurationCapt_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDurationCapt_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDurationCapt_3.Location = New System.Drawing.Point(16, 91)
        Me.lblDurationCapt_3.Name = "lblDurationCapt_3"
        Me.lblDurationCapt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDurationCapt_3.Size = New System.Drawing.Size(78, 14)
        Me.lblDurationCapt_3.TabIndex = 7
        Me.lblDurationCapt_3.Text = "Bild 3:§09344§"
        Me.lblDurationCapt_3.Visible = False
        '
        'lblDurationCapt_2
        '
        Me.lblDurationCapt_2.AutoSize = True
        Me.lblDurationCapt_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDurationCapt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDurationCapt_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDurationCapt_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDurationCapt_2.Location = New System.Drawing.Point(16, 69)
        Me.lblDurationCapt_2.Name = "lblDurationCapt_2"
        Me.lblDurationCapt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDurationCapt_2.Size = New System.Drawing.Size(78, 14)
        Me.lblDurationCapt_2.TabIndex = 4
        Me.lblDurationCapt_2.Text = "Bild 2:§09345§"
        Me.lblDurationCapt_2.Visible = False
        '
        'lblDurationCapt_1
        '
        Me.lblDurationCapt_1.AutoSize = True
        Me.lblDurationCapt_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDurationCapt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDurationCapt_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDurationCapt_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDurationCapt_1.Location = New System.Drawing.Point(16, 47)
        Me.lblDurationCapt_1.Name = "lblDurationCapt_1"
        Me.lblDurationCapt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDurationCapt_1.Size = New System.Drawing.Size(78, 14)
        Me.lblDurationCapt_1.TabIndex = 1
        Me.lblDurationCapt_1.Text = "Bild 1:§09346§"
        Me.lblDurationCapt_1.Visible = False
        '
        'lblTimingTitle
        '
        Me.lblTimingTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimingTitle.AutoSize = True
        Me.lblTimingTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTimingTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimingTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimingTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTimingTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblTimingTitle.Name = "lblTimingTitle"
        Me.lblTimingTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimingTitle.Size = New System.Drawing.Size(340, 14)
        Me.lblTimingTitle.TabIndex = 0
        Me.lblTimingTitle.Text = "Anzeigedauer der einzelnen Bilder eines V+eintrags:§09347§"
        '
        'pnlDuration
        '
        Me.pnlDuration.Controls.Add(Me.lblVideoFrameRateCapt)
        Me.pnlDuration.Controls.Add(Me.lblVideoFrameRateUnit)
        Me.pnlDuration.Controls.Add(Me.txtVideoFrameRate)
        Me.pnlDuration.Controls.Add(Me.Label3)
        Me.pnlDuration.Controls.Add(Me.lblAddDurationPerChar_2)
        Me.pnlDuration.Controls.Add(Me.lblAddDurationPerChar_1)
        Me.pnlDuration.Controls.Add(Me.lblAddDurationPerCharUnit_2)
        Me.pnlDuration.Controls.Add(Me.txtAddDurationPerChar_2)
        Me.pnlDuration.Controls.Add(Me.lblAddDurationPerCharUnit_1)
        Me.pnlDuration.Controls.Add(Me.txtAddDurationPerChar_1)
        Me.pnlDuration.Controls.Add(Me.lblDurationUnitPause)
        Me.pnlDuration.Controls.Add(Me.txtDurationPause)
        Me.pnlDuration.Location = New System.Drawing.Point(8, 132)
        Me.pnlDuration.Name = "pnlDuration"
        Me.pnlDuration.Size = New System.Drawing.Size(463, 101)
        Me.pnlDuration.TabIndex = 13
        Me.pnlDuration.Visible = False
        '
        'lblVideoFrameRateCapt
        '
        Me.lblVideoFrameRateCapt.AutoSize = True
        Me.lblVideoFrameRateCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVideoFrameRateCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVideoFrameRateCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblVideoFrameRateCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVideoFrameRateCapt.Location = New System.Drawing.Point(8, 81)
        Me.lblVideoFrameRateCapt.Name = "lblVideoFrameRateCapt"
        Me.lblVideoFrameRateCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVideoFrameRateCapt.Size = New System.Drawing.Size(91, 14)
        Me.lblVideoFrameRateCapt.TabIndex = 9
        Me.lblVideoFrameRateCapt.Text = "Video-Framerate:"
        '
        'lblVideoFrameRateUnit
        '
        Me.lblVideoFrameRateUnit.AutoSize = True
        Me.lblVideoFrameRateUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVideoFrameRateUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVideoFrameRateUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVideoFrameRateUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVideoFrameRateUnit.Location = New System.Drawing.Point(283, 81)
        Me.lblVideoFrameRateUnit.Name = "lblVideoFrameRateUnit"
        Me.lblVideoFrameRateUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVideoFrameRateUnit.Size = New System.Drawing.Size(149, 14)
        Me.lblVideoFrameRateUnit.TabIndex = 11
        Me.lblVideoFrameRateUnit.Text = "Frames pro Sekunde§09348§"
        '
        'txtVideoFrameRate
        '
        Me.txtVideoFrameRate.AcceptsReturn = True
        Me.txtVideoFrameRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtVideoFrameRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVideoFrameRate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVideoFrameRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVideoFrameRate.Location = New System.Drawing.Point(237, 78)
        Me.txtVideoFrameRate.MaxLength = 0
        Me.txtVideoFrameRate.Name = "txtVideoFrameRate"
        Me.txtVideoFrameRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVideoFrameRate.Size = New System.Drawing.Size(40, 20)
        Me.txtVideoFrameRate.TabIndex = 10
        Me.txtVideoFrameRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label3.Location = New System.Drawing.Point(8, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(212, 14)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Pause vor der nächsten Bildfolge:§09349§"
        '
        'lblAddDurationPerChar_2
        '
        Me.lblAddDurationPerChar_2.AutoSize = True
        Me.lblAddDurationPerChar_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAddDurationPerChar_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddDurationPerChar_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAddDurationPerChar_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAddDurationPerChar_2.Location = New System.Drawing.Point(8, 53)
        Me.lblAddDurationPerChar_2.Name = "lblAddDurationPerChar_2"
        Me.lblAddDurationPerChar_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddDurationPerChar_2.Size = New System.Drawing.Size(152, 14)
        Me.lblAddDurationPerChar_2.TabIndex = 6
        Me.lblAddDurationPerChar_2.Text = "Zusätzliche Lesezeit:§09350§"
        '
        'lblAddDurationPerChar_1
        '
        Me.lblAddDurationPerChar_1.AutoSize = True
        Me.lblAddDurationPerChar_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAddDurationPerChar_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddDurationPerChar_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAddDurationPerChar_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAddDurationPerChar_1.Location = New System.Drawing.Point(8, 31)
        Me.lblAddDurationPerChar_1.Name = "lblAddDurationPerChar_1"
        Me.lblAddDurationPerChar_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddDurationPerChar_1.Size = New System.Drawing.Size(152, 14)
        Me.lblAddDurationPerChar_1.TabIndex = 3
        Me.lblAddDurationPerChar_1.Text = "Zusätzliche Lesezeit:§09351§"
        '
        'lblAddDurationPerCharUnit_2
        '
        Me.lblAddDurationPerCharUnit_2.AutoSize = True
        Me.lblAddDurationPerCharUnit_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAddDurationPerCharUnit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddDurationPerCharUnit_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddDurationPerCharUnit_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAddDurationPerCharUnit_2.Location = New System.Drawing.Point(283, 53)
        Me.lblAddDurationPerCharUnit_2.Name = "lblAddDurationPerCharUnit_2"
        Me.lblAddDurationPerCharUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddDurationPerCharUnit_2.Size = New System.Drawing.Size(179, 14)
        Me.lblAddDurationPerCharUnit_2.TabIndex = 8
        Me.lblAddDurationPerCharUnit_2.Text = "Sekunden pro 100 Zeichen§09352§"
        '
        'txtAddDurationPerChar_2
        '
        Me.txtAddDurationPerChar_2.AcceptsReturn = True
        Me.txtAddDurationPerChar_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddDurationPerChar_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddDurationPerChar_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddDurationPerChar_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddDurationPerChar_2.Location = New System.Drawing.Point(237, 50)
        Me.txtAddDurationPerChar_2.MaxLength = 0
        Me.txtAddDurationPerChar_2.Name = "txtAddDurationPerChar_2"
        Me.txtAddDurationPerChar_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddDurationPerChar_2.Size = New System.Drawing.Size(40, 20)
        Me.txtAddDurationPerChar_2.TabIndex = 7
        Me.txtAddDurationPerChar_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAddDurationPerCharUnit_1
        '
        Me.lblAddDurationPerCharUnit_1.AutoSize = True
        Me.lblAddDurationPerCharUnit_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAddDurationPerCharUnit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddDurationPerCharUnit_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddDurationPerCharUnit_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAddDurationPerCharUnit_1.Location = New System.Drawing.Point(283, 31)
        Me.lblAddDurationPerCharUnit_1.Name = "lblAddDurationPerCharUnit_1"
        Me.lblAddDurationPerCharUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddDurationPerCharUnit_1.Size = New System.Drawing.Size(179, 14)
        Me.lblAddDurationPerCharUnit_1.TabIndex = 5
        Me.lblAddDurationPerCharUnit_1.Text = "Sekunden pro 100 Zeichen§09353§"
        '
        'txtAddDurationPerChar_1
        '
        Me.txtAddDurationPerChar_1.AcceptsReturn = True
        Me.txtAddDurationPerChar_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddDurationPerChar_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddDurationPerChar_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddDurationPerChar_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddDurationPerChar_1.Location = New System.Drawing.Point(237, 28)
        Me.txtAddDurationPerChar_1.MaxLength = 0
        Me.txtAddDurationPerChar_1.Name = "txtAddDurationPerChar_1"
        Me.txtAddDurationPerChar_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddDurationPerChar_1.Size = New System.Drawing.Size(40, 20)
        Me.txtAddDurationPerChar_1.TabIndex = 4
        Me.txtAddDurationPerChar_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDurationUnitPause
        '
        Me.lblDurationUnitPause.AutoSize = True
        Me.lblDurationUnitPause.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDurationUnitPause.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDurationUnitPause.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationUnitPause.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDurationUnitPause.Location = New System.Drawing.Point(283, 3)
        Me.lblDurationUnitPause.Name = "lblDurationUnitPause"
        Me.lblDurationUnitPause.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDurationUnitPause.Size = New System.Drawing.Size(97, 14)
        Me.lblDurationUnitPause.TabIndex = 2
        Me.lblDurationUnitPause.Text = "Sekunden§09354§"
        '
        'txtDurationPause
        '
        Me.txtDurationPause.AcceptsReturn = True
        Me.txtDurationPause.BackColor = System.Drawing.SystemColors.Window
        Me.txtDurationPause.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDurationPause.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDurationPause.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDurationPause.Location = New System.Drawing.Point(237, 0)
        Me.txtDurationPause.MaxLength = 0
        Me.txtDurationPause.Name = "txtDurationPause"
        Me.txtDurationPause.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDurationPause.Size = New System.Drawing.Size(40, 20)
        Me.txtDurationPause.TabIndex = 1
        Me.txtDurationPause.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDurationUnit_4
        '
        Me.lblDurationUnit_4.AutoSize = True
        Me.lblDurationUnit_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDurationUnit_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDurationUnit_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationUnit_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDurationUnit_4.Location = New System.Drawing.Point(291, 113)
        Me.lblDurationUnit_4.Name = "lblDurationUnit_4"
        Me.lblDurationUnit_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDurationUnit_4.Size = New System.Drawing.Size(97, 14)
        Me.lblDurationUnit_4.TabIndex = 12
        Me.lblDurationUnit_4.Text = "Sekunden§09355§"
        Me.lblDurationUnit_4.Visible = False
        '
        'txtDuration_4
        '
        Me.txtDuration_4.AcceptsReturn = True
        Me.txtDuration_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtDuration_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDuration_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDuration_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDuration_4.Location = New System.Drawing.Point(245, 110)
        Me.txtDuration_4.MaxLength = 0
        Me.txtDuration_4.Name = "txtDuration_4"
        Me.txtDuration_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDuration_4.Size = New System.Drawing.Size(40, 20)
        Me.txtDuration_4.TabIndex = 11
        Me.txtDuration_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDuration_4.Visible = False
        '
        'lblDurationUnit_3
        '
        Me.lblDurationUnit_3.AutoSize = True
        Me.lblDurationUnit_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDurationUnit_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDurationUnit_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationUnit_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDurationUnit_3.Location = New System.Drawing.Point(291, 91)
        Me.lblDurationUnit_3.Name = "lblDurationUnit_3"
        Me.lblDurationUnit_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDurationUnit_3.Size = New System.Drawing.Size(97, 14)
        Me.lblDurationUnit_3.TabIndex = 9
        Me.lblDurationUnit_3.Text = "Sekunden§09356§"
        Me.lblDurationUnit_3.Visible = False
        '
        'txtDuration_3
        '
        Me.txtDuration_3.AcceptsReturn = True
        Me.txtDuration_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtDuration_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDuration_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDuration_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDuration_3.Location = New System.Drawing.Point(245, 88)
        Me.txtDuration_3.MaxLength = 0
        Me.txtDuration_3.Name = "txtDuration_3"
        Me.txtDuration_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDuration_3.Size = New System.Drawing.Size(40, 20)
        Me.txtDuration_3.TabIndex = 8
        Me.txtDuration_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDuration_3.Visible = False
        '
        'lblDurationUnit_2
        '
        Me.lblDurationUnit_2.AutoSize = True
        Me.lblDurationUnit_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDurationUnit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDurationUnit_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationUnit_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDurationUnit_2.Location = New System.Drawing.Point(291, 69)
        Me.lblDurationUnit_2.Name = "lblDurationUnit_2"
        Me.lblDurationUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDurationUnit_2.Size = New System.Drawing.Size(97, 14)
        Me.lblDurationUnit_2.TabIndex = 6
        Me.lblDurationUnit_2.Text = "Sekunden§09357§"
        Me.lblDurationUnit_2.Visible = False
        '
        'txtDuration_2
        '
        Me.txtDuration_2.AcceptsReturn = True
        Me.txtDuration_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDuration_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDuration_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDuration_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDuration_2.Location = New System.Drawing.Point(245, 66)
        Me.txtDuration_2.MaxLength = 0
        Me.txtDuration_2.Name = "txtDuration_2"
        Me.txtDuration_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDuration_2.Size = New System.Drawing.Size(40, 20)
        Me.txtDuration_2.TabIndex = 5
        Me.txtDuration_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDuration_2.Visible = False
        '
        'lblDurationUnit_1
        '
        Me.lblDurationUnit_1.AutoSize = True
        Me.lblDurationUnit_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDurationUnit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDurationUnit_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationUnit_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDurationUnit_1.Location = New System.Drawing.Point(291, 47)
        Me.lblDurationUnit_1.Name = "lblDurationUnit_1"
        Me.lblDurationUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDurationUnit_1.Size = New System.Drawing.Size(97, 14)
        Me.lblDurationUnit_1.TabIndex = 3
        Me.lblDurationUnit_1.Text = "Sekunden§09358§"
        Me.lblDurationUnit_1.Visible = False
        '
        'txtDuration_1
        '
        Me.txtDuration_1.AcceptsReturn = True
        Me.txtDuration_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDuration_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDuration_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDuration_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDuration_1.Location = New System.Drawing.Point(245, 44)
        Me.txtDuration_1.MaxLength = 0
        Me.txtDuration_1.Name = "txtDuration_1"
        Me.txtDuration_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDuration_1.Size = New System.Drawing.Size(40, 20)
        Me.txtDuration_1.TabIndex = 2
        Me.txtDuration_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDuration_1.Visible = False
        '
        'tpgFolder
        '
        Me.tpgFolder.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgFolder.Controls.Add(Me.pnlSplitVideos)
        Me.tpgFolder.Controls.Add(Me.pnlSplitFolders)
        Me.tpgFolder.Controls.Add(Me.txtFolderNum)
        Me.tpgFolder.Controls.Add(Me.lblFolderElementInfo)
        Me.tpgFolder.Controls.Add(Me.lblFolderNameExample)
        Me.tpgFolder.Controls.Add(Me.lblFolderNumInfo)
        Me.tpgFolder.Controls.Add(Me.lblFolderNum)
        Me.tpgFolder.Controls.Add(Me.lblFolderName)
        Me.tpgFolder.Controls.Add(Me.txtFolderName)
        Me.tpgFolder.Controls.Add(Me.cboFolderElement)
        Me.tpgFolder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgFolder.Location = New System.Drawing.Point(4, 23)
        Me.tpgFolder.Name = "tpgFolder"
        Me.tpgFolder.Size = New System.Drawing.Size(472, 389)
        Me.tpgFolder.TabIndex = 3
        Me.tpgFolder.Text = "Dateiname(n)§08697§"
        '
        'pnlSplitVideos
        '
        Me.pnlSplitVideos.Controls.Add(Me.lblSplitVideos)
        Me.pnlSplitVideos.Controls.Add(Me.lblVideoDuration)
        Me.pnlSplitVideos.Controls.Add(Me.lblVideoDurationUnit)
        Me.pnlSplitVideos.Controls.Add(Me.txtVideoDuration)
        Me.pnlSplitVideos.Location = New System.Drawing.Point(8, 264)
        Me.pnlSplitVideos.Name = "pnlSplitVideos"
        Me.pnlSplitVideos.Size = New System.Drawing.Size(477, 58)
        Me.pnlSplitVideos.TabIndex = 14
        Me.pnlSplitVideos.Visible = False
        '
        'lblSplitVideos
        '
        Me.lblSplitVideos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSplitVideos.AutoSize = True
        Me.lblSplitVideos.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSplitVideos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSplitVideos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplitVideos.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSplitVideos.Location = New System.Drawing.Point(8, 8)
        Me.lblSplitVideos.Name = "lblSplitVideos"
        Me.lblSplitVideos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSplitVideos.Size = New System.Drawing.Size(213, 14)
        Me.lblSplitVideos.TabIndex = 14
        Me.lblSplitVideos.Text = "Aufteilung in mehrere Videos§09359§"
        '
        'lblVideoDuration
        '
        Me.lblVideoDuration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVideoDuration.AutoSize = True
        Me.lblVideoDuration.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVideoDuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVideoDuration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVideoDuration.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVideoDuration.Location = New System.Drawing.Point(8, 32)
        Me.lblVideoDuration.Name = "lblVideoDuration"
        Me.lblVideoDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVideoDuration.Size = New System.Drawing.Size(186, 14)
        Me.lblVideoDuration.TabIndex = 13
        Me.lblVideoDuration.Text = "Videodauer jeweils maximal:§09360§"
        '
        'lblVideoDurationUnit
        '
        Me.lblVideoDurationUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVideoDurationUnit.AutoSize = True
        Me.lblVideoDurationUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVideoDurationUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVideoDurationUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVideoDurationUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVideoDurationUnit.Location = New System.Drawing.Point(240, 32)
        Me.lblVideoDurationUnit.Name = "lblVideoDurationUnit"
        Me.lblVideoDurationUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVideoDurationUnit.Size = New System.Drawing.Size(86, 14)
        Me.lblVideoDurationUnit.TabIndex = 12
        Me.lblVideoDurationUnit.Text = "Minuten§09361§"
        '
        'txtVideoDuration
        '
        Me.txtVideoDuration.Location = New System.Drawing.Point(192, 29)
        Me.txtVideoDuration.Name = "txtVideoDuration"
        Me.txtVideoDuration.Size = New System.Drawing.Size(40, 20)
        Me.txtVideoDuration.TabIndex = 11
        Me.txtVideoDuration.Text = "30"
        Me.txtVideoDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlSplitFolders
        '
        Me.pnlSplitFolders.Controls.Add(Me.lblFolderSize)
        Me.pnlSplitFolders.Controls.Add(Me.txtFolderSize)
        Me.pnlSplitFolders.Controls.Add(Me.lblSplitToFolders)
        Me.pnlSplitFolders.Controls.Add(Me.optFolderSize)
        Me.pnlSplitFolders.Controls.Add(Me.optOneFolder)
        Me.pnlSplitFolders.Location = New System.Drawing.Point(8, 264)
        Me.pnlSplitFolders.Name = "pnlSplitFolders"
        Me.pnlSplitFolders.Size = New System.Drawing.Size(477, 84)
        Me.pnlSplitFolders.TabIndex = 13
        Me.pnlSplitFolders.Visible = False
        '
        'lblFolderSize
        '
        Me.lblFolderSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFolderSize.AutoSize = True
        Me.lblFolderSize.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFolderSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolderSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderSize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFolderSize.Location = New System.Drawing.Point(240, 54)
        Me.lblFolderSize.Name = "lblFolderSize"
        Me.lblFolderSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolderSize.Size = New System.Drawing.Size(113, 14)
        Me.lblFolderSize.TabIndex = 12
        Me.lblFolderSize.Text = "Grafikdateien§08698§"
        '
        'txtFolderSize
        '
        Me.txtFolderSize.Location = New System.Drawing.Point(192, 50)
        Me.txtFolderSize.Name = "txtFolderSize"
        Me.txtFolderSize.Size = New System.Drawing.Size(40, 20)
        Me.txtFolderSize.TabIndex = 11
        Me.txtFolderSize.Text = "250"
        Me.txtFolderSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSplitToFolders
        '
        Me.lblSplitToFolders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSplitToFolders.AutoSize = True
        Me.lblSplitToFolders.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSplitToFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSplitToFolders.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplitToFolders.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSplitToFolders.Location = New System.Drawing.Point(8, 8)
        Me.lblSplitToFolders.Name = "lblSplitToFolders"
        Me.lblSplitToFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSplitToFolders.Size = New System.Drawing.Size(279, 14)
        Me.lblSplitToFolders.TabIndex = 8
        Me.lblSplitToFolders.Text = "Aufteilung in ein oder mehrere Lektionen§08699§"
        '
        'optFolderSize
        '
        Me.optFolderSize.AutoSize = True
        Me.optFolderSize.Checked = True
        Me.optFolderSize.Location = New System.Drawing.Point(8, 52)
        Me.optFolderSize.Name = "optFolderSize"
        Me.optFolderSize.Size = New System.Drawing.Size(217, 18)
        Me.optFolderSize.TabIndex = 10
        Me.optFolderSize.TabStop = True
        Me.optFolderSize.Text = "Lektionsgröße jeweils maximal:§08703§"
        Me.optFolderSize.UseVisualStyleBackColor = True
        '
        'optOneFolder
        '
        Me.optOneFolder.AutoSize = True
        Me.optOneFolder.Location = New System.Drawing.Point(8, 32)
        Me.optOneFolder.Name = "optOneFolder"
        Me.optOneFolder.Size = New System.Drawing.Size(276, 18)
        Me.optOneFolder.TabIndex = 9
        Me.optOneFolder.Text = "Alles unter einem Lektionsnamen speichern§08704§"
        Me.optOneFolder.UseVisualStyleBackColor = True
        '
        'txtFolderNum
        '
        Me.txtFolderNum.Location = New System.Drawing.Point(200, 232)
        Me.txtFolderNum.Name = "txtFolderNum"
        Me.txtFolderNum.Size = New System.Drawing.Size(40, 20)
        Me.txtFolderNum.TabIndex = 7
        Me.txtFolderNum.Text = "1"
        Me.txtFolderNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFolderElementInfo
        '
        Me.lblFolderElementInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFolderElementInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFolderElementInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolderElementInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderElementInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFolderElementInfo.Location = New System.Drawing.Point(16, 40)
        Me.lblFolderElementInfo.Name = "lblFolderElementInfo"
        Me.lblFolderElementInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolderElementInfo.Size = New System.Drawing.Size(432, 56)
        Me.lblFolderElementInfo.TabIndex = 1
        Me.lblFolderElementInfo.Text = "#"
        '
        'lblFolderNameExample
        '
        Me.lblFolderNameExample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFolderNameExample.AutoSize = True
        Me.lblFolderNameExample.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFolderNameExample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolderNameExample.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderNameExample.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFolderNameExample.Location = New System.Drawing.Point(16, 136)
        Me.lblFolderNameExample.Name = "lblFolderNameExample"
        Me.lblFolderNameExample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolderNameExample.Size = New System.Drawing.Size(352, 14)
        Me.lblFolderNameExample.TabIndex = 4
        Me.lblFolderNameExample.Text = "Beispielergebnis: (bitte fügen Sie oben Text und Platzhalter ein)§08700§"
        '
        'lblFolderNumInfo
        '
        Me.lblFolderNumInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFolderNumInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFolderNumInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolderNumInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderNumInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFolderNumInfo.Location = New System.Drawing.Point(16, 160)
        Me.lblFolderNumInfo.Name = "lblFolderNumInfo"
        Me.lblFolderNumInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolderNumInfo.Size = New System.Drawing.Size(432, 72)
        Me.lblFolderNumInfo.TabIndex = 5
        Me.lblFolderNumInfo.Text = "#"
        '
        'lblFolderNum
        '
        Me.lblFolderNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFolderNum.AutoSize = True
        Me.lblFolderNum.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFolderNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolderNum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderNum.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFolderNum.Location = New System.Drawing.Point(16, 235)
        Me.lblFolderNum.Name = "lblFolderNum"
        Me.lblFolderNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolderNum.Size = New System.Drawing.Size(210, 14)
        Me.lblFolderNum.TabIndex = 6
        Me.lblFolderNum.Text = "Fortlaufende Nummer beginnt bei:§08701§"
        '
        'lblFolderName
        '
        Me.lblFolderName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFolderName.AutoSize = True
        Me.lblFolderName.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFolderName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolderName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFolderName.Location = New System.Drawing.Point(16, 16)
        Me.lblFolderName.Name = "lblFolderName"
        Me.lblFolderName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolderName.Size = New System.Drawing.Size(264, 14)
        Me.lblFolderName.TabIndex = 0
        Me.lblFolderName.Text = "Lektionsname für die Ausgabedateien:§08702§"
        '
        'txtFolderName
        '
        Me.txtFolderName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolderName.HideSelection = False
        Me.txtFolderName.Location = New System.Drawing.Point(16, 104)
        Me.txtFolderName.Name = "txtFolderName"
        Me.txtFolderName.Size = New System.Drawing.Size(280, 20)
        Me.txtFolderName.TabIndex = 2
        '
        'cboFolderElement
        '
        Me.cboFolderElement.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFolderElement.DropDownHeight = 240
        Me.cboFolderElement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFolderElement.FormattingEnabled = True
        Me.cboFolderElement.IntegralHeight = False
        Me.cboFolderElement.Location = New System.Drawing.Point(304, 104)
        Me.cboFolderElement.MaxDropDownItems = 11
        Me.cboFolderElement.Name = "cboFolderElement"
        Me.cboFolderElement.Size = New System.Drawing.Size(144, 22)
        Me.cboFolderElement.TabIndex = 3
        '
        'txtPathVID
        '
        Me.txtPathVID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPathVID.Location = New System.Drawing.Point(16, 344)
        Me.txtPathVID.Name = "txtPathVID"
        Me.txtPathVID.ReadOnly = True
        Me.txtPathVID.Size = New System.Drawing.Size(368, 20)
        Me.txtPathVID.TabIndex = 19
        Me.txtPathVID.Visible = False
        '
        'cmdPathVID
        '
        Me.cmdPathVID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPathVID.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPathVID.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPathVID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPathVID.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPathVID.Location = New System.Drawing.Point(392, 342)
        Me.cmdPathVID.Name = "cmdPathVID"
        Me.cmdPathVID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPathVID.Size = New System.Drawing.Size(64, 22)
        Me.cmdPathVID.TabIndex = 20
        Me.cmdPathVID.Text = "{{Dateiordner}} Ändern...§09928§"
        Me.cmdPathVID.UseVisualStyleBackColor = False
        Me.cmdPathVID.Visible = False
        '
        'uctSmartMobile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.tabSmartMobile)
        Me.Name = "uctSmartMobile"
        Me.Size = New System.Drawing.Size(506, 439)
        Me.tabSmartMobile.ResumeLayout(False)
        Me.tpgSimple.ResumeLayout(False)
        Me.tpgSimple.PerformLayout()
        Me.tpgContent.ResumeLayout(False)
        Me.tpgContent.PerformLayout()
        Me.tpgSys.ResumeLayout(False)
        Me.tpgSys.PerformLayout()
        Me.pnlSys.ResumeLayout(False)
        Me.pnlSys.PerformLayout()
        CType(Me.picLearnSys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSort.ResumeLayout(False)
        Me.tpgFormat.ResumeLayout(False)
        Me.tpgFormat.PerformLayout()
        Me.pnlLayout.ResumeLayout(False)
        Me.pnlLayout.PerformLayout()
        Me.tpgTiming.ResumeLayout(False)
        Me.tpgTiming.PerformLayout()
        Me.pnlAudio.ResumeLayout(False)
        Me.pnlAudio.PerformLayout()
        Me.pnlDuration.ResumeLayout(False)
        Me.pnlDuration.PerformLayout()
        Me.tpgFolder.ResumeLayout(False)
        Me.tpgFolder.PerformLayout()
        Me.pnlSplitVideos.ResumeLayout(False)
        Me.pnlSplitVideos.PerformLayout()
        Me.pnlSplitFolders.ResumeLayout(False)
        Me.pnlSplitFolders.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
