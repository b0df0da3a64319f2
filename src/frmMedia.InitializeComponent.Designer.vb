Partial Class frmMedia
    Inherits System.Windows.Forms.Form

#Region "Vom Windows Form-Designer generierter Code "

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMedia))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdEntryNext = New System.Windows.Forms.Button
        Me.cmdEntryPrev = New System.Windows.Forms.Button
        Me.cmdMarkNext = New System.Windows.Forms.Button
        Me.cmdMarkPrev = New System.Windows.Forms.Button
        Me.cmdNormalize = New System.Windows.Forms.Button
        Me.cmdSaveVF = New System.Windows.Forms.Button
        Me.cmdCount = New System.Windows.Forms.Button
        Me.cmdMedPath = New System.Windows.Forms.Button
        Me.cmdAddSourceAud = New System.Windows.Forms.Button
        Me.cmdAddSourcePic = New System.Windows.Forms.Button
        Me.cmdAddSourceVid = New System.Windows.Forms.Button
        Me.cmdAddSourceTxt = New System.Windows.Forms.Button
        Me.cmdAddSourcePho = New System.Windows.Forms.Button
        Me.cmdReplay = New System.Windows.Forms.Button
        Me.cmdRecord = New System.Windows.Forms.Button
        Me.imlRecReplay = New System.Windows.Forms.ImageList(Me.components)
        Me.tabMedia = New System.Windows.Forms.TabControl
        Me.tpgMedia_0 = New System.Windows.Forms.TabPage
        Me.pnlControls = New System.Windows.Forms.Panel
        Me.chkRecordForPublisher = New System.Windows.Forms.CheckBox
        Me.cmdStopRecordLoop = New System.Windows.Forms.Button
        Me.pnlOptAud = New System.Windows.Forms.Panel
        Me.txtRefKeyAud = New System.Windows.Forms.TextBox
        Me.txtNewKeyAud = New System.Windows.Forms.TextBox
        Me.txtOldKeyAud = New System.Windows.Forms.TextBox
        Me.lblRefSourceAud = New System.Windows.Forms.Label
        Me.txtRefSourceAud = New System.Windows.Forms.TextBox
        Me.optNoAud = New System.Windows.Forms.RadioButton
        Me.cmdRestoreAud = New System.Windows.Forms.Button
        Me.cboNewSourceAud = New System.Windows.Forms.ComboBox
        Me.lblOldSourceAud = New System.Windows.Forms.Label
        Me.txtOldSourceAud = New System.Windows.Forms.TextBox
        Me.optNewAud = New System.Windows.Forms.RadioButton
        Me.optOldAud = New System.Windows.Forms.RadioButton
        Me.optRefAud = New System.Windows.Forms.RadioButton
        Me.lblNewSourceAud = New System.Windows.Forms.Label
        Me.cmdSuggestCut = New System.Windows.Forms.Button
        Me.cmdPlaySel = New System.Windows.Forms.Button
        Me.cmdCutNotSel = New System.Windows.Forms.Button
        Me.cmdCutSel = New System.Windows.Forms.Button
        Me.cmdPlayNotSel = New System.Windows.Forms.Button
        Me.picOscillation = New System.Windows.Forms.PictureBox
        Me.cmdOptions = New System.Windows.Forms.Button
        Me.tpgMedia_1 = New System.Windows.Forms.TabPage
        Me.pnlOptPic = New System.Windows.Forms.Panel
        Me.cmdPasteImage = New System.Windows.Forms.Button
        Me.txtRefKeyPic = New System.Windows.Forms.TextBox
        Me.txtNewKeyPic = New System.Windows.Forms.TextBox
        Me.txtOldKeyPic = New System.Windows.Forms.TextBox
        Me.lblRefSourcePic = New System.Windows.Forms.Label
        Me.txtRefSourcePic = New System.Windows.Forms.TextBox
        Me.optNoPic = New System.Windows.Forms.RadioButton
        Me.cboNewSourcePic = New System.Windows.Forms.ComboBox
        Me.lblOldSourcePic = New System.Windows.Forms.Label
        Me.optNewPic = New System.Windows.Forms.RadioButton
        Me.cmdRestorePic = New System.Windows.Forms.Button
        Me.optOldPic = New System.Windows.Forms.RadioButton
        Me.optRefPic = New System.Windows.Forms.RadioButton
        Me.lblNewSourcePic = New System.Windows.Forms.Label
        Me.txtOldSourcePic = New System.Windows.Forms.TextBox
        Me.pnlPic = New System.Windows.Forms.Panel
        Me.picDisplay = New System.Windows.Forms.PictureBox
        Me.tpgMedia_2 = New System.Windows.Forms.TabPage
        Me.pnlOptVid = New System.Windows.Forms.Panel
        Me.txtRefKeyVid = New System.Windows.Forms.TextBox
        Me.txtNewKeyVid = New System.Windows.Forms.TextBox
        Me.txtOldKeyVid = New System.Windows.Forms.TextBox
        Me.lblRefSourceVid = New System.Windows.Forms.Label
        Me.txtRefSourceVid = New System.Windows.Forms.TextBox
        Me.optNoVid = New System.Windows.Forms.RadioButton
        Me.cmdRestoreVid = New System.Windows.Forms.Button
        Me.cboNewSourceVid = New System.Windows.Forms.ComboBox
        Me.lblOldSourceVid = New System.Windows.Forms.Label
        Me.txtOldSourceVid = New System.Windows.Forms.TextBox
        Me.optNewVid = New System.Windows.Forms.RadioButton
        Me.optOldVid = New System.Windows.Forms.RadioButton
        Me.optRefVid = New System.Windows.Forms.RadioButton
        Me.lblNewSourceVid = New System.Windows.Forms.Label
        Me.picVideo = New System.Windows.Forms.PictureBox
        Me.tpgMedia_3 = New System.Windows.Forms.TabPage
        Me.lblAlign = New System.Windows.Forms.Label
        Me.lblColorCapt = New System.Windows.Forms.Label
        Me.lblSize = New System.Windows.Forms.Label
        Me.lblFont = New System.Windows.Forms.Label
        Me.pnlOptTxt = New System.Windows.Forms.Panel
        Me.txtRefSourceTxt = New System.Windows.Forms.TextBox
        Me.cboNewSourceTxt = New System.Windows.Forms.ComboBox
        Me.txtOldSourceTxt = New System.Windows.Forms.TextBox
        Me.lblRefSourceTxt = New System.Windows.Forms.Label
        Me.lblOldSourceTxt = New System.Windows.Forms.Label
        Me.lblNewSourceTxt = New System.Windows.Forms.Label
        Me.txtRefKeyTxt = New System.Windows.Forms.TextBox
        Me.txtNewKeyTxt = New System.Windows.Forms.TextBox
        Me.txtOldKeyTxt = New System.Windows.Forms.TextBox
        Me.optNoTxt = New System.Windows.Forms.RadioButton
        Me.cmdRestoreTxt = New System.Windows.Forms.Button
        Me.optNewTxt = New System.Windows.Forms.RadioButton
        Me.optOldTxt = New System.Windows.Forms.RadioButton
        Me.optRefTxt = New System.Windows.Forms.RadioButton
        Me.rtfInput = New System.Windows.Forms.RichTextBox
        Me.lblColor = New System.Windows.Forms.Label
        Me.lblStyle = New System.Windows.Forms.Label
        Me.cboFont = New System.Windows.Forms.ComboBox
        Me.txtSize = New System.Windows.Forms.TextBox
        Me.cboStyle = New System.Windows.Forms.ComboBox
        Me.cmdBullet = New System.Windows.Forms.Button
        Me.cmdAlignLeft = New System.Windows.Forms.Button
        Me.cmdAlignCenter = New System.Windows.Forms.Button
        Me.cmdAlignRight = New System.Windows.Forms.Button
        Me.cmdBold = New System.Windows.Forms.Button
        Me.cmdItalic = New System.Windows.Forms.Button
        Me.cmdUnderline = New System.Windows.Forms.Button
        Me.cmdStrikethru = New System.Windows.Forms.Button
        Me.tpgMedia_4 = New System.Windows.Forms.TabPage
        Me.txtPho_1 = New System.Windows.Forms.TextBox
        Me.txtPho_0 = New System.Windows.Forms.TextBox
        Me.pnlOptPho = New System.Windows.Forms.Panel
        Me.txtRefKeyPho = New System.Windows.Forms.TextBox
        Me.txtNewKeyPho = New System.Windows.Forms.TextBox
        Me.txtOldKeyPho = New System.Windows.Forms.TextBox
        Me.lblRefSourcePho = New System.Windows.Forms.Label
        Me.txtRefSourcePho = New System.Windows.Forms.TextBox
        Me.optNoPho = New System.Windows.Forms.RadioButton
        Me.cmdRestorePho = New System.Windows.Forms.Button
        Me.cboNewSourcePho = New System.Windows.Forms.ComboBox
        Me.lblOldSourcePho = New System.Windows.Forms.Label
        Me.txtOldSourcePho = New System.Windows.Forms.TextBox
        Me.optNewPho = New System.Windows.Forms.RadioButton
        Me.optOldPho = New System.Windows.Forms.RadioButton
        Me.optRefPho = New System.Windows.Forms.RadioButton
        Me.lblNewSourcePho = New System.Windows.Forms.Label
        Me.picPhonEx = New System.Windows.Forms.PictureBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cboPattern = New System.Windows.Forms.ComboBox
        Me.spcMedia = New System.Windows.Forms.SplitContainer
        Me.pnlMark = New System.Windows.Forms.Panel
        Me.lblEntry = New System.Windows.Forms.Label
        Me.cboMarkFilter = New System.Windows.Forms.ComboBox
        Me.lblMark = New System.Windows.Forms.Label
        Me.lblMarkTitle = New System.Windows.Forms.Label
        Me.chkMarkLang1 = New System.Windows.Forms.CheckBox
        Me.chkMarkLang2 = New System.Windows.Forms.CheckBox
        Me.lblMarkInfo = New System.Windows.Forms.Label
        Me.chkMarkWrd = New System.Windows.Forms.CheckBox
        Me.chkMarkGap = New System.Windows.Forms.CheckBox
        Me.chkMarkInf = New System.Windows.Forms.CheckBox
        Me.chkMarkRig = New System.Windows.Forms.CheckBox
        Me.chkMarkWro = New System.Windows.Forms.CheckBox
        Me.chkMarkPhr = New System.Windows.Forms.CheckBox
        Me.vsbNum = New System.Windows.Forms.VScrollBar
        Me.vsbView_1 = New System.Windows.Forms.VScrollBar
        Me.vsbView_2 = New System.Windows.Forms.VScrollBar
        Me.picView_2 = New System.Windows.Forms.PictureBox
        Me.picView_1 = New System.Windows.Forms.PictureBox
        Me.lstMed = New System.Windows.Forms.ListBox
        Me.txtMedPath = New System.Windows.Forms.TextBox
        Me.timAutoRec = New System.Windows.Forms.Timer(Me.components)
        Me.tabMedia.SuspendLayout()
        Me.tpgMedia_0.SuspendLayout()
        Me.pnlControls.SuspendLayout()
        Me.pnlOptAud.SuspendLayout()
        CType(Me.picOscillation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgMedia_1.SuspendLayout()
        Me.pnlOptPic.SuspendLayout()
        Me.pnlPic.SuspendLayout()
        CType(Me.picDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgMedia_2.SuspendLayout()
        Me.pnlOptVid.SuspendLayout()
        CType(Me.picVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgMedia_3.SuspendLayout()
        Me.pnlOptTxt.SuspendLayout()
        Me.tpgMedia_4.SuspendLayout()
        Me.pnlOptPho.SuspendLayout()
        CType(Me.picPhonEx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcMedia.Panel1.SuspendLayout()
        Me.spcMedia.Panel2.SuspendLayout()
        Me.spcMedia.SuspendLayout()
        Me.pnlMark.SuspendLayout()
        CType(Me.picView_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picView_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdEntryNext
        '
        Me.cmdEntryNext.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdEntryNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEntryNext.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntryNext.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdEntryNext.Location = New System.Drawing.Point(200, 24)
        Me.cmdEntryNext.Name = "cmdEntryNext"
        Me.cmdEntryNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEntryNext.Size = New System.Drawing.Size(80, 24)
        Me.cmdEntryNext.TabIndex = 10
        Me.cmdEntryNext.Text = "Nächster {{V+eintrag}}§02161§"
        Me.ToolTip1.SetToolTip(Me.cmdEntryNext, "Nächsten V+eintrag anzeigen§02162§")
        Me.cmdEntryNext.UseVisualStyleBackColor = False
        '
        'cmdEntryPrev
        '
        Me.cmdEntryPrev.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdEntryPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEntryPrev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntryPrev.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdEntryPrev.Location = New System.Drawing.Point(120, 24)
        Me.cmdEntryPrev.Name = "cmdEntryPrev"
        Me.cmdEntryPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEntryPrev.Size = New System.Drawing.Size(80, 24)
        Me.cmdEntryPrev.TabIndex = 9
        Me.cmdEntryPrev.Text = "Voriger {{V+eintrag}}§02163§"
        Me.ToolTip1.SetToolTip(Me.cmdEntryPrev, "Vorigen V+eintrag anzeigen§02164§")
        Me.cmdEntryPrev.UseVisualStyleBackColor = False
        '
        'cmdMarkNext
        '
        Me.cmdMarkNext.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMarkNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMarkNext.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMarkNext.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMarkNext.Location = New System.Drawing.Point(200, 96)
        Me.cmdMarkNext.Name = "cmdMarkNext"
        Me.cmdMarkNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMarkNext.Size = New System.Drawing.Size(80, 24)
        Me.cmdMarkNext.TabIndex = 13
        Me.cmdMarkNext.Text = "&Nächster {{Textteil}}§02165§"
        Me.ToolTip1.SetToolTip(Me.cmdMarkNext, "Nächsten Textteil markieren§02166§")
        Me.cmdMarkNext.UseVisualStyleBackColor = False
        '
        'cmdMarkPrev
        '
        Me.cmdMarkPrev.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMarkPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMarkPrev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMarkPrev.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMarkPrev.Location = New System.Drawing.Point(120, 96)
        Me.cmdMarkPrev.Name = "cmdMarkPrev"
        Me.cmdMarkPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMarkPrev.Size = New System.Drawing.Size(80, 24)
        Me.cmdMarkPrev.TabIndex = 12
        Me.cmdMarkPrev.Text = "&Voriger {{Textteil}}§02167§"
        Me.ToolTip1.SetToolTip(Me.cmdMarkPrev, "Vorigen Textteil markieren§02168§")
        Me.cmdMarkPrev.UseVisualStyleBackColor = False
        '
        'cmdNormalize
        '
        Me.cmdNormalize.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdNormalize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNormalize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNormalize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdNormalize.Location = New System.Drawing.Point(206, 144)
        Me.cmdNormalize.Name = "cmdNormalize"
        Me.cmdNormalize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNormalize.Size = New System.Drawing.Size(192, 25)
        Me.cmdNormalize.TabIndex = 6
        Me.cmdNormalize.Text = "Lautstärke normalisieren§02169§"
        Me.ToolTip1.SetToolTip(Me.cmdNormalize, "Erhöht oder vermindert die Lautstärke der Aufnahme, um sie der Lautstärke anderer" & _
                " Aufnahmen anzupassen§02170§")
        Me.cmdNormalize.UseVisualStyleBackColor = False
        '
        'cmdSaveVF
        '
        Me.cmdSaveVF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveVF.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSaveVF.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveVF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveVF.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSaveVF.Location = New System.Drawing.Point(586, 334)
        Me.cmdSaveVF.Name = "cmdSaveVF"
        Me.cmdSaveVF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveVF.Size = New System.Drawing.Size(100, 24)
        Me.cmdSaveVF.TabIndex = 5
        Me.cmdSaveVF.Text = "Speichern§02171§"
        Me.ToolTip1.SetToolTip(Me.cmdSaveVF, "Sichert die V+datei mit allen bisherigen Änderungen auf Festplatte (als Vorbeugun" & _
                "g gegen Systemabstürze)§02172§")
        Me.cmdSaveVF.UseVisualStyleBackColor = False
        '
        'cmdCount
        '
        Me.cmdCount.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCount.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCount.Location = New System.Drawing.Point(200, 51)
        Me.cmdCount.Name = "cmdCount"
        Me.cmdCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCount.Size = New System.Drawing.Size(80, 21)
        Me.cmdCount.TabIndex = 17
        Me.cmdCount.Text = "{{Anzahl der Textteile}} Zählen§02173§"
        Me.ToolTip1.SetToolTip(Me.cmdCount, "Anzahl der Textteile zählen, die den aktuellen Einstellungen entsprechen§09913§")
        Me.cmdCount.UseVisualStyleBackColor = False
        Me.cmdCount.Visible = False
        '
        'cmdMedPath
        '
        Me.cmdMedPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMedPath.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMedPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMedPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMedPath.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMedPath.Location = New System.Drawing.Point(746, 7)
        Me.cmdMedPath.Name = "cmdMedPath"
        Me.cmdMedPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMedPath.Size = New System.Drawing.Size(32, 22)
        Me.cmdMedPath.TabIndex = 2
        Me.cmdMedPath.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdMedPath, "Dateiordner ändern§07114§")
        Me.cmdMedPath.UseVisualStyleBackColor = False
        '
        'cmdAddSourceAud
        '
        Me.cmdAddSourceAud.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddSourceAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAddSourceAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSourceAud.Enabled = False
        Me.cmdAddSourceAud.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAddSourceAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAddSourceAud.Location = New System.Drawing.Point(518, 46)
        Me.cmdAddSourceAud.Name = "cmdAddSourceAud"
        Me.cmdAddSourceAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSourceAud.Size = New System.Drawing.Size(40, 25)
        Me.cmdAddSourceAud.TabIndex = 10
        Me.cmdAddSourceAud.Text = "+ ..."
        Me.ToolTip1.SetToolTip(Me.cmdAddSourceAud, "Media-Sammlung hinzufügen§07744§")
        Me.cmdAddSourceAud.UseVisualStyleBackColor = False
        '
        'cmdAddSourcePic
        '
        Me.cmdAddSourcePic.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddSourcePic.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAddSourcePic.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSourcePic.Enabled = False
        Me.cmdAddSourcePic.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAddSourcePic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAddSourcePic.Location = New System.Drawing.Point(518, 46)
        Me.cmdAddSourcePic.Name = "cmdAddSourcePic"
        Me.cmdAddSourcePic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSourcePic.Size = New System.Drawing.Size(40, 25)
        Me.cmdAddSourcePic.TabIndex = 11
        Me.cmdAddSourcePic.Text = "+ ..."
        Me.ToolTip1.SetToolTip(Me.cmdAddSourcePic, "Media-Sammlung hinzufügen§07745§")
        Me.cmdAddSourcePic.UseVisualStyleBackColor = False
        '
        'cmdAddSourceVid
        '
        Me.cmdAddSourceVid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddSourceVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAddSourceVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSourceVid.Enabled = False
        Me.cmdAddSourceVid.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAddSourceVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAddSourceVid.Location = New System.Drawing.Point(518, 46)
        Me.cmdAddSourceVid.Name = "cmdAddSourceVid"
        Me.cmdAddSourceVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSourceVid.Size = New System.Drawing.Size(40, 25)
        Me.cmdAddSourceVid.TabIndex = 10
        Me.cmdAddSourceVid.Text = "+ ..."
        Me.ToolTip1.SetToolTip(Me.cmdAddSourceVid, "Media-Sammlung hinzufügen§07746§")
        Me.cmdAddSourceVid.UseVisualStyleBackColor = False
        '
        'cmdAddSourceTxt
        '
        Me.cmdAddSourceTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddSourceTxt.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAddSourceTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSourceTxt.Enabled = False
        Me.cmdAddSourceTxt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAddSourceTxt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAddSourceTxt.Location = New System.Drawing.Point(518, 46)
        Me.cmdAddSourceTxt.Name = "cmdAddSourceTxt"
        Me.cmdAddSourceTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSourceTxt.Size = New System.Drawing.Size(40, 25)
        Me.cmdAddSourceTxt.TabIndex = 11
        Me.cmdAddSourceTxt.Text = "+ ..."
        Me.ToolTip1.SetToolTip(Me.cmdAddSourceTxt, "Media-Sammlung hinzufügen§07747§")
        Me.cmdAddSourceTxt.UseVisualStyleBackColor = False
        '
        'cmdAddSourcePho
        '
        Me.cmdAddSourcePho.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddSourcePho.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAddSourcePho.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSourcePho.Enabled = False
        Me.cmdAddSourcePho.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAddSourcePho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAddSourcePho.Location = New System.Drawing.Point(518, 46)
        Me.cmdAddSourcePho.Name = "cmdAddSourcePho"
        Me.cmdAddSourcePho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSourcePho.Size = New System.Drawing.Size(40, 25)
        Me.cmdAddSourcePho.TabIndex = 10
        Me.cmdAddSourcePho.Text = "+ ..."
        Me.ToolTip1.SetToolTip(Me.cmdAddSourcePho, "Media-Sammlung hinzufügen§07748§")
        Me.cmdAddSourcePho.UseVisualStyleBackColor = False
        '
        'cmdReplay
        '
        Me.cmdReplay.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReplay.Enabled = False
        Me.cmdReplay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReplay.Location = New System.Drawing.Point(7, 68)
        Me.cmdReplay.Name = "cmdReplay"
        Me.cmdReplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReplay.Size = New System.Drawing.Size(48, 44)
        Me.cmdReplay.TabIndex = 1
        Me.cmdReplay.TabStop = False
        Me.cmdReplay.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdReplay, "Aufnahme abspielen§09630§")
        Me.cmdReplay.UseVisualStyleBackColor = False
        '
        'cmdRecord
        '
        Me.cmdRecord.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRecord.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecord.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRecord.Location = New System.Drawing.Point(7, 16)
        Me.cmdRecord.Name = "cmdRecord"
        Me.cmdRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecord.Size = New System.Drawing.Size(48, 44)
        Me.cmdRecord.TabIndex = 0
        Me.cmdRecord.TabStop = False
        Me.cmdRecord.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdRecord, "Aufnahme starten§09631§")
        Me.cmdRecord.UseVisualStyleBackColor = False
        '
        'imlRecReplay
        '
        Me.imlRecReplay.ImageStream = CType(resources.GetObject("imlRecReplay.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlRecReplay.TransparentColor = System.Drawing.Color.White
        Me.imlRecReplay.Images.SetKeyName(0, "ReplayOn.bmp")
        Me.imlRecReplay.Images.SetKeyName(1, "RecordOff.bmp")
        Me.imlRecReplay.Images.SetKeyName(2, "RecordOn.bmp")
        Me.imlRecReplay.Images.SetKeyName(3, "ReplayOff.bmp")
        '
        'tabMedia
        '
        Me.tabMedia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMedia.Controls.Add(Me.tpgMedia_0)
        Me.tabMedia.Controls.Add(Me.tpgMedia_1)
        Me.tabMedia.Controls.Add(Me.tpgMedia_2)
        Me.tabMedia.Controls.Add(Me.tpgMedia_3)
        Me.tabMedia.Controls.Add(Me.tpgMedia_4)
        Me.tabMedia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMedia.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabMedia.Location = New System.Drawing.Point(8, 8)
        Me.tabMedia.Name = "tabMedia"
        Me.tabMedia.SelectedIndex = 0
        Me.tabMedia.Size = New System.Drawing.Size(570, 350)
        Me.tabMedia.TabIndex = 0
        '
        'tpgMedia_0
        '
        Me.tpgMedia_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgMedia_0.Controls.Add(Me.pnlControls)
        Me.tpgMedia_0.Controls.Add(Me.chkRecordForPublisher)
        Me.tpgMedia_0.Controls.Add(Me.cmdStopRecordLoop)
        Me.tpgMedia_0.Controls.Add(Me.pnlOptAud)
        Me.tpgMedia_0.Controls.Add(Me.cmdNormalize)
        Me.tpgMedia_0.Controls.Add(Me.cmdSuggestCut)
        Me.tpgMedia_0.Controls.Add(Me.cmdPlaySel)
        Me.tpgMedia_0.Controls.Add(Me.cmdCutNotSel)
        Me.tpgMedia_0.Controls.Add(Me.cmdCutSel)
        Me.tpgMedia_0.Controls.Add(Me.cmdPlayNotSel)
        Me.tpgMedia_0.Controls.Add(Me.picOscillation)
        Me.tpgMedia_0.Controls.Add(Me.cmdOptions)
        Me.tpgMedia_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgMedia_0.Location = New System.Drawing.Point(4, 22)
        Me.tpgMedia_0.Name = "tpgMedia_0"
        Me.tpgMedia_0.Size = New System.Drawing.Size(562, 324)
        Me.tpgMedia_0.TabIndex = 0
        Me.tpgMedia_0.Text = "A&udio§02175§"
        '
        'pnlControls
        '
        Me.pnlControls.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlControls.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlControls.Controls.Add(Me.cmdReplay)
        Me.pnlControls.Controls.Add(Me.cmdRecord)
        Me.pnlControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlControls.Location = New System.Drawing.Point(494, 8)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.Size = New System.Drawing.Size(63, 129)
        Me.pnlControls.TabIndex = 0
        '
        'chkRecordForPublisher
        '
        Me.chkRecordForPublisher.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRecordForPublisher.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkRecordForPublisher.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRecordForPublisher.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkRecordForPublisher.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkRecordForPublisher.Location = New System.Drawing.Point(410, 200)
        Me.chkRecordForPublisher.Name = "chkRecordForPublisher"
        Me.chkRecordForPublisher.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecordForPublisher.Size = New System.Drawing.Size(146, 18)
        Me.chkRecordForPublisher.TabIndex = 8
        Me.chkRecordForPublisher.Text = "Für mitgelieferte {{V+dateien}}§02187§"
        Me.chkRecordForPublisher.UseVisualStyleBackColor = False
        Me.chkRecordForPublisher.Visible = False
        '
        'cmdStopRecordLoop
        '
        Me.cmdStopRecordLoop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStopRecordLoop.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStopRecordLoop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStopRecordLoop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStopRecordLoop.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStopRecordLoop.Location = New System.Drawing.Point(410, 144)
        Me.cmdStopRecordLoop.Name = "cmdStopRecordLoop"
        Me.cmdStopRecordLoop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStopRecordLoop.Size = New System.Drawing.Size(147, 40)
        Me.cmdStopRecordLoop.TabIndex = 7
        Me.cmdStopRecordLoop.Text = "Aufnahme-Serie beenden§02184§"
        Me.cmdStopRecordLoop.UseVisualStyleBackColor = False
        Me.cmdStopRecordLoop.Visible = False
        '
        'pnlOptAud
        '
        Me.pnlOptAud.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOptAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlOptAud.Controls.Add(Me.cmdAddSourceAud)
        Me.pnlOptAud.Controls.Add(Me.txtRefKeyAud)
        Me.pnlOptAud.Controls.Add(Me.txtNewKeyAud)
        Me.pnlOptAud.Controls.Add(Me.txtOldKeyAud)
        Me.pnlOptAud.Controls.Add(Me.lblRefSourceAud)
        Me.pnlOptAud.Controls.Add(Me.txtRefSourceAud)
        Me.pnlOptAud.Controls.Add(Me.optNoAud)
        Me.pnlOptAud.Controls.Add(Me.cmdRestoreAud)
        Me.pnlOptAud.Controls.Add(Me.cboNewSourceAud)
        Me.pnlOptAud.Controls.Add(Me.lblOldSourceAud)
        Me.pnlOptAud.Controls.Add(Me.txtOldSourceAud)
        Me.pnlOptAud.Controls.Add(Me.optNewAud)
        Me.pnlOptAud.Controls.Add(Me.optOldAud)
        Me.pnlOptAud.Controls.Add(Me.optRefAud)
        Me.pnlOptAud.Controls.Add(Me.lblNewSourceAud)
        Me.pnlOptAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlOptAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlOptAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlOptAud.Location = New System.Drawing.Point(0, 229)
        Me.pnlOptAud.Name = "pnlOptAud"
        Me.pnlOptAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlOptAud.Size = New System.Drawing.Size(562, 92)
        Me.pnlOptAud.TabIndex = 9
        '
        'txtRefKeyAud
        '
        Me.txtRefKeyAud.AcceptsReturn = True
        Me.txtRefKeyAud.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefKeyAud.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefKeyAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefKeyAud.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRefKeyAud.Location = New System.Drawing.Point(120, 72)
        Me.txtRefKeyAud.MaxLength = 0
        Me.txtRefKeyAud.Name = "txtRefKeyAud"
        Me.txtRefKeyAud.ReadOnly = True
        Me.txtRefKeyAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefKeyAud.Size = New System.Drawing.Size(120, 20)
        Me.txtRefKeyAud.TabIndex = 12
        Me.txtRefKeyAud.Visible = False
        '
        'txtNewKeyAud
        '
        Me.txtNewKeyAud.AcceptsReturn = True
        Me.txtNewKeyAud.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewKeyAud.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewKeyAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewKeyAud.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewKeyAud.Location = New System.Drawing.Point(120, 48)
        Me.txtNewKeyAud.MaxLength = 0
        Me.txtNewKeyAud.Name = "txtNewKeyAud"
        Me.txtNewKeyAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewKeyAud.Size = New System.Drawing.Size(120, 20)
        Me.txtNewKeyAud.TabIndex = 7
        '
        'txtOldKeyAud
        '
        Me.txtOldKeyAud.AcceptsReturn = True
        Me.txtOldKeyAud.BackColor = System.Drawing.SystemColors.Control
        Me.txtOldKeyAud.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOldKeyAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldKeyAud.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldKeyAud.Location = New System.Drawing.Point(120, 24)
        Me.txtOldKeyAud.MaxLength = 0
        Me.txtOldKeyAud.Name = "txtOldKeyAud"
        Me.txtOldKeyAud.ReadOnly = True
        Me.txtOldKeyAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOldKeyAud.Size = New System.Drawing.Size(120, 20)
        Me.txtOldKeyAud.TabIndex = 3
        '
        'lblRefSourceAud
        '
        Me.lblRefSourceAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRefSourceAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefSourceAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefSourceAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRefSourceAud.Location = New System.Drawing.Point(241, 75)
        Me.lblRefSourceAud.Name = "lblRefSourceAud"
        Me.lblRefSourceAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefSourceAud.Size = New System.Drawing.Size(28, 17)
        Me.lblRefSourceAud.TabIndex = 13
        Me.lblRefSourceAud.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02176§"
        Me.lblRefSourceAud.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblRefSourceAud.Visible = False
        '
        'txtRefSourceAud
        '
        Me.txtRefSourceAud.AcceptsReturn = True
        Me.txtRefSourceAud.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefSourceAud.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefSourceAud.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefSourceAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefSourceAud.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRefSourceAud.Location = New System.Drawing.Point(272, 72)
        Me.txtRefSourceAud.MaxLength = 0
        Me.txtRefSourceAud.Name = "txtRefSourceAud"
        Me.txtRefSourceAud.ReadOnly = True
        Me.txtRefSourceAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefSourceAud.Size = New System.Drawing.Size(286, 20)
        Me.txtRefSourceAud.TabIndex = 14
        Me.txtRefSourceAud.Visible = False
        '
        'optNoAud
        '
        Me.optNoAud.AutoSize = True
        Me.optNoAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.optNoAud.Checked = True
        Me.optNoAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNoAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNoAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optNoAud.Location = New System.Drawing.Point(8, 1)
        Me.optNoAud.Name = "optNoAud"
        Me.optNoAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNoAud.Size = New System.Drawing.Size(121, 18)
        Me.optNoAud.TabIndex = 0
        Me.optNoAud.TabStop = True
        Me.optNoAud.Text = "Keine Datei§02177§"
        Me.optNoAud.UseVisualStyleBackColor = False
        '
        'cmdRestoreAud
        '
        Me.cmdRestoreAud.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRestoreAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRestoreAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRestoreAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRestoreAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRestoreAud.Location = New System.Drawing.Point(422, 0)
        Me.cmdRestoreAud.Name = "cmdRestoreAud"
        Me.cmdRestoreAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRestoreAud.Size = New System.Drawing.Size(136, 22)
        Me.cmdRestoreAud.TabIndex = 1
        Me.cmdRestoreAud.Text = "Änderungen verwerfen§02178§"
        Me.cmdRestoreAud.UseVisualStyleBackColor = False
        '
        'cboNewSourceAud
        '
        Me.cboNewSourceAud.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNewSourceAud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNewSourceAud.FormattingEnabled = True
        Me.cboNewSourceAud.Location = New System.Drawing.Point(272, 47)
        Me.cboNewSourceAud.Name = "cboNewSourceAud"
        Me.cboNewSourceAud.Size = New System.Drawing.Size(242, 22)
        Me.cboNewSourceAud.TabIndex = 9
        '
        'lblOldSourceAud
        '
        Me.lblOldSourceAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOldSourceAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldSourceAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldSourceAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOldSourceAud.Location = New System.Drawing.Point(241, 27)
        Me.lblOldSourceAud.Name = "lblOldSourceAud"
        Me.lblOldSourceAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldSourceAud.Size = New System.Drawing.Size(28, 17)
        Me.lblOldSourceAud.TabIndex = 4
        Me.lblOldSourceAud.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02179§"
        Me.lblOldSourceAud.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtOldSourceAud
        '
        Me.txtOldSourceAud.AcceptsReturn = True
        Me.txtOldSourceAud.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOldSourceAud.BackColor = System.Drawing.SystemColors.Control
        Me.txtOldSourceAud.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOldSourceAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldSourceAud.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldSourceAud.Location = New System.Drawing.Point(272, 24)
        Me.txtOldSourceAud.MaxLength = 0
        Me.txtOldSourceAud.Name = "txtOldSourceAud"
        Me.txtOldSourceAud.ReadOnly = True
        Me.txtOldSourceAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOldSourceAud.Size = New System.Drawing.Size(286, 20)
        Me.txtOldSourceAud.TabIndex = 5
        '
        'optNewAud
        '
        Me.optNewAud.AutoSize = True
        Me.optNewAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.optNewAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNewAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNewAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optNewAud.Location = New System.Drawing.Point(8, 49)
        Me.optNewAud.Name = "optNewAud"
        Me.optNewAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNewAud.Size = New System.Drawing.Size(136, 18)
        Me.optNewAud.TabIndex = 6
        Me.optNewAud.Text = "&Speichern als:§02180§"
        Me.optNewAud.UseVisualStyleBackColor = False
        '
        'optOldAud
        '
        Me.optOldAud.AutoSize = True
        Me.optOldAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.optOldAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOldAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOldAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optOldAud.Location = New System.Drawing.Point(8, 25)
        Me.optOldAud.Name = "optOldAud"
        Me.optOldAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOldAud.Size = New System.Drawing.Size(142, 18)
        Me.optOldAud.TabIndex = 2
        Me.optOldAud.Text = "Bis&herige Datei:§02181§"
        Me.optOldAud.UseVisualStyleBackColor = False
        '
        'optRefAud
        '
        Me.optRefAud.AutoSize = True
        Me.optRefAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.optRefAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRefAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRefAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optRefAud.Location = New System.Drawing.Point(8, 73)
        Me.optRefAud.Name = "optRefAud"
        Me.optRefAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRefAud.Size = New System.Drawing.Size(142, 18)
        Me.optRefAud.TabIndex = 11
        Me.optRefAud.Text = "Verweisen auf:§02182§"
        Me.optRefAud.UseVisualStyleBackColor = False
        Me.optRefAud.Visible = False
        '
        'lblNewSourceAud
        '
        Me.lblNewSourceAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewSourceAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewSourceAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewSourceAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewSourceAud.Location = New System.Drawing.Point(241, 51)
        Me.lblNewSourceAud.Name = "lblNewSourceAud"
        Me.lblNewSourceAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewSourceAud.Size = New System.Drawing.Size(28, 17)
        Me.lblNewSourceAud.TabIndex = 8
        Me.lblNewSourceAud.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02183§"
        Me.lblNewSourceAud.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdSuggestCut
        '
        Me.cmdSuggestCut.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSuggestCut.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSuggestCut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSuggestCut.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSuggestCut.Location = New System.Drawing.Point(8, 144)
        Me.cmdSuggestCut.Name = "cmdSuggestCut"
        Me.cmdSuggestCut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSuggestCut.Size = New System.Drawing.Size(192, 25)
        Me.cmdSuggestCut.TabIndex = 5
        Me.cmdSuggestCut.Text = "Vorschlag zum Schneiden§02185§"
        Me.cmdSuggestCut.UseVisualStyleBackColor = False
        '
        'cmdPlaySel
        '
        Me.cmdPlaySel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPlaySel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlaySel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlaySel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPlaySel.Location = New System.Drawing.Point(8, 176)
        Me.cmdPlaySel.Name = "cmdPlaySel"
        Me.cmdPlaySel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlaySel.Size = New System.Drawing.Size(192, 25)
        Me.cmdPlaySel.TabIndex = 3
        Me.cmdPlaySel.Text = "Nur Ausschnitt spielen§02206§"
        Me.cmdPlaySel.UseVisualStyleBackColor = False
        '
        'cmdCutNotSel
        '
        Me.cmdCutNotSel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCutNotSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCutNotSel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCutNotSel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCutNotSel.Location = New System.Drawing.Point(206, 176)
        Me.cmdCutNotSel.Name = "cmdCutNotSel"
        Me.cmdCutNotSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCutNotSel.Size = New System.Drawing.Size(192, 25)
        Me.cmdCutNotSel.TabIndex = 4
        Me.cmdCutNotSel.Text = "Ränder abschneiden§02207§"
        Me.cmdCutNotSel.UseVisualStyleBackColor = False
        '
        'cmdCutSel
        '
        Me.cmdCutSel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCutSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCutSel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCutSel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCutSel.Location = New System.Drawing.Point(206, 200)
        Me.cmdCutSel.Name = "cmdCutSel"
        Me.cmdCutSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCutSel.Size = New System.Drawing.Size(192, 25)
        Me.cmdCutSel.TabIndex = 2
        Me.cmdCutSel.Text = "Ausschnitt wegschneiden§02209§"
        Me.cmdCutSel.UseVisualStyleBackColor = False
        '
        'cmdPlayNotSel
        '
        Me.cmdPlayNotSel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPlayNotSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlayNotSel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlayNotSel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPlayNotSel.Location = New System.Drawing.Point(8, 200)
        Me.cmdPlayNotSel.Name = "cmdPlayNotSel"
        Me.cmdPlayNotSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlayNotSel.Size = New System.Drawing.Size(192, 25)
        Me.cmdPlayNotSel.TabIndex = 1
        Me.cmdPlayNotSel.Text = "Ohne Ausschnitt spielen§02210§"
        Me.cmdPlayNotSel.UseVisualStyleBackColor = False
        '
        'picOscillation
        '
        Me.picOscillation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picOscillation.BackColor = System.Drawing.SystemColors.Window
        Me.picOscillation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picOscillation.Cursor = System.Windows.Forms.Cursors.Default
        Me.picOscillation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picOscillation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picOscillation.Location = New System.Drawing.Point(8, 8)
        Me.picOscillation.Name = "picOscillation"
        Me.picOscillation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picOscillation.Size = New System.Drawing.Size(486, 129)
        Me.picOscillation.TabIndex = 7
        Me.picOscillation.TabStop = False
        '
        'cmdOptions
        '
        Me.cmdOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOptions.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOptions.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOptions.Location = New System.Drawing.Point(410, 144)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOptions.Size = New System.Drawing.Size(147, 25)
        Me.cmdOptions.TabIndex = 9
        Me.cmdOptions.Text = "Optionen ...§09632§"
        Me.cmdOptions.UseVisualStyleBackColor = False
        '
        'tpgMedia_1
        '
        Me.tpgMedia_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgMedia_1.Controls.Add(Me.pnlOptPic)
        Me.tpgMedia_1.Controls.Add(Me.pnlPic)
        Me.tpgMedia_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgMedia_1.Location = New System.Drawing.Point(4, 22)
        Me.tpgMedia_1.Name = "tpgMedia_1"
        Me.tpgMedia_1.Size = New System.Drawing.Size(562, 324)
        Me.tpgMedia_1.TabIndex = 1
        Me.tpgMedia_1.Text = "&Bild§02211§"
        '
        'pnlOptPic
        '
        Me.pnlOptPic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOptPic.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlOptPic.Controls.Add(Me.cmdPasteImage)
        Me.pnlOptPic.Controls.Add(Me.cmdAddSourcePic)
        Me.pnlOptPic.Controls.Add(Me.txtRefKeyPic)
        Me.pnlOptPic.Controls.Add(Me.txtNewKeyPic)
        Me.pnlOptPic.Controls.Add(Me.txtOldKeyPic)
        Me.pnlOptPic.Controls.Add(Me.lblRefSourcePic)
        Me.pnlOptPic.Controls.Add(Me.txtRefSourcePic)
        Me.pnlOptPic.Controls.Add(Me.optNoPic)
        Me.pnlOptPic.Controls.Add(Me.cboNewSourcePic)
        Me.pnlOptPic.Controls.Add(Me.lblOldSourcePic)
        Me.pnlOptPic.Controls.Add(Me.optNewPic)
        Me.pnlOptPic.Controls.Add(Me.cmdRestorePic)
        Me.pnlOptPic.Controls.Add(Me.optOldPic)
        Me.pnlOptPic.Controls.Add(Me.optRefPic)
        Me.pnlOptPic.Controls.Add(Me.lblNewSourcePic)
        Me.pnlOptPic.Controls.Add(Me.txtOldSourcePic)
        Me.pnlOptPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlOptPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlOptPic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlOptPic.Location = New System.Drawing.Point(0, 229)
        Me.pnlOptPic.Name = "pnlOptPic"
        Me.pnlOptPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlOptPic.Size = New System.Drawing.Size(562, 92)
        Me.pnlOptPic.TabIndex = 1
        '
        'cmdPasteImage
        '
        Me.cmdPasteImage.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPasteImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPasteImage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPasteImage.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPasteImage.Location = New System.Drawing.Point(120, 0)
        Me.cmdPasteImage.Name = "cmdPasteImage"
        Me.cmdPasteImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPasteImage.Size = New System.Drawing.Size(214, 22)
        Me.cmdPasteImage.TabIndex = 1
        Me.cmdPasteImage.Text = "Bild aus Zwischenablage einfügen§09760§"
        Me.cmdPasteImage.UseVisualStyleBackColor = False
        '
        'txtRefKeyPic
        '
        Me.txtRefKeyPic.AcceptsReturn = True
        Me.txtRefKeyPic.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefKeyPic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefKeyPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefKeyPic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRefKeyPic.Location = New System.Drawing.Point(120, 72)
        Me.txtRefKeyPic.MaxLength = 0
        Me.txtRefKeyPic.Name = "txtRefKeyPic"
        Me.txtRefKeyPic.ReadOnly = True
        Me.txtRefKeyPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefKeyPic.Size = New System.Drawing.Size(120, 20)
        Me.txtRefKeyPic.TabIndex = 13
        Me.txtRefKeyPic.Visible = False
        '
        'txtNewKeyPic
        '
        Me.txtNewKeyPic.AcceptsReturn = True
        Me.txtNewKeyPic.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewKeyPic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewKeyPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewKeyPic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewKeyPic.Location = New System.Drawing.Point(120, 48)
        Me.txtNewKeyPic.MaxLength = 0
        Me.txtNewKeyPic.Name = "txtNewKeyPic"
        Me.txtNewKeyPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewKeyPic.Size = New System.Drawing.Size(120, 20)
        Me.txtNewKeyPic.TabIndex = 8
        '
        'txtOldKeyPic
        '
        Me.txtOldKeyPic.AcceptsReturn = True
        Me.txtOldKeyPic.BackColor = System.Drawing.SystemColors.Control
        Me.txtOldKeyPic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOldKeyPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldKeyPic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldKeyPic.Location = New System.Drawing.Point(120, 24)
        Me.txtOldKeyPic.MaxLength = 0
        Me.txtOldKeyPic.Name = "txtOldKeyPic"
        Me.txtOldKeyPic.ReadOnly = True
        Me.txtOldKeyPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOldKeyPic.Size = New System.Drawing.Size(120, 20)
        Me.txtOldKeyPic.TabIndex = 4
        '
        'lblRefSourcePic
        '
        Me.lblRefSourcePic.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRefSourcePic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefSourcePic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefSourcePic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRefSourcePic.Location = New System.Drawing.Point(241, 75)
        Me.lblRefSourcePic.Name = "lblRefSourcePic"
        Me.lblRefSourcePic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefSourcePic.Size = New System.Drawing.Size(28, 17)
        Me.lblRefSourcePic.TabIndex = 14
        Me.lblRefSourcePic.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02212§"
        Me.lblRefSourcePic.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblRefSourcePic.Visible = False
        '
        'txtRefSourcePic
        '
        Me.txtRefSourcePic.AcceptsReturn = True
        Me.txtRefSourcePic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefSourcePic.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefSourcePic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefSourcePic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefSourcePic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRefSourcePic.Location = New System.Drawing.Point(272, 72)
        Me.txtRefSourcePic.MaxLength = 0
        Me.txtRefSourcePic.Name = "txtRefSourcePic"
        Me.txtRefSourcePic.ReadOnly = True
        Me.txtRefSourcePic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefSourcePic.Size = New System.Drawing.Size(286, 20)
        Me.txtRefSourcePic.TabIndex = 15
        Me.txtRefSourcePic.Visible = False
        '
        'optNoPic
        '
        Me.optNoPic.AutoSize = True
        Me.optNoPic.BackColor = System.Drawing.SystemColors.Highlight
        Me.optNoPic.Checked = True
        Me.optNoPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNoPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNoPic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optNoPic.Location = New System.Drawing.Point(8, 1)
        Me.optNoPic.Name = "optNoPic"
        Me.optNoPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNoPic.Size = New System.Drawing.Size(121, 18)
        Me.optNoPic.TabIndex = 0
        Me.optNoPic.TabStop = True
        Me.optNoPic.Text = "Keine Datei§02213§"
        Me.optNoPic.UseVisualStyleBackColor = False
        '
        'cboNewSourcePic
        '
        Me.cboNewSourcePic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNewSourcePic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNewSourcePic.FormattingEnabled = True
        Me.cboNewSourcePic.Location = New System.Drawing.Point(272, 47)
        Me.cboNewSourcePic.Name = "cboNewSourcePic"
        Me.cboNewSourcePic.Size = New System.Drawing.Size(242, 22)
        Me.cboNewSourcePic.TabIndex = 10
        '
        'lblOldSourcePic
        '
        Me.lblOldSourcePic.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOldSourcePic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldSourcePic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldSourcePic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOldSourcePic.Location = New System.Drawing.Point(241, 27)
        Me.lblOldSourcePic.Name = "lblOldSourcePic"
        Me.lblOldSourcePic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldSourcePic.Size = New System.Drawing.Size(28, 17)
        Me.lblOldSourcePic.TabIndex = 5
        Me.lblOldSourcePic.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02214§"
        Me.lblOldSourcePic.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'optNewPic
        '
        Me.optNewPic.AutoSize = True
        Me.optNewPic.BackColor = System.Drawing.SystemColors.Highlight
        Me.optNewPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNewPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNewPic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optNewPic.Location = New System.Drawing.Point(8, 49)
        Me.optNewPic.Name = "optNewPic"
        Me.optNewPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNewPic.Size = New System.Drawing.Size(136, 18)
        Me.optNewPic.TabIndex = 7
        Me.optNewPic.Text = "&Speichern als:§02215§"
        Me.optNewPic.UseVisualStyleBackColor = False
        '
        'cmdRestorePic
        '
        Me.cmdRestorePic.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRestorePic.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRestorePic.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRestorePic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRestorePic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRestorePic.Location = New System.Drawing.Point(422, 0)
        Me.cmdRestorePic.Name = "cmdRestorePic"
        Me.cmdRestorePic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRestorePic.Size = New System.Drawing.Size(136, 22)
        Me.cmdRestorePic.TabIndex = 2
        Me.cmdRestorePic.Text = "Änderungen verwerfen§02216§"
        Me.cmdRestorePic.UseVisualStyleBackColor = False
        '
        'optOldPic
        '
        Me.optOldPic.AutoSize = True
        Me.optOldPic.BackColor = System.Drawing.SystemColors.Highlight
        Me.optOldPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOldPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOldPic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optOldPic.Location = New System.Drawing.Point(8, 25)
        Me.optOldPic.Name = "optOldPic"
        Me.optOldPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOldPic.Size = New System.Drawing.Size(142, 18)
        Me.optOldPic.TabIndex = 3
        Me.optOldPic.Text = "Bis&herige Datei:§02217§"
        Me.optOldPic.UseVisualStyleBackColor = False
        '
        'optRefPic
        '
        Me.optRefPic.AutoSize = True
        Me.optRefPic.BackColor = System.Drawing.SystemColors.Highlight
        Me.optRefPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRefPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRefPic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optRefPic.Location = New System.Drawing.Point(8, 73)
        Me.optRefPic.Name = "optRefPic"
        Me.optRefPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRefPic.Size = New System.Drawing.Size(142, 18)
        Me.optRefPic.TabIndex = 12
        Me.optRefPic.Text = "Verweisen auf:§02218§"
        Me.optRefPic.UseVisualStyleBackColor = False
        Me.optRefPic.Visible = False
        '
        'lblNewSourcePic
        '
        Me.lblNewSourcePic.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewSourcePic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewSourcePic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewSourcePic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewSourcePic.Location = New System.Drawing.Point(241, 51)
        Me.lblNewSourcePic.Name = "lblNewSourcePic"
        Me.lblNewSourcePic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewSourcePic.Size = New System.Drawing.Size(28, 17)
        Me.lblNewSourcePic.TabIndex = 9
        Me.lblNewSourcePic.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02219§"
        Me.lblNewSourcePic.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtOldSourcePic
        '
        Me.txtOldSourcePic.AcceptsReturn = True
        Me.txtOldSourcePic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOldSourcePic.BackColor = System.Drawing.SystemColors.Control
        Me.txtOldSourcePic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOldSourcePic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldSourcePic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldSourcePic.Location = New System.Drawing.Point(272, 24)
        Me.txtOldSourcePic.MaxLength = 0
        Me.txtOldSourcePic.Name = "txtOldSourcePic"
        Me.txtOldSourcePic.ReadOnly = True
        Me.txtOldSourcePic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOldSourcePic.Size = New System.Drawing.Size(286, 20)
        Me.txtOldSourcePic.TabIndex = 6
        '
        'pnlPic
        '
        Me.pnlPic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPic.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlPic.Controls.Add(Me.picDisplay)
        Me.pnlPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlPic.Location = New System.Drawing.Point(8, 8)
        Me.pnlPic.Name = "pnlPic"
        Me.pnlPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlPic.Size = New System.Drawing.Size(550, 213)
        Me.pnlPic.TabIndex = 0
        '
        'picDisplay
        '
        Me.picDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.picDisplay.Location = New System.Drawing.Point(0, 0)
        Me.picDisplay.Name = "picDisplay"
        Me.picDisplay.Size = New System.Drawing.Size(550, 213)
        Me.picDisplay.TabIndex = 0
        Me.picDisplay.TabStop = False
        '
        'tpgMedia_2
        '
        Me.tpgMedia_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgMedia_2.Controls.Add(Me.pnlOptVid)
        Me.tpgMedia_2.Controls.Add(Me.picVideo)
        Me.tpgMedia_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgMedia_2.Location = New System.Drawing.Point(4, 22)
        Me.tpgMedia_2.Name = "tpgMedia_2"
        Me.tpgMedia_2.Size = New System.Drawing.Size(562, 324)
        Me.tpgMedia_2.TabIndex = 2
        Me.tpgMedia_2.Text = "&Video§02220§"
        '
        'pnlOptVid
        '
        Me.pnlOptVid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOptVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlOptVid.Controls.Add(Me.cmdAddSourceVid)
        Me.pnlOptVid.Controls.Add(Me.txtRefKeyVid)
        Me.pnlOptVid.Controls.Add(Me.txtNewKeyVid)
        Me.pnlOptVid.Controls.Add(Me.txtOldKeyVid)
        Me.pnlOptVid.Controls.Add(Me.lblRefSourceVid)
        Me.pnlOptVid.Controls.Add(Me.txtRefSourceVid)
        Me.pnlOptVid.Controls.Add(Me.optNoVid)
        Me.pnlOptVid.Controls.Add(Me.cmdRestoreVid)
        Me.pnlOptVid.Controls.Add(Me.cboNewSourceVid)
        Me.pnlOptVid.Controls.Add(Me.lblOldSourceVid)
        Me.pnlOptVid.Controls.Add(Me.txtOldSourceVid)
        Me.pnlOptVid.Controls.Add(Me.optNewVid)
        Me.pnlOptVid.Controls.Add(Me.optOldVid)
        Me.pnlOptVid.Controls.Add(Me.optRefVid)
        Me.pnlOptVid.Controls.Add(Me.lblNewSourceVid)
        Me.pnlOptVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlOptVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlOptVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlOptVid.Location = New System.Drawing.Point(0, 229)
        Me.pnlOptVid.Name = "pnlOptVid"
        Me.pnlOptVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlOptVid.Size = New System.Drawing.Size(568, 92)
        Me.pnlOptVid.TabIndex = 0
        '
        'txtRefKeyVid
        '
        Me.txtRefKeyVid.AcceptsReturn = True
        Me.txtRefKeyVid.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefKeyVid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefKeyVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefKeyVid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRefKeyVid.Location = New System.Drawing.Point(120, 72)
        Me.txtRefKeyVid.MaxLength = 0
        Me.txtRefKeyVid.Name = "txtRefKeyVid"
        Me.txtRefKeyVid.ReadOnly = True
        Me.txtRefKeyVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefKeyVid.Size = New System.Drawing.Size(120, 20)
        Me.txtRefKeyVid.TabIndex = 12
        Me.txtRefKeyVid.Visible = False
        '
        'txtNewKeyVid
        '
        Me.txtNewKeyVid.AcceptsReturn = True
        Me.txtNewKeyVid.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewKeyVid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewKeyVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewKeyVid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewKeyVid.Location = New System.Drawing.Point(120, 48)
        Me.txtNewKeyVid.MaxLength = 0
        Me.txtNewKeyVid.Name = "txtNewKeyVid"
        Me.txtNewKeyVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewKeyVid.Size = New System.Drawing.Size(120, 20)
        Me.txtNewKeyVid.TabIndex = 7
        '
        'txtOldKeyVid
        '
        Me.txtOldKeyVid.AcceptsReturn = True
        Me.txtOldKeyVid.BackColor = System.Drawing.SystemColors.Control
        Me.txtOldKeyVid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOldKeyVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldKeyVid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldKeyVid.Location = New System.Drawing.Point(120, 24)
        Me.txtOldKeyVid.MaxLength = 0
        Me.txtOldKeyVid.Name = "txtOldKeyVid"
        Me.txtOldKeyVid.ReadOnly = True
        Me.txtOldKeyVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOldKeyVid.Size = New System.Drawing.Size(120, 20)
        Me.txtOldKeyVid.TabIndex = 3
        '
        'lblRefSourceVid
        '
        Me.lblRefSourceVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRefSourceVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefSourceVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefSourceVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRefSourceVid.Location = New System.Drawing.Point(241, 75)
        Me.lblRefSourceVid.Name = "lblRefSourceVid"
        Me.lblRefSourceVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefSourceVid.Size = New System.Drawing.Size(28, 17)
        Me.lblRefSourceVid.TabIndex = 13
        Me.lblRefSourceVid.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02221§"
        Me.lblRefSourceVid.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblRefSourceVid.Visible = False
        '
        'txtRefSourceVid
        '
        Me.txtRefSourceVid.AcceptsReturn = True
        Me.txtRefSourceVid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefSourceVid.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefSourceVid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefSourceVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefSourceVid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRefSourceVid.Location = New System.Drawing.Point(272, 72)
        Me.txtRefSourceVid.MaxLength = 0
        Me.txtRefSourceVid.Name = "txtRefSourceVid"
        Me.txtRefSourceVid.ReadOnly = True
        Me.txtRefSourceVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefSourceVid.Size = New System.Drawing.Size(286, 20)
        Me.txtRefSourceVid.TabIndex = 14
        Me.txtRefSourceVid.Visible = False
        '
        'optNoVid
        '
        Me.optNoVid.AutoSize = True
        Me.optNoVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.optNoVid.Checked = True
        Me.optNoVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNoVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNoVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optNoVid.Location = New System.Drawing.Point(8, 1)
        Me.optNoVid.Name = "optNoVid"
        Me.optNoVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNoVid.Size = New System.Drawing.Size(121, 18)
        Me.optNoVid.TabIndex = 0
        Me.optNoVid.TabStop = True
        Me.optNoVid.Text = "Keine Datei§02222§"
        Me.optNoVid.UseVisualStyleBackColor = False
        '
        'cmdRestoreVid
        '
        Me.cmdRestoreVid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRestoreVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRestoreVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRestoreVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRestoreVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRestoreVid.Location = New System.Drawing.Point(422, 0)
        Me.cmdRestoreVid.Name = "cmdRestoreVid"
        Me.cmdRestoreVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRestoreVid.Size = New System.Drawing.Size(136, 22)
        Me.cmdRestoreVid.TabIndex = 1
        Me.cmdRestoreVid.Text = "Änderungen verwerfen§02223§"
        Me.cmdRestoreVid.UseVisualStyleBackColor = False
        '
        'cboNewSourceVid
        '
        Me.cboNewSourceVid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNewSourceVid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNewSourceVid.FormattingEnabled = True
        Me.cboNewSourceVid.Location = New System.Drawing.Point(272, 47)
        Me.cboNewSourceVid.Name = "cboNewSourceVid"
        Me.cboNewSourceVid.Size = New System.Drawing.Size(242, 22)
        Me.cboNewSourceVid.TabIndex = 9
        '
        'lblOldSourceVid
        '
        Me.lblOldSourceVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOldSourceVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldSourceVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldSourceVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOldSourceVid.Location = New System.Drawing.Point(241, 27)
        Me.lblOldSourceVid.Name = "lblOldSourceVid"
        Me.lblOldSourceVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldSourceVid.Size = New System.Drawing.Size(28, 17)
        Me.lblOldSourceVid.TabIndex = 4
        Me.lblOldSourceVid.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02224§"
        Me.lblOldSourceVid.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtOldSourceVid
        '
        Me.txtOldSourceVid.AcceptsReturn = True
        Me.txtOldSourceVid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOldSourceVid.BackColor = System.Drawing.SystemColors.Control
        Me.txtOldSourceVid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOldSourceVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldSourceVid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldSourceVid.Location = New System.Drawing.Point(272, 24)
        Me.txtOldSourceVid.MaxLength = 0
        Me.txtOldSourceVid.Name = "txtOldSourceVid"
        Me.txtOldSourceVid.ReadOnly = True
        Me.txtOldSourceVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOldSourceVid.Size = New System.Drawing.Size(286, 20)
        Me.txtOldSourceVid.TabIndex = 5
        '
        'optNewVid
        '
        Me.optNewVid.AutoSize = True
        Me.optNewVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.optNewVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNewVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNewVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optNewVid.Location = New System.Drawing.Point(8, 49)
        Me.optNewVid.Name = "optNewVid"
        Me.optNewVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNewVid.Size = New System.Drawing.Size(136, 18)
        Me.optNewVid.TabIndex = 6
        Me.optNewVid.Text = "&Speichern als:§02225§"
        Me.optNewVid.UseVisualStyleBackColor = False
        '
        'optOldVid
        '
        Me.optOldVid.AutoSize = True
        Me.optOldVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.optOldVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOldVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOldVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optOldVid.Location = New System.Drawing.Point(8, 25)
        Me.optOldVid.Name = "optOldVid"
        Me.optOldVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOldVid.Size = New System.Drawing.Size(142, 18)
        Me.optOldVid.TabIndex = 2
        Me.optOldVid.Text = "Bis&herige Datei:§02226§"
        Me.optOldVid.UseVisualStyleBackColor = False
        '
        'optRefVid
        '
        Me.optRefVid.AutoSize = True
        Me.optRefVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.optRefVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRefVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRefVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optRefVid.Location = New System.Drawing.Point(8, 73)
        Me.optRefVid.Name = "optRefVid"
        Me.optRefVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRefVid.Size = New System.Drawing.Size(142, 18)
        Me.optRefVid.TabIndex = 11
        Me.optRefVid.Text = "Verweisen auf:§02227§"
        Me.optRefVid.UseVisualStyleBackColor = False
        Me.optRefVid.Visible = False
        '
        'lblNewSourceVid
        '
        Me.lblNewSourceVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewSourceVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewSourceVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewSourceVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewSourceVid.Location = New System.Drawing.Point(241, 51)
        Me.lblNewSourceVid.Name = "lblNewSourceVid"
        Me.lblNewSourceVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewSourceVid.Size = New System.Drawing.Size(28, 17)
        Me.lblNewSourceVid.TabIndex = 8
        Me.lblNewSourceVid.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02228§"
        Me.lblNewSourceVid.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picVideo
        '
        Me.picVideo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picVideo.BackColor = System.Drawing.SystemColors.Highlight
        Me.picVideo.Cursor = System.Windows.Forms.Cursors.Default
        Me.picVideo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picVideo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.picVideo.Location = New System.Drawing.Point(8, 8)
        Me.picVideo.Name = "picVideo"
        Me.picVideo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picVideo.Size = New System.Drawing.Size(550, 213)
        Me.picVideo.TabIndex = 33
        Me.picVideo.TabStop = False
        '
        'tpgMedia_3
        '
        Me.tpgMedia_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgMedia_3.Controls.Add(Me.lblAlign)
        Me.tpgMedia_3.Controls.Add(Me.lblColorCapt)
        Me.tpgMedia_3.Controls.Add(Me.lblSize)
        Me.tpgMedia_3.Controls.Add(Me.lblFont)
        Me.tpgMedia_3.Controls.Add(Me.pnlOptTxt)
        Me.tpgMedia_3.Controls.Add(Me.rtfInput)
        Me.tpgMedia_3.Controls.Add(Me.lblColor)
        Me.tpgMedia_3.Controls.Add(Me.lblStyle)
        Me.tpgMedia_3.Controls.Add(Me.cboFont)
        Me.tpgMedia_3.Controls.Add(Me.txtSize)
        Me.tpgMedia_3.Controls.Add(Me.cboStyle)
        Me.tpgMedia_3.Controls.Add(Me.cmdBullet)
        Me.tpgMedia_3.Controls.Add(Me.cmdAlignLeft)
        Me.tpgMedia_3.Controls.Add(Me.cmdAlignCenter)
        Me.tpgMedia_3.Controls.Add(Me.cmdAlignRight)
        Me.tpgMedia_3.Controls.Add(Me.cmdBold)
        Me.tpgMedia_3.Controls.Add(Me.cmdItalic)
        Me.tpgMedia_3.Controls.Add(Me.cmdUnderline)
        Me.tpgMedia_3.Controls.Add(Me.cmdStrikethru)
        Me.tpgMedia_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgMedia_3.Location = New System.Drawing.Point(4, 22)
        Me.tpgMedia_3.Name = "tpgMedia_3"
        Me.tpgMedia_3.Size = New System.Drawing.Size(562, 324)
        Me.tpgMedia_3.TabIndex = 3
        Me.tpgMedia_3.Text = "&Text§02229§"
        '
        'lblAlign
        '
        Me.lblAlign.AutoSize = True
        Me.lblAlign.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlign.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAlign.Location = New System.Drawing.Point(364, 7)
        Me.lblAlign.Name = "lblAlign"
        Me.lblAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAlign.Size = New System.Drawing.Size(111, 14)
        Me.lblAlign.TabIndex = 8
        Me.lblAlign.Text = "Ausrichtung:§02230§"
        '
        'lblColorCapt
        '
        Me.lblColorCapt.AutoSize = True
        Me.lblColorCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColorCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColorCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColorCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColorCapt.Location = New System.Drawing.Point(322, 7)
        Me.lblColorCapt.Name = "lblColorCapt"
        Me.lblColorCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColorCapt.Size = New System.Drawing.Size(80, 14)
        Me.lblColorCapt.TabIndex = 6
        Me.lblColorCapt.Text = "&Farbe:§02231§"
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSize.Location = New System.Drawing.Point(282, 7)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSize.Size = New System.Drawing.Size(80, 14)
        Me.lblSize.TabIndex = 4
        Me.lblSize.Text = "&Größe§02232§"
        '
        'lblFont
        '
        Me.lblFont.AutoSize = True
        Me.lblFont.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFont.Location = New System.Drawing.Point(144, 8)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFont.Size = New System.Drawing.Size(112, 14)
        Me.lblFont.TabIndex = 2
        Me.lblFont.Text = "&Zeichensatz:§02233§"
        '
        'pnlOptTxt
        '
        Me.pnlOptTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOptTxt.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlOptTxt.Controls.Add(Me.cmdAddSourceTxt)
        Me.pnlOptTxt.Controls.Add(Me.txtRefSourceTxt)
        Me.pnlOptTxt.Controls.Add(Me.cboNewSourceTxt)
        Me.pnlOptTxt.Controls.Add(Me.txtOldSourceTxt)
        Me.pnlOptTxt.Controls.Add(Me.lblRefSourceTxt)
        Me.pnlOptTxt.Controls.Add(Me.lblOldSourceTxt)
        Me.pnlOptTxt.Controls.Add(Me.lblNewSourceTxt)
        Me.pnlOptTxt.Controls.Add(Me.txtRefKeyTxt)
        Me.pnlOptTxt.Controls.Add(Me.txtNewKeyTxt)
        Me.pnlOptTxt.Controls.Add(Me.txtOldKeyTxt)
        Me.pnlOptTxt.Controls.Add(Me.optNoTxt)
        Me.pnlOptTxt.Controls.Add(Me.cmdRestoreTxt)
        Me.pnlOptTxt.Controls.Add(Me.optNewTxt)
        Me.pnlOptTxt.Controls.Add(Me.optOldTxt)
        Me.pnlOptTxt.Controls.Add(Me.optRefTxt)
        Me.pnlOptTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlOptTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlOptTxt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlOptTxt.Location = New System.Drawing.Point(0, 229)
        Me.pnlOptTxt.Name = "pnlOptTxt"
        Me.pnlOptTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlOptTxt.Size = New System.Drawing.Size(568, 92)
        Me.pnlOptTxt.TabIndex = 18
        '
        'txtRefSourceTxt
        '
        Me.txtRefSourceTxt.AcceptsReturn = True
        Me.txtRefSourceTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefSourceTxt.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefSourceTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefSourceTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefSourceTxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRefSourceTxt.Location = New System.Drawing.Point(272, 72)
        Me.txtRefSourceTxt.MaxLength = 0
        Me.txtRefSourceTxt.Name = "txtRefSourceTxt"
        Me.txtRefSourceTxt.ReadOnly = True
        Me.txtRefSourceTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefSourceTxt.Size = New System.Drawing.Size(286, 20)
        Me.txtRefSourceTxt.TabIndex = 0
        Me.txtRefSourceTxt.Visible = False
        '
        'cboNewSourceTxt
        '
        Me.cboNewSourceTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNewSourceTxt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNewSourceTxt.FormattingEnabled = True
        Me.cboNewSourceTxt.Location = New System.Drawing.Point(272, 47)
        Me.cboNewSourceTxt.Name = "cboNewSourceTxt"
        Me.cboNewSourceTxt.Size = New System.Drawing.Size(242, 22)
        Me.cboNewSourceTxt.TabIndex = 10
        '
        'txtOldSourceTxt
        '
        Me.txtOldSourceTxt.AcceptsReturn = True
        Me.txtOldSourceTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOldSourceTxt.BackColor = System.Drawing.SystemColors.Control
        Me.txtOldSourceTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOldSourceTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldSourceTxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldSourceTxt.Location = New System.Drawing.Point(272, 24)
        Me.txtOldSourceTxt.MaxLength = 0
        Me.txtOldSourceTxt.Name = "txtOldSourceTxt"
        Me.txtOldSourceTxt.ReadOnly = True
        Me.txtOldSourceTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOldSourceTxt.Size = New System.Drawing.Size(286, 20)
        Me.txtOldSourceTxt.TabIndex = 5
        '
        'lblRefSourceTxt
        '
        Me.lblRefSourceTxt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRefSourceTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefSourceTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefSourceTxt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRefSourceTxt.Location = New System.Drawing.Point(241, 75)
        Me.lblRefSourceTxt.Name = "lblRefSourceTxt"
        Me.lblRefSourceTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefSourceTxt.Size = New System.Drawing.Size(28, 17)
        Me.lblRefSourceTxt.TabIndex = 14
        Me.lblRefSourceTxt.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02234§"
        Me.lblRefSourceTxt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblRefSourceTxt.Visible = False
        '
        'lblOldSourceTxt
        '
        Me.lblOldSourceTxt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOldSourceTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldSourceTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldSourceTxt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOldSourceTxt.Location = New System.Drawing.Point(241, 27)
        Me.lblOldSourceTxt.Name = "lblOldSourceTxt"
        Me.lblOldSourceTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldSourceTxt.Size = New System.Drawing.Size(28, 17)
        Me.lblOldSourceTxt.TabIndex = 4
        Me.lblOldSourceTxt.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02237§"
        Me.lblOldSourceTxt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNewSourceTxt
        '
        Me.lblNewSourceTxt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewSourceTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewSourceTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewSourceTxt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewSourceTxt.Location = New System.Drawing.Point(241, 51)
        Me.lblNewSourceTxt.Name = "lblNewSourceTxt"
        Me.lblNewSourceTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewSourceTxt.Size = New System.Drawing.Size(28, 17)
        Me.lblNewSourceTxt.TabIndex = 9
        Me.lblNewSourceTxt.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02241§"
        Me.lblNewSourceTxt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtRefKeyTxt
        '
        Me.txtRefKeyTxt.AcceptsReturn = True
        Me.txtRefKeyTxt.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefKeyTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefKeyTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefKeyTxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRefKeyTxt.Location = New System.Drawing.Point(120, 72)
        Me.txtRefKeyTxt.MaxLength = 0
        Me.txtRefKeyTxt.Name = "txtRefKeyTxt"
        Me.txtRefKeyTxt.ReadOnly = True
        Me.txtRefKeyTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefKeyTxt.Size = New System.Drawing.Size(120, 20)
        Me.txtRefKeyTxt.TabIndex = 13
        Me.txtRefKeyTxt.Visible = False
        '
        'txtNewKeyTxt
        '
        Me.txtNewKeyTxt.AcceptsReturn = True
        Me.txtNewKeyTxt.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewKeyTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewKeyTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewKeyTxt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewKeyTxt.Location = New System.Drawing.Point(120, 48)
        Me.txtNewKeyTxt.MaxLength = 0
        Me.txtNewKeyTxt.Name = "txtNewKeyTxt"
        Me.txtNewKeyTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewKeyTxt.Size = New System.Drawing.Size(120, 20)
        Me.txtNewKeyTxt.TabIndex = 7
        '
        'txtOldKeyTxt
        '
        Me.txtOldKeyTxt.AcceptsReturn = True
        Me.txtOldKeyTxt.BackColor = System.Drawing.SystemColors.Control
        Me.txtOldKeyTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOldKeyTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldKeyTxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldKeyTxt.Location = New System.Drawing.Point(120, 24)
        Me.txtOldKeyTxt.MaxLength = 0
        Me.txtOldKeyTxt.Name = "txtOldKeyTxt"
        Me.txtOldKeyTxt.ReadOnly = True
        Me.txtOldKeyTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOldKeyTxt.Size = New System.Drawing.Size(120, 20)
        Me.txtOldKeyTxt.TabIndex = 3
        '
        'optNoTxt
        '
        Me.optNoTxt.AutoSize = True
        Me.optNoTxt.BackColor = System.Drawing.SystemColors.Highlight
        Me.optNoTxt.Checked = True
        Me.optNoTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNoTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNoTxt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optNoTxt.Location = New System.Drawing.Point(8, 1)
        Me.optNoTxt.Name = "optNoTxt"
        Me.optNoTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNoTxt.Size = New System.Drawing.Size(121, 18)
        Me.optNoTxt.TabIndex = 0
        Me.optNoTxt.TabStop = True
        Me.optNoTxt.Text = "Keine Datei§02235§"
        Me.optNoTxt.UseVisualStyleBackColor = False
        '
        'cmdRestoreTxt
        '
        Me.cmdRestoreTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRestoreTxt.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRestoreTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRestoreTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRestoreTxt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRestoreTxt.Location = New System.Drawing.Point(422, 0)
        Me.cmdRestoreTxt.Name = "cmdRestoreTxt"
        Me.cmdRestoreTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRestoreTxt.Size = New System.Drawing.Size(136, 22)
        Me.cmdRestoreTxt.TabIndex = 1
        Me.cmdRestoreTxt.Text = "Änderungen verwerfen§02236§"
        Me.cmdRestoreTxt.UseVisualStyleBackColor = False
        '
        'optNewTxt
        '
        Me.optNewTxt.AutoSize = True
        Me.optNewTxt.BackColor = System.Drawing.SystemColors.Highlight
        Me.optNewTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNewTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNewTxt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optNewTxt.Location = New System.Drawing.Point(8, 49)
        Me.optNewTxt.Name = "optNewTxt"
        Me.optNewTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNewTxt.Size = New System.Drawing.Size(136, 18)
        Me.optNewTxt.TabIndex = 6
        Me.optNewTxt.Text = "&Speichern als:§02238§"
        Me.optNewTxt.UseVisualStyleBackColor = False
        '
        'optOldTxt
        '
        Me.optOldTxt.AutoSize = True
        Me.optOldTxt.BackColor = System.Drawing.SystemColors.Highlight
        Me.optOldTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOldTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOldTxt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optOldTxt.Location = New System.Drawing.Point(8, 25)
        Me.optOldTxt.Name = "optOldTxt"
        Me.optOldTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOldTxt.Size = New System.Drawing.Size(142, 18)
        Me.optOldTxt.TabIndex = 2
        Me.optOldTxt.Text = "Bis&herige Datei:§02239§"
        Me.optOldTxt.UseVisualStyleBackColor = False
        '
        'optRefTxt
        '
        Me.optRefTxt.AutoSize = True
        Me.optRefTxt.BackColor = System.Drawing.SystemColors.Highlight
        Me.optRefTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRefTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRefTxt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optRefTxt.Location = New System.Drawing.Point(8, 73)
        Me.optRefTxt.Name = "optRefTxt"
        Me.optRefTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRefTxt.Size = New System.Drawing.Size(142, 18)
        Me.optRefTxt.TabIndex = 12
        Me.optRefTxt.Text = "Verweisen auf:§02240§"
        Me.optRefTxt.UseVisualStyleBackColor = False
        Me.optRefTxt.Visible = False
        '
        'rtfInput
        '
        Me.rtfInput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfInput.HideSelection = False
        Me.rtfInput.Location = New System.Drawing.Point(8, 56)
        Me.rtfInput.Name = "rtfInput"
        Me.rtfInput.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfInput.Size = New System.Drawing.Size(549, 165)
        Me.rtfInput.TabIndex = 17
        Me.rtfInput.Text = ""
        '
        'lblColor
        '
        Me.lblColor.BackColor = System.Drawing.Color.Black
        Me.lblColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColor.Location = New System.Drawing.Point(322, 24)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColor.Size = New System.Drawing.Size(33, 21)
        Me.lblColor.TabIndex = 7
        '
        'lblStyle
        '
        Me.lblStyle.AutoSize = True
        Me.lblStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStyle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStyle.Location = New System.Drawing.Point(8, 8)
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle.Size = New System.Drawing.Size(97, 14)
        Me.lblStyle.TabIndex = 0
        Me.lblStyle.Text = "S&chriftstil:§02242§"
        '
        'cboFont
        '
        Me.cboFont.BackColor = System.Drawing.SystemColors.Window
        Me.cboFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFont.Location = New System.Drawing.Point(144, 24)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFont.Size = New System.Drawing.Size(129, 22)
        Me.cboFont.Sorted = True
        Me.cboFont.TabIndex = 3
        '
        'txtSize
        '
        Me.txtSize.AcceptsReturn = True
        Me.txtSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSize.Location = New System.Drawing.Point(282, 24)
        Me.txtSize.MaxLength = 0
        Me.txtSize.Name = "txtSize"
        Me.txtSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSize.Size = New System.Drawing.Size(33, 20)
        Me.txtSize.TabIndex = 5
        Me.txtSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboStyle
        '
        Me.cboStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cboStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStyle.Location = New System.Drawing.Point(8, 24)
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStyle.Size = New System.Drawing.Size(129, 22)
        Me.cboStyle.TabIndex = 1
        '
        'cmdBullet
        '
        Me.cmdBullet.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBullet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBullet.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdBullet.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdBullet.Location = New System.Drawing.Point(364, 22)
        Me.cmdBullet.Name = "cmdBullet"
        Me.cmdBullet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBullet.Size = New System.Drawing.Size(25, 25)
        Me.cmdBullet.TabIndex = 9
        Me.cmdBullet.Text = "-"
        Me.cmdBullet.UseVisualStyleBackColor = False
        '
        'cmdAlignLeft
        '
        Me.cmdAlignLeft.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAlignLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAlignLeft.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAlignLeft.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAlignLeft.Location = New System.Drawing.Point(388, 22)
        Me.cmdAlignLeft.Name = "cmdAlignLeft"
        Me.cmdAlignLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAlignLeft.Size = New System.Drawing.Size(25, 25)
        Me.cmdAlignLeft.TabIndex = 10
        Me.cmdAlignLeft.Text = "|...."
        Me.cmdAlignLeft.UseVisualStyleBackColor = False
        '
        'cmdAlignCenter
        '
        Me.cmdAlignCenter.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAlignCenter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAlignCenter.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAlignCenter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAlignCenter.Location = New System.Drawing.Point(412, 22)
        Me.cmdAlignCenter.Name = "cmdAlignCenter"
        Me.cmdAlignCenter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAlignCenter.Size = New System.Drawing.Size(25, 25)
        Me.cmdAlignCenter.TabIndex = 11
        Me.cmdAlignCenter.Text = "..|.."
        Me.cmdAlignCenter.UseVisualStyleBackColor = False
        '
        'cmdAlignRight
        '
        Me.cmdAlignRight.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAlignRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAlignRight.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdAlignRight.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAlignRight.Location = New System.Drawing.Point(436, 22)
        Me.cmdAlignRight.Name = "cmdAlignRight"
        Me.cmdAlignRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAlignRight.Size = New System.Drawing.Size(25, 25)
        Me.cmdAlignRight.TabIndex = 12
        Me.cmdAlignRight.Text = "....|"
        Me.cmdAlignRight.UseVisualStyleBackColor = False
        '
        'cmdBold
        '
        Me.cmdBold.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBold.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBold.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBold.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdBold.Location = New System.Drawing.Point(468, 22)
        Me.cmdBold.Name = "cmdBold"
        Me.cmdBold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBold.Size = New System.Drawing.Size(25, 25)
        Me.cmdBold.TabIndex = 13
        Me.cmdBold.Text = "F{{ett}}§02243§"
        Me.cmdBold.UseVisualStyleBackColor = False
        '
        'cmdItalic
        '
        Me.cmdItalic.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdItalic.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdItalic.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdItalic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdItalic.Location = New System.Drawing.Point(492, 22)
        Me.cmdItalic.Name = "cmdItalic"
        Me.cmdItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdItalic.Size = New System.Drawing.Size(25, 25)
        Me.cmdItalic.TabIndex = 14
        Me.cmdItalic.Text = "K{{ursiv}}§02244§"
        Me.cmdItalic.UseVisualStyleBackColor = False
        '
        'cmdUnderline
        '
        Me.cmdUnderline.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdUnderline.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUnderline.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUnderline.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdUnderline.Location = New System.Drawing.Point(516, 22)
        Me.cmdUnderline.Name = "cmdUnderline"
        Me.cmdUnderline.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUnderline.Size = New System.Drawing.Size(25, 25)
        Me.cmdUnderline.TabIndex = 15
        Me.cmdUnderline.Text = "U{{nterstrichen}}§02245§"
        Me.cmdUnderline.UseVisualStyleBackColor = False
        '
        'cmdStrikethru
        '
        Me.cmdStrikethru.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStrikethru.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStrikethru.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Strikeout, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStrikethru.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStrikethru.Location = New System.Drawing.Point(540, 22)
        Me.cmdStrikethru.Name = "cmdStrikethru"
        Me.cmdStrikethru.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStrikethru.Size = New System.Drawing.Size(25, 25)
        Me.cmdStrikethru.TabIndex = 16
        Me.cmdStrikethru.Text = "D{{urchgestrichen}}§02246§"
        Me.cmdStrikethru.UseVisualStyleBackColor = False
        '
        'tpgMedia_4
        '
        Me.tpgMedia_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgMedia_4.Controls.Add(Me.txtPho_1)
        Me.tpgMedia_4.Controls.Add(Me.txtPho_0)
        Me.tpgMedia_4.Controls.Add(Me.pnlOptPho)
        Me.tpgMedia_4.Controls.Add(Me.picPhonEx)
        Me.tpgMedia_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgMedia_4.Location = New System.Drawing.Point(4, 22)
        Me.tpgMedia_4.Name = "tpgMedia_4"
        Me.tpgMedia_4.Size = New System.Drawing.Size(562, 324)
        Me.tpgMedia_4.TabIndex = 4
        Me.tpgMedia_4.Text = "&Lautschrift§02247§"
        '
        'txtPho_1
        '
        Me.txtPho_1.AcceptsReturn = True
        Me.txtPho_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPho_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtPho_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPho_1.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPho_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPho_1.Location = New System.Drawing.Point(287, 12)
        Me.txtPho_1.MaxLength = 0
        Me.txtPho_1.Name = "txtPho_1"
        Me.txtPho_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPho_1.Size = New System.Drawing.Size(271, 29)
        Me.txtPho_1.TabIndex = 69
        '
        'txtPho_0
        '
        Me.txtPho_0.AcceptsReturn = True
        Me.txtPho_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtPho_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPho_0.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPho_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPho_0.Location = New System.Drawing.Point(8, 12)
        Me.txtPho_0.MaxLength = 0
        Me.txtPho_0.Name = "txtPho_0"
        Me.txtPho_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPho_0.Size = New System.Drawing.Size(271, 29)
        Me.txtPho_0.TabIndex = 68
        '
        'pnlOptPho
        '
        Me.pnlOptPho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOptPho.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlOptPho.Controls.Add(Me.cmdAddSourcePho)
        Me.pnlOptPho.Controls.Add(Me.txtRefKeyPho)
        Me.pnlOptPho.Controls.Add(Me.txtNewKeyPho)
        Me.pnlOptPho.Controls.Add(Me.txtOldKeyPho)
        Me.pnlOptPho.Controls.Add(Me.lblRefSourcePho)
        Me.pnlOptPho.Controls.Add(Me.txtRefSourcePho)
        Me.pnlOptPho.Controls.Add(Me.optNoPho)
        Me.pnlOptPho.Controls.Add(Me.cmdRestorePho)
        Me.pnlOptPho.Controls.Add(Me.cboNewSourcePho)
        Me.pnlOptPho.Controls.Add(Me.lblOldSourcePho)
        Me.pnlOptPho.Controls.Add(Me.txtOldSourcePho)
        Me.pnlOptPho.Controls.Add(Me.optNewPho)
        Me.pnlOptPho.Controls.Add(Me.optOldPho)
        Me.pnlOptPho.Controls.Add(Me.optRefPho)
        Me.pnlOptPho.Controls.Add(Me.lblNewSourcePho)
        Me.pnlOptPho.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlOptPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlOptPho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlOptPho.Location = New System.Drawing.Point(0, 229)
        Me.pnlOptPho.Name = "pnlOptPho"
        Me.pnlOptPho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlOptPho.Size = New System.Drawing.Size(568, 92)
        Me.pnlOptPho.TabIndex = 2
        '
        'txtRefKeyPho
        '
        Me.txtRefKeyPho.AcceptsReturn = True
        Me.txtRefKeyPho.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefKeyPho.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefKeyPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefKeyPho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRefKeyPho.Location = New System.Drawing.Point(120, 72)
        Me.txtRefKeyPho.MaxLength = 0
        Me.txtRefKeyPho.Name = "txtRefKeyPho"
        Me.txtRefKeyPho.ReadOnly = True
        Me.txtRefKeyPho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefKeyPho.Size = New System.Drawing.Size(120, 20)
        Me.txtRefKeyPho.TabIndex = 12
        Me.txtRefKeyPho.Visible = False
        '
        'txtNewKeyPho
        '
        Me.txtNewKeyPho.AcceptsReturn = True
        Me.txtNewKeyPho.BackColor = System.Drawing.SystemColors.Control
        Me.txtNewKeyPho.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewKeyPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewKeyPho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewKeyPho.Location = New System.Drawing.Point(120, 48)
        Me.txtNewKeyPho.MaxLength = 0
        Me.txtNewKeyPho.Name = "txtNewKeyPho"
        Me.txtNewKeyPho.ReadOnly = True
        Me.txtNewKeyPho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewKeyPho.Size = New System.Drawing.Size(120, 20)
        Me.txtNewKeyPho.TabIndex = 7
        '
        'txtOldKeyPho
        '
        Me.txtOldKeyPho.AcceptsReturn = True
        Me.txtOldKeyPho.BackColor = System.Drawing.SystemColors.Control
        Me.txtOldKeyPho.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOldKeyPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldKeyPho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldKeyPho.Location = New System.Drawing.Point(120, 24)
        Me.txtOldKeyPho.MaxLength = 0
        Me.txtOldKeyPho.Name = "txtOldKeyPho"
        Me.txtOldKeyPho.ReadOnly = True
        Me.txtOldKeyPho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOldKeyPho.Size = New System.Drawing.Size(120, 20)
        Me.txtOldKeyPho.TabIndex = 3
        '
        'lblRefSourcePho
        '
        Me.lblRefSourcePho.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRefSourcePho.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefSourcePho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefSourcePho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRefSourcePho.Location = New System.Drawing.Point(241, 75)
        Me.lblRefSourcePho.Name = "lblRefSourcePho"
        Me.lblRefSourcePho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefSourcePho.Size = New System.Drawing.Size(28, 17)
        Me.lblRefSourcePho.TabIndex = 13
        Me.lblRefSourcePho.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02248§"
        Me.lblRefSourcePho.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblRefSourcePho.Visible = False
        '
        'txtRefSourcePho
        '
        Me.txtRefSourcePho.AcceptsReturn = True
        Me.txtRefSourcePho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefSourcePho.BackColor = System.Drawing.SystemColors.Control
        Me.txtRefSourcePho.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefSourcePho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefSourcePho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRefSourcePho.Location = New System.Drawing.Point(272, 72)
        Me.txtRefSourcePho.MaxLength = 0
        Me.txtRefSourcePho.Name = "txtRefSourcePho"
        Me.txtRefSourcePho.ReadOnly = True
        Me.txtRefSourcePho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefSourcePho.Size = New System.Drawing.Size(286, 20)
        Me.txtRefSourcePho.TabIndex = 14
        Me.txtRefSourcePho.Visible = False
        '
        'optNoPho
        '
        Me.optNoPho.AutoSize = True
        Me.optNoPho.BackColor = System.Drawing.SystemColors.Highlight
        Me.optNoPho.Checked = True
        Me.optNoPho.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNoPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNoPho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optNoPho.Location = New System.Drawing.Point(8, 1)
        Me.optNoPho.Name = "optNoPho"
        Me.optNoPho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNoPho.Size = New System.Drawing.Size(121, 18)
        Me.optNoPho.TabIndex = 0
        Me.optNoPho.TabStop = True
        Me.optNoPho.Text = "Keine Datei§02249§"
        Me.optNoPho.UseVisualStyleBackColor = False
        '
        'cmdRestorePho
        '
        Me.cmdRestorePho.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRestorePho.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRestorePho.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRestorePho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRestorePho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRestorePho.Location = New System.Drawing.Point(422, 0)
        Me.cmdRestorePho.Name = "cmdRestorePho"
        Me.cmdRestorePho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRestorePho.Size = New System.Drawing.Size(136, 22)
        Me.cmdRestorePho.TabIndex = 1
        Me.cmdRestorePho.Text = "Änderungen verwerfen§02250§"
        Me.cmdRestorePho.UseVisualStyleBackColor = False
        '
        'cboNewSourcePho
        '
        Me.cboNewSourcePho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNewSourcePho.BackColor = System.Drawing.SystemColors.Control
        Me.cboNewSourcePho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNewSourcePho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboNewSourcePho.FormattingEnabled = True
        Me.cboNewSourcePho.Location = New System.Drawing.Point(272, 47)
        Me.cboNewSourcePho.Name = "cboNewSourcePho"
        Me.cboNewSourcePho.Size = New System.Drawing.Size(242, 22)
        Me.cboNewSourcePho.TabIndex = 9
        '
        'lblOldSourcePho
        '
        Me.lblOldSourcePho.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOldSourcePho.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldSourcePho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldSourcePho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOldSourcePho.Location = New System.Drawing.Point(241, 27)
        Me.lblOldSourcePho.Name = "lblOldSourcePho"
        Me.lblOldSourcePho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldSourcePho.Size = New System.Drawing.Size(28, 17)
        Me.lblOldSourcePho.TabIndex = 4
        Me.lblOldSourcePho.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02251§"
        Me.lblOldSourcePho.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtOldSourcePho
        '
        Me.txtOldSourcePho.AcceptsReturn = True
        Me.txtOldSourcePho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOldSourcePho.BackColor = System.Drawing.SystemColors.Control
        Me.txtOldSourcePho.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOldSourcePho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldSourcePho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldSourcePho.Location = New System.Drawing.Point(272, 24)
        Me.txtOldSourcePho.MaxLength = 0
        Me.txtOldSourcePho.Name = "txtOldSourcePho"
        Me.txtOldSourcePho.ReadOnly = True
        Me.txtOldSourcePho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOldSourcePho.Size = New System.Drawing.Size(286, 20)
        Me.txtOldSourcePho.TabIndex = 5
        '
        'optNewPho
        '
        Me.optNewPho.AutoSize = True
        Me.optNewPho.BackColor = System.Drawing.SystemColors.Highlight
        Me.optNewPho.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNewPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNewPho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optNewPho.Location = New System.Drawing.Point(8, 49)
        Me.optNewPho.Name = "optNewPho"
        Me.optNewPho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNewPho.Size = New System.Drawing.Size(136, 18)
        Me.optNewPho.TabIndex = 6
        Me.optNewPho.Text = "&Speichern als:§02252§"
        Me.optNewPho.UseVisualStyleBackColor = False
        '
        'optOldPho
        '
        Me.optOldPho.AutoSize = True
        Me.optOldPho.BackColor = System.Drawing.SystemColors.Highlight
        Me.optOldPho.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOldPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOldPho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optOldPho.Location = New System.Drawing.Point(8, 25)
        Me.optOldPho.Name = "optOldPho"
        Me.optOldPho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOldPho.Size = New System.Drawing.Size(142, 18)
        Me.optOldPho.TabIndex = 2
        Me.optOldPho.Text = "Bis&herige Datei:§02253§"
        Me.optOldPho.UseVisualStyleBackColor = False
        '
        'optRefPho
        '
        Me.optRefPho.AutoSize = True
        Me.optRefPho.BackColor = System.Drawing.SystemColors.Highlight
        Me.optRefPho.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRefPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRefPho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optRefPho.Location = New System.Drawing.Point(8, 73)
        Me.optRefPho.Name = "optRefPho"
        Me.optRefPho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRefPho.Size = New System.Drawing.Size(142, 18)
        Me.optRefPho.TabIndex = 11
        Me.optRefPho.Text = "Verweisen auf:§02254§"
        Me.optRefPho.UseVisualStyleBackColor = False
        Me.optRefPho.Visible = False
        '
        'lblNewSourcePho
        '
        Me.lblNewSourcePho.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewSourcePho.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewSourcePho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewSourcePho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewSourcePho.Location = New System.Drawing.Point(241, 51)
        Me.lblNewSourcePho.Name = "lblNewSourcePho"
        Me.lblNewSourcePho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewSourcePho.Size = New System.Drawing.Size(28, 17)
        Me.lblNewSourcePho.TabIndex = 8
        Me.lblNewSourcePho.Text = "{{Datei X}} &in {{Media-Sammlung Y}}§02255§"
        Me.lblNewSourcePho.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picPhonEx
        '
        Me.picPhonEx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picPhonEx.BackColor = System.Drawing.SystemColors.Window
        Me.picPhonEx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPhonEx.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPhonEx.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picPhonEx.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.picPhonEx.Location = New System.Drawing.Point(8, 48)
        Me.picPhonEx.Name = "picPhonEx"
        Me.picPhonEx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPhonEx.Size = New System.Drawing.Size(550, 173)
        Me.picPhonEx.TabIndex = 67
        Me.picPhonEx.TabStop = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(690, 334)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(88, 24)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "S&chließen§02256§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cboPattern
        '
        Me.cboPattern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPattern.BackColor = System.Drawing.SystemColors.Window
        Me.cboPattern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPattern.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPattern.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPattern.Location = New System.Drawing.Point(586, 302)
        Me.cboPattern.Name = "cboPattern"
        Me.cboPattern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPattern.Size = New System.Drawing.Size(192, 22)
        Me.cboPattern.TabIndex = 4
        '
        'spcMedia
        '
        Me.spcMedia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcMedia.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.spcMedia.Location = New System.Drawing.Point(0, 8)
        Me.spcMedia.Name = "spcMedia"
        Me.spcMedia.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcMedia.Panel1
        '
        Me.spcMedia.Panel1.Controls.Add(Me.pnlMark)
        Me.spcMedia.Panel1.Controls.Add(Me.vsbNum)
        Me.spcMedia.Panel1.Controls.Add(Me.vsbView_1)
        Me.spcMedia.Panel1.Controls.Add(Me.vsbView_2)
        Me.spcMedia.Panel1.Controls.Add(Me.picView_2)
        Me.spcMedia.Panel1.Controls.Add(Me.picView_1)
        '
        'spcMedia.Panel2
        '
        Me.spcMedia.Panel2.Controls.Add(Me.lstMed)
        Me.spcMedia.Panel2.Controls.Add(Me.cmdMedPath)
        Me.spcMedia.Panel2.Controls.Add(Me.txtMedPath)
        Me.spcMedia.Panel2.Controls.Add(Me.cmdSaveVF)
        Me.spcMedia.Panel2.Controls.Add(Me.cboPattern)
        Me.spcMedia.Panel2.Controls.Add(Me.cmdOK)
        Me.spcMedia.Panel2.Controls.Add(Me.tabMedia)
        Me.spcMedia.Size = New System.Drawing.Size(786, 523)
        Me.spcMedia.SplitterDistance = 157
        Me.spcMedia.TabIndex = 0
        '
        'pnlMark
        '
        Me.pnlMark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMark.Controls.Add(Me.lblEntry)
        Me.pnlMark.Controls.Add(Me.cmdMarkNext)
        Me.pnlMark.Controls.Add(Me.cmdMarkPrev)
        Me.pnlMark.Controls.Add(Me.cboMarkFilter)
        Me.pnlMark.Controls.Add(Me.cmdCount)
        Me.pnlMark.Controls.Add(Me.lblMark)
        Me.pnlMark.Controls.Add(Me.cmdEntryNext)
        Me.pnlMark.Controls.Add(Me.cmdEntryPrev)
        Me.pnlMark.Controls.Add(Me.lblMarkTitle)
        Me.pnlMark.Controls.Add(Me.chkMarkLang1)
        Me.pnlMark.Controls.Add(Me.chkMarkLang2)
        Me.pnlMark.Controls.Add(Me.lblMarkInfo)
        Me.pnlMark.Controls.Add(Me.chkMarkWrd)
        Me.pnlMark.Controls.Add(Me.chkMarkGap)
        Me.pnlMark.Controls.Add(Me.chkMarkInf)
        Me.pnlMark.Controls.Add(Me.chkMarkRig)
        Me.pnlMark.Controls.Add(Me.chkMarkWro)
        Me.pnlMark.Controls.Add(Me.chkMarkPhr)
        Me.pnlMark.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlMark.Location = New System.Drawing.Point(466, 0)
        Me.pnlMark.Name = "pnlMark"
        Me.pnlMark.Size = New System.Drawing.Size(288, 157)
        Me.pnlMark.TabIndex = 2
        '
        'lblEntry
        '
        Me.lblEntry.AutoSize = True
        Me.lblEntry.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEntry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntry.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntry.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEntry.Location = New System.Drawing.Point(120, 8)
        Me.lblEntry.Name = "lblEntry"
        Me.lblEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntry.Size = New System.Drawing.Size(87, 14)
        Me.lblEntry.TabIndex = 8
        Me.lblEntry.Text = "Eintrag§02258§"
        '
        'cboMarkFilter
        '
        Me.cboMarkFilter.DropDownHeight = 240
        Me.cboMarkFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarkFilter.FormattingEnabled = True
        Me.cboMarkFilter.IntegralHeight = False
        Me.cboMarkFilter.Location = New System.Drawing.Point(120, 72)
        Me.cboMarkFilter.Name = "cboMarkFilter"
        Me.cboMarkFilter.Size = New System.Drawing.Size(160, 22)
        Me.cboMarkFilter.TabIndex = 15
        '
        'lblMark
        '
        Me.lblMark.AutoSize = True
        Me.lblMark.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMark.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMark.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMark.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMark.Location = New System.Drawing.Point(120, 55)
        Me.lblMark.Name = "lblMark"
        Me.lblMark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMark.Size = New System.Drawing.Size(89, 14)
        Me.lblMark.TabIndex = 11
        Me.lblMark.Text = "Textteil§02262§"
        '
        'lblMarkTitle
        '
        Me.lblMarkTitle.AutoSize = True
        Me.lblMarkTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMarkTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarkTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMarkTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblMarkTitle.Name = "lblMarkTitle"
        Me.lblMarkTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarkTitle.Size = New System.Drawing.Size(130, 14)
        Me.lblMarkTitle.TabIndex = 16
        Me.lblMarkTitle.Text = "Textteil-Auswahl§02257§"
        '
        'chkMarkLang1
        '
        Me.chkMarkLang1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMarkLang1.AutoSize = True
        Me.chkMarkLang1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMarkLang1.Checked = True
        Me.chkMarkLang1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMarkLang1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMarkLang1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarkLang1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMarkLang1.Location = New System.Drawing.Point(8, 28)
        Me.chkMarkLang1.Name = "chkMarkLang1"
        Me.chkMarkLang1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMarkLang1.Size = New System.Drawing.Size(118, 18)
        Me.chkMarkLang1.TabIndex = 0
        Me.chkMarkLang1.Text = "Sprache 1§02259§"
        Me.chkMarkLang1.UseVisualStyleBackColor = False
        '
        'chkMarkLang2
        '
        Me.chkMarkLang2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMarkLang2.AutoSize = True
        Me.chkMarkLang2.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMarkLang2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMarkLang2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarkLang2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMarkLang2.Location = New System.Drawing.Point(8, 44)
        Me.chkMarkLang2.Name = "chkMarkLang2"
        Me.chkMarkLang2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMarkLang2.Size = New System.Drawing.Size(118, 18)
        Me.chkMarkLang2.TabIndex = 1
        Me.chkMarkLang2.Text = "Sprache 2§02260§"
        Me.chkMarkLang2.UseVisualStyleBackColor = False
        '
        'lblMarkInfo
        '
        Me.lblMarkInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMarkInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMarkInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarkInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMarkInfo.Location = New System.Drawing.Point(120, 124)
        Me.lblMarkInfo.Name = "lblMarkInfo"
        Me.lblMarkInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarkInfo.Size = New System.Drawing.Size(168, 30)
        Me.lblMarkInfo.TabIndex = 14
        Me.lblMarkInfo.Text = "Diese Schaltflächen steuern die links aktivierten Textteile an.§02261§"
        '
        'chkMarkWrd
        '
        Me.chkMarkWrd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMarkWrd.AutoSize = True
        Me.chkMarkWrd.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMarkWrd.Checked = True
        Me.chkMarkWrd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMarkWrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMarkWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarkWrd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMarkWrd.Location = New System.Drawing.Point(8, 60)
        Me.chkMarkWrd.Name = "chkMarkWrd"
        Me.chkMarkWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMarkWrd.Size = New System.Drawing.Size(125, 18)
        Me.chkMarkWrd.TabIndex = 2
        Me.chkMarkWrd.Text = "Stichwörter§02263§"
        Me.chkMarkWrd.UseVisualStyleBackColor = False
        '
        'chkMarkGap
        '
        Me.chkMarkGap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMarkGap.AutoSize = True
        Me.chkMarkGap.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMarkGap.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMarkGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarkGap.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMarkGap.Location = New System.Drawing.Point(8, 92)
        Me.chkMarkGap.Name = "chkMarkGap"
        Me.chkMarkGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMarkGap.Size = New System.Drawing.Size(103, 18)
        Me.chkMarkGap.TabIndex = 4
        Me.chkMarkGap.Text = "Lücken§02264§"
        Me.chkMarkGap.UseVisualStyleBackColor = False
        Me.chkMarkGap.Visible = False
        '
        'chkMarkInf
        '
        Me.chkMarkInf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMarkInf.AutoSize = True
        Me.chkMarkInf.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMarkInf.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMarkInf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarkInf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMarkInf.Location = New System.Drawing.Point(8, 140)
        Me.chkMarkInf.Name = "chkMarkInf"
        Me.chkMarkInf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMarkInf.Size = New System.Drawing.Size(116, 18)
        Me.chkMarkInf.TabIndex = 7
        Me.chkMarkInf.Text = "Lernhilfen§02265§"
        Me.chkMarkInf.UseVisualStyleBackColor = False
        Me.chkMarkInf.Visible = False
        '
        'chkMarkRig
        '
        Me.chkMarkRig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMarkRig.AutoSize = True
        Me.chkMarkRig.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMarkRig.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMarkRig.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarkRig.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMarkRig.Location = New System.Drawing.Point(8, 108)
        Me.chkMarkRig.Name = "chkMarkRig"
        Me.chkMarkRig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMarkRig.Size = New System.Drawing.Size(185, 18)
        Me.chkMarkRig.TabIndex = 5
        Me.chkMarkRig.Text = "Richtige Altern{{ativen}}.§02266§"
        Me.chkMarkRig.UseVisualStyleBackColor = False
        Me.chkMarkRig.Visible = False
        '
        'chkMarkWro
        '
        Me.chkMarkWro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMarkWro.AutoSize = True
        Me.chkMarkWro.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMarkWro.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMarkWro.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarkWro.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMarkWro.Location = New System.Drawing.Point(8, 124)
        Me.chkMarkWro.Name = "chkMarkWro"
        Me.chkMarkWro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMarkWro.Size = New System.Drawing.Size(185, 18)
        Me.chkMarkWro.TabIndex = 6
        Me.chkMarkWro.Text = "Falsche Altern{{ativen}}.§02267§"
        Me.chkMarkWro.UseVisualStyleBackColor = False
        Me.chkMarkWro.Visible = False
        '
        'chkMarkPhr
        '
        Me.chkMarkPhr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMarkPhr.AutoSize = True
        Me.chkMarkPhr.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMarkPhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMarkPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarkPhr.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMarkPhr.Location = New System.Drawing.Point(8, 76)
        Me.chkMarkPhr.Name = "chkMarkPhr"
        Me.chkMarkPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMarkPhr.Size = New System.Drawing.Size(96, 18)
        Me.chkMarkPhr.TabIndex = 3
        Me.chkMarkPhr.Text = "Sätze§02268§"
        Me.chkMarkPhr.UseVisualStyleBackColor = False
        '
        'vsbNum
        '
        Me.vsbNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbNum.LargeChange = 1
        Me.vsbNum.Location = New System.Drawing.Point(759, 7)
        Me.vsbNum.Maximum = 1
        Me.vsbNum.Minimum = 1
        Me.vsbNum.Name = "vsbNum"
        Me.vsbNum.Size = New System.Drawing.Size(17, 142)
        Me.vsbNum.TabIndex = 3
        Me.vsbNum.TabStop = True
        Me.vsbNum.Value = 1
        '
        'vsbView_1
        '
        Me.vsbView_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.vsbView_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbView_1.LargeChange = 1
        Me.vsbView_1.Location = New System.Drawing.Point(214, 8)
        Me.vsbView_1.Maximum = 32767
        Me.vsbView_1.Name = "vsbView_1"
        Me.vsbView_1.Size = New System.Drawing.Size(13, 141)
        Me.vsbView_1.TabIndex = 0
        Me.vsbView_1.Visible = False
        '
        'vsbView_2
        '
        Me.vsbView_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbView_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbView_2.LargeChange = 1
        Me.vsbView_2.Location = New System.Drawing.Point(442, 8)
        Me.vsbView_2.Maximum = 32767
        Me.vsbView_2.Name = "vsbView_2"
        Me.vsbView_2.Size = New System.Drawing.Size(13, 141)
        Me.vsbView_2.TabIndex = 1
        Me.vsbView_2.Visible = False
        '
        'picView_2
        '
        Me.picView_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picView_2.BackColor = System.Drawing.SystemColors.Window
        Me.picView_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.picView_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picView_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picView_2.Location = New System.Drawing.Point(235, 8)
        Me.picView_2.Name = "picView_2"
        Me.picView_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picView_2.Size = New System.Drawing.Size(207, 141)
        Me.picView_2.TabIndex = 83
        Me.picView_2.TabStop = False
        '
        'picView_1
        '
        Me.picView_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picView_1.BackColor = System.Drawing.SystemColors.Window
        Me.picView_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picView_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picView_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picView_1.Location = New System.Drawing.Point(8, 8)
        Me.picView_1.Name = "picView_1"
        Me.picView_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picView_1.Size = New System.Drawing.Size(206, 141)
        Me.picView_1.TabIndex = 81
        Me.picView_1.TabStop = False
        '
        'lstMed
        '
        Me.lstMed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMed.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstMed.FormattingEnabled = True
        Me.lstMed.IntegralHeight = False
        Me.lstMed.ItemHeight = 14
        Me.lstMed.Location = New System.Drawing.Point(586, 32)
        Me.lstMed.Name = "lstMed"
        Me.lstMed.Size = New System.Drawing.Size(192, 264)
        Me.lstMed.TabIndex = 3
        '
        'txtMedPath
        '
        Me.txtMedPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMedPath.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtMedPath.Location = New System.Drawing.Point(586, 8)
        Me.txtMedPath.Name = "txtMedPath"
        Me.txtMedPath.ReadOnly = True
        Me.txtMedPath.Size = New System.Drawing.Size(152, 20)
        Me.txtMedPath.TabIndex = 1
        '
        'frmMedia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(784, 530)
        Me.Controls.Add(Me.spcMedia)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(-1, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(625, 440)
        Me.Name = "frmMedia"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tabMedia.ResumeLayout(False)
        Me.tpgMedia_0.ResumeLayout(False)
        Me.pnlControls.ResumeLayout(False)
        Me.pnlOptAud.ResumeLayout(False)
        Me.pnlOptAud.PerformLayout()
        CType(Me.picOscillation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgMedia_1.ResumeLayout(False)
        Me.pnlOptPic.ResumeLayout(False)
        Me.pnlOptPic.PerformLayout()
        Me.pnlPic.ResumeLayout(False)
        CType(Me.picDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgMedia_2.ResumeLayout(False)
        Me.pnlOptVid.ResumeLayout(False)
        Me.pnlOptVid.PerformLayout()
        CType(Me.picVideo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgMedia_3.ResumeLayout(False)
        Me.tpgMedia_3.PerformLayout()
        Me.pnlOptTxt.ResumeLayout(False)
        Me.pnlOptTxt.PerformLayout()
        Me.tpgMedia_4.ResumeLayout(False)
        Me.tpgMedia_4.PerformLayout()
        Me.pnlOptPho.ResumeLayout(False)
        Me.pnlOptPho.PerformLayout()
        CType(Me.picPhonEx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMedia.Panel1.ResumeLayout(False)
        Me.spcMedia.Panel2.ResumeLayout(False)
        Me.spcMedia.Panel2.PerformLayout()
        Me.spcMedia.ResumeLayout(False)
        Me.pnlMark.ResumeLayout(False)
        Me.pnlMark.PerformLayout()
        CType(Me.picView_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picView_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
