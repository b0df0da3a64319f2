Partial Friend Class frmMediaCompose
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich!
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkUseRigForEndings = New System.Windows.Forms.CheckBox
        Me.cmdRefTableAddFile = New System.Windows.Forms.Button
        Me.cmdRefTableAddClipboard = New System.Windows.Forms.Button
        Me.cmdRefTableAddFilenames = New System.Windows.Forms.Button
        Me.cmdRefTableClear = New System.Windows.Forms.Button
        Me.cboConvertAudioFormat = New System.Windows.Forms.ComboBox
        Me.cmdRefTableDelEntry = New System.Windows.Forms.Button
        Me.txtSpeakerPriority = New System.Windows.Forms.TextBox
        Me.chkConvertAudio = New System.Windows.Forms.CheckBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cboLang = New System.Windows.Forms.ComboBox
        Me.lstSourceVF = New System.Windows.Forms.CheckedListBox
        Me.pnlLinType = New System.Windows.Forms.Panel
        Me.lblLinTypePhr = New System.Windows.Forms.Label
        Me.lblLinTypeWrd = New System.Windows.Forms.Label
        Me.lblLinType = New System.Windows.Forms.Label
        Me.lblUseRigForEndings = New System.Windows.Forms.Label
        Me.chkPhrGap = New System.Windows.Forms.CheckBox
        Me.chkWrdGap = New System.Windows.Forms.CheckBox
        Me.chkPhrLinNormal = New System.Windows.Forms.CheckBox
        Me.chkPhrLinComment = New System.Windows.Forms.CheckBox
        Me.chkPhrLinForm = New System.Windows.Forms.CheckBox
        Me.chkPhrAddInfo = New System.Windows.Forms.CheckBox
        Me.chkWrdLinNormal = New System.Windows.Forms.CheckBox
        Me.chkWrdLinComment = New System.Windows.Forms.CheckBox
        Me.chkWrdLinForm = New System.Windows.Forms.CheckBox
        Me.chkWrdAddInfo = New System.Windows.Forms.CheckBox
        Me.chkSeparateTWordAndTSent = New System.Windows.Forms.CheckBox
        Me.cmdStart = New System.Windows.Forms.Button
        Me.lblVFiles = New System.Windows.Forms.Label
        Me.cboVersion = New System.Windows.Forms.ComboBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.cboProduct = New System.Windows.Forms.ComboBox
        Me.lblProduct = New System.Windows.Forms.Label
        Me.cboProductType = New System.Windows.Forms.ComboBox
        Me.lblProductType = New System.Windows.Forms.Label
        Me.txtDestFileTools = New System.Windows.Forms.TextBox
        Me.lblDestFile = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.cmdAllSourceVF = New System.Windows.Forms.Button
        Me.cmdNoneSourceVF = New System.Windows.Forms.Button
        Me.pnlLanguage = New System.Windows.Forms.Panel
        Me.lblLang = New System.Windows.Forms.Label
        Me.cboSource = New System.Windows.Forms.ComboBox
        Me.lblSource = New System.Windows.Forms.Label
        Me.cboMedType = New System.Windows.Forms.ComboBox
        Me.lblMedType = New System.Windows.Forms.Label
        Me.cboFilter = New System.Windows.Forms.ComboBox
        Me.lblFilter = New System.Windows.Forms.Label
        Me.cmdPrefs = New System.Windows.Forms.Button
        Me.lstIgnore = New System.Windows.Forms.CheckedListBox
        Me.lblAvoidTwins = New System.Windows.Forms.Label
        Me.chkIgnore = New System.Windows.Forms.CheckBox
        Me.cmdIgnoreAll = New System.Windows.Forms.Button
        Me.cmdIgnoreNone = New System.Windows.Forms.Button
        Me.cmdDatabasePathChange = New System.Windows.Forms.Button
        Me.txtDatabasePath = New System.Windows.Forms.TextBox
        Me.lblDatabasePath = New System.Windows.Forms.Label
        Me.fbdSource = New System.Windows.Forms.FolderBrowserDialog
        Me.lblVFs = New System.Windows.Forms.Label
        Me.errError = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlAudio = New System.Windows.Forms.Panel
        Me.chkAudioNormalize = New System.Windows.Forms.CheckBox
        Me.chkAudioCompress = New System.Windows.Forms.CheckBox
        Me.chkAudioCut = New System.Windows.Forms.CheckBox
        Me.tabCompose = New System.Windows.Forms.TabControl
        Me.tpgSourceVF = New System.Windows.Forms.TabPage
        Me.txtVFNewSuffix = New System.Windows.Forms.TextBox
        Me.chkVFNewSuffix = New System.Windows.Forms.CheckBox
        Me.lblVFNewSuffixInfo = New System.Windows.Forms.Label
        Me.txtSourceVFInfo = New System.Windows.Forms.TextBox
        Me.tpgSourceRefTable = New System.Windows.Forms.TabPage
        Me.cmdMedPathChange = New System.Windows.Forms.Button
        Me.lblMedPath = New System.Windows.Forms.Label
        Me.txtMedPath = New System.Windows.Forms.TextBox
        Me.lvwRefTable = New System.Windows.Forms.ListView
        Me.lblRefTable = New System.Windows.Forms.Label
        Me.tpgSourceMedColl = New System.Windows.Forms.TabPage
        Me.chkSourceMedCollFilter = New System.Windows.Forms.CheckBox
        Me.pnlFilter = New System.Windows.Forms.Panel
        Me.cmdFilterReset = New System.Windows.Forms.Button
        Me.cboFilterBookmark = New System.Windows.Forms.ComboBox
        Me.lblFilterBookmark = New System.Windows.Forms.Label
        Me.cboFilterDeleted = New System.Windows.Forms.ComboBox
        Me.lblFilterDeleted = New System.Windows.Forms.Label
        Me.cboFilterTested = New System.Windows.Forms.ComboBox
        Me.lblFilterTested = New System.Windows.Forms.Label
        Me.txtFilterDateMax = New System.Windows.Forms.TextBox
        Me.chkFilterDateMax = New System.Windows.Forms.CheckBox
        Me.txtFilterDateMin = New System.Windows.Forms.TextBox
        Me.lblFilterDate = New System.Windows.Forms.Label
        Me.chkFilterDateMin = New System.Windows.Forms.CheckBox
        Me.txtFilterTextMax = New System.Windows.Forms.TextBox
        Me.chkFilterTextMax = New System.Windows.Forms.CheckBox
        Me.txtFilterTextMin = New System.Windows.Forms.TextBox
        Me.cboFilterText = New System.Windows.Forms.ComboBox
        Me.lblFilterText = New System.Windows.Forms.Label
        Me.lblFilterInfo = New System.Windows.Forms.Label
        Me.chkFilterTextMin = New System.Windows.Forms.CheckBox
        Me.lblSourceMedColl = New System.Windows.Forms.Label
        Me.lstSourceMedColl = New System.Windows.Forms.CheckedListBox
        Me.cmdAllSourceMedColl = New System.Windows.Forms.Button
        Me.cmdNoneSourceMedColl = New System.Windows.Forms.Button
        Me.tpgIgnore = New System.Windows.Forms.TabPage
        Me.chkIgnoreSimilar = New System.Windows.Forms.CheckBox
        Me.chkIgnoreIdentical = New System.Windows.Forms.CheckBox
        Me.optDestFileNew = New System.Windows.Forms.RadioButton
        Me.optDestFileAppend = New System.Windows.Forms.RadioButton
        Me.txtDestFileNew = New System.Windows.Forms.TextBox
        Me.cboDestFileAppend = New System.Windows.Forms.ComboBox
        Me.cboDestFileNewLocation = New System.Windows.Forms.ComboBox
        Me.pnlDatabase = New System.Windows.Forms.Panel
        Me.lblSpeakerPriority = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboAuthorType = New System.Windows.Forms.ComboBox
        Me.cboDestEntrySetDate = New System.Windows.Forms.ComboBox
        Me.lblDestEntrySetDate = New System.Windows.Forms.Label
        Me.cboDestEntrySetBookmark = New System.Windows.Forms.ComboBox
        Me.lblDestEntrySetBookmark = New System.Windows.Forms.Label
        Me.cboDestEntrySetDeleted = New System.Windows.Forms.ComboBox
        Me.lblDestEntrySetDeleted = New System.Windows.Forms.Label
        Me.cboDestEntrySetTested = New System.Windows.Forms.ComboBox
        Me.lblDestEntrySetTested = New System.Windows.Forms.Label
        Me.lblDestEntrySettings = New System.Windows.Forms.Label
        Me.tabDest = New System.Windows.Forms.TabControl
        Me.tpgDestMedColl = New System.Windows.Forms.TabPage
        Me.tpgDestMedCollTools = New System.Windows.Forms.TabPage
        Me.tpgDestEntrySettings = New System.Windows.Forms.TabPage
        Me.pnlLinType.SuspendLayout()
        Me.pnlLanguage.SuspendLayout()
        CType(Me.errError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAudio.SuspendLayout()
        Me.tabCompose.SuspendLayout()
        Me.tpgSourceVF.SuspendLayout()
        Me.tpgSourceRefTable.SuspendLayout()
        Me.tpgSourceMedColl.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        Me.tpgIgnore.SuspendLayout()
        Me.pnlDatabase.SuspendLayout()
        Me.tabDest.SuspendLayout()
        Me.tpgDestMedColl.SuspendLayout()
        Me.tpgDestMedCollTools.SuspendLayout()
        Me.tpgDestEntrySettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkUseRigForEndings
        '
        Me.chkUseRigForEndings.AutoSize = True
        Me.chkUseRigForEndings.Checked = True
        Me.chkUseRigForEndings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseRigForEndings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkUseRigForEndings.Location = New System.Drawing.Point(8, 188)
        Me.chkUseRigForEndings.Name = "chkUseRigForEndings"
        Me.chkUseRigForEndings.Size = New System.Drawing.Size(259, 18)
        Me.chkUseRigForEndings.TabIndex = 14
        Me.chkUseRigForEndings.Text = "Richtige Alternative als Text verwenden§07752§"
        Me.ToolTip1.SetToolTip(Me.chkUseRigForEndings, "Wenn eine Eingabezeile mit '-' beginnt (z.B. 'Bildschirm, -s'), wird die zugehörig" & _
                "e Richtige Alternative als 'Textvorlage' der Vertonung verwendet§07753§")
        Me.chkUseRigForEndings.UseVisualStyleBackColor = True
        '
        'cmdRefTableAddFile
        '
        Me.cmdRefTableAddFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefTableAddFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRefTableAddFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRefTableAddFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefTableAddFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRefTableAddFile.Location = New System.Drawing.Point(239, 112)
        Me.cmdRefTableAddFile.Name = "cmdRefTableAddFile"
        Me.cmdRefTableAddFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRefTableAddFile.Size = New System.Drawing.Size(160, 25)
        Me.cmdRefTableAddFile.TabIndex = 5
        Me.cmdRefTableAddFile.Text = "Textdatei ergänzen§07754§"
        Me.ToolTip1.SetToolTip(Me.cmdRefTableAddFile, "Ergänzt Zuordnungen (Text -> Dateiname) aus einer Textdatei (Format: Text<TAB>Date" & _
                "iname<ENTER>)§07755§")
        Me.cmdRefTableAddFile.UseVisualStyleBackColor = False
        '
        'cmdRefTableAddClipboard
        '
        Me.cmdRefTableAddClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefTableAddClipboard.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRefTableAddClipboard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRefTableAddClipboard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefTableAddClipboard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRefTableAddClipboard.Location = New System.Drawing.Point(239, 144)
        Me.cmdRefTableAddClipboard.Name = "cmdRefTableAddClipboard"
        Me.cmdRefTableAddClipboard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRefTableAddClipboard.Size = New System.Drawing.Size(160, 25)
        Me.cmdRefTableAddClipboard.TabIndex = 6
        Me.cmdRefTableAddClipboard.Text = "Zwischenablage ergänzen§07756§"
        Me.ToolTip1.SetToolTip(Me.cmdRefTableAddClipboard, "Ergänzt Zuordnungen (Text -> Dateiname) aus der Zwischenablage (Format: Text<TAB>" & _
                "Dateiname<ENTER>)§07757§")
        Me.cmdRefTableAddClipboard.UseVisualStyleBackColor = False
        '
        'cmdRefTableAddFilenames
        '
        Me.cmdRefTableAddFilenames.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefTableAddFilenames.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRefTableAddFilenames.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRefTableAddFilenames.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefTableAddFilenames.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRefTableAddFilenames.Location = New System.Drawing.Point(239, 176)
        Me.cmdRefTableAddFilenames.Name = "cmdRefTableAddFilenames"
        Me.cmdRefTableAddFilenames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRefTableAddFilenames.Size = New System.Drawing.Size(160, 25)
        Me.cmdRefTableAddFilenames.TabIndex = 7
        Me.cmdRefTableAddFilenames.Text = "Dateinamen verwenden§07758§"
        Me.ToolTip1.SetToolTip(Me.cmdRefTableAddFilenames, "Ermittelt den Zuordnungstext aus den Dateinamen der Media-Dateien (z.B. 'Haus' au" & _
                "s 'Haus.wav') im angegebenen Quellordner§07759§")
        Me.cmdRefTableAddFilenames.UseVisualStyleBackColor = False
        '
        'cmdRefTableClear
        '
        Me.cmdRefTableClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefTableClear.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRefTableClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRefTableClear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefTableClear.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRefTableClear.Location = New System.Drawing.Point(239, 321)
        Me.cmdRefTableClear.Name = "cmdRefTableClear"
        Me.cmdRefTableClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRefTableClear.Size = New System.Drawing.Size(160, 25)
        Me.cmdRefTableClear.TabIndex = 9
        Me.cmdRefTableClear.Text = "Liste löschen§07760§"
        Me.ToolTip1.SetToolTip(Me.cmdRefTableClear, "Löscht alle Einträge der Zuordnungstabelle§07761§")
        Me.cmdRefTableClear.UseVisualStyleBackColor = False
        '
        'cboConvertAudioFormat
        '
        Me.cboConvertAudioFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboConvertAudioFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConvertAudioFormat.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboConvertAudioFormat.FormattingEnabled = True
        Me.cboConvertAudioFormat.Location = New System.Drawing.Point(24, 33)
        Me.cboConvertAudioFormat.Name = "cboConvertAudioFormat"
        Me.cboConvertAudioFormat.Size = New System.Drawing.Size(256, 22)
        Me.cboConvertAudioFormat.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboConvertAudioFormat, "Stellen Sie hier ein, ob nur Vertonungen, die im WAV-Format vorliegen, geschnitten" & _
                " oder normalisiert werden sollen, oder ob auch MP3-Dateien decodiert und veränd" & _
                "ert werden sollen§07762§")
        '
        'cmdRefTableDelEntry
        '
        Me.cmdRefTableDelEntry.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefTableDelEntry.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRefTableDelEntry.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRefTableDelEntry.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefTableDelEntry.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRefTableDelEntry.Location = New System.Drawing.Point(239, 289)
        Me.cmdRefTableDelEntry.Name = "cmdRefTableDelEntry"
        Me.cmdRefTableDelEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRefTableDelEntry.Size = New System.Drawing.Size(160, 25)
        Me.cmdRefTableDelEntry.TabIndex = 8
        Me.cmdRefTableDelEntry.Text = "Markierte Einträge löschen§07763§"
        Me.ToolTip1.SetToolTip(Me.cmdRefTableDelEntry, "Löscht die markierten Einträge der Zuordnungstabelle§07764§")
        Me.cmdRefTableDelEntry.UseVisualStyleBackColor = False
        '
        'txtSpeakerPriority
        '
        Me.txtSpeakerPriority.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeakerPriority.BackColor = System.Drawing.SystemColors.Control
        Me.txtSpeakerPriority.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtSpeakerPriority.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSpeakerPriority.Location = New System.Drawing.Point(88, 77)
        Me.txtSpeakerPriority.Name = "txtSpeakerPriority"
        Me.txtSpeakerPriority.Size = New System.Drawing.Size(214, 20)
        Me.txtSpeakerPriority.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtSpeakerPriority, "Geben Sie hier mit Komma getrennt die Namen der Sprecher ein, deren Vertonungen b" & _
                "evorzugt verwendet werden sollen§09165§")
        '
        'chkConvertAudio
        '
        Me.chkConvertAudio.AutoSize = True
        Me.chkConvertAudio.Checked = True
        Me.chkConvertAudio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkConvertAudio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkConvertAudio.Location = New System.Drawing.Point(8, 8)
        Me.chkConvertAudio.Name = "chkConvertAudio"
        Me.chkConvertAudio.Size = New System.Drawing.Size(237, 18)
        Me.chkConvertAudio.TabIndex = 0
        Me.chkConvertAudio.Text = "Audio-Dateien nachbearbeiten:§07765§"
        Me.chkConvertAudio.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(683, 473)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "S&chließen§07345§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cboLang
        '
        Me.cboLang.DropDownHeight = 480
        Me.cboLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboLang.FormattingEnabled = True
        Me.cboLang.IntegralHeight = False
        Me.cboLang.Location = New System.Drawing.Point(320, 37)
        Me.cboLang.Name = "cboLang"
        Me.cboLang.Size = New System.Drawing.Size(152, 22)
        Me.cboLang.TabIndex = 4
        '
        'lstSourceVF
        '
        Me.lstSourceVF.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSourceVF.CheckOnClick = True
        Me.lstSourceVF.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstSourceVF.FormattingEnabled = True
        Me.lstSourceVF.IntegralHeight = False
        Me.lstSourceVF.Location = New System.Drawing.Point(16, 40)
        Me.lstSourceVF.Name = "lstSourceVF"
        Me.lstSourceVF.Size = New System.Drawing.Size(111, 234)
        Me.lstSourceVF.TabIndex = 1
        '
        'pnlLinType
        '
        Me.pnlLinType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLinType.Controls.Add(Me.lblLinTypePhr)
        Me.pnlLinType.Controls.Add(Me.lblLinTypeWrd)
        Me.pnlLinType.Controls.Add(Me.lblLinType)
        Me.pnlLinType.Controls.Add(Me.lblUseRigForEndings)
        Me.pnlLinType.Controls.Add(Me.chkPhrGap)
        Me.pnlLinType.Controls.Add(Me.chkUseRigForEndings)
        Me.pnlLinType.Controls.Add(Me.chkWrdGap)
        Me.pnlLinType.Controls.Add(Me.chkPhrLinNormal)
        Me.pnlLinType.Controls.Add(Me.chkPhrLinComment)
        Me.pnlLinType.Controls.Add(Me.chkPhrLinForm)
        Me.pnlLinType.Controls.Add(Me.chkPhrAddInfo)
        Me.pnlLinType.Controls.Add(Me.chkWrdLinNormal)
        Me.pnlLinType.Controls.Add(Me.chkWrdLinComment)
        Me.pnlLinType.Controls.Add(Me.chkWrdLinForm)
        Me.pnlLinType.Controls.Add(Me.chkWrdAddInfo)
        Me.pnlLinType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlLinType.Location = New System.Drawing.Point(143, 8)
        Me.pnlLinType.Name = "pnlLinType"
        Me.pnlLinType.Size = New System.Drawing.Size(264, 208)
        Me.pnlLinType.TabIndex = 4
        Me.pnlLinType.Visible = False
        '
        'lblLinTypePhr
        '
        Me.lblLinTypePhr.AutoSize = True
        Me.lblLinTypePhr.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinTypePhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinTypePhr.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLinTypePhr.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinTypePhr.Location = New System.Drawing.Point(136, 36)
        Me.lblLinTypePhr.Name = "lblLinTypePhr"
        Me.lblLinTypePhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinTypePhr.Size = New System.Drawing.Size(100, 14)
        Me.lblLinTypePhr.TabIndex = 7
        Me.lblLinTypePhr.Text = "Im Satzteil:§07347§"
        '
        'lblLinTypeWrd
        '
        Me.lblLinTypeWrd.AutoSize = True
        Me.lblLinTypeWrd.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinTypeWrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinTypeWrd.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLinTypeWrd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinTypeWrd.Location = New System.Drawing.Point(8, 36)
        Me.lblLinTypeWrd.Name = "lblLinTypeWrd"
        Me.lblLinTypeWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinTypeWrd.Size = New System.Drawing.Size(125, 14)
        Me.lblLinTypeWrd.TabIndex = 1
        Me.lblLinTypeWrd.Text = "Im Stichwortteil:§07348§"
        '
        'lblLinType
        '
        Me.lblLinType.AutoSize = True
        Me.lblLinType.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLinType.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinType.Location = New System.Drawing.Point(8, 8)
        Me.lblLinType.Name = "lblLinType"
        Me.lblLinType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinType.Size = New System.Drawing.Size(220, 14)
        Me.lblLinType.TabIndex = 0
        Me.lblLinType.Text = "Textteile mit Media-Verweisen:§07766§"
        '
        'lblUseRigForEndings
        '
        Me.lblUseRigForEndings.AutoSize = True
        Me.lblUseRigForEndings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUseRigForEndings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUseRigForEndings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblUseRigForEndings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUseRigForEndings.Location = New System.Drawing.Point(8, 168)
        Me.lblUseRigForEndings.Name = "lblUseRigForEndings"
        Me.lblUseRigForEndings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUseRigForEndings.Size = New System.Drawing.Size(240, 14)
        Me.lblUseRigForEndings.TabIndex = 13
        Me.lblUseRigForEndings.Text = "Falls vertonter Text mit einem '-' beginnt:§07767§"
        '
        'chkPhrGap
        '
        Me.chkPhrGap.AutoSize = True
        Me.chkPhrGap.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhrGap.Checked = True
        Me.chkPhrGap.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhrGap.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhrGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhrGap.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhrGap.Location = New System.Drawing.Point(136, 76)
        Me.chkPhrGap.Name = "chkPhrGap"
        Me.chkPhrGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhrGap.Size = New System.Drawing.Size(103, 18)
        Me.chkPhrGap.TabIndex = 9
        Me.chkPhrGap.Text = "Lücken§07350§"
        Me.chkPhrGap.UseVisualStyleBackColor = False
        '
        'chkWrdGap
        '
        Me.chkWrdGap.AutoSize = True
        Me.chkWrdGap.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrdGap.Checked = True
        Me.chkWrdGap.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWrdGap.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrdGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrdGap.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrdGap.Location = New System.Drawing.Point(8, 76)
        Me.chkWrdGap.Name = "chkWrdGap"
        Me.chkWrdGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrdGap.Size = New System.Drawing.Size(103, 18)
        Me.chkWrdGap.TabIndex = 3
        Me.chkWrdGap.Text = "Lücken§07351§"
        Me.chkWrdGap.UseVisualStyleBackColor = False
        '
        'chkPhrLinNormal
        '
        Me.chkPhrLinNormal.AutoSize = True
        Me.chkPhrLinNormal.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhrLinNormal.Checked = True
        Me.chkPhrLinNormal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhrLinNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhrLinNormal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkPhrLinNormal.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhrLinNormal.Location = New System.Drawing.Point(136, 56)
        Me.chkPhrLinNormal.Name = "chkPhrLinNormal"
        Me.chkPhrLinNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhrLinNormal.Size = New System.Drawing.Size(98, 18)
        Me.chkPhrLinNormal.TabIndex = 8
        Me.chkPhrLinNormal.Text = "Sätze§07352§"
        Me.chkPhrLinNormal.UseVisualStyleBackColor = False
        '
        'chkPhrLinComment
        '
        Me.chkPhrLinComment.AutoSize = True
        Me.chkPhrLinComment.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhrLinComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhrLinComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhrLinComment.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhrLinComment.Location = New System.Drawing.Point(136, 116)
        Me.chkPhrLinComment.Name = "chkPhrLinComment"
        Me.chkPhrLinComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhrLinComment.Size = New System.Drawing.Size(135, 18)
        Me.chkPhrLinComment.TabIndex = 11
        Me.chkPhrLinComment.Text = "Anmerkungen§07353§"
        Me.chkPhrLinComment.UseVisualStyleBackColor = False
        '
        'chkPhrLinForm
        '
        Me.chkPhrLinForm.AutoSize = True
        Me.chkPhrLinForm.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhrLinForm.Checked = True
        Me.chkPhrLinForm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhrLinForm.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhrLinForm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhrLinForm.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhrLinForm.Location = New System.Drawing.Point(136, 96)
        Me.chkPhrLinForm.Name = "chkPhrLinForm"
        Me.chkPhrLinForm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhrLinForm.Size = New System.Drawing.Size(111, 18)
        Me.chkPhrLinForm.TabIndex = 10
        Me.chkPhrLinForm.Text = "Übungen§07354§"
        Me.chkPhrLinForm.UseVisualStyleBackColor = False
        '
        'chkPhrAddInfo
        '
        Me.chkPhrAddInfo.AutoSize = True
        Me.chkPhrAddInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhrAddInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhrAddInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhrAddInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhrAddInfo.Location = New System.Drawing.Point(136, 136)
        Me.chkPhrAddInfo.Name = "chkPhrAddInfo"
        Me.chkPhrAddInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhrAddInfo.Size = New System.Drawing.Size(116, 18)
        Me.chkPhrAddInfo.TabIndex = 12
        Me.chkPhrAddInfo.Text = "Lernhilfen§07355§"
        Me.chkPhrAddInfo.UseVisualStyleBackColor = False
        '
        'chkWrdLinNormal
        '
        Me.chkWrdLinNormal.AutoSize = True
        Me.chkWrdLinNormal.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrdLinNormal.Checked = True
        Me.chkWrdLinNormal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWrdLinNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrdLinNormal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkWrdLinNormal.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrdLinNormal.Location = New System.Drawing.Point(8, 56)
        Me.chkWrdLinNormal.Name = "chkWrdLinNormal"
        Me.chkWrdLinNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrdLinNormal.Size = New System.Drawing.Size(133, 18)
        Me.chkWrdLinNormal.TabIndex = 2
        Me.chkWrdLinNormal.Text = "Stichwörter§07356§"
        Me.chkWrdLinNormal.UseVisualStyleBackColor = False
        '
        'chkWrdLinComment
        '
        Me.chkWrdLinComment.AutoSize = True
        Me.chkWrdLinComment.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrdLinComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrdLinComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrdLinComment.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrdLinComment.Location = New System.Drawing.Point(8, 116)
        Me.chkWrdLinComment.Name = "chkWrdLinComment"
        Me.chkWrdLinComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrdLinComment.Size = New System.Drawing.Size(135, 18)
        Me.chkWrdLinComment.TabIndex = 5
        Me.chkWrdLinComment.Text = "Anmerkungen§07357§"
        Me.chkWrdLinComment.UseVisualStyleBackColor = False
        '
        'chkWrdLinForm
        '
        Me.chkWrdLinForm.AutoSize = True
        Me.chkWrdLinForm.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrdLinForm.Checked = True
        Me.chkWrdLinForm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWrdLinForm.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrdLinForm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrdLinForm.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrdLinForm.Location = New System.Drawing.Point(8, 96)
        Me.chkWrdLinForm.Name = "chkWrdLinForm"
        Me.chkWrdLinForm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrdLinForm.Size = New System.Drawing.Size(104, 18)
        Me.chkWrdLinForm.TabIndex = 4
        Me.chkWrdLinForm.Text = "Formen§07358§"
        Me.chkWrdLinForm.UseVisualStyleBackColor = False
        '
        'chkWrdAddInfo
        '
        Me.chkWrdAddInfo.AutoSize = True
        Me.chkWrdAddInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrdAddInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrdAddInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrdAddInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrdAddInfo.Location = New System.Drawing.Point(8, 136)
        Me.chkWrdAddInfo.Name = "chkWrdAddInfo"
        Me.chkWrdAddInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrdAddInfo.Size = New System.Drawing.Size(116, 18)
        Me.chkWrdAddInfo.TabIndex = 6
        Me.chkWrdAddInfo.Text = "Lernhilfen§07359§"
        Me.chkWrdAddInfo.UseVisualStyleBackColor = False
        '
        'chkSeparateTWordAndTSent
        '
        Me.chkSeparateTWordAndTSent.AutoSize = True
        Me.chkSeparateTWordAndTSent.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSeparateTWordAndTSent.Checked = True
        Me.chkSeparateTWordAndTSent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSeparateTWordAndTSent.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSeparateTWordAndTSent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSeparateTWordAndTSent.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSeparateTWordAndTSent.Location = New System.Drawing.Point(12, 120)
        Me.chkSeparateTWordAndTSent.Name = "chkSeparateTWordAndTSent"
        Me.chkSeparateTWordAndTSent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSeparateTWordAndTSent.Size = New System.Drawing.Size(220, 18)
        Me.chkSeparateTWordAndTSent.TabIndex = 9
        Me.chkSeparateTWordAndTSent.Text = "Stichwörter und Sätze getrennt§07360§"
        Me.chkSeparateTWordAndTSent.UseVisualStyleBackColor = False
        Me.chkSeparateTWordAndTSent.Visible = False
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Enabled = False
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStart.Location = New System.Drawing.Point(459, 473)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(224, 25)
        Me.cmdStart.TabIndex = 7
        Me.cmdStart.Text = "#"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'lblVFiles
        '
        Me.lblVFiles.AutoSize = True
        Me.lblVFiles.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVFiles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblVFiles.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVFiles.Location = New System.Drawing.Point(8, 12)
        Me.lblVFiles.Name = "lblVFiles"
        Me.lblVFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVFiles.Size = New System.Drawing.Size(270, 14)
        Me.lblVFiles.TabIndex = 0
        Me.lblVFiles.Text = "Media-Sammlung zusammenstellen für:§07362§"
        '
        'cboVersion
        '
        Me.cboVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVersion.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboVersion.FormattingEnabled = True
        Me.cboVersion.Location = New System.Drawing.Point(92, 16)
        Me.cboVersion.Name = "cboVersion"
        Me.cboVersion.Size = New System.Drawing.Size(208, 22)
        Me.cboVersion.TabIndex = 2
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVersion.Location = New System.Drawing.Point(12, 16)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersion.Size = New System.Drawing.Size(89, 14)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "Version:§07363§"
        '
        'cboProduct
        '
        Me.cboProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProduct.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboProduct.FormattingEnabled = True
        Me.cboProduct.Location = New System.Drawing.Point(92, 64)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(208, 22)
        Me.cboProduct.TabIndex = 6
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblProduct.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProduct.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblProduct.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblProduct.Location = New System.Drawing.Point(12, 64)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProduct.Size = New System.Drawing.Size(88, 14)
        Me.lblProduct.TabIndex = 5
        Me.lblProduct.Text = "Produkt:§07364§"
        '
        'cboProductType
        '
        Me.cboProductType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProductType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboProductType.FormattingEnabled = True
        Me.cboProductType.Location = New System.Drawing.Point(92, 40)
        Me.cboProductType.Name = "cboProductType"
        Me.cboProductType.Size = New System.Drawing.Size(208, 22)
        Me.cboProductType.TabIndex = 4
        '
        'lblProductType
        '
        Me.lblProductType.AutoSize = True
        Me.lblProductType.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblProductType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProductType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblProductType.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblProductType.Location = New System.Drawing.Point(12, 40)
        Me.lblProductType.Name = "lblProductType"
        Me.lblProductType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProductType.Size = New System.Drawing.Size(101, 14)
        Me.lblProductType.TabIndex = 3
        Me.lblProductType.Text = "Produktart:§07365§"
        '
        'txtDestFileTools
        '
        Me.txtDestFileTools.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestFileTools.Location = New System.Drawing.Point(92, 88)
        Me.txtDestFileTools.Name = "txtDestFileTools"
        Me.txtDestFileTools.ReadOnly = True
        Me.txtDestFileTools.Size = New System.Drawing.Size(208, 20)
        Me.txtDestFileTools.TabIndex = 8
        '
        'lblDestFile
        '
        Me.lblDestFile.AutoSize = True
        Me.lblDestFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDestFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDestFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDestFile.Location = New System.Drawing.Point(12, 88)
        Me.lblDestFile.Name = "lblDestFile"
        Me.lblDestFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestFile.Size = New System.Drawing.Size(92, 14)
        Me.lblDestFile.TabIndex = 7
        Me.lblDestFile.Text = "Zieldatei:§07366§"
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatus.Location = New System.Drawing.Point(16, 505)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(144, 14)
        Me.lblStatus.TabIndex = 9
        Me.lblStatus.Text = "V+dateien einlesen:§07368§"
        '
        'cmdAllSourceVF
        '
        Me.cmdAllSourceVF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAllSourceVF.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAllSourceVF.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAllSourceVF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAllSourceVF.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAllSourceVF.Location = New System.Drawing.Point(16, 280)
        Me.cmdAllSourceVF.Name = "cmdAllSourceVF"
        Me.cmdAllSourceVF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAllSourceVF.Size = New System.Drawing.Size(56, 25)
        Me.cmdAllSourceVF.TabIndex = 2
        Me.cmdAllSourceVF.Text = "&Alle {{V+dateien}}§07369§"
        Me.cmdAllSourceVF.UseVisualStyleBackColor = False
        '
        'cmdNoneSourceVF
        '
        Me.cmdNoneSourceVF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNoneSourceVF.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdNoneSourceVF.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNoneSourceVF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNoneSourceVF.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdNoneSourceVF.Location = New System.Drawing.Point(72, 280)
        Me.cmdNoneSourceVF.Name = "cmdNoneSourceVF"
        Me.cmdNoneSourceVF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNoneSourceVF.Size = New System.Drawing.Size(56, 25)
        Me.cmdNoneSourceVF.TabIndex = 3
        Me.cmdNoneSourceVF.Text = "&Keine {{V+datei}}§07370§"
        Me.cmdNoneSourceVF.UseVisualStyleBackColor = False
        '
        'pnlLanguage
        '
        Me.pnlLanguage.Controls.Add(Me.cboLang)
        Me.pnlLanguage.Controls.Add(Me.lblLang)
        Me.pnlLanguage.Controls.Add(Me.cboSource)
        Me.pnlLanguage.Controls.Add(Me.lblSource)
        Me.pnlLanguage.Controls.Add(Me.cboMedType)
        Me.pnlLanguage.Controls.Add(Me.lblMedType)
        Me.pnlLanguage.Controls.Add(Me.lblVFiles)
        Me.pnlLanguage.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlLanguage.Location = New System.Drawing.Point(16, 8)
        Me.pnlLanguage.Name = "pnlLanguage"
        Me.pnlLanguage.Size = New System.Drawing.Size(481, 96)
        Me.pnlLanguage.TabIndex = 0
        Me.pnlLanguage.Visible = False
        '
        'lblLang
        '
        Me.lblLang.AutoSize = True
        Me.lblLang.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLang.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLang.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLang.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLang.Location = New System.Drawing.Point(240, 40)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLang.Size = New System.Drawing.Size(93, 14)
        Me.lblLang.TabIndex = 3
        Me.lblLang.Text = "Sprache:§07346§"
        '
        'cboSource
        '
        Me.cboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSource.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboSource.FormattingEnabled = True
        Me.cboSource.Location = New System.Drawing.Point(88, 65)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(384, 22)
        Me.cboSource.TabIndex = 6
        '
        'lblSource
        '
        Me.lblSource.AutoSize = True
        Me.lblSource.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSource.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSource.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSource.Location = New System.Drawing.Point(8, 68)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSource.Size = New System.Drawing.Size(82, 14)
        Me.lblSource.TabIndex = 5
        Me.lblSource.Text = "Quelle:§07768§"
        '
        'cboMedType
        '
        Me.cboMedType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMedType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboMedType.FormattingEnabled = True
        Me.cboMedType.Location = New System.Drawing.Point(88, 37)
        Me.cboMedType.Name = "cboMedType"
        Me.cboMedType.Size = New System.Drawing.Size(128, 22)
        Me.cboMedType.TabIndex = 2
        '
        'lblMedType
        '
        Me.lblMedType.AutoSize = True
        Me.lblMedType.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMedType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMedType.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMedType.Location = New System.Drawing.Point(8, 40)
        Me.lblMedType.Name = "lblMedType"
        Me.lblMedType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedType.Size = New System.Drawing.Size(101, 14)
        Me.lblMedType.TabIndex = 1
        Me.lblMedType.Text = "Media-Typ:§07769§"
        '
        'cboFilter
        '
        Me.cboFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilter.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboFilter.FormattingEnabled = True
        Me.cboFilter.Location = New System.Drawing.Point(64, 29)
        Me.cboFilter.Name = "cboFilter"
        Me.cboFilter.Size = New System.Drawing.Size(240, 22)
        Me.cboFilter.TabIndex = 2
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilter.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblFilter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilter.Location = New System.Drawing.Point(8, 32)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilter.Size = New System.Drawing.Size(75, 14)
        Me.lblFilter.TabIndex = 1
        Me.lblFilter.Text = "Filter:§07770§"
        '
        'cmdPrefs
        '
        Me.cmdPrefs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrefs.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrefs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrefs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrefs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrefs.Location = New System.Drawing.Point(459, 440)
        Me.cmdPrefs.Name = "cmdPrefs"
        Me.cmdPrefs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrefs.Size = New System.Drawing.Size(108, 25)
        Me.cmdPrefs.TabIndex = 5
        Me.cmdPrefs.Text = "Zurücksetzen§07372§"
        Me.cmdPrefs.UseVisualStyleBackColor = False
        '
        'lstIgnore
        '
        Me.lstIgnore.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstIgnore.CheckOnClick = True
        Me.lstIgnore.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstIgnore.FormattingEnabled = True
        Me.lstIgnore.IntegralHeight = False
        Me.lstIgnore.Location = New System.Drawing.Point(16, 112)
        Me.lstIgnore.Name = "lstIgnore"
        Me.lstIgnore.Size = New System.Drawing.Size(111, 202)
        Me.lstIgnore.Sorted = True
        Me.lstIgnore.TabIndex = 4
        '
        'lblAvoidTwins
        '
        Me.lblAvoidTwins.AutoSize = True
        Me.lblAvoidTwins.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAvoidTwins.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAvoidTwins.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAvoidTwins.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAvoidTwins.Location = New System.Drawing.Point(16, 17)
        Me.lblAvoidTwins.Name = "lblAvoidTwins"
        Me.lblAvoidTwins.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAvoidTwins.Size = New System.Drawing.Size(409, 14)
        Me.lblAvoidTwins.TabIndex = 0
        Me.lblAvoidTwins.Text = "Doppelte Einträge verhindern: Media-Dateien NICHT hinzufügen, ...§07771§"
        '
        'chkIgnore
        '
        Me.chkIgnore.AutoSize = True
        Me.chkIgnore.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkIgnore.Checked = True
        Me.chkIgnore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnore.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkIgnore.Location = New System.Drawing.Point(16, 88)
        Me.chkIgnore.Name = "chkIgnore"
        Me.chkIgnore.Size = New System.Drawing.Size(506, 18)
        Me.chkIgnore.TabIndex = 3
        Me.chkIgnore.Text = "... wenn dasselbe Stichwort schon in einer der folgenden Media-Sammlungen enthalte" & _
            "n ist:§07772§"
        Me.chkIgnore.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkIgnore.UseVisualStyleBackColor = True
        '
        'cmdIgnoreAll
        '
        Me.cmdIgnoreAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIgnoreAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdIgnoreAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIgnoreAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIgnoreAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdIgnoreAll.Location = New System.Drawing.Point(16, 321)
        Me.cmdIgnoreAll.Name = "cmdIgnoreAll"
        Me.cmdIgnoreAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIgnoreAll.Size = New System.Drawing.Size(56, 25)
        Me.cmdIgnoreAll.TabIndex = 5
        Me.cmdIgnoreAll.Text = "Alle {{Media-Sammlungen}}§07773§"
        Me.cmdIgnoreAll.UseVisualStyleBackColor = False
        '
        'cmdIgnoreNone
        '
        Me.cmdIgnoreNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIgnoreNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdIgnoreNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIgnoreNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIgnoreNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdIgnoreNone.Location = New System.Drawing.Point(72, 321)
        Me.cmdIgnoreNone.Name = "cmdIgnoreNone"
        Me.cmdIgnoreNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIgnoreNone.Size = New System.Drawing.Size(56, 25)
        Me.cmdIgnoreNone.TabIndex = 6
        Me.cmdIgnoreNone.Text = "Keine {{Media-Sammlung}}§07774§"
        Me.cmdIgnoreNone.UseVisualStyleBackColor = False
        '
        'cmdDatabasePathChange
        '
        Me.cmdDatabasePathChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDatabasePathChange.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDatabasePathChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDatabasePathChange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDatabasePathChange.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDatabasePathChange.Location = New System.Drawing.Point(272, 51)
        Me.cmdDatabasePathChange.Name = "cmdDatabasePathChange"
        Me.cmdDatabasePathChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDatabasePathChange.Size = New System.Drawing.Size(32, 25)
        Me.cmdDatabasePathChange.TabIndex = 5
        Me.cmdDatabasePathChange.Text = "..."
        Me.cmdDatabasePathChange.UseVisualStyleBackColor = False
        '
        'txtDatabasePath
        '
        Me.txtDatabasePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatabasePath.BackColor = System.Drawing.SystemColors.Control
        Me.txtDatabasePath.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDatabasePath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDatabasePath.Location = New System.Drawing.Point(64, 53)
        Me.txtDatabasePath.Name = "txtDatabasePath"
        Me.txtDatabasePath.ReadOnly = True
        Me.txtDatabasePath.Size = New System.Drawing.Size(200, 20)
        Me.txtDatabasePath.TabIndex = 4
        '
        'lblDatabasePath
        '
        Me.lblDatabasePath.AutoSize = True
        Me.lblDatabasePath.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDatabasePath.Location = New System.Drawing.Point(8, 56)
        Me.lblDatabasePath.Name = "lblDatabasePath"
        Me.lblDatabasePath.Size = New System.Drawing.Size(86, 14)
        Me.lblDatabasePath.TabIndex = 3
        Me.lblDatabasePath.Text = "Ordner:§07775§"
        '
        'fbdSource
        '
        Me.fbdSource.ShowNewFolderButton = False
        '
        'lblVFs
        '
        Me.lblVFs.AutoSize = True
        Me.lblVFs.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVFs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVFs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblVFs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVFs.Location = New System.Drawing.Point(16, 16)
        Me.lblVFs.Name = "lblVFs"
        Me.lblVFs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVFs.Size = New System.Drawing.Size(139, 14)
        Me.lblVFs.TabIndex = 0
        Me.lblVFs.Text = "Quell-V+dateien:§07776§"
        '
        'errError
        '
        Me.errError.ContainerControl = Me
        '
        'pnlAudio
        '
        Me.pnlAudio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAudio.Controls.Add(Me.cboConvertAudioFormat)
        Me.pnlAudio.Controls.Add(Me.chkConvertAudio)
        Me.pnlAudio.Controls.Add(Me.chkAudioNormalize)
        Me.pnlAudio.Controls.Add(Me.chkAudioCompress)
        Me.pnlAudio.Controls.Add(Me.chkAudioCut)
        Me.pnlAudio.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlAudio.Location = New System.Drawing.Point(455, 305)
        Me.pnlAudio.Name = "pnlAudio"
        Me.pnlAudio.Size = New System.Drawing.Size(312, 128)
        Me.pnlAudio.TabIndex = 4
        Me.pnlAudio.Visible = False
        '
        'chkAudioNormalize
        '
        Me.chkAudioNormalize.AutoSize = True
        Me.chkAudioNormalize.Checked = True
        Me.chkAudioNormalize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAudioNormalize.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAudioNormalize.Location = New System.Drawing.Point(24, 82)
        Me.chkAudioNormalize.Name = "chkAudioNormalize"
        Me.chkAudioNormalize.Size = New System.Drawing.Size(263, 18)
        Me.chkAudioNormalize.TabIndex = 3
        Me.chkAudioNormalize.Text = "Auf einheitliche Lautstärke normalisieren§07777§"
        Me.chkAudioNormalize.UseVisualStyleBackColor = True
        '
        'chkAudioCompress
        '
        Me.chkAudioCompress.AutoSize = True
        Me.chkAudioCompress.Checked = True
        Me.chkAudioCompress.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAudioCompress.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAudioCompress.Location = New System.Drawing.Point(24, 102)
        Me.chkAudioCompress.Name = "chkAudioCompress"
        Me.chkAudioCompress.Size = New System.Drawing.Size(201, 18)
        Me.chkAudioCompress.TabIndex = 4
        Me.chkAudioCompress.Text = "Ins MP3-Format umwandeln§07778§"
        Me.chkAudioCompress.UseVisualStyleBackColor = True
        '
        'chkAudioCut
        '
        Me.chkAudioCut.AutoSize = True
        Me.chkAudioCut.Checked = True
        Me.chkAudioCut.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAudioCut.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAudioCut.Location = New System.Drawing.Point(24, 62)
        Me.chkAudioCut.Name = "chkAudioCut"
        Me.chkAudioCut.Size = New System.Drawing.Size(243, 18)
        Me.chkAudioCut.TabIndex = 2
        Me.chkAudioCut.Text = "Stille am Anfang und Ende entfernen§07779§"
        Me.chkAudioCut.UseVisualStyleBackColor = True
        '
        'tabCompose
        '
        Me.tabCompose.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabCompose.Controls.Add(Me.tpgSourceVF)
        Me.tabCompose.Controls.Add(Me.tpgSourceRefTable)
        Me.tabCompose.Controls.Add(Me.tpgSourceMedColl)
        Me.tabCompose.Controls.Add(Me.tpgIgnore)
        Me.tabCompose.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabCompose.Location = New System.Drawing.Point(16, 112)
        Me.tabCompose.Name = "tabCompose"
        Me.tabCompose.SelectedIndex = 0
        Me.tabCompose.Size = New System.Drawing.Size(423, 385)
        Me.tabCompose.TabIndex = 1
        Me.tabCompose.Visible = False
        '
        'tpgSourceVF
        '
        Me.tpgSourceVF.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSourceVF.Controls.Add(Me.pnlLinType)
        Me.tpgSourceVF.Controls.Add(Me.cmdNoneSourceVF)
        Me.tpgSourceVF.Controls.Add(Me.cmdAllSourceVF)
        Me.tpgSourceVF.Controls.Add(Me.txtVFNewSuffix)
        Me.tpgSourceVF.Controls.Add(Me.lblVFs)
        Me.tpgSourceVF.Controls.Add(Me.lstSourceVF)
        Me.tpgSourceVF.Controls.Add(Me.chkVFNewSuffix)
        Me.tpgSourceVF.Controls.Add(Me.lblVFNewSuffixInfo)
        Me.tpgSourceVF.Controls.Add(Me.txtSourceVFInfo)
        Me.tpgSourceVF.Location = New System.Drawing.Point(4, 23)
        Me.tpgSourceVF.Name = "tpgSourceVF"
        Me.tpgSourceVF.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSourceVF.Size = New System.Drawing.Size(415, 358)
        Me.tpgSourceVF.TabIndex = 0
        Me.tpgSourceVF.Text = "Quell-V+dateien§07780§"
        Me.tpgSourceVF.UseVisualStyleBackColor = True
        '
        'txtVFNewSuffix
        '
        Me.txtVFNewSuffix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVFNewSuffix.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtVFNewSuffix.Location = New System.Drawing.Point(311, 311)
        Me.txtVFNewSuffix.Name = "txtVFNewSuffix"
        Me.txtVFNewSuffix.Size = New System.Drawing.Size(71, 20)
        Me.txtVFNewSuffix.TabIndex = 7
        '
        'chkVFNewSuffix
        '
        Me.chkVFNewSuffix.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkVFNewSuffix.AutoSize = True
        Me.chkVFNewSuffix.Checked = True
        Me.chkVFNewSuffix.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVFNewSuffix.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkVFNewSuffix.Location = New System.Drawing.Point(16, 313)
        Me.chkVFNewSuffix.Name = "chkVFNewSuffix"
        Me.chkVFNewSuffix.Size = New System.Drawing.Size(269, 18)
        Me.chkVFNewSuffix.TabIndex = 6
        Me.chkVFNewSuffix.Text = "Veränderte V+datei speichern unter:§07781§"
        Me.chkVFNewSuffix.UseVisualStyleBackColor = True
        '
        'lblVFNewSuffixInfo
        '
        Me.lblVFNewSuffixInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVFNewSuffixInfo.AutoSize = True
        Me.lblVFNewSuffixInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblVFNewSuffixInfo.Location = New System.Drawing.Point(32, 337)
        Me.lblVFNewSuffixInfo.Name = "lblVFNewSuffixInfo"
        Me.lblVFNewSuffixInfo.Size = New System.Drawing.Size(409, 14)
        Me.lblVFNewSuffixInfo.TabIndex = 8
        Me.lblVFNewSuffixInfo.Text = "Hinweis: Diese Zeichen werden an den bisherigen Dateinamen angehängt.§07782§"
        '
        'txtSourceVFInfo
        '
        Me.txtSourceVFInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSourceVFInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.txtSourceVFInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSourceVFInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.txtSourceVFInfo.Location = New System.Drawing.Point(142, 224)
        Me.txtSourceVFInfo.Multiline = True
        Me.txtSourceVFInfo.Name = "txtSourceVFInfo"
        Me.txtSourceVFInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSourceVFInfo.Size = New System.Drawing.Size(257, 81)
        Me.txtSourceVFInfo.TabIndex = 5
        Me.txtSourceVFInfo.Text = "#"
        '
        'tpgSourceRefTable
        '
        Me.tpgSourceRefTable.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSourceRefTable.Controls.Add(Me.cmdRefTableDelEntry)
        Me.tpgSourceRefTable.Controls.Add(Me.cmdMedPathChange)
        Me.tpgSourceRefTable.Controls.Add(Me.lblMedPath)
        Me.tpgSourceRefTable.Controls.Add(Me.txtMedPath)
        Me.tpgSourceRefTable.Controls.Add(Me.cmdRefTableClear)
        Me.tpgSourceRefTable.Controls.Add(Me.cmdRefTableAddFilenames)
        Me.tpgSourceRefTable.Controls.Add(Me.cmdRefTableAddClipboard)
        Me.tpgSourceRefTable.Controls.Add(Me.cmdRefTableAddFile)
        Me.tpgSourceRefTable.Controls.Add(Me.lvwRefTable)
        Me.tpgSourceRefTable.Controls.Add(Me.lblRefTable)
        Me.tpgSourceRefTable.Location = New System.Drawing.Point(4, 23)
        Me.tpgSourceRefTable.Name = "tpgSourceRefTable"
        Me.tpgSourceRefTable.Size = New System.Drawing.Size(415, 358)
        Me.tpgSourceRefTable.TabIndex = 2
        Me.tpgSourceRefTable.Text = "Quell-Media-Dateien§07783§"
        Me.tpgSourceRefTable.UseVisualStyleBackColor = True
        '
        'cmdMedPathChange
        '
        Me.cmdMedPathChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMedPathChange.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMedPathChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMedPathChange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMedPathChange.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMedPathChange.Location = New System.Drawing.Point(367, 38)
        Me.cmdMedPathChange.Name = "cmdMedPathChange"
        Me.cmdMedPathChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMedPathChange.Size = New System.Drawing.Size(32, 25)
        Me.cmdMedPathChange.TabIndex = 2
        Me.cmdMedPathChange.Text = "..."
        Me.cmdMedPathChange.UseVisualStyleBackColor = False
        '
        'lblMedPath
        '
        Me.lblMedPath.AutoSize = True
        Me.lblMedPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMedPath.Location = New System.Drawing.Point(16, 16)
        Me.lblMedPath.Name = "lblMedPath"
        Me.lblMedPath.Size = New System.Drawing.Size(220, 14)
        Me.lblMedPath.TabIndex = 0
        Me.lblMedPath.Text = "Quellordner mit Media-Dateien:§07784§"
        '
        'txtMedPath
        '
        Me.txtMedPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMedPath.BackColor = System.Drawing.SystemColors.Control
        Me.txtMedPath.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtMedPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMedPath.Location = New System.Drawing.Point(16, 40)
        Me.txtMedPath.Name = "txtMedPath"
        Me.txtMedPath.ReadOnly = True
        Me.txtMedPath.Size = New System.Drawing.Size(343, 20)
        Me.txtMedPath.TabIndex = 1
        '
        'lvwRefTable
        '
        Me.lvwRefTable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwRefTable.FullRowSelect = True
        Me.lvwRefTable.GridLines = True
        Me.lvwRefTable.HideSelection = False
        Me.lvwRefTable.Location = New System.Drawing.Point(16, 96)
        Me.lvwRefTable.Name = "lvwRefTable"
        Me.lvwRefTable.ShowGroups = False
        Me.lvwRefTable.Size = New System.Drawing.Size(215, 249)
        Me.lvwRefTable.TabIndex = 4
        Me.lvwRefTable.UseCompatibleStateImageBehavior = False
        Me.lvwRefTable.View = System.Windows.Forms.View.Details
        Me.lvwRefTable.VirtualMode = True
        '
        'lblRefTable
        '
        Me.lblRefTable.AutoSize = True
        Me.lblRefTable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRefTable.Location = New System.Drawing.Point(16, 72)
        Me.lblRefTable.Name = "lblRefTable"
        Me.lblRefTable.Size = New System.Drawing.Size(265, 14)
        Me.lblRefTable.TabIndex = 3
        Me.lblRefTable.Text = "Zuordnungstabelle (Text -> Dateiname):§07785§"
        '
        'tpgSourceMedColl
        '
        Me.tpgSourceMedColl.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSourceMedColl.Controls.Add(Me.chkSourceMedCollFilter)
        Me.tpgSourceMedColl.Controls.Add(Me.pnlFilter)
        Me.tpgSourceMedColl.Controls.Add(Me.lblSourceMedColl)
        Me.tpgSourceMedColl.Controls.Add(Me.lstSourceMedColl)
        Me.tpgSourceMedColl.Controls.Add(Me.cmdAllSourceMedColl)
        Me.tpgSourceMedColl.Controls.Add(Me.cmdNoneSourceMedColl)
        Me.tpgSourceMedColl.Location = New System.Drawing.Point(4, 23)
        Me.tpgSourceMedColl.Name = "tpgSourceMedColl"
        Me.tpgSourceMedColl.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSourceMedColl.Size = New System.Drawing.Size(415, 358)
        Me.tpgSourceMedColl.TabIndex = 1
        Me.tpgSourceMedColl.Text = "Quell-Media-Sammlungen§07786§"
        Me.tpgSourceMedColl.UseVisualStyleBackColor = True
        '
        'chkSourceMedCollFilter
        '
        Me.chkSourceMedCollFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSourceMedCollFilter.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSourceMedCollFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSourceMedCollFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkSourceMedCollFilter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSourceMedCollFilter.Location = New System.Drawing.Point(135, 16)
        Me.chkSourceMedCollFilter.Name = "chkSourceMedCollFilter"
        Me.chkSourceMedCollFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSourceMedCollFilter.Size = New System.Drawing.Size(272, 18)
        Me.chkSourceMedCollFilter.TabIndex = 4
        Me.chkSourceMedCollFilter.Text = "Filter verwenden§07787§"
        Me.chkSourceMedCollFilter.UseVisualStyleBackColor = False
        '
        'pnlFilter
        '
        Me.pnlFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFilter.Controls.Add(Me.cmdFilterReset)
        Me.pnlFilter.Controls.Add(Me.cboFilterBookmark)
        Me.pnlFilter.Controls.Add(Me.lblFilterBookmark)
        Me.pnlFilter.Controls.Add(Me.cboFilterDeleted)
        Me.pnlFilter.Controls.Add(Me.lblFilterDeleted)
        Me.pnlFilter.Controls.Add(Me.cboFilterTested)
        Me.pnlFilter.Controls.Add(Me.lblFilterTested)
        Me.pnlFilter.Controls.Add(Me.txtFilterDateMax)
        Me.pnlFilter.Controls.Add(Me.chkFilterDateMax)
        Me.pnlFilter.Controls.Add(Me.txtFilterDateMin)
        Me.pnlFilter.Controls.Add(Me.lblFilterDate)
        Me.pnlFilter.Controls.Add(Me.chkFilterDateMin)
        Me.pnlFilter.Controls.Add(Me.txtFilterTextMax)
        Me.pnlFilter.Controls.Add(Me.chkFilterTextMax)
        Me.pnlFilter.Controls.Add(Me.txtFilterTextMin)
        Me.pnlFilter.Controls.Add(Me.cboFilterText)
        Me.pnlFilter.Controls.Add(Me.lblFilterText)
        Me.pnlFilter.Controls.Add(Me.lblFilterInfo)
        Me.pnlFilter.Controls.Add(Me.chkFilterTextMin)
        Me.pnlFilter.Location = New System.Drawing.Point(135, 34)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(272, 312)
        Me.pnlFilter.TabIndex = 5
        Me.pnlFilter.Visible = False
        '
        'cmdFilterReset
        '
        Me.cmdFilterReset.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFilterReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFilterReset.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFilterReset.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFilterReset.Location = New System.Drawing.Point(8, 283)
        Me.cmdFilterReset.Name = "cmdFilterReset"
        Me.cmdFilterReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFilterReset.Size = New System.Drawing.Size(256, 25)
        Me.cmdFilterReset.TabIndex = 18
        Me.cmdFilterReset.Text = "Alle Filtereinstellungen zurücksetzen§07788§"
        Me.cmdFilterReset.UseVisualStyleBackColor = False
        '
        'cboFilterBookmark
        '
        Me.cboFilterBookmark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFilterBookmark.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterBookmark.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboFilterBookmark.FormattingEnabled = True
        Me.cboFilterBookmark.Location = New System.Drawing.Point(104, 254)
        Me.cboFilterBookmark.Name = "cboFilterBookmark"
        Me.cboFilterBookmark.Size = New System.Drawing.Size(160, 22)
        Me.cboFilterBookmark.TabIndex = 17
        '
        'lblFilterBookmark
        '
        Me.lblFilterBookmark.AutoSize = True
        Me.lblFilterBookmark.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilterBookmark.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterBookmark.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFilterBookmark.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilterBookmark.Location = New System.Drawing.Point(8, 258)
        Me.lblFilterBookmark.Name = "lblFilterBookmark"
        Me.lblFilterBookmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterBookmark.Size = New System.Drawing.Size(123, 14)
        Me.lblFilterBookmark.TabIndex = 16
        Me.lblFilterBookmark.Text = "Lesezeichen:§07789§"
        '
        'cboFilterDeleted
        '
        Me.cboFilterDeleted.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFilterDeleted.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterDeleted.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboFilterDeleted.FormattingEnabled = True
        Me.cboFilterDeleted.Location = New System.Drawing.Point(104, 230)
        Me.cboFilterDeleted.Name = "cboFilterDeleted"
        Me.cboFilterDeleted.Size = New System.Drawing.Size(160, 22)
        Me.cboFilterDeleted.TabIndex = 15
        '
        'lblFilterDeleted
        '
        Me.lblFilterDeleted.AutoSize = True
        Me.lblFilterDeleted.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilterDeleted.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterDeleted.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFilterDeleted.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilterDeleted.Location = New System.Drawing.Point(8, 234)
        Me.lblFilterDeleted.Name = "lblFilterDeleted"
        Me.lblFilterDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterDeleted.Size = New System.Drawing.Size(121, 14)
        Me.lblFilterDeleted.TabIndex = 14
        Me.lblFilterDeleted.Text = "Löschstatus:§07790§"
        '
        'cboFilterTested
        '
        Me.cboFilterTested.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFilterTested.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterTested.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboFilterTested.FormattingEnabled = True
        Me.cboFilterTested.Location = New System.Drawing.Point(104, 206)
        Me.cboFilterTested.Name = "cboFilterTested"
        Me.cboFilterTested.Size = New System.Drawing.Size(160, 22)
        Me.cboFilterTested.TabIndex = 13
        '
        'lblFilterTested
        '
        Me.lblFilterTested.AutoSize = True
        Me.lblFilterTested.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilterTested.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterTested.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFilterTested.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilterTested.Location = New System.Drawing.Point(8, 210)
        Me.lblFilterTested.Name = "lblFilterTested"
        Me.lblFilterTested.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterTested.Size = New System.Drawing.Size(110, 14)
        Me.lblFilterTested.TabIndex = 12
        Me.lblFilterTested.Text = "Prüfstatus:§07791§"
        '
        'txtFilterDateMax
        '
        Me.txtFilterDateMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilterDateMax.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtFilterDateMax.Location = New System.Drawing.Point(144, 178)
        Me.txtFilterDateMax.Name = "txtFilterDateMax"
        Me.txtFilterDateMax.Size = New System.Drawing.Size(120, 20)
        Me.txtFilterDateMax.TabIndex = 11
        '
        'chkFilterDateMax
        '
        Me.chkFilterDateMax.AutoSize = True
        Me.chkFilterDateMax.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFilterDateMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterDateMax.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkFilterDateMax.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFilterDateMax.Location = New System.Drawing.Point(24, 178)
        Me.chkFilterDateMax.Name = "chkFilterDateMax"
        Me.chkFilterDateMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterDateMax.Size = New System.Drawing.Size(198, 18)
        Me.chkFilterDateMax.TabIndex = 10
        Me.chkFilterDateMax.Text = "Nur bis zum {{31.12.2008}}§07792§"
        Me.chkFilterDateMax.UseVisualStyleBackColor = False
        '
        'txtFilterDateMin
        '
        Me.txtFilterDateMin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilterDateMin.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtFilterDateMin.Location = New System.Drawing.Point(144, 154)
        Me.txtFilterDateMin.Name = "txtFilterDateMin"
        Me.txtFilterDateMin.Size = New System.Drawing.Size(120, 20)
        Me.txtFilterDateMin.TabIndex = 9
        '
        'lblFilterDate
        '
        Me.lblFilterDate.AutoSize = True
        Me.lblFilterDate.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilterDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFilterDate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilterDate.Location = New System.Drawing.Point(8, 130)
        Me.lblFilterDate.Name = "lblFilterDate"
        Me.lblFilterDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterDate.Size = New System.Drawing.Size(87, 14)
        Me.lblFilterDate.TabIndex = 7
        Me.lblFilterDate.Text = "Datum:§07793§"
        '
        'chkFilterDateMin
        '
        Me.chkFilterDateMin.AutoSize = True
        Me.chkFilterDateMin.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFilterDateMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterDateMin.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkFilterDateMin.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFilterDateMin.Location = New System.Drawing.Point(24, 154)
        Me.chkFilterDateMin.Name = "chkFilterDateMin"
        Me.chkFilterDateMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterDateMin.Size = New System.Drawing.Size(196, 18)
        Me.chkFilterDateMin.TabIndex = 8
        Me.chkFilterDateMin.Text = "Nur ab dem {{31.12.2008}}§07794§"
        Me.chkFilterDateMin.UseVisualStyleBackColor = False
        '
        'txtFilterTextMax
        '
        Me.txtFilterTextMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilterTextMax.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtFilterTextMax.Location = New System.Drawing.Point(144, 106)
        Me.txtFilterTextMax.Name = "txtFilterTextMax"
        Me.txtFilterTextMax.Size = New System.Drawing.Size(120, 20)
        Me.txtFilterTextMax.TabIndex = 6
        '
        'chkFilterTextMax
        '
        Me.chkFilterTextMax.AutoSize = True
        Me.chkFilterTextMax.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFilterTextMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterTextMax.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkFilterTextMax.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFilterTextMax.Location = New System.Drawing.Point(24, 106)
        Me.chkFilterTextMax.Name = "chkFilterTextMax"
        Me.chkFilterTextMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterTextMax.Size = New System.Drawing.Size(174, 18)
        Me.chkFilterTextMax.TabIndex = 5
        Me.chkFilterTextMax.Text = "Alphabetisch bis {{X}}§07795§"
        Me.chkFilterTextMax.UseVisualStyleBackColor = False
        '
        'txtFilterTextMin
        '
        Me.txtFilterTextMin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilterTextMin.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtFilterTextMin.Location = New System.Drawing.Point(144, 82)
        Me.txtFilterTextMin.Name = "txtFilterTextMin"
        Me.txtFilterTextMin.Size = New System.Drawing.Size(120, 20)
        Me.txtFilterTextMin.TabIndex = 4
        '
        'cboFilterText
        '
        Me.cboFilterText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFilterText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterText.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboFilterText.FormattingEnabled = True
        Me.cboFilterText.Location = New System.Drawing.Point(104, 54)
        Me.cboFilterText.Name = "cboFilterText"
        Me.cboFilterText.Size = New System.Drawing.Size(160, 22)
        Me.cboFilterText.TabIndex = 2
        '
        'lblFilterText
        '
        Me.lblFilterText.AutoSize = True
        Me.lblFilterText.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilterText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFilterText.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilterText.Location = New System.Drawing.Point(8, 58)
        Me.lblFilterText.Name = "lblFilterText"
        Me.lblFilterText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterText.Size = New System.Drawing.Size(75, 14)
        Me.lblFilterText.TabIndex = 1
        Me.lblFilterText.Text = "Text:§07796§"
        '
        'lblFilterInfo
        '
        Me.lblFilterInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFilterInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilterInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblFilterInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilterInfo.Location = New System.Drawing.Point(8, 6)
        Me.lblFilterInfo.Name = "lblFilterInfo"
        Me.lblFilterInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterInfo.Size = New System.Drawing.Size(262, 47)
        Me.lblFilterInfo.TabIndex = 0
        Me.lblFilterInfo.Text = "Welche Media-Dateien sollen aus den Quell-Media-Sammlungen in die Zieldatei übert" & _
            "ragen werden?§09706§"
        '
        'chkFilterTextMin
        '
        Me.chkFilterTextMin.AutoSize = True
        Me.chkFilterTextMin.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFilterTextMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterTextMin.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkFilterTextMin.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFilterTextMin.Location = New System.Drawing.Point(24, 82)
        Me.chkFilterTextMin.Name = "chkFilterTextMin"
        Me.chkFilterTextMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterTextMin.Size = New System.Drawing.Size(172, 18)
        Me.chkFilterTextMin.TabIndex = 3
        Me.chkFilterTextMin.Text = "Alphabetisch ab {{X}}§07798§"
        Me.chkFilterTextMin.UseVisualStyleBackColor = False
        '
        'lblSourceMedColl
        '
        Me.lblSourceMedColl.AutoSize = True
        Me.lblSourceMedColl.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSourceMedColl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSourceMedColl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSourceMedColl.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSourceMedColl.Location = New System.Drawing.Point(16, 16)
        Me.lblSourceMedColl.Name = "lblSourceMedColl"
        Me.lblSourceMedColl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSourceMedColl.Size = New System.Drawing.Size(194, 14)
        Me.lblSourceMedColl.TabIndex = 0
        Me.lblSourceMedColl.Text = "Quell-Media-Sammlungen:§07799§"
        '
        'lstSourceMedColl
        '
        Me.lstSourceMedColl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSourceMedColl.CheckOnClick = True
        Me.lstSourceMedColl.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstSourceMedColl.FormattingEnabled = True
        Me.lstSourceMedColl.IntegralHeight = False
        Me.lstSourceMedColl.Location = New System.Drawing.Point(16, 40)
        Me.lstSourceMedColl.Name = "lstSourceMedColl"
        Me.lstSourceMedColl.Size = New System.Drawing.Size(111, 274)
        Me.lstSourceMedColl.TabIndex = 1
        '
        'cmdAllSourceMedColl
        '
        Me.cmdAllSourceMedColl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAllSourceMedColl.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAllSourceMedColl.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAllSourceMedColl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAllSourceMedColl.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAllSourceMedColl.Location = New System.Drawing.Point(16, 321)
        Me.cmdAllSourceMedColl.Name = "cmdAllSourceMedColl"
        Me.cmdAllSourceMedColl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAllSourceMedColl.Size = New System.Drawing.Size(56, 25)
        Me.cmdAllSourceMedColl.TabIndex = 2
        Me.cmdAllSourceMedColl.Text = "&Alle {{Media-Sammlungen}}§07800§"
        Me.cmdAllSourceMedColl.UseVisualStyleBackColor = False
        '
        'cmdNoneSourceMedColl
        '
        Me.cmdNoneSourceMedColl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNoneSourceMedColl.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdNoneSourceMedColl.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNoneSourceMedColl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNoneSourceMedColl.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdNoneSourceMedColl.Location = New System.Drawing.Point(72, 321)
        Me.cmdNoneSourceMedColl.Name = "cmdNoneSourceMedColl"
        Me.cmdNoneSourceMedColl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNoneSourceMedColl.Size = New System.Drawing.Size(56, 25)
        Me.cmdNoneSourceMedColl.TabIndex = 3
        Me.cmdNoneSourceMedColl.Text = "&Keine {{Media-Sammlung}}§07801§"
        Me.cmdNoneSourceMedColl.UseVisualStyleBackColor = False
        '
        'tpgIgnore
        '
        Me.tpgIgnore.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgIgnore.Controls.Add(Me.chkIgnoreSimilar)
        Me.tpgIgnore.Controls.Add(Me.lblAvoidTwins)
        Me.tpgIgnore.Controls.Add(Me.chkIgnoreIdentical)
        Me.tpgIgnore.Controls.Add(Me.cmdIgnoreNone)
        Me.tpgIgnore.Controls.Add(Me.chkIgnore)
        Me.tpgIgnore.Controls.Add(Me.cmdIgnoreAll)
        Me.tpgIgnore.Controls.Add(Me.lstIgnore)
        Me.tpgIgnore.Location = New System.Drawing.Point(4, 23)
        Me.tpgIgnore.Name = "tpgIgnore"
        Me.tpgIgnore.Size = New System.Drawing.Size(415, 358)
        Me.tpgIgnore.TabIndex = 3
        Me.tpgIgnore.Text = "Ausnahmen§07802§"
        Me.tpgIgnore.UseVisualStyleBackColor = True
        '
        'chkIgnoreSimilar
        '
        Me.chkIgnoreSimilar.AutoSize = True
        Me.chkIgnoreSimilar.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkIgnoreSimilar.Checked = True
        Me.chkIgnoreSimilar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnoreSimilar.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkIgnoreSimilar.Location = New System.Drawing.Point(16, 69)
        Me.chkIgnoreSimilar.Name = "chkIgnoreSimilar"
        Me.chkIgnoreSimilar.Size = New System.Drawing.Size(478, 18)
        Me.chkIgnoreSimilar.TabIndex = 2
        Me.chkIgnoreSimilar.Text = "... wenn die Zieldatei schon dasselbe Stichwort mit einer anderen Media-Datei enth" & _
            "ält§07803§"
        Me.chkIgnoreSimilar.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkIgnoreSimilar.UseVisualStyleBackColor = True
        '
        'chkIgnoreIdentical
        '
        Me.chkIgnoreIdentical.AutoSize = True
        Me.chkIgnoreIdentical.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkIgnoreIdentical.Checked = True
        Me.chkIgnoreIdentical.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnoreIdentical.Enabled = False
        Me.chkIgnoreIdentical.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkIgnoreIdentical.Location = New System.Drawing.Point(16, 49)
        Me.chkIgnoreIdentical.Name = "chkIgnoreIdentical"
        Me.chkIgnoreIdentical.Size = New System.Drawing.Size(459, 18)
        Me.chkIgnoreIdentical.TabIndex = 1
        Me.chkIgnoreIdentical.Text = "... wenn die Zieldatei schon dasselbe Stichwort mit derselben Media-Datei enthält§" & _
            "07804§"
        Me.chkIgnoreIdentical.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkIgnoreIdentical.UseVisualStyleBackColor = True
        '
        'optDestFileNew
        '
        Me.optDestFileNew.AutoSize = True
        Me.optDestFileNew.Checked = True
        Me.optDestFileNew.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optDestFileNew.Location = New System.Drawing.Point(12, 16)
        Me.optDestFileNew.Name = "optDestFileNew"
        Me.optDestFileNew.Size = New System.Drawing.Size(223, 18)
        Me.optDestFileNew.TabIndex = 1
        Me.optDestFileNew.TabStop = True
        Me.optDestFileNew.Text = "Neue Media-Sammlung erstellen:§07805§"
        Me.optDestFileNew.UseVisualStyleBackColor = True
        '
        'optDestFileAppend
        '
        Me.optDestFileAppend.AutoSize = True
        Me.optDestFileAppend.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optDestFileAppend.Location = New System.Drawing.Point(12, 96)
        Me.optDestFileAppend.Name = "optDestFileAppend"
        Me.optDestFileAppend.Size = New System.Drawing.Size(262, 18)
        Me.optDestFileAppend.TabIndex = 4
        Me.optDestFileAppend.Text = "Bestehende Media-Sammlung erweitern:§07806§"
        Me.optDestFileAppend.UseVisualStyleBackColor = True
        Me.optDestFileAppend.Visible = False
        '
        'txtDestFileNew
        '
        Me.txtDestFileNew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestFileNew.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestFileNew.Location = New System.Drawing.Point(28, 64)
        Me.txtDestFileNew.Name = "txtDestFileNew"
        Me.txtDestFileNew.Size = New System.Drawing.Size(272, 20)
        Me.txtDestFileNew.TabIndex = 3
        '
        'cboDestFileAppend
        '
        Me.cboDestFileAppend.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDestFileAppend.DropDownHeight = 240
        Me.cboDestFileAppend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestFileAppend.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboDestFileAppend.FormattingEnabled = True
        Me.cboDestFileAppend.IntegralHeight = False
        Me.cboDestFileAppend.Location = New System.Drawing.Point(28, 120)
        Me.cboDestFileAppend.Name = "cboDestFileAppend"
        Me.cboDestFileAppend.Size = New System.Drawing.Size(272, 22)
        Me.cboDestFileAppend.TabIndex = 5
        Me.cboDestFileAppend.Visible = False
        '
        'cboDestFileNewLocation
        '
        Me.cboDestFileNewLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDestFileNewLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestFileNewLocation.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboDestFileNewLocation.FormattingEnabled = True
        Me.cboDestFileNewLocation.Location = New System.Drawing.Point(28, 40)
        Me.cboDestFileNewLocation.Name = "cboDestFileNewLocation"
        Me.cboDestFileNewLocation.Size = New System.Drawing.Size(272, 22)
        Me.cboDestFileNewLocation.TabIndex = 2
        '
        'pnlDatabase
        '
        Me.pnlDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDatabase.Controls.Add(Me.txtSpeakerPriority)
        Me.pnlDatabase.Controls.Add(Me.lblSpeakerPriority)
        Me.pnlDatabase.Controls.Add(Me.cboFilter)
        Me.pnlDatabase.Controls.Add(Me.txtDatabasePath)
        Me.pnlDatabase.Controls.Add(Me.Label1)
        Me.pnlDatabase.Controls.Add(Me.lblFilter)
        Me.pnlDatabase.Controls.Add(Me.cmdDatabasePathChange)
        Me.pnlDatabase.Controls.Add(Me.lblDatabasePath)
        Me.pnlDatabase.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlDatabase.Location = New System.Drawing.Point(455, 8)
        Me.pnlDatabase.Name = "pnlDatabase"
        Me.pnlDatabase.Size = New System.Drawing.Size(312, 102)
        Me.pnlDatabase.TabIndex = 2
        Me.pnlDatabase.Visible = False
        '
        'lblSpeakerPriority
        '
        Me.lblSpeakerPriority.AutoSize = True
        Me.lblSpeakerPriority.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSpeakerPriority.Location = New System.Drawing.Point(8, 80)
        Me.lblSpeakerPriority.Name = "lblSpeakerPriority"
        Me.lblSpeakerPriority.Size = New System.Drawing.Size(119, 14)
        Me.lblSpeakerPriority.TabIndex = 6
        Me.lblSpeakerPriority.Text = "Sprecher-Prio:§09166§"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(179, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Vertonungs-Datenbank:§07970§"
        '
        'cboAuthorType
        '
        Me.cboAuthorType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAuthorType.DropDownHeight = 240
        Me.cboAuthorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAuthorType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboAuthorType.FormattingEnabled = True
        Me.cboAuthorType.IntegralHeight = False
        Me.cboAuthorType.Location = New System.Drawing.Point(599, 441)
        Me.cboAuthorType.Name = "cboAuthorType"
        Me.cboAuthorType.Size = New System.Drawing.Size(168, 22)
        Me.cboAuthorType.TabIndex = 6
        Me.cboAuthorType.Visible = False
        '
        'cboDestEntrySetDate
        '
        Me.cboDestEntrySetDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDestEntrySetDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestEntrySetDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboDestEntrySetDate.FormattingEnabled = True
        Me.cboDestEntrySetDate.Location = New System.Drawing.Point(108, 44)
        Me.cboDestEntrySetDate.Name = "cboDestEntrySetDate"
        Me.cboDestEntrySetDate.Size = New System.Drawing.Size(192, 22)
        Me.cboDestEntrySetDate.TabIndex = 2
        '
        'lblDestEntrySetDate
        '
        Me.lblDestEntrySetDate.AutoSize = True
        Me.lblDestEntrySetDate.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDestEntrySetDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestEntrySetDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDestEntrySetDate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDestEntrySetDate.Location = New System.Drawing.Point(12, 48)
        Me.lblDestEntrySetDate.Name = "lblDestEntrySetDate"
        Me.lblDestEntrySetDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestEntrySetDate.Size = New System.Drawing.Size(82, 14)
        Me.lblDestEntrySetDate.TabIndex = 1
        Me.lblDestEntrySetDate.Text = "Datum:§07809§"
        '
        'cboDestEntrySetBookmark
        '
        Me.cboDestEntrySetBookmark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDestEntrySetBookmark.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestEntrySetBookmark.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboDestEntrySetBookmark.FormattingEnabled = True
        Me.cboDestEntrySetBookmark.Location = New System.Drawing.Point(108, 116)
        Me.cboDestEntrySetBookmark.Name = "cboDestEntrySetBookmark"
        Me.cboDestEntrySetBookmark.Size = New System.Drawing.Size(192, 22)
        Me.cboDestEntrySetBookmark.TabIndex = 8
        '
        'lblDestEntrySetBookmark
        '
        Me.lblDestEntrySetBookmark.AutoSize = True
        Me.lblDestEntrySetBookmark.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDestEntrySetBookmark.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestEntrySetBookmark.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDestEntrySetBookmark.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDestEntrySetBookmark.Location = New System.Drawing.Point(12, 120)
        Me.lblDestEntrySetBookmark.Name = "lblDestEntrySetBookmark"
        Me.lblDestEntrySetBookmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestEntrySetBookmark.Size = New System.Drawing.Size(114, 14)
        Me.lblDestEntrySetBookmark.TabIndex = 7
        Me.lblDestEntrySetBookmark.Text = "Lesezeichen:§07810§"
        '
        'cboDestEntrySetDeleted
        '
        Me.cboDestEntrySetDeleted.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDestEntrySetDeleted.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestEntrySetDeleted.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboDestEntrySetDeleted.FormattingEnabled = True
        Me.cboDestEntrySetDeleted.Location = New System.Drawing.Point(108, 92)
        Me.cboDestEntrySetDeleted.Name = "cboDestEntrySetDeleted"
        Me.cboDestEntrySetDeleted.Size = New System.Drawing.Size(192, 22)
        Me.cboDestEntrySetDeleted.TabIndex = 6
        '
        'lblDestEntrySetDeleted
        '
        Me.lblDestEntrySetDeleted.AutoSize = True
        Me.lblDestEntrySetDeleted.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDestEntrySetDeleted.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestEntrySetDeleted.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDestEntrySetDeleted.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDestEntrySetDeleted.Location = New System.Drawing.Point(12, 96)
        Me.lblDestEntrySetDeleted.Name = "lblDestEntrySetDeleted"
        Me.lblDestEntrySetDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestEntrySetDeleted.Size = New System.Drawing.Size(111, 14)
        Me.lblDestEntrySetDeleted.TabIndex = 5
        Me.lblDestEntrySetDeleted.Text = "Löschstatus:§07811§"
        '
        'cboDestEntrySetTested
        '
        Me.cboDestEntrySetTested.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDestEntrySetTested.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestEntrySetTested.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboDestEntrySetTested.FormattingEnabled = True
        Me.cboDestEntrySetTested.Location = New System.Drawing.Point(108, 68)
        Me.cboDestEntrySetTested.Name = "cboDestEntrySetTested"
        Me.cboDestEntrySetTested.Size = New System.Drawing.Size(192, 22)
        Me.cboDestEntrySetTested.TabIndex = 4
        '
        'lblDestEntrySetTested
        '
        Me.lblDestEntrySetTested.AutoSize = True
        Me.lblDestEntrySetTested.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDestEntrySetTested.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestEntrySetTested.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDestEntrySetTested.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDestEntrySetTested.Location = New System.Drawing.Point(12, 72)
        Me.lblDestEntrySetTested.Name = "lblDestEntrySetTested"
        Me.lblDestEntrySetTested.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestEntrySetTested.Size = New System.Drawing.Size(102, 14)
        Me.lblDestEntrySetTested.TabIndex = 3
        Me.lblDestEntrySetTested.Text = "Prüfstatus:§07812§"
        '
        'lblDestEntrySettings
        '
        Me.lblDestEntrySettings.AutoSize = True
        Me.lblDestEntrySettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDestEntrySettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestEntrySettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDestEntrySettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDestEntrySettings.Location = New System.Drawing.Point(12, 16)
        Me.lblDestEntrySettings.Name = "lblDestEntrySettings"
        Me.lblDestEntrySettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestEntrySettings.Size = New System.Drawing.Size(299, 14)
        Me.lblDestEntrySettings.TabIndex = 0
        Me.lblDestEntrySettings.Text = "Einstellungen für die Einträge in der Zieldatei:§07813§"
        '
        'tabDest
        '
        Me.tabDest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabDest.Controls.Add(Me.tpgDestMedColl)
        Me.tabDest.Controls.Add(Me.tpgDestMedCollTools)
        Me.tabDest.Controls.Add(Me.tpgDestEntrySettings)
        Me.tabDest.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabDest.Location = New System.Drawing.Point(455, 112)
        Me.tabDest.Name = "tabDest"
        Me.tabDest.SelectedIndex = 0
        Me.tabDest.Size = New System.Drawing.Size(316, 185)
        Me.tabDest.TabIndex = 3
        Me.tabDest.Visible = False
        '
        'tpgDestMedColl
        '
        Me.tpgDestMedColl.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgDestMedColl.Controls.Add(Me.cboDestFileNewLocation)
        Me.tpgDestMedColl.Controls.Add(Me.optDestFileNew)
        Me.tpgDestMedColl.Controls.Add(Me.optDestFileAppend)
        Me.tpgDestMedColl.Controls.Add(Me.txtDestFileNew)
        Me.tpgDestMedColl.Controls.Add(Me.cboDestFileAppend)
        Me.tpgDestMedColl.Location = New System.Drawing.Point(4, 23)
        Me.tpgDestMedColl.Name = "tpgDestMedColl"
        Me.tpgDestMedColl.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDestMedColl.Size = New System.Drawing.Size(308, 158)
        Me.tpgDestMedColl.TabIndex = 0
        Me.tpgDestMedColl.Text = "Zieldatei§09707§"
        '
        'tpgDestMedCollTools
        '
        Me.tpgDestMedCollTools.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgDestMedCollTools.Controls.Add(Me.cboVersion)
        Me.tpgDestMedCollTools.Controls.Add(Me.cboProduct)
        Me.tpgDestMedCollTools.Controls.Add(Me.txtDestFileTools)
        Me.tpgDestMedCollTools.Controls.Add(Me.cboProductType)
        Me.tpgDestMedCollTools.Controls.Add(Me.lblVersion)
        Me.tpgDestMedCollTools.Controls.Add(Me.chkSeparateTWordAndTSent)
        Me.tpgDestMedCollTools.Controls.Add(Me.lblDestFile)
        Me.tpgDestMedCollTools.Controls.Add(Me.lblProduct)
        Me.tpgDestMedCollTools.Controls.Add(Me.lblProductType)
        Me.tpgDestMedCollTools.Location = New System.Drawing.Point(4, 23)
        Me.tpgDestMedCollTools.Name = "tpgDestMedCollTools"
        Me.tpgDestMedCollTools.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDestMedCollTools.Size = New System.Drawing.Size(308, 158)
        Me.tpgDestMedCollTools.TabIndex = 1
        Me.tpgDestMedCollTools.Text = "Dateiname§09708§"
        '
        'tpgDestEntrySettings
        '
        Me.tpgDestEntrySettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgDestEntrySettings.Controls.Add(Me.cboDestEntrySetDate)
        Me.tpgDestEntrySettings.Controls.Add(Me.cboDestEntrySetBookmark)
        Me.tpgDestEntrySettings.Controls.Add(Me.cboDestEntrySetTested)
        Me.tpgDestEntrySettings.Controls.Add(Me.cboDestEntrySetDeleted)
        Me.tpgDestEntrySettings.Controls.Add(Me.lblDestEntrySettings)
        Me.tpgDestEntrySettings.Controls.Add(Me.lblDestEntrySetDate)
        Me.tpgDestEntrySettings.Controls.Add(Me.lblDestEntrySetTested)
        Me.tpgDestEntrySettings.Controls.Add(Me.lblDestEntrySetBookmark)
        Me.tpgDestEntrySettings.Controls.Add(Me.lblDestEntrySetDeleted)
        Me.tpgDestEntrySettings.Location = New System.Drawing.Point(4, 23)
        Me.tpgDestEntrySettings.Name = "tpgDestEntrySettings"
        Me.tpgDestEntrySettings.Size = New System.Drawing.Size(308, 158)
        Me.tpgDestEntrySettings.TabIndex = 2
        Me.tpgDestEntrySettings.Text = "Einstellungen§09709§"
        '
        'frmMediaCompose
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(784, 530)
        Me.Controls.Add(Me.pnlDatabase)
        Me.Controls.Add(Me.tabDest)
        Me.Controls.Add(Me.cboAuthorType)
        Me.Controls.Add(Me.tabCompose)
        Me.Controls.Add(Me.pnlAudio)
        Me.Controls.Add(Me.pnlLanguage)
        Me.Controls.Add(Me.cmdPrefs)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdStart)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 560)
        Me.Name = "frmMediaCompose"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlLinType.ResumeLayout(False)
        Me.pnlLinType.PerformLayout()
        Me.pnlLanguage.ResumeLayout(False)
        Me.pnlLanguage.PerformLayout()
        CType(Me.errError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAudio.ResumeLayout(False)
        Me.pnlAudio.PerformLayout()
        Me.tabCompose.ResumeLayout(False)
        Me.tpgSourceVF.ResumeLayout(False)
        Me.tpgSourceVF.PerformLayout()
        Me.tpgSourceRefTable.ResumeLayout(False)
        Me.tpgSourceRefTable.PerformLayout()
        Me.tpgSourceMedColl.ResumeLayout(False)
        Me.tpgSourceMedColl.PerformLayout()
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        Me.tpgIgnore.ResumeLayout(False)
        Me.tpgIgnore.PerformLayout()
        Me.pnlDatabase.ResumeLayout(False)
        Me.pnlDatabase.PerformLayout()
        Me.tabDest.ResumeLayout(False)
        Me.tpgDestMedColl.ResumeLayout(False)
        Me.tpgDestMedColl.PerformLayout()
        Me.tpgDestMedCollTools.ResumeLayout(False)
        Me.tpgDestMedCollTools.PerformLayout()
        Me.tpgDestEntrySettings.ResumeLayout(False)
        Me.tpgDestEntrySettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
