Partial Class frmMediaEdit
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkFocusRename = New System.Windows.Forms.CheckBox()
        Me.cmdSortAndFilterAgain = New System.Windows.Forms.Button()
        Me.cmdListToClipboard = New System.Windows.Forms.Button()
        Me.chkNormalizeWAV = New System.Windows.Forms.CheckBox()
        Me.cmdCalcClickOverview = New System.Windows.Forms.Button()
        Me.cmdExtractFiles = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lvwKey = New System.Windows.Forms.ListView()
        Me.cboSort_1 = New System.Windows.Forms.ComboBox()
        Me.lblSort = New System.Windows.Forms.Label()
        Me.cboFilterStatus = New System.Windows.Forms.ComboBox()
        Me.lblFilterStatus = New System.Windows.Forms.Label()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdPlay = New System.Windows.Forms.Button()
        Me.lblCurEntry = New System.Windows.Forms.Label()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.chkBookmark = New System.Windows.Forms.CheckBox()
        Me.chkChecked = New System.Windows.Forms.CheckBox()
        Me.cboFilterBookmark = New System.Windows.Forms.ComboBox()
        Me.lblSettings = New System.Windows.Forms.Label()
        Me.chkAutoPlay = New System.Windows.Forms.CheckBox()
        Me.chkAutoCheck = New System.Windows.Forms.CheckBox()
        Me.cboSort_3 = New System.Windows.Forms.ComboBox()
        Me.cboSort_2 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblSort_1 = New System.Windows.Forms.Label()
        Me.pnlEntry = New System.Windows.Forms.Panel()
        Me.cmdWavClickRemove = New System.Windows.Forms.Button()
        Me.lblFormat2 = New System.Windows.Forms.Label()
        Me.lblFormat = New System.Windows.Forms.Label()
        Me.lblFormatCapt = New System.Windows.Forms.Label()
        Me.lblCurDate = New System.Windows.Forms.Label()
        Me.lblCurMediaColl = New System.Windows.Forms.Label()
        Me.lblCurDateCapt = New System.Windows.Forms.Label()
        Me.lblCurMediaCollCapt = New System.Windows.Forms.Label()
        Me.lblTranscription = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.lstMediaColls = New System.Windows.Forms.CheckedListBox()
        Me.lblMediaColls = New System.Windows.Forms.Label()
        Me.lblLvwTitle = New System.Windows.Forms.Label()
        Me.cmdMediaCollNone = New System.Windows.Forms.Button()
        Me.cmdMediaCollAll = New System.Windows.Forms.Button()
        Me.pnlStats = New System.Windows.Forms.Panel()
        Me.lblStatItemsChangedCapt = New System.Windows.Forms.Label()
        Me.lblStatDeletedCapt = New System.Windows.Forms.Label()
        Me.lblStatCheckedCapt = New System.Windows.Forms.Label()
        Me.lblStatNewCapt = New System.Windows.Forms.Label()
        Me.lblStatAllCapt = New System.Windows.Forms.Label()
        Me.lblStat = New System.Windows.Forms.Label()
        Me.lblStatBookmarkCapt = New System.Windows.Forms.Label()
        Me.lblStatNoBookmarkCapt = New System.Windows.Forms.Label()
        Me.lblStatItemsChanged = New System.Windows.Forms.Label()
        Me.lblStatNoBookmark = New System.Windows.Forms.Label()
        Me.lblStatBookmark = New System.Windows.Forms.Label()
        Me.lblStatDeleted = New System.Windows.Forms.Label()
        Me.lblStatChecked = New System.Windows.Forms.Label()
        Me.lblStatNew = New System.Windows.Forms.Label()
        Me.lblStatAll = New System.Windows.Forms.Label()
        Me.picMTPic = New System.Windows.Forms.PictureBox()
        Me.cboLang = New System.Windows.Forms.ComboBox()
        Me.cboMedType = New System.Windows.Forms.ComboBox()
        Me.lblMedType = New System.Windows.Forms.Label()
        Me.rtfMTTxt = New System.Windows.Forms.RichTextBox()
        Me.picMTVid = New System.Windows.Forms.PictureBox()
        Me.txtMTPho = New System.Windows.Forms.TextBox()
        Me.lblNoMedCollsFound = New System.Windows.Forms.Label()
        Me.pnlSelection = New System.Windows.Forms.Panel()
        Me.lblSelectionBook = New System.Windows.Forms.Label()
        Me.lblSelectionFindReplace = New System.Windows.Forms.Label()
        Me.lblSelectionStatus = New System.Windows.Forms.Label()
        Me.cmdSelectionReplace = New System.Windows.Forms.Button()
        Me.txtSelectionReplace = New System.Windows.Forms.TextBox()
        Me.lblSelectionReplace = New System.Windows.Forms.Label()
        Me.txtSelectionFind = New System.Windows.Forms.TextBox()
        Me.lblSelectionFind = New System.Windows.Forms.Label()
        Me.cmdSelectionSetBookOff = New System.Windows.Forms.Button()
        Me.cmdSelectionSetBookOn = New System.Windows.Forms.Button()
        Me.cmdSelectionSetDeleted = New System.Windows.Forms.Button()
        Me.cmdSelectionSetTested = New System.Windows.Forms.Button()
        Me.cmdSelectionSetNew = New System.Windows.Forms.Button()
        Me.lblSelectionTitle = New System.Windows.Forms.Label()
        Me.tabMediaEdit = New System.Windows.Forms.TabControl()
        Me.tpgList = New System.Windows.Forms.TabPage()
        Me.tpgSettings = New System.Windows.Forms.TabPage()
        Me.pnlEntry.SuspendLayout()
        Me.pnlStats.SuspendLayout()
        CType(Me.picMTPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMTVid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSelection.SuspendLayout()
        Me.tabMediaEdit.SuspendLayout()
        Me.tpgList.SuspendLayout()
        Me.tpgSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkFocusRename
        '
        Me.chkFocusRename.AutoSize = True
        Me.chkFocusRename.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkFocusRename.Location = New System.Drawing.Point(12, 76)
        Me.chkFocusRename.Name = "chkFocusRename"
        Me.chkFocusRename.Size = New System.Drawing.Size(172, 18)
        Me.chkFocusRename.TabIndex = 3
        Me.chkFocusRename.Text = "Einträge umbenennen§06132§"
        Me.ToolTip1.SetToolTip(Me.chkFocusRename, "Aktivieren Sie diese Option, wenn der Tastaturfokus automatisch auf den Namen des" & _
                " aktuellen Eintrags gesetzt werden soll§06133§")
        Me.chkFocusRename.UseVisualStyleBackColor = True
        '
        'cmdSortAndFilterAgain
        '
        Me.cmdSortAndFilterAgain.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSortAndFilterAgain.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSortAndFilterAgain.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSortAndFilterAgain.Location = New System.Drawing.Point(132, 148)
        Me.cmdSortAndFilterAgain.Name = "cmdSortAndFilterAgain"
        Me.cmdSortAndFilterAgain.Size = New System.Drawing.Size(80, 25)
        Me.cmdSortAndFilterAgain.TabIndex = 10
        Me.cmdSortAndFilterAgain.Text = "Aktualisieren§06134§"
        Me.ToolTip1.SetToolTip(Me.cmdSortAndFilterAgain, "Sortierung und Filter aktualisieren§06135§")
        Me.cmdSortAndFilterAgain.UseVisualStyleBackColor = False
        '
        'cmdListToClipboard
        '
        Me.cmdListToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdListToClipboard.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdListToClipboard.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdListToClipboard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdListToClipboard.Location = New System.Drawing.Point(8, 492)
        Me.cmdListToClipboard.Name = "cmdListToClipboard"
        Me.cmdListToClipboard.Size = New System.Drawing.Size(200, 25)
        Me.cmdListToClipboard.TabIndex = 8
        Me.cmdListToClipboard.Text = "Liste -> Zwischenablage§07859§"
        Me.ToolTip1.SetToolTip(Me.cmdListToClipboard, "Kopiert die Liste der Media-Dateien (mit aktuellem Filter und aktueller Sortierun" & _
                "g) in die Zwischenablage, so dass sie z.B. in Excel eingefügt werden kann§06137§")
        Me.cmdListToClipboard.UseVisualStyleBackColor = False
        Me.cmdListToClipboard.Visible = False
        '
        'chkNormalizeWAV
        '
        Me.chkNormalizeWAV.AutoSize = True
        Me.chkNormalizeWAV.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkNormalizeWAV.Location = New System.Drawing.Point(12, 159)
        Me.chkNormalizeWAV.Name = "chkNormalizeWAV"
        Me.chkNormalizeWAV.Size = New System.Drawing.Size(170, 18)
        Me.chkNormalizeWAV.TabIndex = 6
        Me.chkNormalizeWAV.Text = "WAV normalisiert abspielen§09920§"
        Me.chkNormalizeWAV.UseVisualStyleBackColor = True
        Me.chkNormalizeWAV.Visible = False
        '
        'cmdCalcClickOverview
        '
        Me.cmdCalcClickOverview.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCalcClickOverview.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdCalcClickOverview.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCalcClickOverview.Location = New System.Drawing.Point(132, 3)
        Me.cmdCalcClickOverview.Name = "cmdCalcClickOverview"
        Me.cmdCalcClickOverview.Size = New System.Drawing.Size(80, 25)
        Me.cmdCalcClickOverview.TabIndex = 11
        Me.cmdCalcClickOverview.Text = "Klicks?§§§§"
        Me.ToolTip1.SetToolTip(Me.cmdCalcClickOverview, "Klicks am Anfang und Ende der angezeigten Vertonungen identifizieren§§§§")
        Me.cmdCalcClickOverview.UseVisualStyleBackColor = False
        Me.cmdCalcClickOverview.Visible = False
        '
        'cmdExtractFiles
        '
        Me.cmdExtractFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExtractFiles.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdExtractFiles.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdExtractFiles.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdExtractFiles.Location = New System.Drawing.Point(458, 512)
        Me.cmdExtractFiles.Name = "cmdExtractFiles"
        Me.cmdExtractFiles.Size = New System.Drawing.Size(200, 25)
        Me.cmdExtractFiles.TabIndex = 17
        Me.cmdExtractFiles.Text = "Einzeldateien extrahieren§§§§"
        Me.cmdExtractFiles.UseVisualStyleBackColor = False
        Me.cmdExtractFiles.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(562, 488)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "&Abbrechen§06138§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(458, 488)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 15
        Me.cmdOK.Text = "&OK§06139§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lvwKey
        '
        Me.lvwKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwKey.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lvwKey.FullRowSelect = True
        Me.lvwKey.GridLines = True
        Me.lvwKey.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwKey.HideSelection = False
        Me.lvwKey.Location = New System.Drawing.Point(232, 40)
        Me.lvwKey.Name = "lvwKey"
        Me.lvwKey.ShowGroups = False
        Me.lvwKey.Size = New System.Drawing.Size(204, 476)
        Me.lvwKey.TabIndex = 10
        Me.lvwKey.UseCompatibleStateImageBehavior = False
        Me.lvwKey.View = System.Windows.Forms.View.Details
        Me.lvwKey.VirtualMode = True
        Me.lvwKey.Visible = False
        '
        'cboSort_1
        '
        Me.cboSort_1.DropDownHeight = 240
        Me.cboSort_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboSort_1.FormattingEnabled = True
        Me.cboSort_1.IntegralHeight = False
        Me.cboSort_1.Location = New System.Drawing.Point(12, 100)
        Me.cboSort_1.Name = "cboSort_1"
        Me.cboSort_1.Size = New System.Drawing.Size(112, 22)
        Me.cboSort_1.TabIndex = 5
        '
        'lblSort
        '
        Me.lblSort.AutoSize = True
        Me.lblSort.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSort.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSort.Location = New System.Drawing.Point(12, 84)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSort.Size = New System.Drawing.Size(111, 14)
        Me.lblSort.TabIndex = 4
        Me.lblSort.Text = "Sortierung:§06140§"
        '
        'cboFilterStatus
        '
        Me.cboFilterStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterStatus.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboFilterStatus.FormattingEnabled = True
        Me.cboFilterStatus.Location = New System.Drawing.Point(12, 28)
        Me.cboFilterStatus.Name = "cboFilterStatus"
        Me.cboFilterStatus.Size = New System.Drawing.Size(198, 22)
        Me.cboFilterStatus.TabIndex = 2
        '
        'lblFilterStatus
        '
        Me.lblFilterStatus.AutoSize = True
        Me.lblFilterStatus.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilterStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFilterStatus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilterStatus.Location = New System.Drawing.Point(12, 12)
        Me.lblFilterStatus.Name = "lblFilterStatus"
        Me.lblFilterStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterStatus.Size = New System.Drawing.Size(80, 14)
        Me.lblFilterStatus.TabIndex = 1
        Me.lblFilterStatus.Text = "Filter:§06141§"
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDelete.Location = New System.Drawing.Point(100, 28)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(108, 25)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Text = "L&öschen§06142§"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdPlay
        '
        Me.cmdPlay.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPlay.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdPlay.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPlay.Location = New System.Drawing.Point(8, 28)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(92, 25)
        Me.cmdPlay.TabIndex = 1
        Me.cmdPlay.Text = "Ab&spielen§06143§"
        Me.cmdPlay.UseVisualStyleBackColor = False
        '
        'lblCurEntry
        '
        Me.lblCurEntry.AutoSize = True
        Me.lblCurEntry.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurEntry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurEntry.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCurEntry.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurEntry.Location = New System.Drawing.Point(8, 8)
        Me.lblCurEntry.Name = "lblCurEntry"
        Me.lblCurEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurEntry.Size = New System.Drawing.Size(141, 14)
        Me.lblCurEntry.TabIndex = 0
        Me.lblCurEntry.Text = "Aktueller Eintrag§06144§"
        '
        'txtKey
        '
        Me.txtKey.Location = New System.Drawing.Point(8, 60)
        Me.txtKey.Multiline = True
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(200, 76)
        Me.txtKey.TabIndex = 3
        '
        'chkBookmark
        '
        Me.chkBookmark.AutoSize = True
        Me.chkBookmark.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkBookmark.Location = New System.Drawing.Point(8, 228)
        Me.chkBookmark.Name = "chkBookmark"
        Me.chkBookmark.Size = New System.Drawing.Size(130, 18)
        Me.chkBookmark.TabIndex = 11
        Me.chkBookmark.Text = "&Lesezeichen§06145§"
        Me.chkBookmark.UseVisualStyleBackColor = True
        '
        'chkChecked
        '
        Me.chkChecked.AutoSize = True
        Me.chkChecked.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkChecked.Location = New System.Drawing.Point(8, 208)
        Me.chkChecked.Name = "chkChecked"
        Me.chkChecked.Size = New System.Drawing.Size(174, 18)
        Me.chkChecked.TabIndex = 10
        Me.chkChecked.Text = "Eintrag wurde &geprüft§06146§"
        Me.chkChecked.UseVisualStyleBackColor = True
        '
        'cboFilterBookmark
        '
        Me.cboFilterBookmark.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterBookmark.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboFilterBookmark.FormattingEnabled = True
        Me.cboFilterBookmark.Location = New System.Drawing.Point(12, 52)
        Me.cboFilterBookmark.Name = "cboFilterBookmark"
        Me.cboFilterBookmark.Size = New System.Drawing.Size(198, 22)
        Me.cboFilterBookmark.TabIndex = 3
        '
        'lblSettings
        '
        Me.lblSettings.AutoSize = True
        Me.lblSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettings.Location = New System.Drawing.Point(12, 12)
        Me.lblSettings.Name = "lblSettings"
        Me.lblSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettings.Size = New System.Drawing.Size(214, 14)
        Me.lblSettings.TabIndex = 0
        Me.lblSettings.Text = "Einstellungen zum Bearbeiten§06148§"
        '
        'chkAutoPlay
        '
        Me.chkAutoPlay.AutoSize = True
        Me.chkAutoPlay.Checked = True
        Me.chkAutoPlay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPlay.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAutoPlay.Location = New System.Drawing.Point(12, 36)
        Me.chkAutoPlay.Name = "chkAutoPlay"
        Me.chkAutoPlay.Size = New System.Drawing.Size(211, 18)
        Me.chkAutoPlay.TabIndex = 1
        Me.chkAutoPlay.Text = "Eintrag automatisch abspielen§06149§"
        Me.chkAutoPlay.UseVisualStyleBackColor = True
        '
        'chkAutoCheck
        '
        Me.chkAutoCheck.AutoSize = True
        Me.chkAutoCheck.Checked = True
        Me.chkAutoCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoCheck.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAutoCheck.Location = New System.Drawing.Point(12, 56)
        Me.chkAutoCheck.Name = "chkAutoCheck"
        Me.chkAutoCheck.Size = New System.Drawing.Size(235, 18)
        Me.chkAutoCheck.TabIndex = 2
        Me.chkAutoCheck.Text = "Automatisch als 'geprüft' einstufen§06150§"
        Me.chkAutoCheck.UseVisualStyleBackColor = True
        '
        'cboSort_3
        '
        Me.cboSort_3.DropDownHeight = 240
        Me.cboSort_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboSort_3.FormattingEnabled = True
        Me.cboSort_3.IntegralHeight = False
        Me.cboSort_3.Location = New System.Drawing.Point(12, 148)
        Me.cboSort_3.Name = "cboSort_3"
        Me.cboSort_3.Size = New System.Drawing.Size(112, 22)
        Me.cboSort_3.TabIndex = 9
        '
        'cboSort_2
        '
        Me.cboSort_2.DropDownHeight = 240
        Me.cboSort_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboSort_2.FormattingEnabled = True
        Me.cboSort_2.IntegralHeight = False
        Me.cboSort_2.Location = New System.Drawing.Point(12, 124)
        Me.cboSort_2.Name = "cboSort_2"
        Me.cboSort_2.Size = New System.Drawing.Size(112, 22)
        Me.cboSort_2.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label4.Location = New System.Drawing.Point(126, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(230, 14)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "{{Sortieren nach X}}, dann nach {{Y}}§06151§"
        '
        'lblSort_1
        '
        Me.lblSort_1.AutoSize = True
        Me.lblSort_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSort_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSort_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSort_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSort_1.Location = New System.Drawing.Point(126, 102)
        Me.lblSort_1.Name = "lblSort_1"
        Me.lblSort_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSort_1.Size = New System.Drawing.Size(230, 14)
        Me.lblSort_1.TabIndex = 6
        Me.lblSort_1.Text = "{{Sortieren nach X}}, dann nach {{Y}}§06152§"
        '
        'pnlEntry
        '
        Me.pnlEntry.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlEntry.Controls.Add(Me.cmdWavClickRemove)
        Me.pnlEntry.Controls.Add(Me.lblFormat2)
        Me.pnlEntry.Controls.Add(Me.lblFormat)
        Me.pnlEntry.Controls.Add(Me.lblFormatCapt)
        Me.pnlEntry.Controls.Add(Me.txtKey)
        Me.pnlEntry.Controls.Add(Me.lblCurDate)
        Me.pnlEntry.Controls.Add(Me.lblCurMediaColl)
        Me.pnlEntry.Controls.Add(Me.lblCurDateCapt)
        Me.pnlEntry.Controls.Add(Me.lblCurMediaCollCapt)
        Me.pnlEntry.Controls.Add(Me.lblCurEntry)
        Me.pnlEntry.Controls.Add(Me.cmdDelete)
        Me.pnlEntry.Controls.Add(Me.cmdPlay)
        Me.pnlEntry.Controls.Add(Me.chkBookmark)
        Me.pnlEntry.Controls.Add(Me.chkChecked)
        Me.pnlEntry.Controls.Add(Me.lblTranscription)
        Me.pnlEntry.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlEntry.Location = New System.Drawing.Point(452, 232)
        Me.pnlEntry.Name = "pnlEntry"
        Me.pnlEntry.Size = New System.Drawing.Size(216, 248)
        Me.pnlEntry.TabIndex = 12
        Me.pnlEntry.Visible = False
        '
        'cmdWavClickRemove
        '
        Me.cmdWavClickRemove.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdWavClickRemove.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdWavClickRemove.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdWavClickRemove.Location = New System.Drawing.Point(8, 139)
        Me.cmdWavClickRemove.Name = "cmdWavClickRemove"
        Me.cmdWavClickRemove.Size = New System.Drawing.Size(66, 25)
        Me.cmdWavClickRemove.TabIndex = 14
        Me.cmdWavClickRemove.Text = "&Klick ..."
        Me.cmdWavClickRemove.UseVisualStyleBackColor = False
        Me.cmdWavClickRemove.Visible = False
        '
        'lblFormat2
        '
        Me.lblFormat2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFormat2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFormat2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblFormat2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFormat2.Location = New System.Drawing.Point(74, 198)
        Me.lblFormat2.Name = "lblFormat2"
        Me.lblFormat2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFormat2.Size = New System.Drawing.Size(140, 28)
        Me.lblFormat2.TabIndex = 13
        Me.lblFormat2.Text = "#"
        Me.lblFormat2.Visible = False
        '
        'lblFormat
        '
        Me.lblFormat.AutoSize = True
        Me.lblFormat.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFormat.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblFormat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFormat.Location = New System.Drawing.Point(72, 184)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFormat.Size = New System.Drawing.Size(19, 14)
        Me.lblFormat.TabIndex = 9
        Me.lblFormat.Text = "    "
        '
        'lblFormatCapt
        '
        Me.lblFormatCapt.AutoSize = True
        Me.lblFormatCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFormatCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFormatCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblFormatCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFormatCapt.Location = New System.Drawing.Point(8, 184)
        Me.lblFormatCapt.Name = "lblFormatCapt"
        Me.lblFormatCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFormatCapt.Size = New System.Drawing.Size(85, 14)
        Me.lblFormatCapt.TabIndex = 8
        Me.lblFormatCapt.Text = "Format:§07860§"
        '
        'lblCurDate
        '
        Me.lblCurDate.AutoSize = True
        Me.lblCurDate.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCurDate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurDate.Location = New System.Drawing.Point(72, 164)
        Me.lblCurDate.Name = "lblCurDate"
        Me.lblCurDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurDate.Size = New System.Drawing.Size(19, 14)
        Me.lblCurDate.TabIndex = 7
        Me.lblCurDate.Text = "    "
        '
        'lblCurMediaColl
        '
        Me.lblCurMediaColl.AutoSize = True
        Me.lblCurMediaColl.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurMediaColl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurMediaColl.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCurMediaColl.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurMediaColl.Location = New System.Drawing.Point(72, 144)
        Me.lblCurMediaColl.Name = "lblCurMediaColl"
        Me.lblCurMediaColl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurMediaColl.Size = New System.Drawing.Size(19, 14)
        Me.lblCurMediaColl.TabIndex = 5
        Me.lblCurMediaColl.Text = "    "
        '
        'lblCurDateCapt
        '
        Me.lblCurDateCapt.AutoSize = True
        Me.lblCurDateCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurDateCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurDateCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCurDateCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurDateCapt.Location = New System.Drawing.Point(8, 164)
        Me.lblCurDateCapt.Name = "lblCurDateCapt"
        Me.lblCurDateCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurDateCapt.Size = New System.Drawing.Size(82, 14)
        Me.lblCurDateCapt.TabIndex = 6
        Me.lblCurDateCapt.Text = "Datum:§06154§"
        '
        'lblCurMediaCollCapt
        '
        Me.lblCurMediaCollCapt.AutoSize = True
        Me.lblCurMediaCollCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurMediaCollCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurMediaCollCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCurMediaCollCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurMediaCollCapt.Location = New System.Drawing.Point(8, 144)
        Me.lblCurMediaCollCapt.Name = "lblCurMediaCollCapt"
        Me.lblCurMediaCollCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurMediaCollCapt.Size = New System.Drawing.Size(101, 14)
        Me.lblCurMediaCollCapt.TabIndex = 4
        Me.lblCurMediaCollCapt.Text = "Sammlung:§06155§"
        '
        'lblTranscription
        '
        Me.lblTranscription.AutoSize = True
        Me.lblTranscription.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTranscription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTranscription.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.lblTranscription.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTranscription.Location = New System.Drawing.Point(8, 2)
        Me.lblTranscription.Name = "lblTranscription"
        Me.lblTranscription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTranscription.Size = New System.Drawing.Size(21, 22)
        Me.lblTranscription.TabIndex = 12
        Me.lblTranscription.Text = "#"
        Me.lblTranscription.Visible = False
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(13, 133)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(197, 20)
        Me.txtSearch.TabIndex = 5
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSearch.Location = New System.Drawing.Point(12, 112)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(134, 14)
        Me.lblSearch.TabIndex = 4
        Me.lblSearch.Text = "Eintrag &suchen:§06156§"
        '
        'lstMediaColls
        '
        Me.lstMediaColls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstMediaColls.CheckOnClick = True
        Me.lstMediaColls.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstMediaColls.FormattingEnabled = True
        Me.lstMediaColls.IntegralHeight = False
        Me.lstMediaColls.Location = New System.Drawing.Point(16, 120)
        Me.lstMediaColls.Name = "lstMediaColls"
        Me.lstMediaColls.Size = New System.Drawing.Size(192, 153)
        Me.lstMediaColls.TabIndex = 4
        Me.lstMediaColls.Visible = False
        '
        'lblMediaColls
        '
        Me.lblMediaColls.AutoSize = True
        Me.lblMediaColls.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMediaColls.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMediaColls.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMediaColls.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMediaColls.Location = New System.Drawing.Point(16, 96)
        Me.lblMediaColls.Name = "lblMediaColls"
        Me.lblMediaColls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMediaColls.Size = New System.Drawing.Size(162, 14)
        Me.lblMediaColls.TabIndex = 3
        Me.lblMediaColls.Text = "Media-Sammlungen:§06157§"
        Me.lblMediaColls.Visible = False
        '
        'lblLvwTitle
        '
        Me.lblLvwTitle.AutoSize = True
        Me.lblLvwTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLvwTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLvwTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLvwTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLvwTitle.Location = New System.Drawing.Point(232, 16)
        Me.lblLvwTitle.Name = "lblLvwTitle"
        Me.lblLvwTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLvwTitle.Size = New System.Drawing.Size(324, 14)
        Me.lblLvwTitle.TabIndex = 9
        Me.lblLvwTitle.Text = "Media-Dateien in den ausgewählten Sammlungen:§06158§"
        Me.lblLvwTitle.Visible = False
        '
        'cmdMediaCollNone
        '
        Me.cmdMediaCollNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMediaCollNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaCollNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaCollNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaCollNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaCollNone.Location = New System.Drawing.Point(112, 276)
        Me.cmdMediaCollNone.Name = "cmdMediaCollNone"
        Me.cmdMediaCollNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaCollNone.Size = New System.Drawing.Size(96, 24)
        Me.cmdMediaCollNone.TabIndex = 6
        Me.cmdMediaCollNone.Text = "Keine§06159§"
        Me.cmdMediaCollNone.UseVisualStyleBackColor = False
        Me.cmdMediaCollNone.Visible = False
        '
        'cmdMediaCollAll
        '
        Me.cmdMediaCollAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMediaCollAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaCollAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaCollAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaCollAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaCollAll.Location = New System.Drawing.Point(16, 276)
        Me.cmdMediaCollAll.Name = "cmdMediaCollAll"
        Me.cmdMediaCollAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaCollAll.Size = New System.Drawing.Size(96, 24)
        Me.cmdMediaCollAll.TabIndex = 5
        Me.cmdMediaCollAll.Text = "Alle§06160§"
        Me.cmdMediaCollAll.UseVisualStyleBackColor = False
        Me.cmdMediaCollAll.Visible = False
        '
        'pnlStats
        '
        Me.pnlStats.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlStats.Controls.Add(Me.lblStatItemsChangedCapt)
        Me.pnlStats.Controls.Add(Me.lblStatDeletedCapt)
        Me.pnlStats.Controls.Add(Me.lblStatCheckedCapt)
        Me.pnlStats.Controls.Add(Me.lblStatNewCapt)
        Me.pnlStats.Controls.Add(Me.lblStatAllCapt)
        Me.pnlStats.Controls.Add(Me.lblStat)
        Me.pnlStats.Controls.Add(Me.lblStatBookmarkCapt)
        Me.pnlStats.Controls.Add(Me.lblStatNoBookmarkCapt)
        Me.pnlStats.Controls.Add(Me.lblStatItemsChanged)
        Me.pnlStats.Controls.Add(Me.lblStatNoBookmark)
        Me.pnlStats.Controls.Add(Me.lblStatBookmark)
        Me.pnlStats.Controls.Add(Me.lblStatDeleted)
        Me.pnlStats.Controls.Add(Me.lblStatChecked)
        Me.pnlStats.Controls.Add(Me.lblStatNew)
        Me.pnlStats.Controls.Add(Me.lblStatAll)
        Me.pnlStats.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlStats.Location = New System.Drawing.Point(8, 316)
        Me.pnlStats.Name = "pnlStats"
        Me.pnlStats.Size = New System.Drawing.Size(208, 168)
        Me.pnlStats.TabIndex = 7
        Me.pnlStats.Visible = False
        '
        'lblStatItemsChangedCapt
        '
        Me.lblStatItemsChangedCapt.AutoSize = True
        Me.lblStatItemsChangedCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatItemsChangedCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatItemsChangedCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatItemsChangedCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatItemsChangedCapt.Location = New System.Drawing.Point(8, 152)
        Me.lblStatItemsChangedCapt.Name = "lblStatItemsChangedCapt"
        Me.lblStatItemsChangedCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatItemsChangedCapt.Size = New System.Drawing.Size(100, 14)
        Me.lblStatItemsChangedCapt.TabIndex = 13
        Me.lblStatItemsChangedCapt.Text = "Verändert:§06161§"
        '
        'lblStatDeletedCapt
        '
        Me.lblStatDeletedCapt.AutoSize = True
        Me.lblStatDeletedCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatDeletedCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatDeletedCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatDeletedCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatDeletedCapt.Location = New System.Drawing.Point(8, 88)
        Me.lblStatDeletedCapt.Name = "lblStatDeletedCapt"
        Me.lblStatDeletedCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatDeletedCapt.Size = New System.Drawing.Size(95, 14)
        Me.lblStatDeletedCapt.TabIndex = 7
        Me.lblStatDeletedCapt.Text = "Gelöscht:§06164§"
        '
        'lblStatCheckedCapt
        '
        Me.lblStatCheckedCapt.AutoSize = True
        Me.lblStatCheckedCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatCheckedCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatCheckedCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatCheckedCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatCheckedCapt.Location = New System.Drawing.Point(8, 72)
        Me.lblStatCheckedCapt.Name = "lblStatCheckedCapt"
        Me.lblStatCheckedCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatCheckedCapt.Size = New System.Drawing.Size(89, 14)
        Me.lblStatCheckedCapt.TabIndex = 5
        Me.lblStatCheckedCapt.Text = "Geprüft:§06165§"
        '
        'lblStatNewCapt
        '
        Me.lblStatNewCapt.AutoSize = True
        Me.lblStatNewCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatNewCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatNewCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatNewCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatNewCapt.Location = New System.Drawing.Point(8, 56)
        Me.lblStatNewCapt.Name = "lblStatNewCapt"
        Me.lblStatNewCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatNewCapt.Size = New System.Drawing.Size(71, 14)
        Me.lblStatNewCapt.TabIndex = 3
        Me.lblStatNewCapt.Text = "Neu:§06166§"
        '
        'lblStatAllCapt
        '
        Me.lblStatAllCapt.AutoSize = True
        Me.lblStatAllCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatAllCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatAllCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatAllCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatAllCapt.Location = New System.Drawing.Point(8, 32)
        Me.lblStatAllCapt.Name = "lblStatAllCapt"
        Me.lblStatAllCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatAllCapt.Size = New System.Drawing.Size(89, 14)
        Me.lblStatAllCapt.TabIndex = 1
        Me.lblStatAllCapt.Text = "Gesamt:§06167§"
        '
        'lblStat
        '
        Me.lblStat.AutoSize = True
        Me.lblStat.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStat.Location = New System.Drawing.Point(8, 8)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStat.Size = New System.Drawing.Size(94, 14)
        Me.lblStat.TabIndex = 0
        Me.lblStat.Text = "Statistik§06168§"
        '
        'lblStatBookmarkCapt
        '
        Me.lblStatBookmarkCapt.AutoSize = True
        Me.lblStatBookmarkCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatBookmarkCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatBookmarkCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatBookmarkCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatBookmarkCapt.Location = New System.Drawing.Point(8, 112)
        Me.lblStatBookmarkCapt.Name = "lblStatBookmarkCapt"
        Me.lblStatBookmarkCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatBookmarkCapt.Size = New System.Drawing.Size(114, 14)
        Me.lblStatBookmarkCapt.TabIndex = 9
        Me.lblStatBookmarkCapt.Text = "Lesezeichen:§06163§"
        '
        'lblStatNoBookmarkCapt
        '
        Me.lblStatNoBookmarkCapt.AutoSize = True
        Me.lblStatNoBookmarkCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatNoBookmarkCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatNoBookmarkCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatNoBookmarkCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatNoBookmarkCapt.Location = New System.Drawing.Point(8, 128)
        Me.lblStatNoBookmarkCapt.Name = "lblStatNoBookmarkCapt"
        Me.lblStatNoBookmarkCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatNoBookmarkCapt.Size = New System.Drawing.Size(138, 14)
        Me.lblStatNoBookmarkCapt.TabIndex = 11
        Me.lblStatNoBookmarkCapt.Text = "Kein Lesezeichen:§07861§"
        '
        'lblStatItemsChanged
        '
        Me.lblStatItemsChanged.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatItemsChanged.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatItemsChanged.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatItemsChanged.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatItemsChanged.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatItemsChanged.Location = New System.Drawing.Point(160, 152)
        Me.lblStatItemsChanged.Name = "lblStatItemsChanged"
        Me.lblStatItemsChanged.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatItemsChanged.Size = New System.Drawing.Size(40, 14)
        Me.lblStatItemsChanged.TabIndex = 14
        Me.lblStatItemsChanged.Text = "0"
        Me.lblStatItemsChanged.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStatNoBookmark
        '
        Me.lblStatNoBookmark.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatNoBookmark.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatNoBookmark.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatNoBookmark.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatNoBookmark.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatNoBookmark.Location = New System.Drawing.Point(160, 128)
        Me.lblStatNoBookmark.Name = "lblStatNoBookmark"
        Me.lblStatNoBookmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatNoBookmark.Size = New System.Drawing.Size(40, 14)
        Me.lblStatNoBookmark.TabIndex = 12
        Me.lblStatNoBookmark.Text = "0"
        Me.lblStatNoBookmark.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStatBookmark
        '
        Me.lblStatBookmark.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatBookmark.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatBookmark.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatBookmark.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatBookmark.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatBookmark.Location = New System.Drawing.Point(160, 112)
        Me.lblStatBookmark.Name = "lblStatBookmark"
        Me.lblStatBookmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatBookmark.Size = New System.Drawing.Size(40, 14)
        Me.lblStatBookmark.TabIndex = 10
        Me.lblStatBookmark.Text = "0"
        Me.lblStatBookmark.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStatDeleted
        '
        Me.lblStatDeleted.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatDeleted.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatDeleted.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatDeleted.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatDeleted.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatDeleted.Location = New System.Drawing.Point(160, 88)
        Me.lblStatDeleted.Name = "lblStatDeleted"
        Me.lblStatDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatDeleted.Size = New System.Drawing.Size(40, 14)
        Me.lblStatDeleted.TabIndex = 8
        Me.lblStatDeleted.Text = "0"
        Me.lblStatDeleted.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStatChecked
        '
        Me.lblStatChecked.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatChecked.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatChecked.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatChecked.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatChecked.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatChecked.Location = New System.Drawing.Point(160, 72)
        Me.lblStatChecked.Name = "lblStatChecked"
        Me.lblStatChecked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatChecked.Size = New System.Drawing.Size(40, 14)
        Me.lblStatChecked.TabIndex = 6
        Me.lblStatChecked.Text = "0"
        Me.lblStatChecked.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStatNew
        '
        Me.lblStatNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatNew.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatNew.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatNew.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatNew.Location = New System.Drawing.Point(160, 56)
        Me.lblStatNew.Name = "lblStatNew"
        Me.lblStatNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatNew.Size = New System.Drawing.Size(40, 14)
        Me.lblStatNew.TabIndex = 4
        Me.lblStatNew.Text = "0"
        Me.lblStatNew.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStatAll
        '
        Me.lblStatAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatAll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatAll.Location = New System.Drawing.Point(160, 32)
        Me.lblStatAll.Name = "lblStatAll"
        Me.lblStatAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatAll.Size = New System.Drawing.Size(40, 14)
        Me.lblStatAll.TabIndex = 2
        Me.lblStatAll.Text = "0"
        Me.lblStatAll.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'picMTPic
        '
        Me.picMTPic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picMTPic.Location = New System.Drawing.Point(232, 260)
        Me.picMTPic.Name = "picMTPic"
        Me.picMTPic.Size = New System.Drawing.Size(204, 256)
        Me.picMTPic.TabIndex = 12
        Me.picMTPic.TabStop = False
        Me.picMTPic.Visible = False
        '
        'cboLang
        '
        Me.cboLang.DropDownHeight = 480
        Me.cboLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboLang.FormattingEnabled = True
        Me.cboLang.IntegralHeight = False
        Me.cboLang.Location = New System.Drawing.Point(16, 64)
        Me.cboLang.Name = "cboLang"
        Me.cboLang.Size = New System.Drawing.Size(192, 22)
        Me.cboLang.TabIndex = 2
        '
        'cboMedType
        '
        Me.cboMedType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMedType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboMedType.FormattingEnabled = True
        Me.cboMedType.Location = New System.Drawing.Point(16, 40)
        Me.cboMedType.Name = "cboMedType"
        Me.cboMedType.Size = New System.Drawing.Size(192, 22)
        Me.cboMedType.TabIndex = 1
        '
        'lblMedType
        '
        Me.lblMedType.AutoSize = True
        Me.lblMedType.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMedType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMedType.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMedType.Location = New System.Drawing.Point(16, 16)
        Me.lblMedType.Name = "lblMedType"
        Me.lblMedType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedType.Size = New System.Drawing.Size(162, 14)
        Me.lblMedType.TabIndex = 0
        Me.lblMedType.Text = "Media-Typ / Sprache:§07862§"
        '
        'rtfMTTxt
        '
        Me.rtfMTTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfMTTxt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.rtfMTTxt.Location = New System.Drawing.Point(232, 260)
        Me.rtfMTTxt.Name = "rtfMTTxt"
        Me.rtfMTTxt.ReadOnly = True
        Me.rtfMTTxt.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfMTTxt.Size = New System.Drawing.Size(204, 256)
        Me.rtfMTTxt.TabIndex = 18
        Me.rtfMTTxt.Text = ""
        Me.rtfMTTxt.Visible = False
        '
        'picMTVid
        '
        Me.picMTVid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picMTVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.picMTVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.picMTVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picMTVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.picMTVid.Location = New System.Drawing.Point(232, 260)
        Me.picMTVid.Name = "picMTVid"
        Me.picMTVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picMTVid.Size = New System.Drawing.Size(204, 256)
        Me.picMTVid.TabIndex = 18
        Me.picMTVid.TabStop = False
        Me.picMTVid.Visible = False
        '
        'txtMTPho
        '
        Me.txtMTPho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMTPho.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMTPho.Location = New System.Drawing.Point(232, 440)
        Me.txtMTPho.Multiline = True
        Me.txtMTPho.Name = "txtMTPho"
        Me.txtMTPho.ReadOnly = True
        Me.txtMTPho.Size = New System.Drawing.Size(204, 76)
        Me.txtMTPho.TabIndex = 17
        Me.txtMTPho.Visible = False
        '
        'lblNoMedCollsFound
        '
        Me.lblNoMedCollsFound.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNoMedCollsFound.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoMedCollsFound.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblNoMedCollsFound.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNoMedCollsFound.Location = New System.Drawing.Point(16, 96)
        Me.lblNoMedCollsFound.Name = "lblNoMedCollsFound"
        Me.lblNoMedCollsFound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoMedCollsFound.Size = New System.Drawing.Size(192, 96)
        Me.lblNoMedCollsFound.TabIndex = 19
        Me.lblNoMedCollsFound.Text = "Zu diesem Media-Typ ist in dieser Sprache bisher keine von Anwendern erstellte Me" & _
            "dia-Sammlung vorhanden.§07863§"
        Me.lblNoMedCollsFound.Visible = False
        '
        'pnlSelection
        '
        Me.pnlSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSelection.Controls.Add(Me.lblSelectionBook)
        Me.pnlSelection.Controls.Add(Me.lblSelectionFindReplace)
        Me.pnlSelection.Controls.Add(Me.lblSelectionStatus)
        Me.pnlSelection.Controls.Add(Me.cmdSelectionReplace)
        Me.pnlSelection.Controls.Add(Me.txtSelectionReplace)
        Me.pnlSelection.Controls.Add(Me.lblSelectionReplace)
        Me.pnlSelection.Controls.Add(Me.txtSelectionFind)
        Me.pnlSelection.Controls.Add(Me.lblSelectionFind)
        Me.pnlSelection.Controls.Add(Me.cmdSelectionSetBookOff)
        Me.pnlSelection.Controls.Add(Me.cmdSelectionSetBookOn)
        Me.pnlSelection.Controls.Add(Me.cmdSelectionSetDeleted)
        Me.pnlSelection.Controls.Add(Me.cmdSelectionSetTested)
        Me.pnlSelection.Controls.Add(Me.cmdSelectionSetNew)
        Me.pnlSelection.Controls.Add(Me.lblSelectionTitle)
        Me.pnlSelection.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlSelection.Location = New System.Drawing.Point(452, 232)
        Me.pnlSelection.Name = "pnlSelection"
        Me.pnlSelection.Size = New System.Drawing.Size(216, 248)
        Me.pnlSelection.TabIndex = 13
        Me.pnlSelection.Visible = False
        '
        'lblSelectionBook
        '
        Me.lblSelectionBook.AutoSize = True
        Me.lblSelectionBook.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelectionBook.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectionBook.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSelectionBook.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelectionBook.Location = New System.Drawing.Point(112, 32)
        Me.lblSelectionBook.Name = "lblSelectionBook"
        Me.lblSelectionBook.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectionBook.Size = New System.Drawing.Size(114, 14)
        Me.lblSelectionBook.TabIndex = 5
        Me.lblSelectionBook.Text = "Lesezeichen:§07873§"
        '
        'lblSelectionFindReplace
        '
        Me.lblSelectionFindReplace.AutoSize = True
        Me.lblSelectionFindReplace.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelectionFindReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectionFindReplace.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSelectionFindReplace.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelectionFindReplace.Location = New System.Drawing.Point(8, 144)
        Me.lblSelectionFindReplace.Name = "lblSelectionFindReplace"
        Me.lblSelectionFindReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectionFindReplace.Size = New System.Drawing.Size(230, 14)
        Me.lblSelectionFindReplace.TabIndex = 8
        Me.lblSelectionFindReplace.Text = "Text in markierten Einträgen ersetzen:§07864§"
        '
        'lblSelectionStatus
        '
        Me.lblSelectionStatus.AutoSize = True
        Me.lblSelectionStatus.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelectionStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectionStatus.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSelectionStatus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelectionStatus.Location = New System.Drawing.Point(8, 32)
        Me.lblSelectionStatus.Name = "lblSelectionStatus"
        Me.lblSelectionStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectionStatus.Size = New System.Drawing.Size(120, 14)
        Me.lblSelectionStatus.TabIndex = 1
        Me.lblSelectionStatus.Text = "Status ändern:§07865§"
        '
        'cmdSelectionReplace
        '
        Me.cmdSelectionReplace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectionReplace.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelectionReplace.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSelectionReplace.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelectionReplace.Location = New System.Drawing.Point(80, 216)
        Me.cmdSelectionReplace.Name = "cmdSelectionReplace"
        Me.cmdSelectionReplace.Size = New System.Drawing.Size(128, 25)
        Me.cmdSelectionReplace.TabIndex = 13
        Me.cmdSelectionReplace.Text = "Text ersetzen§07866§"
        Me.cmdSelectionReplace.UseVisualStyleBackColor = False
        '
        'txtSelectionReplace
        '
        Me.txtSelectionReplace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectionReplace.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtSelectionReplace.Location = New System.Drawing.Point(80, 188)
        Me.txtSelectionReplace.Name = "txtSelectionReplace"
        Me.txtSelectionReplace.Size = New System.Drawing.Size(128, 20)
        Me.txtSelectionReplace.TabIndex = 12
        '
        'lblSelectionReplace
        '
        Me.lblSelectionReplace.AutoSize = True
        Me.lblSelectionReplace.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelectionReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectionReplace.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSelectionReplace.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelectionReplace.Location = New System.Drawing.Point(8, 192)
        Me.lblSelectionReplace.Name = "lblSelectionReplace"
        Me.lblSelectionReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectionReplace.Size = New System.Drawing.Size(95, 14)
        Me.lblSelectionReplace.TabIndex = 11
        Me.lblSelectionReplace.Text = "Ersetzen:§07867§"
        '
        'txtSelectionFind
        '
        Me.txtSelectionFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectionFind.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtSelectionFind.Location = New System.Drawing.Point(80, 164)
        Me.txtSelectionFind.Name = "txtSelectionFind"
        Me.txtSelectionFind.Size = New System.Drawing.Size(128, 20)
        Me.txtSelectionFind.TabIndex = 10
        '
        'lblSelectionFind
        '
        Me.lblSelectionFind.AutoSize = True
        Me.lblSelectionFind.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelectionFind.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectionFind.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSelectionFind.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelectionFind.Location = New System.Drawing.Point(8, 168)
        Me.lblSelectionFind.Name = "lblSelectionFind"
        Me.lblSelectionFind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectionFind.Size = New System.Drawing.Size(89, 14)
        Me.lblSelectionFind.TabIndex = 9
        Me.lblSelectionFind.Text = "Suchen:§07868§"
        '
        'cmdSelectionSetBookOff
        '
        Me.cmdSelectionSetBookOff.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelectionSetBookOff.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSelectionSetBookOff.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelectionSetBookOff.Location = New System.Drawing.Point(112, 76)
        Me.cmdSelectionSetBookOff.Name = "cmdSelectionSetBookOff"
        Me.cmdSelectionSetBookOff.Size = New System.Drawing.Size(96, 25)
        Me.cmdSelectionSetBookOff.TabIndex = 7
        Me.cmdSelectionSetBookOff.Text = "Alle {{Lesezeichen}} entfernen§07869§"
        Me.cmdSelectionSetBookOff.UseVisualStyleBackColor = False
        '
        'cmdSelectionSetBookOn
        '
        Me.cmdSelectionSetBookOn.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelectionSetBookOn.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSelectionSetBookOn.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelectionSetBookOn.Location = New System.Drawing.Point(112, 52)
        Me.cmdSelectionSetBookOn.Name = "cmdSelectionSetBookOn"
        Me.cmdSelectionSetBookOn.Size = New System.Drawing.Size(96, 25)
        Me.cmdSelectionSetBookOn.TabIndex = 6
        Me.cmdSelectionSetBookOn.Text = "Alle {{Lesezeichen}} setzen§07870§"
        Me.cmdSelectionSetBookOn.UseVisualStyleBackColor = False
        '
        'cmdSelectionSetDeleted
        '
        Me.cmdSelectionSetDeleted.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelectionSetDeleted.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSelectionSetDeleted.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelectionSetDeleted.Location = New System.Drawing.Point(8, 100)
        Me.cmdSelectionSetDeleted.Name = "cmdSelectionSetDeleted"
        Me.cmdSelectionSetDeleted.Size = New System.Drawing.Size(96, 25)
        Me.cmdSelectionSetDeleted.TabIndex = 4
        Me.cmdSelectionSetDeleted.Text = "Alle {{Einträge}} löschen§07871§"
        Me.cmdSelectionSetDeleted.UseVisualStyleBackColor = False
        '
        'cmdSelectionSetTested
        '
        Me.cmdSelectionSetTested.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelectionSetTested.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSelectionSetTested.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelectionSetTested.Location = New System.Drawing.Point(8, 76)
        Me.cmdSelectionSetTested.Name = "cmdSelectionSetTested"
        Me.cmdSelectionSetTested.Size = New System.Drawing.Size(96, 25)
        Me.cmdSelectionSetTested.TabIndex = 3
        Me.cmdSelectionSetTested.Text = "Alle {{Einträge}} geprüft§07872§"
        Me.cmdSelectionSetTested.UseVisualStyleBackColor = False
        '
        'cmdSelectionSetNew
        '
        Me.cmdSelectionSetNew.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelectionSetNew.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSelectionSetNew.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelectionSetNew.Location = New System.Drawing.Point(8, 52)
        Me.cmdSelectionSetNew.Name = "cmdSelectionSetNew"
        Me.cmdSelectionSetNew.Size = New System.Drawing.Size(96, 25)
        Me.cmdSelectionSetNew.TabIndex = 2
        Me.cmdSelectionSetNew.Text = "Alle {{Einträge}} neu§07874§"
        Me.cmdSelectionSetNew.UseVisualStyleBackColor = False
        '
        'lblSelectionTitle
        '
        Me.lblSelectionTitle.AutoSize = True
        Me.lblSelectionTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelectionTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectionTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSelectionTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelectionTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblSelectionTitle.Name = "lblSelectionTitle"
        Me.lblSelectionTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectionTitle.Size = New System.Drawing.Size(193, 14)
        Me.lblSelectionTitle.TabIndex = 0
        Me.lblSelectionTitle.Text = "Markierte Einträge ändern§07875§"
        '
        'tabMediaEdit
        '
        Me.tabMediaEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMediaEdit.Controls.Add(Me.tpgList)
        Me.tabMediaEdit.Controls.Add(Me.tpgSettings)
        Me.tabMediaEdit.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabMediaEdit.Location = New System.Drawing.Point(446, 16)
        Me.tabMediaEdit.Name = "tabMediaEdit"
        Me.tabMediaEdit.SelectedIndex = 0
        Me.tabMediaEdit.Size = New System.Drawing.Size(230, 207)
        Me.tabMediaEdit.TabIndex = 14
        Me.tabMediaEdit.Visible = False
        '
        'tpgList
        '
        Me.tpgList.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgList.Controls.Add(Me.cmdCalcClickOverview)
        Me.tpgList.Controls.Add(Me.cmdSortAndFilterAgain)
        Me.tpgList.Controls.Add(Me.lblFilterStatus)
        Me.tpgList.Controls.Add(Me.cboSort_3)
        Me.tpgList.Controls.Add(Me.cboSort_1)
        Me.tpgList.Controls.Add(Me.cboSort_2)
        Me.tpgList.Controls.Add(Me.lblSort_1)
        Me.tpgList.Controls.Add(Me.Label4)
        Me.tpgList.Controls.Add(Me.lblSort)
        Me.tpgList.Controls.Add(Me.cboFilterBookmark)
        Me.tpgList.Controls.Add(Me.cboFilterStatus)
        Me.tpgList.Location = New System.Drawing.Point(4, 23)
        Me.tpgList.Name = "tpgList"
        Me.tpgList.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgList.Size = New System.Drawing.Size(222, 180)
        Me.tpgList.TabIndex = 0
        Me.tpgList.Text = "Liste§09710§"
        '
        'tpgSettings
        '
        Me.tpgSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSettings.Controls.Add(Me.chkNormalizeWAV)
        Me.tpgSettings.Controls.Add(Me.txtSearch)
        Me.tpgSettings.Controls.Add(Me.lblSettings)
        Me.tpgSettings.Controls.Add(Me.lblSearch)
        Me.tpgSettings.Controls.Add(Me.chkAutoCheck)
        Me.tpgSettings.Controls.Add(Me.chkFocusRename)
        Me.tpgSettings.Controls.Add(Me.chkAutoPlay)
        Me.tpgSettings.Location = New System.Drawing.Point(4, 23)
        Me.tpgSettings.Name = "tpgSettings"
        Me.tpgSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSettings.Size = New System.Drawing.Size(222, 180)
        Me.tpgSettings.TabIndex = 1
        Me.tpgSettings.Text = "Einstellungen und Suche§09711§"
        '
        'frmMediaEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(684, 530)
        Me.Controls.Add(Me.cmdExtractFiles)
        Me.Controls.Add(Me.tabMediaEdit)
        Me.Controls.Add(Me.cboLang)
        Me.Controls.Add(Me.cboMedType)
        Me.Controls.Add(Me.lblMedType)
        Me.Controls.Add(Me.cmdListToClipboard)
        Me.Controls.Add(Me.pnlStats)
        Me.Controls.Add(Me.cmdMediaCollNone)
        Me.Controls.Add(Me.cmdMediaCollAll)
        Me.Controls.Add(Me.lblLvwTitle)
        Me.Controls.Add(Me.lstMediaColls)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblMediaColls)
        Me.Controls.Add(Me.txtMTPho)
        Me.Controls.Add(Me.rtfMTTxt)
        Me.Controls.Add(Me.picMTPic)
        Me.Controls.Add(Me.lvwKey)
        Me.Controls.Add(Me.picMTVid)
        Me.Controls.Add(Me.lblNoMedCollsFound)
        Me.Controls.Add(Me.pnlEntry)
        Me.Controls.Add(Me.pnlSelection)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 568)
        Me.Name = "frmMediaEdit"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlEntry.ResumeLayout(False)
        Me.pnlEntry.PerformLayout()
        Me.pnlStats.ResumeLayout(False)
        Me.pnlStats.PerformLayout()
        CType(Me.picMTPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMTVid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSelection.ResumeLayout(False)
        Me.pnlSelection.PerformLayout()
        Me.tabMediaEdit.ResumeLayout(False)
        Me.tpgList.ResumeLayout(False)
        Me.tpgList.PerformLayout()
        Me.tpgSettings.ResumeLayout(False)
        Me.tpgSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
