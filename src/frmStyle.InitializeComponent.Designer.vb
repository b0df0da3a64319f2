Partial Class frmStyle
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSettingsStandard = New System.Windows.Forms.Button
        Me.txtSettingsDescription = New System.Windows.Forms.TextBox
        Me.cboColorType = New System.Windows.Forms.ComboBox
        Me.cmdChangePicStyleEdit = New System.Windows.Forms.Button
        Me.cmdChangePicStyleTraining = New System.Windows.Forms.Button
        Me.cmdChangePicStyleConnect = New System.Windows.Forms.Button
        Me.cmdChangePicStyleMemoCross = New System.Windows.Forms.Button
        Me.cmdChangePicStylePrintCard = New System.Windows.Forms.Button
        Me.cmdChangePicStylePrintList = New System.Windows.Forms.Button
        Me.cmdChangePicStylePrintCross = New System.Windows.Forms.Button
        Me.lblPicStyleTypePrintCross = New System.Windows.Forms.Label
        Me.lblPicStyleTypePrintList = New System.Windows.Forms.Label
        Me.lblPicStyleTypeMemoCross = New System.Windows.Forms.Label
        Me.lblPicStyleTypeConnect = New System.Windows.Forms.Label
        Me.lblPicStyleTypeTraining = New System.Windows.Forms.Label
        Me.cmdChangePicStyleSmartMobile = New System.Windows.Forms.Button
        Me.lblPicStyleTypeSmartMobile = New System.Windows.Forms.Label
        Me.tabStyle = New System.Windows.Forms.TabControl
        Me.tpgStyle_0 = New System.Windows.Forms.TabPage
        Me.txtSizeRel = New System.Windows.Forms.TextBox
        Me.txtSize = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtStyle = New System.Windows.Forms.TextBox
        Me.txtShortcut = New System.Windows.Forms.TextBox
        Me.chkFixStyle_2 = New System.Windows.Forms.CheckBox
        Me.chkFixStyle_1 = New System.Windows.Forms.CheckBox
        Me.chkFixStyle_0 = New System.Windows.Forms.CheckBox
        Me.pnlStyle = New System.Windows.Forms.Panel
        Me.chkStyle_7 = New System.Windows.Forms.CheckBox
        Me.chkStyle_6 = New System.Windows.Forms.CheckBox
        Me.chkStyle_5 = New System.Windows.Forms.CheckBox
        Me.chkStyle_4 = New System.Windows.Forms.CheckBox
        Me.chkFixStyle_9 = New System.Windows.Forms.CheckBox
        Me.chkFixStyle_10 = New System.Windows.Forms.CheckBox
        Me.chkFixStyle_8 = New System.Windows.Forms.CheckBox
        Me.chkFixStyle_7 = New System.Windows.Forms.CheckBox
        Me.chkStyle_3 = New System.Windows.Forms.CheckBox
        Me.chkStyle_2 = New System.Windows.Forms.CheckBox
        Me.chkStyle_1 = New System.Windows.Forms.CheckBox
        Me.chkStyle_0 = New System.Windows.Forms.CheckBox
        Me.chkFixStyle_6 = New System.Windows.Forms.CheckBox
        Me.chkFixStyle_5 = New System.Windows.Forms.CheckBox
        Me.chkFixStyle_4 = New System.Windows.Forms.CheckBox
        Me.chkFixStyle_3 = New System.Windows.Forms.CheckBox
        Me.lstFonts = New System.Windows.Forms.ListBox
        Me.cmdColor = New System.Windows.Forms.Button
        Me.picPreview = New System.Windows.Forms.PictureBox
        Me.lblColorSample = New System.Windows.Forms.Label
        Me.lblStyleProperties = New System.Windows.Forms.Label
        Me.lblShortcut = New System.Windows.Forms.Label
        Me.lblStyle = New System.Windows.Forms.Label
        Me.lblColor = New System.Windows.Forms.Label
        Me.lblFontName = New System.Windows.Forms.Label
        Me.lblSize = New System.Windows.Forms.Label
        Me.lblPreview = New System.Windows.Forms.Label
        Me.lstSizeRel = New System.Windows.Forms.ListBox
        Me.lstSize = New System.Windows.Forms.ListBox
        Me.pnlAutoText = New System.Windows.Forms.Panel
        Me.chkRightToLeft = New System.Windows.Forms.CheckBox
        Me.lblUsedCapt = New System.Windows.Forms.Label
        Me.chkAutoAudAndPhoDelStyle = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelStyle = New System.Windows.Forms.CheckBox
        Me.pnlComposeFormat = New System.Windows.Forms.Panel
        Me.cboComposeFormatPhr = New System.Windows.Forms.ComboBox
        Me.cboComposeFormatWrd = New System.Windows.Forms.ComboBox
        Me.lblComposeFormatPhr = New System.Windows.Forms.Label
        Me.lblComposeFormatWrd = New System.Windows.Forms.Label
        Me.lblComposeFormat = New System.Windows.Forms.Label
        Me.tpgStyle_1 = New System.Windows.Forms.TabPage
        Me.lblParInfo = New System.Windows.Forms.Label
        Me.txtParaFactSmartMobile = New System.Windows.Forms.TextBox
        Me.lblParaFactUnitSmartMobile = New System.Windows.Forms.Label
        Me.lblParaFactSmartMobile = New System.Windows.Forms.Label
        Me.txtParaFactPCross = New System.Windows.Forms.TextBox
        Me.txtParaFactPList = New System.Windows.Forms.TextBox
        Me.txtParaFactPCard = New System.Windows.Forms.TextBox
        Me.txtParaFactMemo = New System.Windows.Forms.TextBox
        Me.txtParaFactConn = New System.Windows.Forms.TextBox
        Me.txtParaFactAbf = New System.Windows.Forms.TextBox
        Me.txtParaFactEdit = New System.Windows.Forms.TextBox
        Me.lblParaFactUnitPCross = New System.Windows.Forms.Label
        Me.lblParaFactUnitPList = New System.Windows.Forms.Label
        Me.lblParaFactUnitPCard = New System.Windows.Forms.Label
        Me.lblParaFactUnitMemo = New System.Windows.Forms.Label
        Me.lblParaFactUnitConn = New System.Windows.Forms.Label
        Me.lblParaFactUnitAbf = New System.Windows.Forms.Label
        Me.lblParaFactPCross = New System.Windows.Forms.Label
        Me.lblParaFactPList = New System.Windows.Forms.Label
        Me.lblParaFactPCard = New System.Windows.Forms.Label
        Me.lblParaFactMemo = New System.Windows.Forms.Label
        Me.lblParaFactConn = New System.Windows.Forms.Label
        Me.lblParaFactAbf = New System.Windows.Forms.Label
        Me.lblParaFactUnitEdit = New System.Windows.Forms.Label
        Me.lblParaFactEdit = New System.Windows.Forms.Label
        Me.lblParaFactPrinter = New System.Windows.Forms.Label
        Me.lblParaFactScreen = New System.Windows.Forms.Label
        Me.tpgPic1 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPicStyleTitleScreen = New System.Windows.Forms.Label
        Me.lblPicStyleTypeEdit = New System.Windows.Forms.Label
        Me.lblPicStyleMemoCross = New System.Windows.Forms.Label
        Me.lblPicStyleConnect = New System.Windows.Forms.Label
        Me.lblPicStyleTraining = New System.Windows.Forms.Label
        Me.lblPicStyleEdit = New System.Windows.Forms.Label
        Me.tpgPic2 = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPicStyleSmartMobile = New System.Windows.Forms.Label
        Me.lblPicStyleTitlePrinter = New System.Windows.Forms.Label
        Me.lblPicStyleTypePrintCard = New System.Windows.Forms.Label
        Me.lblPicStylePrintCross = New System.Windows.Forms.Label
        Me.lblPicStylePrintCard = New System.Windows.Forms.Label
        Me.lblPicStylePrintList = New System.Windows.Forms.Label
        Me.tpgStyle_2 = New System.Windows.Forms.TabPage
        Me.lstSettings = New System.Windows.Forms.ListBox
        Me.txtSettingsFile = New System.Windows.Forms.TextBox
        Me.cmdLoadSettings = New System.Windows.Forms.Button
        Me.cmdSaveSettings = New System.Windows.Forms.Button
        Me.lblSettings = New System.Windows.Forms.Label
        Me.lblStyFile = New System.Windows.Forms.Label
        Me.lblSettingsFile = New System.Windows.Forms.Label
        Me.optEditPrivate = New System.Windows.Forms.RadioButton
        Me.optEditCommon = New System.Windows.Forms.RadioButton
        Me.cmdLoadPrefs = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lstStyle = New System.Windows.Forms.ListBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.tabStyle.SuspendLayout()
        Me.tpgStyle_0.SuspendLayout()
        Me.pnlStyle.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAutoText.SuspendLayout()
        Me.pnlComposeFormat.SuspendLayout()
        Me.tpgStyle_1.SuspendLayout()
        Me.tpgPic1.SuspendLayout()
        Me.tpgPic2.SuspendLayout()
        Me.tpgStyle_2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSettingsStandard
        '
        Me.cmdSettingsStandard.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSettingsStandard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSettingsStandard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSettingsStandard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSettingsStandard.Location = New System.Drawing.Point(24, 176)
        Me.cmdSettingsStandard.Name = "cmdSettingsStandard"
        Me.cmdSettingsStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSettingsStandard.Size = New System.Drawing.Size(344, 25)
        Me.cmdSettingsStandard.TabIndex = 62
        Me.cmdSettingsStandard.Text = "Als Voreinstellungen für &neue V+dateien speichern§03176§"
        Me.ToolTip1.SetToolTip(Me.cmdSettingsStandard, "Speichert die aktuelle Einstellung als Voreinstellung für neue V+dateien§03177§")
        Me.cmdSettingsStandard.UseVisualStyleBackColor = False
        '
        'txtSettingsDescription
        '
        Me.txtSettingsDescription.AcceptsReturn = True
        Me.txtSettingsDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtSettingsDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSettingsDescription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSettingsDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSettingsDescription.Location = New System.Drawing.Point(24, 96)
        Me.txtSettingsDescription.MaxLength = 0
        Me.txtSettingsDescription.Multiline = True
        Me.txtSettingsDescription.Name = "txtSettingsDescription"
        Me.txtSettingsDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSettingsDescription.Size = New System.Drawing.Size(344, 73)
        Me.txtSettingsDescription.TabIndex = 61
        Me.ToolTip1.SetToolTip(Me.txtSettingsDescription, "Geben Sie hier eine kurze Zusammenfassung der aktuellen Einstellungen ein§03178§")
        '
        'cboColorType
        '
        Me.cboColorType.DropDownHeight = 240
        Me.cboColorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColorType.FormattingEnabled = True
        Me.cboColorType.IntegralHeight = False
        Me.cboColorType.Location = New System.Drawing.Point(396, 264)
        Me.cboColorType.Name = "cboColorType"
        Me.cboColorType.Size = New System.Drawing.Size(131, 22)
        Me.cboColorType.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.cboColorType, "Wählen Sie hier eine Farbe aus dem aktuellen Farbschema (Menü 'Einstellungen / Fa" & _
                "rben'). Wählen Sie 'Eigene Farbe', um die Farbe unabhängig vom Farbschema zu be" & _
                "stimmen.§06479§")
        '
        'cmdChangePicStyleEdit
        '
        Me.cmdChangePicStyleEdit.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangePicStyleEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangePicStyleEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangePicStyleEdit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangePicStyleEdit.Location = New System.Drawing.Point(32, 84)
        Me.cmdChangePicStyleEdit.Name = "cmdChangePicStyleEdit"
        Me.cmdChangePicStyleEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangePicStyleEdit.Size = New System.Drawing.Size(80, 25)
        Me.cmdChangePicStyleEdit.TabIndex = 3
        Me.cmdChangePicStyleEdit.Text = "Ändern§06480§"
        Me.ToolTip1.SetToolTip(Me.cmdChangePicStyleEdit, "Einstellungen bearbeiten§06481§")
        Me.cmdChangePicStyleEdit.UseVisualStyleBackColor = False
        '
        'cmdChangePicStyleTraining
        '
        Me.cmdChangePicStyleTraining.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangePicStyleTraining.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangePicStyleTraining.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangePicStyleTraining.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangePicStyleTraining.Location = New System.Drawing.Point(32, 140)
        Me.cmdChangePicStyleTraining.Name = "cmdChangePicStyleTraining"
        Me.cmdChangePicStyleTraining.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangePicStyleTraining.Size = New System.Drawing.Size(80, 25)
        Me.cmdChangePicStyleTraining.TabIndex = 6
        Me.cmdChangePicStyleTraining.Text = "Ändern§06482§"
        Me.ToolTip1.SetToolTip(Me.cmdChangePicStyleTraining, "Einstellungen bearbeiten§06483§")
        Me.cmdChangePicStyleTraining.UseVisualStyleBackColor = False
        '
        'cmdChangePicStyleConnect
        '
        Me.cmdChangePicStyleConnect.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangePicStyleConnect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangePicStyleConnect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangePicStyleConnect.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangePicStyleConnect.Location = New System.Drawing.Point(32, 196)
        Me.cmdChangePicStyleConnect.Name = "cmdChangePicStyleConnect"
        Me.cmdChangePicStyleConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangePicStyleConnect.Size = New System.Drawing.Size(80, 25)
        Me.cmdChangePicStyleConnect.TabIndex = 9
        Me.cmdChangePicStyleConnect.Text = "Ändern§06484§"
        Me.ToolTip1.SetToolTip(Me.cmdChangePicStyleConnect, "Einstellungen bearbeiten§06485§")
        Me.cmdChangePicStyleConnect.UseVisualStyleBackColor = False
        '
        'cmdChangePicStyleMemoCross
        '
        Me.cmdChangePicStyleMemoCross.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangePicStyleMemoCross.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangePicStyleMemoCross.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangePicStyleMemoCross.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangePicStyleMemoCross.Location = New System.Drawing.Point(32, 252)
        Me.cmdChangePicStyleMemoCross.Name = "cmdChangePicStyleMemoCross"
        Me.cmdChangePicStyleMemoCross.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangePicStyleMemoCross.Size = New System.Drawing.Size(80, 25)
        Me.cmdChangePicStyleMemoCross.TabIndex = 12
        Me.cmdChangePicStyleMemoCross.Text = "Ändern§06486§"
        Me.ToolTip1.SetToolTip(Me.cmdChangePicStyleMemoCross, "Einstellungen bearbeiten§06487§")
        Me.cmdChangePicStyleMemoCross.UseVisualStyleBackColor = False
        '
        'cmdChangePicStylePrintCard
        '
        Me.cmdChangePicStylePrintCard.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangePicStylePrintCard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangePicStylePrintCard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangePicStylePrintCard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangePicStylePrintCard.Location = New System.Drawing.Point(32, 84)
        Me.cmdChangePicStylePrintCard.Name = "cmdChangePicStylePrintCard"
        Me.cmdChangePicStylePrintCard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangePicStylePrintCard.Size = New System.Drawing.Size(80, 25)
        Me.cmdChangePicStylePrintCard.TabIndex = 16
        Me.cmdChangePicStylePrintCard.Text = "Ändern§06488§"
        Me.ToolTip1.SetToolTip(Me.cmdChangePicStylePrintCard, "Einstellungen bearbeiten§06489§")
        Me.cmdChangePicStylePrintCard.UseVisualStyleBackColor = False
        '
        'cmdChangePicStylePrintList
        '
        Me.cmdChangePicStylePrintList.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangePicStylePrintList.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangePicStylePrintList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangePicStylePrintList.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangePicStylePrintList.Location = New System.Drawing.Point(32, 140)
        Me.cmdChangePicStylePrintList.Name = "cmdChangePicStylePrintList"
        Me.cmdChangePicStylePrintList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangePicStylePrintList.Size = New System.Drawing.Size(80, 25)
        Me.cmdChangePicStylePrintList.TabIndex = 19
        Me.cmdChangePicStylePrintList.Text = "Ändern§06490§"
        Me.ToolTip1.SetToolTip(Me.cmdChangePicStylePrintList, "Einstellungen bearbeiten§06491§")
        Me.cmdChangePicStylePrintList.UseVisualStyleBackColor = False
        '
        'cmdChangePicStylePrintCross
        '
        Me.cmdChangePicStylePrintCross.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangePicStylePrintCross.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangePicStylePrintCross.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangePicStylePrintCross.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangePicStylePrintCross.Location = New System.Drawing.Point(32, 196)
        Me.cmdChangePicStylePrintCross.Name = "cmdChangePicStylePrintCross"
        Me.cmdChangePicStylePrintCross.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangePicStylePrintCross.Size = New System.Drawing.Size(80, 25)
        Me.cmdChangePicStylePrintCross.TabIndex = 22
        Me.cmdChangePicStylePrintCross.Text = "Ändern§06492§"
        Me.ToolTip1.SetToolTip(Me.cmdChangePicStylePrintCross, "Einstellungen bearbeiten§06493§")
        Me.cmdChangePicStylePrintCross.UseVisualStyleBackColor = False
        '
        'lblPicStyleTypePrintCross
        '
        Me.lblPicStyleTypePrintCross.AutoSize = True
        Me.lblPicStyleTypePrintCross.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleTypePrintCross.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleTypePrintCross.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPicStyleTypePrintCross.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleTypePrintCross.Location = New System.Drawing.Point(24, 180)
        Me.lblPicStyleTypePrintCross.Name = "lblPicStyleTypePrintCross"
        Me.lblPicStyleTypePrintCross.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleTypePrintCross.Size = New System.Drawing.Size(86, 14)
        Me.lblPicStyleTypePrintCross.TabIndex = 20
        Me.lblPicStyleTypePrintCross.Text = "Rätsel:§06494§"
        Me.ToolTip1.SetToolTip(Me.lblPicStyleTypePrintCross, "Drucken von Suchrätseln und Kreuzworträtseln§06495§")
        '
        'lblPicStyleTypePrintList
        '
        Me.lblPicStyleTypePrintList.AutoSize = True
        Me.lblPicStyleTypePrintList.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleTypePrintList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleTypePrintList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPicStyleTypePrintList.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleTypePrintList.Location = New System.Drawing.Point(24, 124)
        Me.lblPicStyleTypePrintList.Name = "lblPicStyleTypePrintList"
        Me.lblPicStyleTypePrintList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleTypePrintList.Size = New System.Drawing.Size(90, 14)
        Me.lblPicStyleTypePrintList.TabIndex = 17
        Me.lblPicStyleTypePrintList.Text = "V+liste:§06496§"
        Me.ToolTip1.SetToolTip(Me.lblPicStyleTypePrintList, "Drucken von V+listen und V+tests§06497§")
        '
        'lblPicStyleTypeMemoCross
        '
        Me.lblPicStyleTypeMemoCross.AutoSize = True
        Me.lblPicStyleTypeMemoCross.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleTypeMemoCross.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleTypeMemoCross.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPicStyleTypeMemoCross.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleTypeMemoCross.Location = New System.Drawing.Point(24, 236)
        Me.lblPicStyleTypeMemoCross.Name = "lblPicStyleTypeMemoCross"
        Me.lblPicStyleTypeMemoCross.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleTypeMemoCross.Size = New System.Drawing.Size(217, 14)
        Me.lblPicStyleTypeMemoCross.TabIndex = 10
        Me.lblPicStyleTypeMemoCross.Text = "{{Trainingstyp}} Memo / Rätsel:§06498§"
        Me.ToolTip1.SetToolTip(Me.lblPicStyleTypeMemoCross, "Trainingstypen Memo, Suchrätsel und Kreuzworträtsel§06499§")
        '
        'lblPicStyleTypeConnect
        '
        Me.lblPicStyleTypeConnect.AutoSize = True
        Me.lblPicStyleTypeConnect.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleTypeConnect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleTypeConnect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPicStyleTypeConnect.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleTypeConnect.Location = New System.Drawing.Point(24, 180)
        Me.lblPicStyleTypeConnect.Name = "lblPicStyleTypeConnect"
        Me.lblPicStyleTypeConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleTypeConnect.Size = New System.Drawing.Size(216, 14)
        Me.lblPicStyleTypeConnect.TabIndex = 7
        Me.lblPicStyleTypeConnect.Text = "{{Trainingstyp}} Zuordnen etc.:§06500§"
        Me.ToolTip1.SetToolTip(Me.lblPicStyleTypeConnect, "Trainingstypen Ansehen, Zuordnen und Multiple Choice§06501§")
        '
        'lblPicStyleTypeTraining
        '
        Me.lblPicStyleTypeTraining.AutoSize = True
        Me.lblPicStyleTypeTraining.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleTypeTraining.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleTypeTraining.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPicStyleTypeTraining.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleTypeTraining.Location = New System.Drawing.Point(24, 124)
        Me.lblPicStyleTypeTraining.Name = "lblPicStyleTypeTraining"
        Me.lblPicStyleTypeTraining.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleTypeTraining.Size = New System.Drawing.Size(218, 14)
        Me.lblPicStyleTypeTraining.TabIndex = 4
        Me.lblPicStyleTypeTraining.Text = "{{Trainingstyp}} Trainieren etc.:§06502§"
        Me.ToolTip1.SetToolTip(Me.lblPicStyleTypeTraining, "Trainingstypen Superlearning, Trainieren und Diktat§06503§")
        '
        'cmdChangePicStyleSmartMobile
        '
        Me.cmdChangePicStyleSmartMobile.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangePicStyleSmartMobile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangePicStyleSmartMobile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangePicStyleSmartMobile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangePicStyleSmartMobile.Location = New System.Drawing.Point(32, 252)
        Me.cmdChangePicStyleSmartMobile.Name = "cmdChangePicStyleSmartMobile"
        Me.cmdChangePicStyleSmartMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangePicStyleSmartMobile.Size = New System.Drawing.Size(80, 25)
        Me.cmdChangePicStyleSmartMobile.TabIndex = 25
        Me.cmdChangePicStyleSmartMobile.Text = "Ändern§08775§"
        Me.ToolTip1.SetToolTip(Me.cmdChangePicStyleSmartMobile, "Einstellungen bearbeiten§08776§")
        Me.cmdChangePicStyleSmartMobile.UseVisualStyleBackColor = False
        '
        'lblPicStyleTypeSmartMobile
        '
        Me.lblPicStyleTypeSmartMobile.AutoSize = True
        Me.lblPicStyleTypeSmartMobile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleTypeSmartMobile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleTypeSmartMobile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPicStyleTypeSmartMobile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleTypeSmartMobile.Location = New System.Drawing.Point(24, 236)
        Me.lblPicStyleTypeSmartMobile.Name = "lblPicStyleTypeSmartMobile"
        Me.lblPicStyleTypeSmartMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleTypeSmartMobile.Size = New System.Drawing.Size(125, 14)
        Me.lblPicStyleTypeSmartMobile.TabIndex = 23
        Me.lblPicStyleTypeSmartMobile.Text = "Smart Mobile:§08777§"
        Me.ToolTip1.SetToolTip(Me.lblPicStyleTypeSmartMobile, "Erstellen von Bildfolgen für Mobilgeräte§08778§")
        '
        'tabStyle
        '
        Me.tabStyle.Controls.Add(Me.tpgStyle_0)
        Me.tabStyle.Controls.Add(Me.tpgStyle_1)
        Me.tabStyle.Controls.Add(Me.tpgPic1)
        Me.tabStyle.Controls.Add(Me.tpgPic2)
        Me.tabStyle.Controls.Add(Me.tpgStyle_2)
        Me.tabStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabStyle.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabStyle.Location = New System.Drawing.Point(236, 52)
        Me.tabStyle.Name = "tabStyle"
        Me.tabStyle.SelectedIndex = 1
        Me.tabStyle.Size = New System.Drawing.Size(546, 444)
        Me.tabStyle.TabIndex = 6
        '
        'tpgStyle_0
        '
        Me.tpgStyle_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgStyle_0.Controls.Add(Me.cboColorType)
        Me.tpgStyle_0.Controls.Add(Me.txtSize)
        Me.tpgStyle_0.Controls.Add(Me.txtName)
        Me.tpgStyle_0.Controls.Add(Me.txtStyle)
        Me.tpgStyle_0.Controls.Add(Me.txtShortcut)
        Me.tpgStyle_0.Controls.Add(Me.chkFixStyle_2)
        Me.tpgStyle_0.Controls.Add(Me.chkFixStyle_1)
        Me.tpgStyle_0.Controls.Add(Me.chkFixStyle_0)
        Me.tpgStyle_0.Controls.Add(Me.pnlStyle)
        Me.tpgStyle_0.Controls.Add(Me.lstFonts)
        Me.tpgStyle_0.Controls.Add(Me.cmdColor)
        Me.tpgStyle_0.Controls.Add(Me.picPreview)
        Me.tpgStyle_0.Controls.Add(Me.lblColorSample)
        Me.tpgStyle_0.Controls.Add(Me.lblStyleProperties)
        Me.tpgStyle_0.Controls.Add(Me.lblShortcut)
        Me.tpgStyle_0.Controls.Add(Me.lblStyle)
        Me.tpgStyle_0.Controls.Add(Me.lblColor)
        Me.tpgStyle_0.Controls.Add(Me.lblFontName)
        Me.tpgStyle_0.Controls.Add(Me.lblSize)
        Me.tpgStyle_0.Controls.Add(Me.lblPreview)
        Me.tpgStyle_0.Controls.Add(Me.pnlComposeFormat)
        Me.tpgStyle_0.Controls.Add(Me.lstSizeRel)
        Me.tpgStyle_0.Controls.Add(Me.txtSizeRel)
        Me.tpgStyle_0.Controls.Add(Me.lstSize)
        Me.tpgStyle_0.Controls.Add(Me.pnlAutoText)
        Me.tpgStyle_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgStyle_0.Location = New System.Drawing.Point(4, 22)
        Me.tpgStyle_0.Name = "tpgStyle_0"
        Me.tpgStyle_0.Size = New System.Drawing.Size(538, 418)
        Me.tpgStyle_0.TabIndex = 0
        Me.tpgStyle_0.Text = "&Eigenschaften§03179§"
        Me.tpgStyle_0.UseVisualStyleBackColor = True
        '
        'txtSizeRel
        '
        Me.txtSizeRel.AcceptsReturn = True
        Me.txtSizeRel.BackColor = System.Drawing.SystemColors.Window
        Me.txtSizeRel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSizeRel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSizeRel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSizeRel.Location = New System.Drawing.Point(248, 82)
        Me.txtSizeRel.MaxLength = 0
        Me.txtSizeRel.Name = "txtSizeRel"
        Me.txtSizeRel.ReadOnly = True
        Me.txtSizeRel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSizeRel.Size = New System.Drawing.Size(120, 20)
        Me.txtSizeRel.TabIndex = 10
        '
        'txtSize
        '
        Me.txtSize.AcceptsReturn = True
        Me.txtSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSize.Location = New System.Drawing.Point(248, 82)
        Me.txtSize.MaxLength = 0
        Me.txtSize.Name = "txtSize"
        Me.txtSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSize.Size = New System.Drawing.Size(120, 20)
        Me.txtSize.TabIndex = 11
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Location = New System.Drawing.Point(24, 82)
        Me.txtName.MaxLength = 0
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(200, 20)
        Me.txtName.TabIndex = 6
        '
        'txtStyle
        '
        Me.txtStyle.AcceptsReturn = True
        Me.txtStyle.BackColor = System.Drawing.SystemColors.Window
        Me.txtStyle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStyle.Location = New System.Drawing.Point(24, 34)
        Me.txtStyle.MaxLength = 0
        Me.txtStyle.Name = "txtStyle"
        Me.txtStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStyle.Size = New System.Drawing.Size(200, 20)
        Me.txtStyle.TabIndex = 1
        '
        'txtShortcut
        '
        Me.txtShortcut.AcceptsReturn = True
        Me.txtShortcut.BackColor = System.Drawing.SystemColors.Window
        Me.txtShortcut.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtShortcut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShortcut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtShortcut.Location = New System.Drawing.Point(248, 34)
        Me.txtShortcut.MaxLength = 0
        Me.txtShortcut.Name = "txtShortcut"
        Me.txtShortcut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtShortcut.Size = New System.Drawing.Size(41, 20)
        Me.txtShortcut.TabIndex = 3
        Me.txtShortcut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkFixStyle_2
        '
        Me.chkFixStyle_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFixStyle_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixStyle_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixStyle_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFixStyle_2.Location = New System.Drawing.Point(380, 267)
        Me.chkFixStyle_2.Name = "chkFixStyle_2"
        Me.chkFixStyle_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixStyle_2.Size = New System.Drawing.Size(15, 17)
        Me.chkFixStyle_2.TabIndex = 19
        Me.chkFixStyle_2.UseVisualStyleBackColor = False
        Me.chkFixStyle_2.Visible = False
        '
        'chkFixStyle_1
        '
        Me.chkFixStyle_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFixStyle_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixStyle_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixStyle_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFixStyle_1.Location = New System.Drawing.Point(232, 83)
        Me.chkFixStyle_1.Name = "chkFixStyle_1"
        Me.chkFixStyle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixStyle_1.Size = New System.Drawing.Size(15, 17)
        Me.chkFixStyle_1.TabIndex = 9
        Me.chkFixStyle_1.UseVisualStyleBackColor = False
        Me.chkFixStyle_1.Visible = False
        '
        'chkFixStyle_0
        '
        Me.chkFixStyle_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFixStyle_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixStyle_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixStyle_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFixStyle_0.Location = New System.Drawing.Point(8, 83)
        Me.chkFixStyle_0.Name = "chkFixStyle_0"
        Me.chkFixStyle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixStyle_0.Size = New System.Drawing.Size(15, 17)
        Me.chkFixStyle_0.TabIndex = 5
        Me.chkFixStyle_0.UseVisualStyleBackColor = False
        Me.chkFixStyle_0.Visible = False
        '
        'pnlStyle
        '
        Me.pnlStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlStyle.Controls.Add(Me.chkStyle_7)
        Me.pnlStyle.Controls.Add(Me.chkStyle_6)
        Me.pnlStyle.Controls.Add(Me.chkStyle_5)
        Me.pnlStyle.Controls.Add(Me.chkStyle_4)
        Me.pnlStyle.Controls.Add(Me.chkFixStyle_9)
        Me.pnlStyle.Controls.Add(Me.chkFixStyle_10)
        Me.pnlStyle.Controls.Add(Me.chkFixStyle_8)
        Me.pnlStyle.Controls.Add(Me.chkFixStyle_7)
        Me.pnlStyle.Controls.Add(Me.chkStyle_3)
        Me.pnlStyle.Controls.Add(Me.chkStyle_2)
        Me.pnlStyle.Controls.Add(Me.chkStyle_1)
        Me.pnlStyle.Controls.Add(Me.chkStyle_0)
        Me.pnlStyle.Controls.Add(Me.chkFixStyle_6)
        Me.pnlStyle.Controls.Add(Me.chkFixStyle_5)
        Me.pnlStyle.Controls.Add(Me.chkFixStyle_4)
        Me.pnlStyle.Controls.Add(Me.chkFixStyle_3)
        Me.pnlStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlStyle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlStyle.Location = New System.Drawing.Point(380, 81)
        Me.pnlStyle.Name = "pnlStyle"
        Me.pnlStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlStyle.Size = New System.Drawing.Size(156, 155)
        Me.pnlStyle.TabIndex = 15
        '
        'chkStyle_7
        '
        Me.chkStyle_7.AutoSize = True
        Me.chkStyle_7.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkStyle_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStyle_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStyle_7.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkStyle_7.Location = New System.Drawing.Point(16, 135)
        Me.chkStyle_7.Name = "chkStyle_7"
        Me.chkStyle_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStyle_7.Size = New System.Drawing.Size(121, 18)
        Me.chkStyle_7.TabIndex = 15
        Me.chkStyle_7.Text = "Rück&wärts§03183§"
        Me.chkStyle_7.UseVisualStyleBackColor = False
        '
        'chkStyle_6
        '
        Me.chkStyle_6.AutoSize = True
        Me.chkStyle_6.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkStyle_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStyle_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStyle_6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkStyle_6.Location = New System.Drawing.Point(16, 117)
        Me.chkStyle_6.Name = "chkStyle_6"
        Me.chkStyle_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStyle_6.Size = New System.Drawing.Size(119, 18)
        Me.chkStyle_6.TabIndex = 13
        Me.chkStyle_6.Text = "Ver&borgen§03184§"
        Me.chkStyle_6.UseVisualStyleBackColor = False
        '
        'chkStyle_5
        '
        Me.chkStyle_5.AutoSize = True
        Me.chkStyle_5.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkStyle_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStyle_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStyle_5.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkStyle_5.Location = New System.Drawing.Point(16, 99)
        Me.chkStyle_5.Name = "chkStyle_5"
        Me.chkStyle_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStyle_5.Size = New System.Drawing.Size(120, 18)
        Me.chkStyle_5.TabIndex = 11
        Me.chkStyle_5.Text = "&Tiefgestellt§03185§"
        Me.chkStyle_5.UseVisualStyleBackColor = False
        '
        'chkStyle_4
        '
        Me.chkStyle_4.AutoSize = True
        Me.chkStyle_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkStyle_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStyle_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStyle_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkStyle_4.Location = New System.Drawing.Point(16, 81)
        Me.chkStyle_4.Name = "chkStyle_4"
        Me.chkStyle_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStyle_4.Size = New System.Drawing.Size(127, 18)
        Me.chkStyle_4.TabIndex = 9
        Me.chkStyle_4.Text = "&Hochgestellt§03186§"
        Me.chkStyle_4.UseVisualStyleBackColor = False
        '
        'chkFixStyle_9
        '
        Me.chkFixStyle_9.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFixStyle_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixStyle_9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixStyle_9.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFixStyle_9.Location = New System.Drawing.Point(0, 118)
        Me.chkFixStyle_9.Name = "chkFixStyle_9"
        Me.chkFixStyle_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixStyle_9.Size = New System.Drawing.Size(15, 17)
        Me.chkFixStyle_9.TabIndex = 12
        Me.chkFixStyle_9.UseVisualStyleBackColor = False
        Me.chkFixStyle_9.Visible = False
        '
        'chkFixStyle_10
        '
        Me.chkFixStyle_10.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFixStyle_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixStyle_10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixStyle_10.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFixStyle_10.Location = New System.Drawing.Point(0, 136)
        Me.chkFixStyle_10.Name = "chkFixStyle_10"
        Me.chkFixStyle_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixStyle_10.Size = New System.Drawing.Size(15, 17)
        Me.chkFixStyle_10.TabIndex = 14
        Me.chkFixStyle_10.UseVisualStyleBackColor = False
        Me.chkFixStyle_10.Visible = False
        '
        'chkFixStyle_8
        '
        Me.chkFixStyle_8.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFixStyle_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixStyle_8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixStyle_8.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFixStyle_8.Location = New System.Drawing.Point(0, 100)
        Me.chkFixStyle_8.Name = "chkFixStyle_8"
        Me.chkFixStyle_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixStyle_8.Size = New System.Drawing.Size(15, 17)
        Me.chkFixStyle_8.TabIndex = 10
        Me.chkFixStyle_8.UseVisualStyleBackColor = False
        Me.chkFixStyle_8.Visible = False
        '
        'chkFixStyle_7
        '
        Me.chkFixStyle_7.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFixStyle_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixStyle_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixStyle_7.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFixStyle_7.Location = New System.Drawing.Point(0, 82)
        Me.chkFixStyle_7.Name = "chkFixStyle_7"
        Me.chkFixStyle_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixStyle_7.Size = New System.Drawing.Size(15, 17)
        Me.chkFixStyle_7.TabIndex = 8
        Me.chkFixStyle_7.UseVisualStyleBackColor = False
        Me.chkFixStyle_7.Visible = False
        '
        'chkStyle_3
        '
        Me.chkStyle_3.AutoSize = True
        Me.chkStyle_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkStyle_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStyle_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStyle_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkStyle_3.Location = New System.Drawing.Point(16, 56)
        Me.chkStyle_3.Name = "chkStyle_3"
        Me.chkStyle_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStyle_3.Size = New System.Drawing.Size(148, 18)
        Me.chkStyle_3.TabIndex = 7
        Me.chkStyle_3.Text = "&Durchgestrichen§03187§"
        Me.chkStyle_3.UseVisualStyleBackColor = False
        '
        'chkStyle_2
        '
        Me.chkStyle_2.AutoSize = True
        Me.chkStyle_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkStyle_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStyle_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStyle_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkStyle_2.Location = New System.Drawing.Point(16, 38)
        Me.chkStyle_2.Name = "chkStyle_2"
        Me.chkStyle_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStyle_2.Size = New System.Drawing.Size(133, 18)
        Me.chkStyle_2.TabIndex = 5
        Me.chkStyle_2.Text = "&Unterstrichen§03188§"
        Me.chkStyle_2.UseVisualStyleBackColor = False
        '
        'chkStyle_1
        '
        Me.chkStyle_1.AutoSize = True
        Me.chkStyle_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkStyle_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStyle_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStyle_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkStyle_1.Location = New System.Drawing.Point(16, 20)
        Me.chkStyle_1.Name = "chkStyle_1"
        Me.chkStyle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStyle_1.Size = New System.Drawing.Size(99, 18)
        Me.chkStyle_1.TabIndex = 3
        Me.chkStyle_1.Text = "&Kursiv§03189§"
        Me.chkStyle_1.UseVisualStyleBackColor = False
        '
        'chkStyle_0
        '
        Me.chkStyle_0.AutoSize = True
        Me.chkStyle_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkStyle_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStyle_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStyle_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkStyle_0.Location = New System.Drawing.Point(16, 2)
        Me.chkStyle_0.Name = "chkStyle_0"
        Me.chkStyle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStyle_0.Size = New System.Drawing.Size(86, 18)
        Me.chkStyle_0.TabIndex = 1
        Me.chkStyle_0.Text = "&Fett§03190§"
        Me.chkStyle_0.UseVisualStyleBackColor = False
        '
        'chkFixStyle_6
        '
        Me.chkFixStyle_6.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFixStyle_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixStyle_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixStyle_6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFixStyle_6.Location = New System.Drawing.Point(0, 57)
        Me.chkFixStyle_6.Name = "chkFixStyle_6"
        Me.chkFixStyle_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixStyle_6.Size = New System.Drawing.Size(15, 17)
        Me.chkFixStyle_6.TabIndex = 6
        Me.chkFixStyle_6.UseVisualStyleBackColor = False
        Me.chkFixStyle_6.Visible = False
        '
        'chkFixStyle_5
        '
        Me.chkFixStyle_5.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFixStyle_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixStyle_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixStyle_5.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFixStyle_5.Location = New System.Drawing.Point(0, 39)
        Me.chkFixStyle_5.Name = "chkFixStyle_5"
        Me.chkFixStyle_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixStyle_5.Size = New System.Drawing.Size(15, 17)
        Me.chkFixStyle_5.TabIndex = 4
        Me.chkFixStyle_5.UseVisualStyleBackColor = False
        Me.chkFixStyle_5.Visible = False
        '
        'chkFixStyle_4
        '
        Me.chkFixStyle_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFixStyle_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixStyle_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixStyle_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFixStyle_4.Location = New System.Drawing.Point(0, 21)
        Me.chkFixStyle_4.Name = "chkFixStyle_4"
        Me.chkFixStyle_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixStyle_4.Size = New System.Drawing.Size(15, 17)
        Me.chkFixStyle_4.TabIndex = 2
        Me.chkFixStyle_4.UseVisualStyleBackColor = False
        Me.chkFixStyle_4.Visible = False
        '
        'chkFixStyle_3
        '
        Me.chkFixStyle_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFixStyle_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixStyle_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixStyle_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFixStyle_3.Location = New System.Drawing.Point(0, 3)
        Me.chkFixStyle_3.Name = "chkFixStyle_3"
        Me.chkFixStyle_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixStyle_3.Size = New System.Drawing.Size(15, 17)
        Me.chkFixStyle_3.TabIndex = 0
        Me.chkFixStyle_3.UseVisualStyleBackColor = False
        Me.chkFixStyle_3.Visible = False
        '
        'lstFonts
        '
        Me.lstFonts.BackColor = System.Drawing.SystemColors.Window
        Me.lstFonts.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFonts.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFonts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFonts.FormattingEnabled = True
        Me.lstFonts.IntegralHeight = False
        Me.lstFonts.ItemHeight = 14
        Me.lstFonts.Location = New System.Drawing.Point(24, 106)
        Me.lstFonts.Name = "lstFonts"
        Me.lstFonts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFonts.Size = New System.Drawing.Size(200, 128)
        Me.lstFonts.Sorted = True
        Me.lstFonts.TabIndex = 7
        '
        'cmdColor
        '
        Me.cmdColor.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdColor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdColor.Location = New System.Drawing.Point(453, 292)
        Me.cmdColor.Name = "cmdColor"
        Me.cmdColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColor.Size = New System.Drawing.Size(74, 25)
        Me.cmdColor.TabIndex = 22
        Me.cmdColor.Text = "&Ändern§09721§"
        Me.cmdColor.UseVisualStyleBackColor = False
        '
        'picPreview
        '
        Me.picPreview.BackColor = System.Drawing.SystemColors.Window
        Me.picPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picPreview.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picPreview.Location = New System.Drawing.Point(24, 348)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPreview.Size = New System.Drawing.Size(496, 60)
        Me.picPreview.TabIndex = 43
        Me.picPreview.TabStop = False
        '
        'lblColorSample
        '
        Me.lblColorSample.BackColor = System.Drawing.Color.Black
        Me.lblColorSample.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColorSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColorSample.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColorSample.ForeColor = System.Drawing.Color.Black
        Me.lblColorSample.Location = New System.Drawing.Point(396, 292)
        Me.lblColorSample.Name = "lblColorSample"
        Me.lblColorSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColorSample.Size = New System.Drawing.Size(51, 26)
        Me.lblColorSample.TabIndex = 21
        '
        'lblStyleProperties
        '
        Me.lblStyleProperties.AutoSize = True
        Me.lblStyleProperties.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStyleProperties.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyleProperties.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStyleProperties.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStyleProperties.Location = New System.Drawing.Point(393, 64)
        Me.lblStyleProperties.Name = "lblStyleProperties"
        Me.lblStyleProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyleProperties.Size = New System.Drawing.Size(126, 14)
        Me.lblStyleProperties.TabIndex = 14
        Me.lblStyleProperties.Text = "Stilmerkmale:§03192§"
        '
        'lblShortcut
        '
        Me.lblShortcut.AutoSize = True
        Me.lblShortcut.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblShortcut.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShortcut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortcut.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblShortcut.Location = New System.Drawing.Point(248, 16)
        Me.lblShortcut.Name = "lblShortcut"
        Me.lblShortcut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShortcut.Size = New System.Drawing.Size(122, 14)
        Me.lblShortcut.TabIndex = 2
        Me.lblShortcut.Text = "Menü-K&ürzel:§03193§"
        '
        'lblStyle
        '
        Me.lblStyle.AutoSize = True
        Me.lblStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStyle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStyle.Location = New System.Drawing.Point(24, 16)
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle.Size = New System.Drawing.Size(170, 14)
        Me.lblStyle.TabIndex = 0
        Me.lblStyle.Text = "Na&me des Schriftstils:§03194§"
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColor.Location = New System.Drawing.Point(393, 245)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColor.Size = New System.Drawing.Size(83, 14)
        Me.lblColor.TabIndex = 18
        Me.lblColor.Text = "Fa&rbe:§03195§"
        '
        'lblFontName
        '
        Me.lblFontName.AutoSize = True
        Me.lblFontName.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFontName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFontName.Location = New System.Drawing.Point(24, 64)
        Me.lblFontName.Name = "lblFontName"
        Me.lblFontName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontName.Size = New System.Drawing.Size(103, 14)
        Me.lblFontName.TabIndex = 4
        Me.lblFontName.Text = "Schrift&art:§03196§"
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSize.Location = New System.Drawing.Point(248, 64)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSize.Size = New System.Drawing.Size(121, 14)
        Me.lblSize.TabIndex = 8
        Me.lblSize.Text = "Schriftgr&öße:§03197§"
        '
        'lblPreview
        '
        Me.lblPreview.AutoSize = True
        Me.lblPreview.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreview.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPreview.Location = New System.Drawing.Point(24, 330)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPreview.Size = New System.Drawing.Size(104, 14)
        Me.lblPreview.TabIndex = 23
        Me.lblPreview.Text = "Vorschau:§03198§"
        '
        'lstSizeRel
        '
        Me.lstSizeRel.BackColor = System.Drawing.SystemColors.Window
        Me.lstSizeRel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSizeRel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSizeRel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSizeRel.FormattingEnabled = True
        Me.lstSizeRel.IntegralHeight = False
        Me.lstSizeRel.ItemHeight = 14
        Me.lstSizeRel.Location = New System.Drawing.Point(248, 106)
        Me.lstSizeRel.Name = "lstSizeRel"
        Me.lstSizeRel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSizeRel.Size = New System.Drawing.Size(120, 128)
        Me.lstSizeRel.TabIndex = 12
        '
        'lstSize
        '
        Me.lstSize.BackColor = System.Drawing.SystemColors.Window
        Me.lstSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSize.FormattingEnabled = True
        Me.lstSize.ItemHeight = 14
        Me.lstSize.Location = New System.Drawing.Point(248, 106)
        Me.lstSize.Name = "lstSize"
        Me.lstSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSize.Size = New System.Drawing.Size(120, 130)
        Me.lstSize.TabIndex = 13
        '
        'pnlAutoText
        '
        Me.pnlAutoText.Controls.Add(Me.chkRightToLeft)
        Me.pnlAutoText.Controls.Add(Me.lblUsedCapt)
        Me.pnlAutoText.Controls.Add(Me.chkAutoAudAndPhoDelStyle)
        Me.pnlAutoText.Controls.Add(Me.chkAutoRigAndPuzDelStyle)
        Me.pnlAutoText.Location = New System.Drawing.Point(16, 245)
        Me.pnlAutoText.Name = "pnlAutoText"
        Me.pnlAutoText.Size = New System.Drawing.Size(352, 76)
        Me.pnlAutoText.TabIndex = 16
        '
        'chkRightToLeft
        '
        Me.chkRightToLeft.AutoSize = True
        Me.chkRightToLeft.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkRightToLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRightToLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRightToLeft.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkRightToLeft.Location = New System.Drawing.Point(8, 55)
        Me.chkRightToLeft.Name = "chkRightToLeft"
        Me.chkRightToLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRightToLeft.Size = New System.Drawing.Size(372, 18)
        Me.chkRightToLeft.TabIndex = 3
        Me.chkRightToLeft.Text = "{{Text in diesem Schriftstil}} wird von rechts nach links gelesen§08310§"
        Me.chkRightToLeft.UseVisualStyleBackColor = False
        '
        'lblUsedCapt
        '
        Me.lblUsedCapt.AutoSize = True
        Me.lblUsedCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUsedCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsedCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsedCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUsedCapt.Location = New System.Drawing.Point(8, 0)
        Me.lblUsedCapt.Name = "lblUsedCapt"
        Me.lblUsedCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsedCapt.Size = New System.Drawing.Size(198, 14)
        Me.lblUsedCapt.TabIndex = 0
        Me.lblUsedCapt.Text = "Text in diesem Schriftstil ...§03180§"
        '
        'chkAutoAudAndPhoDelStyle
        '
        Me.chkAutoAudAndPhoDelStyle.AutoSize = True
        Me.chkAutoAudAndPhoDelStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAutoAudAndPhoDelStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoAudAndPhoDelStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoAudAndPhoDelStyle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAutoAudAndPhoDelStyle.Location = New System.Drawing.Point(8, 38)
        Me.chkAutoAudAndPhoDelStyle.Name = "chkAutoAudAndPhoDelStyle"
        Me.chkAutoAudAndPhoDelStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoAudAndPhoDelStyle.Size = New System.Drawing.Size(401, 18)
        Me.chkAutoAudAndPhoDelStyle.TabIndex = 2
        Me.chkAutoAudAndPhoDelStyle.Text = "{{Text in diesem Schriftstil}} wird in Vertonungen nicht mitgesprochen§03181§"
        Me.chkAutoAudAndPhoDelStyle.UseVisualStyleBackColor = False
        '
        'chkAutoRigAndPuzDelStyle
        '
        Me.chkAutoRigAndPuzDelStyle.AutoSize = True
        Me.chkAutoRigAndPuzDelStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAutoRigAndPuzDelStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoRigAndPuzDelStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoRigAndPuzDelStyle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAutoRigAndPuzDelStyle.Location = New System.Drawing.Point(8, 21)
        Me.chkAutoRigAndPuzDelStyle.Name = "chkAutoRigAndPuzDelStyle"
        Me.chkAutoRigAndPuzDelStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoRigAndPuzDelStyle.Size = New System.Drawing.Size(421, 18)
        Me.chkAutoRigAndPuzDelStyle.TabIndex = 1
        Me.chkAutoRigAndPuzDelStyle.Text = "{{Text in diesem Schriftstil}} muss beim Trainieren nicht eingetippt werden§0318" & _
            "2§"
        Me.chkAutoRigAndPuzDelStyle.UseVisualStyleBackColor = False
        '
        'pnlComposeFormat
        '
        Me.pnlComposeFormat.Controls.Add(Me.cboComposeFormatPhr)
        Me.pnlComposeFormat.Controls.Add(Me.cboComposeFormatWrd)
        Me.pnlComposeFormat.Controls.Add(Me.lblComposeFormatPhr)
        Me.pnlComposeFormat.Controls.Add(Me.lblComposeFormatWrd)
        Me.pnlComposeFormat.Controls.Add(Me.lblComposeFormat)
        Me.pnlComposeFormat.Location = New System.Drawing.Point(16, 245)
        Me.pnlComposeFormat.Name = "pnlComposeFormat"
        Me.pnlComposeFormat.Size = New System.Drawing.Size(352, 75)
        Me.pnlComposeFormat.TabIndex = 17
        Me.pnlComposeFormat.Visible = False
        '
        'cboComposeFormatPhr
        '
        Me.cboComposeFormatPhr.DropDownHeight = 240
        Me.cboComposeFormatPhr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboComposeFormatPhr.FormattingEnabled = True
        Me.cboComposeFormatPhr.IntegralHeight = False
        Me.cboComposeFormatPhr.Location = New System.Drawing.Point(104, 48)
        Me.cboComposeFormatPhr.Name = "cboComposeFormatPhr"
        Me.cboComposeFormatPhr.Size = New System.Drawing.Size(200, 22)
        Me.cboComposeFormatPhr.TabIndex = 4
        '
        'cboComposeFormatWrd
        '
        Me.cboComposeFormatWrd.DropDownHeight = 240
        Me.cboComposeFormatWrd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboComposeFormatWrd.FormattingEnabled = True
        Me.cboComposeFormatWrd.IntegralHeight = False
        Me.cboComposeFormatWrd.Location = New System.Drawing.Point(104, 21)
        Me.cboComposeFormatWrd.Name = "cboComposeFormatWrd"
        Me.cboComposeFormatWrd.Size = New System.Drawing.Size(200, 22)
        Me.cboComposeFormatWrd.TabIndex = 2
        '
        'lblComposeFormatPhr
        '
        Me.lblComposeFormatPhr.AutoSize = True
        Me.lblComposeFormatPhr.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblComposeFormatPhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComposeFormatPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComposeFormatPhr.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblComposeFormatPhr.Location = New System.Drawing.Point(8, 51)
        Me.lblComposeFormatPhr.Name = "lblComposeFormatPhr"
        Me.lblComposeFormatPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComposeFormatPhr.Size = New System.Drawing.Size(99, 14)
        Me.lblComposeFormatPhr.TabIndex = 3
        Me.lblComposeFormatPhr.Text = "Für Sätze:§08307§"
        '
        'lblComposeFormatWrd
        '
        Me.lblComposeFormatWrd.AutoSize = True
        Me.lblComposeFormatWrd.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblComposeFormatWrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComposeFormatWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComposeFormatWrd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblComposeFormatWrd.Location = New System.Drawing.Point(8, 24)
        Me.lblComposeFormatWrd.Name = "lblComposeFormatWrd"
        Me.lblComposeFormatWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComposeFormatWrd.Size = New System.Drawing.Size(128, 14)
        Me.lblComposeFormatWrd.TabIndex = 1
        Me.lblComposeFormatWrd.Text = "Für Stichwörter:§08308§"
        '
        'lblComposeFormat
        '
        Me.lblComposeFormat.AutoSize = True
        Me.lblComposeFormat.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblComposeFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComposeFormat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComposeFormat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblComposeFormat.Location = New System.Drawing.Point(8, 0)
        Me.lblComposeFormat.Name = "lblComposeFormat"
        Me.lblComposeFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComposeFormat.Size = New System.Drawing.Size(112, 14)
        Me.lblComposeFormat.TabIndex = 0
        Me.lblComposeFormat.Text = "Darstellung§08309§"
        '
        'tpgStyle_1
        '
        Me.tpgStyle_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgStyle_1.Controls.Add(Me.txtParaFactSmartMobile)
        Me.tpgStyle_1.Controls.Add(Me.lblParInfo)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactUnitSmartMobile)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactSmartMobile)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactScreen)
        Me.tpgStyle_1.Controls.Add(Me.txtParaFactPCross)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactPrinter)
        Me.tpgStyle_1.Controls.Add(Me.txtParaFactPList)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactEdit)
        Me.tpgStyle_1.Controls.Add(Me.txtParaFactPCard)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactUnitEdit)
        Me.tpgStyle_1.Controls.Add(Me.txtParaFactMemo)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactAbf)
        Me.tpgStyle_1.Controls.Add(Me.txtParaFactConn)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactConn)
        Me.tpgStyle_1.Controls.Add(Me.txtParaFactAbf)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactMemo)
        Me.tpgStyle_1.Controls.Add(Me.txtParaFactEdit)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactPCard)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactUnitPCross)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactPList)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactUnitPList)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactPCross)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactUnitPCard)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactUnitAbf)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactUnitMemo)
        Me.tpgStyle_1.Controls.Add(Me.lblParaFactUnitConn)
        Me.tpgStyle_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgStyle_1.Location = New System.Drawing.Point(4, 22)
        Me.tpgStyle_1.Name = "tpgStyle_1"
        Me.tpgStyle_1.Size = New System.Drawing.Size(538, 418)
        Me.tpgStyle_1.TabIndex = 1
        Me.tpgStyle_1.Text = "Ab&sätze§03199§"
        Me.tpgStyle_1.UseVisualStyleBackColor = True
        '
        'lblParInfo
        '
        Me.lblParInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParInfo.Location = New System.Drawing.Point(24, 16)
        Me.lblParInfo.Name = "lblParInfo"
        Me.lblParInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParInfo.Size = New System.Drawing.Size(503, 42)
        Me.lblParInfo.TabIndex = 0
        Me.lblParInfo.Text = "#"
        '
        'txtParaFactSmartMobile
        '
        Me.txtParaFactSmartMobile.AcceptsReturn = True
        Me.txtParaFactSmartMobile.BackColor = System.Drawing.SystemColors.Window
        Me.txtParaFactSmartMobile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParaFactSmartMobile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaFactSmartMobile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParaFactSmartMobile.Location = New System.Drawing.Point(184, 317)
        Me.txtParaFactSmartMobile.MaxLength = 0
        Me.txtParaFactSmartMobile.Name = "txtParaFactSmartMobile"
        Me.txtParaFactSmartMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParaFactSmartMobile.Size = New System.Drawing.Size(33, 20)
        Me.txtParaFactSmartMobile.TabIndex = 24
        Me.txtParaFactSmartMobile.Text = " 1"
        Me.txtParaFactSmartMobile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblParaFactUnitSmartMobile
        '
        Me.lblParaFactUnitSmartMobile.AutoSize = True
        Me.lblParaFactUnitSmartMobile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactUnitSmartMobile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactUnitSmartMobile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactUnitSmartMobile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactUnitSmartMobile.Location = New System.Drawing.Point(224, 320)
        Me.lblParaFactUnitSmartMobile.Name = "lblParaFactUnitSmartMobile"
        Me.lblParaFactUnitSmartMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactUnitSmartMobile.Size = New System.Drawing.Size(185, 14)
        Me.lblParaFactUnitSmartMobile.TabIndex = 25
        Me.lblParaFactUnitSmartMobile.Text = "{{X}} - facher Zeilenabstand§08781§"
        '
        'lblParaFactSmartMobile
        '
        Me.lblParaFactSmartMobile.AutoSize = True
        Me.lblParaFactSmartMobile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactSmartMobile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactSmartMobile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactSmartMobile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactSmartMobile.Location = New System.Drawing.Point(40, 320)
        Me.lblParaFactSmartMobile.Name = "lblParaFactSmartMobile"
        Me.lblParaFactSmartMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactSmartMobile.Size = New System.Drawing.Size(113, 14)
        Me.lblParaFactSmartMobile.TabIndex = 23
        Me.lblParaFactSmartMobile.Text = "Smart Mobile:§08782§"
        '
        'txtParaFactPCross
        '
        Me.txtParaFactPCross.AcceptsReturn = True
        Me.txtParaFactPCross.BackColor = System.Drawing.SystemColors.Window
        Me.txtParaFactPCross.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParaFactPCross.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaFactPCross.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParaFactPCross.Location = New System.Drawing.Point(184, 293)
        Me.txtParaFactPCross.MaxLength = 0
        Me.txtParaFactPCross.Name = "txtParaFactPCross"
        Me.txtParaFactPCross.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParaFactPCross.Size = New System.Drawing.Size(33, 20)
        Me.txtParaFactPCross.TabIndex = 21
        Me.txtParaFactPCross.Text = " 1"
        Me.txtParaFactPCross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtParaFactPList
        '
        Me.txtParaFactPList.AcceptsReturn = True
        Me.txtParaFactPList.BackColor = System.Drawing.SystemColors.Window
        Me.txtParaFactPList.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParaFactPList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaFactPList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParaFactPList.Location = New System.Drawing.Point(184, 269)
        Me.txtParaFactPList.MaxLength = 0
        Me.txtParaFactPList.Name = "txtParaFactPList"
        Me.txtParaFactPList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParaFactPList.Size = New System.Drawing.Size(33, 20)
        Me.txtParaFactPList.TabIndex = 18
        Me.txtParaFactPList.Text = " 1"
        Me.txtParaFactPList.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtParaFactPCard
        '
        Me.txtParaFactPCard.AcceptsReturn = True
        Me.txtParaFactPCard.BackColor = System.Drawing.SystemColors.Window
        Me.txtParaFactPCard.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParaFactPCard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaFactPCard.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParaFactPCard.Location = New System.Drawing.Point(184, 245)
        Me.txtParaFactPCard.MaxLength = 0
        Me.txtParaFactPCard.Name = "txtParaFactPCard"
        Me.txtParaFactPCard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParaFactPCard.Size = New System.Drawing.Size(33, 20)
        Me.txtParaFactPCard.TabIndex = 15
        Me.txtParaFactPCard.Text = " 1"
        Me.txtParaFactPCard.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtParaFactMemo
        '
        Me.txtParaFactMemo.AcceptsReturn = True
        Me.txtParaFactMemo.BackColor = System.Drawing.SystemColors.Window
        Me.txtParaFactMemo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParaFactMemo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaFactMemo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParaFactMemo.Location = New System.Drawing.Point(184, 173)
        Me.txtParaFactMemo.MaxLength = 0
        Me.txtParaFactMemo.Name = "txtParaFactMemo"
        Me.txtParaFactMemo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParaFactMemo.Size = New System.Drawing.Size(33, 20)
        Me.txtParaFactMemo.TabIndex = 11
        Me.txtParaFactMemo.Text = " 1"
        Me.txtParaFactMemo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtParaFactConn
        '
        Me.txtParaFactConn.AcceptsReturn = True
        Me.txtParaFactConn.BackColor = System.Drawing.SystemColors.Window
        Me.txtParaFactConn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParaFactConn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaFactConn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParaFactConn.Location = New System.Drawing.Point(184, 149)
        Me.txtParaFactConn.MaxLength = 0
        Me.txtParaFactConn.Name = "txtParaFactConn"
        Me.txtParaFactConn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParaFactConn.Size = New System.Drawing.Size(33, 20)
        Me.txtParaFactConn.TabIndex = 8
        Me.txtParaFactConn.Text = " 1"
        Me.txtParaFactConn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtParaFactAbf
        '
        Me.txtParaFactAbf.AcceptsReturn = True
        Me.txtParaFactAbf.BackColor = System.Drawing.SystemColors.Window
        Me.txtParaFactAbf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParaFactAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaFactAbf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParaFactAbf.Location = New System.Drawing.Point(184, 125)
        Me.txtParaFactAbf.MaxLength = 0
        Me.txtParaFactAbf.Name = "txtParaFactAbf"
        Me.txtParaFactAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParaFactAbf.Size = New System.Drawing.Size(33, 20)
        Me.txtParaFactAbf.TabIndex = 5
        Me.txtParaFactAbf.Text = " 1"
        Me.txtParaFactAbf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtParaFactEdit
        '
        Me.txtParaFactEdit.AcceptsReturn = True
        Me.txtParaFactEdit.BackColor = System.Drawing.SystemColors.Window
        Me.txtParaFactEdit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParaFactEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaFactEdit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParaFactEdit.Location = New System.Drawing.Point(184, 101)
        Me.txtParaFactEdit.MaxLength = 0
        Me.txtParaFactEdit.Name = "txtParaFactEdit"
        Me.txtParaFactEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParaFactEdit.Size = New System.Drawing.Size(33, 20)
        Me.txtParaFactEdit.TabIndex = 2
        Me.txtParaFactEdit.Text = " 1"
        Me.txtParaFactEdit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblParaFactUnitPCross
        '
        Me.lblParaFactUnitPCross.AutoSize = True
        Me.lblParaFactUnitPCross.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactUnitPCross.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactUnitPCross.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactUnitPCross.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactUnitPCross.Location = New System.Drawing.Point(224, 296)
        Me.lblParaFactUnitPCross.Name = "lblParaFactUnitPCross"
        Me.lblParaFactUnitPCross.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactUnitPCross.Size = New System.Drawing.Size(185, 14)
        Me.lblParaFactUnitPCross.TabIndex = 22
        Me.lblParaFactUnitPCross.Text = "{{X}} - facher Zeilenabstand§03200§"
        '
        'lblParaFactUnitPList
        '
        Me.lblParaFactUnitPList.AutoSize = True
        Me.lblParaFactUnitPList.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactUnitPList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactUnitPList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactUnitPList.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactUnitPList.Location = New System.Drawing.Point(224, 272)
        Me.lblParaFactUnitPList.Name = "lblParaFactUnitPList"
        Me.lblParaFactUnitPList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactUnitPList.Size = New System.Drawing.Size(185, 14)
        Me.lblParaFactUnitPList.TabIndex = 19
        Me.lblParaFactUnitPList.Text = "{{X}} - facher Zeilenabstand§03201§"
        '
        'lblParaFactUnitPCard
        '
        Me.lblParaFactUnitPCard.AutoSize = True
        Me.lblParaFactUnitPCard.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactUnitPCard.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactUnitPCard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactUnitPCard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactUnitPCard.Location = New System.Drawing.Point(224, 248)
        Me.lblParaFactUnitPCard.Name = "lblParaFactUnitPCard"
        Me.lblParaFactUnitPCard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactUnitPCard.Size = New System.Drawing.Size(185, 14)
        Me.lblParaFactUnitPCard.TabIndex = 16
        Me.lblParaFactUnitPCard.Text = "{{X}} - facher Zeilenabstand§03202§"
        '
        'lblParaFactUnitMemo
        '
        Me.lblParaFactUnitMemo.AutoSize = True
        Me.lblParaFactUnitMemo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactUnitMemo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactUnitMemo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactUnitMemo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactUnitMemo.Location = New System.Drawing.Point(224, 176)
        Me.lblParaFactUnitMemo.Name = "lblParaFactUnitMemo"
        Me.lblParaFactUnitMemo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactUnitMemo.Size = New System.Drawing.Size(185, 14)
        Me.lblParaFactUnitMemo.TabIndex = 12
        Me.lblParaFactUnitMemo.Text = "{{X}} - facher Zeilenabstand§03203§"
        '
        'lblParaFactUnitConn
        '
        Me.lblParaFactUnitConn.AutoSize = True
        Me.lblParaFactUnitConn.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactUnitConn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactUnitConn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactUnitConn.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactUnitConn.Location = New System.Drawing.Point(224, 152)
        Me.lblParaFactUnitConn.Name = "lblParaFactUnitConn"
        Me.lblParaFactUnitConn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactUnitConn.Size = New System.Drawing.Size(185, 14)
        Me.lblParaFactUnitConn.TabIndex = 9
        Me.lblParaFactUnitConn.Text = "{{X}} - facher Zeilenabstand§03204§"
        '
        'lblParaFactUnitAbf
        '
        Me.lblParaFactUnitAbf.AutoSize = True
        Me.lblParaFactUnitAbf.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactUnitAbf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactUnitAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactUnitAbf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactUnitAbf.Location = New System.Drawing.Point(224, 128)
        Me.lblParaFactUnitAbf.Name = "lblParaFactUnitAbf"
        Me.lblParaFactUnitAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactUnitAbf.Size = New System.Drawing.Size(185, 14)
        Me.lblParaFactUnitAbf.TabIndex = 6
        Me.lblParaFactUnitAbf.Text = "{{X}} - facher Zeilenabstand§03205§"
        '
        'lblParaFactPCross
        '
        Me.lblParaFactPCross.AutoSize = True
        Me.lblParaFactPCross.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactPCross.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactPCross.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactPCross.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactPCross.Location = New System.Drawing.Point(40, 296)
        Me.lblParaFactPCross.Name = "lblParaFactPCross"
        Me.lblParaFactPCross.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactPCross.Size = New System.Drawing.Size(131, 14)
        Me.lblParaFactPCross.TabIndex = 20
        Me.lblParaFactPCross.Text = "Kreuzworträtsel:§03206§"
        '
        'lblParaFactPList
        '
        Me.lblParaFactPList.AutoSize = True
        Me.lblParaFactPList.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactPList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactPList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactPList.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactPList.Location = New System.Drawing.Point(40, 272)
        Me.lblParaFactPList.Name = "lblParaFactPList"
        Me.lblParaFactPList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactPList.Size = New System.Drawing.Size(85, 14)
        Me.lblParaFactPList.TabIndex = 17
        Me.lblParaFactPList.Text = "V+liste:§03207§"
        '
        'lblParaFactPCard
        '
        Me.lblParaFactPCard.AutoSize = True
        Me.lblParaFactPCard.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactPCard.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactPCard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactPCard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactPCard.Location = New System.Drawing.Point(40, 248)
        Me.lblParaFactPCard.Name = "lblParaFactPCard"
        Me.lblParaFactPCard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactPCard.Size = New System.Drawing.Size(108, 14)
        Me.lblParaFactPCard.TabIndex = 14
        Me.lblParaFactPCard.Text = "V+kärtchen:§03208§"
        '
        'lblParaFactMemo
        '
        Me.lblParaFactMemo.AutoSize = True
        Me.lblParaFactMemo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactMemo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactMemo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactMemo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactMemo.Location = New System.Drawing.Point(40, 176)
        Me.lblParaFactMemo.Name = "lblParaFactMemo"
        Me.lblParaFactMemo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactMemo.Size = New System.Drawing.Size(146, 14)
        Me.lblParaFactMemo.TabIndex = 10
        Me.lblParaFactMemo.Text = "Memo-Spiel / Rätsel:§03209§"
        '
        'lblParaFactConn
        '
        Me.lblParaFactConn.AutoSize = True
        Me.lblParaFactConn.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactConn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactConn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactConn.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactConn.Location = New System.Drawing.Point(40, 152)
        Me.lblParaFactConn.Name = "lblParaFactConn"
        Me.lblParaFactConn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactConn.Size = New System.Drawing.Size(152, 14)
        Me.lblParaFactConn.TabIndex = 7
        Me.lblParaFactConn.Text = "Ansehen / Zuordnen:§03210§"
        '
        'lblParaFactAbf
        '
        Me.lblParaFactAbf.AutoSize = True
        Me.lblParaFactAbf.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactAbf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactAbf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactAbf.Location = New System.Drawing.Point(40, 128)
        Me.lblParaFactAbf.Name = "lblParaFactAbf"
        Me.lblParaFactAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactAbf.Size = New System.Drawing.Size(124, 14)
        Me.lblParaFactAbf.TabIndex = 4
        Me.lblParaFactAbf.Text = "Training / Diktat:§03211§"
        '
        'lblParaFactUnitEdit
        '
        Me.lblParaFactUnitEdit.AutoSize = True
        Me.lblParaFactUnitEdit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactUnitEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactUnitEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactUnitEdit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactUnitEdit.Location = New System.Drawing.Point(224, 104)
        Me.lblParaFactUnitEdit.Name = "lblParaFactUnitEdit"
        Me.lblParaFactUnitEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactUnitEdit.Size = New System.Drawing.Size(185, 14)
        Me.lblParaFactUnitEdit.TabIndex = 3
        Me.lblParaFactUnitEdit.Text = "{{X}} - facher Zeilenabstand§03212§"
        '
        'lblParaFactEdit
        '
        Me.lblParaFactEdit.AutoSize = True
        Me.lblParaFactEdit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactEdit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactEdit.Location = New System.Drawing.Point(40, 104)
        Me.lblParaFactEdit.Name = "lblParaFactEdit"
        Me.lblParaFactEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactEdit.Size = New System.Drawing.Size(104, 14)
        Me.lblParaFactEdit.TabIndex = 1
        Me.lblParaFactEdit.Text = "V+eingabe:§03213§"
        '
        'lblParaFactPrinter
        '
        Me.lblParaFactPrinter.AutoSize = True
        Me.lblParaFactPrinter.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactPrinter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactPrinter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactPrinter.Location = New System.Drawing.Point(24, 216)
        Me.lblParaFactPrinter.Name = "lblParaFactPrinter"
        Me.lblParaFactPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactPrinter.Size = New System.Drawing.Size(326, 14)
        Me.lblParaFactPrinter.TabIndex = 13
        Me.lblParaFactPrinter.Text = "Absätze bei der Druckerausgabe und beim Export:§08779§"
        '
        'lblParaFactScreen
        '
        Me.lblParaFactScreen.AutoSize = True
        Me.lblParaFactScreen.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParaFactScreen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParaFactScreen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParaFactScreen.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParaFactScreen.Location = New System.Drawing.Point(24, 72)
        Me.lblParaFactScreen.Name = "lblParaFactScreen"
        Me.lblParaFactScreen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParaFactScreen.Size = New System.Drawing.Size(248, 14)
        Me.lblParaFactScreen.TabIndex = 0
        Me.lblParaFactScreen.Text = "Absätze bei der Bildschirmausgabe:§03215§"
        '
        'tpgPic1
        '
        Me.tpgPic1.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgPic1.Controls.Add(Me.Label1)
        Me.tpgPic1.Controls.Add(Me.lblPicStyleTitleScreen)
        Me.tpgPic1.Controls.Add(Me.lblPicStyleTypeEdit)
        Me.tpgPic1.Controls.Add(Me.lblPicStyleMemoCross)
        Me.tpgPic1.Controls.Add(Me.lblPicStyleTypeTraining)
        Me.tpgPic1.Controls.Add(Me.lblPicStyleConnect)
        Me.tpgPic1.Controls.Add(Me.lblPicStyleTypeConnect)
        Me.tpgPic1.Controls.Add(Me.lblPicStyleTraining)
        Me.tpgPic1.Controls.Add(Me.lblPicStyleTypeMemoCross)
        Me.tpgPic1.Controls.Add(Me.lblPicStyleEdit)
        Me.tpgPic1.Controls.Add(Me.cmdChangePicStyleEdit)
        Me.tpgPic1.Controls.Add(Me.cmdChangePicStyleTraining)
        Me.tpgPic1.Controls.Add(Me.cmdChangePicStyleConnect)
        Me.tpgPic1.Controls.Add(Me.cmdChangePicStyleMemoCross)
        Me.tpgPic1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgPic1.Location = New System.Drawing.Point(4, 22)
        Me.tpgPic1.Name = "tpgPic1"
        Me.tpgPic1.Size = New System.Drawing.Size(538, 418)
        Me.tpgPic1.TabIndex = 3
        Me.tpgPic1.Text = "Bilder 1§09722§"
        Me.tpgPic1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label1.Location = New System.Drawing.Point(24, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(300, 14)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "(sofern V+einträge mit Grafikdateien verknüpft sind)§06505§"
        '
        'lblPicStyleTitleScreen
        '
        Me.lblPicStyleTitleScreen.AutoSize = True
        Me.lblPicStyleTitleScreen.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleTitleScreen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleTitleScreen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicStyleTitleScreen.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleTitleScreen.Location = New System.Drawing.Point(24, 16)
        Me.lblPicStyleTitleScreen.Name = "lblPicStyleTitleScreen"
        Me.lblPicStyleTitleScreen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleTitleScreen.Size = New System.Drawing.Size(290, 14)
        Me.lblPicStyleTitleScreen.TabIndex = 0
        Me.lblPicStyleTitleScreen.Text = "Darstellung von Bildern auf dem Bildschirm:§06506§"
        '
        'lblPicStyleTypeEdit
        '
        Me.lblPicStyleTypeEdit.AutoSize = True
        Me.lblPicStyleTypeEdit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleTypeEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleTypeEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPicStyleTypeEdit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleTypeEdit.Location = New System.Drawing.Point(24, 68)
        Me.lblPicStyleTypeEdit.Name = "lblPicStyleTypeEdit"
        Me.lblPicStyleTypeEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleTypeEdit.Size = New System.Drawing.Size(110, 14)
        Me.lblPicStyleTypeEdit.TabIndex = 1
        Me.lblPicStyleTypeEdit.Text = "V+eingabe:§06507§"
        '
        'lblPicStyleMemoCross
        '
        Me.lblPicStyleMemoCross.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleMemoCross.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleMemoCross.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicStyleMemoCross.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleMemoCross.Location = New System.Drawing.Point(140, 236)
        Me.lblPicStyleMemoCross.Name = "lblPicStyleMemoCross"
        Me.lblPicStyleMemoCross.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleMemoCross.Size = New System.Drawing.Size(384, 44)
        Me.lblPicStyleMemoCross.TabIndex = 11
        Me.lblPicStyleMemoCross.Text = "#"
        '
        'lblPicStyleConnect
        '
        Me.lblPicStyleConnect.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleConnect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleConnect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicStyleConnect.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleConnect.Location = New System.Drawing.Point(140, 180)
        Me.lblPicStyleConnect.Name = "lblPicStyleConnect"
        Me.lblPicStyleConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleConnect.Size = New System.Drawing.Size(384, 44)
        Me.lblPicStyleConnect.TabIndex = 8
        Me.lblPicStyleConnect.Text = "#"
        '
        'lblPicStyleTraining
        '
        Me.lblPicStyleTraining.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleTraining.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleTraining.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicStyleTraining.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleTraining.Location = New System.Drawing.Point(140, 124)
        Me.lblPicStyleTraining.Name = "lblPicStyleTraining"
        Me.lblPicStyleTraining.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleTraining.Size = New System.Drawing.Size(384, 44)
        Me.lblPicStyleTraining.TabIndex = 5
        Me.lblPicStyleTraining.Text = "#"
        '
        'lblPicStyleEdit
        '
        Me.lblPicStyleEdit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicStyleEdit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleEdit.Location = New System.Drawing.Point(140, 68)
        Me.lblPicStyleEdit.Name = "lblPicStyleEdit"
        Me.lblPicStyleEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleEdit.Size = New System.Drawing.Size(384, 44)
        Me.lblPicStyleEdit.TabIndex = 2
        Me.lblPicStyleEdit.Text = "#"
        '
        'tpgPic2
        '
        Me.tpgPic2.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgPic2.Controls.Add(Me.Label2)
        Me.tpgPic2.Controls.Add(Me.lblPicStyleSmartMobile)
        Me.tpgPic2.Controls.Add(Me.lblPicStyleTitlePrinter)
        Me.tpgPic2.Controls.Add(Me.cmdChangePicStylePrintCard)
        Me.tpgPic2.Controls.Add(Me.cmdChangePicStyleSmartMobile)
        Me.tpgPic2.Controls.Add(Me.lblPicStyleTypePrintCross)
        Me.tpgPic2.Controls.Add(Me.lblPicStyleTypePrintList)
        Me.tpgPic2.Controls.Add(Me.lblPicStyleTypeSmartMobile)
        Me.tpgPic2.Controls.Add(Me.cmdChangePicStylePrintList)
        Me.tpgPic2.Controls.Add(Me.lblPicStyleTypePrintCard)
        Me.tpgPic2.Controls.Add(Me.cmdChangePicStylePrintCross)
        Me.tpgPic2.Controls.Add(Me.lblPicStylePrintCross)
        Me.tpgPic2.Controls.Add(Me.lblPicStylePrintCard)
        Me.tpgPic2.Controls.Add(Me.lblPicStylePrintList)
        Me.tpgPic2.Location = New System.Drawing.Point(4, 22)
        Me.tpgPic2.Name = "tpgPic2"
        Me.tpgPic2.Size = New System.Drawing.Size(538, 418)
        Me.tpgPic2.TabIndex = 4
        Me.tpgPic2.Text = "Bilder 2§09723§"
        Me.tpgPic2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label2.Location = New System.Drawing.Point(24, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(270, 14)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "(sofern V+einträge mit Grafikdateien verknüpft sind)§09724§"
        '
        'lblPicStyleSmartMobile
        '
        Me.lblPicStyleSmartMobile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleSmartMobile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleSmartMobile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicStyleSmartMobile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleSmartMobile.Location = New System.Drawing.Point(140, 236)
        Me.lblPicStyleSmartMobile.Name = "lblPicStyleSmartMobile"
        Me.lblPicStyleSmartMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleSmartMobile.Size = New System.Drawing.Size(384, 44)
        Me.lblPicStyleSmartMobile.TabIndex = 24
        Me.lblPicStyleSmartMobile.Text = "#"
        '
        'lblPicStyleTitlePrinter
        '
        Me.lblPicStyleTitlePrinter.AutoSize = True
        Me.lblPicStyleTitlePrinter.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleTitlePrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleTitlePrinter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicStyleTitlePrinter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleTitlePrinter.Location = New System.Drawing.Point(24, 16)
        Me.lblPicStyleTitlePrinter.Name = "lblPicStyleTitlePrinter"
        Me.lblPicStyleTitlePrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleTitlePrinter.Size = New System.Drawing.Size(337, 14)
        Me.lblPicStyleTitlePrinter.TabIndex = 13
        Me.lblPicStyleTitlePrinter.Text = "Ausgabe von Bildern beim Drucken und Exportieren:§08780§"
        '
        'lblPicStyleTypePrintCard
        '
        Me.lblPicStyleTypePrintCard.AutoSize = True
        Me.lblPicStyleTypePrintCard.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStyleTypePrintCard.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStyleTypePrintCard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPicStyleTypePrintCard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStyleTypePrintCard.Location = New System.Drawing.Point(24, 68)
        Me.lblPicStyleTypePrintCard.Name = "lblPicStyleTypePrintCard"
        Me.lblPicStyleTypePrintCard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStyleTypePrintCard.Size = New System.Drawing.Size(115, 14)
        Me.lblPicStyleTypePrintCard.TabIndex = 14
        Me.lblPicStyleTypePrintCard.Text = "V+kärtchen:§06508§"
        '
        'lblPicStylePrintCross
        '
        Me.lblPicStylePrintCross.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStylePrintCross.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStylePrintCross.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicStylePrintCross.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStylePrintCross.Location = New System.Drawing.Point(140, 180)
        Me.lblPicStylePrintCross.Name = "lblPicStylePrintCross"
        Me.lblPicStylePrintCross.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStylePrintCross.Size = New System.Drawing.Size(384, 44)
        Me.lblPicStylePrintCross.TabIndex = 21
        Me.lblPicStylePrintCross.Text = "#"
        '
        'lblPicStylePrintCard
        '
        Me.lblPicStylePrintCard.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStylePrintCard.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStylePrintCard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicStylePrintCard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStylePrintCard.Location = New System.Drawing.Point(140, 68)
        Me.lblPicStylePrintCard.Name = "lblPicStylePrintCard"
        Me.lblPicStylePrintCard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStylePrintCard.Size = New System.Drawing.Size(384, 44)
        Me.lblPicStylePrintCard.TabIndex = 15
        Me.lblPicStylePrintCard.Text = "#"
        '
        'lblPicStylePrintList
        '
        Me.lblPicStylePrintList.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicStylePrintList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicStylePrintList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicStylePrintList.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicStylePrintList.Location = New System.Drawing.Point(140, 124)
        Me.lblPicStylePrintList.Name = "lblPicStylePrintList"
        Me.lblPicStylePrintList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicStylePrintList.Size = New System.Drawing.Size(384, 44)
        Me.lblPicStylePrintList.TabIndex = 18
        Me.lblPicStylePrintList.Text = "#"
        '
        'tpgStyle_2
        '
        Me.tpgStyle_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgStyle_2.Controls.Add(Me.cmdSettingsStandard)
        Me.tpgStyle_2.Controls.Add(Me.lstSettings)
        Me.tpgStyle_2.Controls.Add(Me.txtSettingsDescription)
        Me.tpgStyle_2.Controls.Add(Me.txtSettingsFile)
        Me.tpgStyle_2.Controls.Add(Me.cmdLoadSettings)
        Me.tpgStyle_2.Controls.Add(Me.cmdSaveSettings)
        Me.tpgStyle_2.Controls.Add(Me.lblSettings)
        Me.tpgStyle_2.Controls.Add(Me.lblStyFile)
        Me.tpgStyle_2.Controls.Add(Me.lblSettingsFile)
        Me.tpgStyle_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgStyle_2.Location = New System.Drawing.Point(4, 22)
        Me.tpgStyle_2.Name = "tpgStyle_2"
        Me.tpgStyle_2.Size = New System.Drawing.Size(538, 418)
        Me.tpgStyle_2.TabIndex = 2
        Me.tpgStyle_2.Text = "Date&i§03216§"
        Me.tpgStyle_2.UseVisualStyleBackColor = True
        '
        'lstSettings
        '
        Me.lstSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstSettings.BackColor = System.Drawing.SystemColors.Window
        Me.lstSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSettings.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSettings.FormattingEnabled = True
        Me.lstSettings.IntegralHeight = False
        Me.lstSettings.ItemHeight = 14
        Me.lstSettings.Location = New System.Drawing.Point(24, 240)
        Me.lstSettings.Name = "lstSettings"
        Me.lstSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSettings.Size = New System.Drawing.Size(248, 164)
        Me.lstSettings.Sorted = True
        Me.lstSettings.TabIndex = 64
        '
        'txtSettingsFile
        '
        Me.txtSettingsFile.AcceptsReturn = True
        Me.txtSettingsFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtSettingsFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSettingsFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSettingsFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSettingsFile.Location = New System.Drawing.Point(24, 64)
        Me.txtSettingsFile.MaxLength = 0
        Me.txtSettingsFile.Name = "txtSettingsFile"
        Me.txtSettingsFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSettingsFile.Size = New System.Drawing.Size(248, 20)
        Me.txtSettingsFile.TabIndex = 59
        '
        'cmdLoadSettings
        '
        Me.cmdLoadSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdLoadSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoadSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoadSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdLoadSettings.Location = New System.Drawing.Point(280, 240)
        Me.cmdLoadSettings.Name = "cmdLoadSettings"
        Me.cmdLoadSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoadSettings.Size = New System.Drawing.Size(89, 25)
        Me.cmdLoadSettings.TabIndex = 65
        Me.cmdLoadSettings.Text = "La&den§03217§"
        Me.cmdLoadSettings.UseVisualStyleBackColor = False
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSaveSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSaveSettings.Location = New System.Drawing.Point(280, 64)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveSettings.Size = New System.Drawing.Size(89, 25)
        Me.cmdSaveSettings.TabIndex = 60
        Me.cmdSaveSettings.Text = "S&peichern§03218§"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'lblSettings
        '
        Me.lblSettings.AutoSize = True
        Me.lblSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettings.Location = New System.Drawing.Point(24, 220)
        Me.lblSettings.Name = "lblSettings"
        Me.lblSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettings.Size = New System.Drawing.Size(202, 14)
        Me.lblSettings.TabIndex = 63
        Me.lblSettings.Text = "Verfügbare Einstellungen laden:§03219§"
        '
        'lblStyFile
        '
        Me.lblStyFile.AutoSize = True
        Me.lblStyFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStyFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStyFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStyFile.Location = New System.Drawing.Point(24, 16)
        Me.lblStyFile.Name = "lblStyFile"
        Me.lblStyFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyFile.Size = New System.Drawing.Size(430, 14)
        Me.lblStyFile.TabIndex = 57
        Me.lblStyFile.Text = "Einstellungen zu den Schriftstilen und ihren Eigenschaften speichern§03220§"
        '
        'lblSettingsFile
        '
        Me.lblSettingsFile.AutoSize = True
        Me.lblSettingsFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettingsFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettingsFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSettingsFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettingsFile.Location = New System.Drawing.Point(24, 44)
        Me.lblSettingsFile.Name = "lblSettingsFile"
        Me.lblSettingsFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettingsFile.Size = New System.Drawing.Size(255, 14)
        Me.lblSettingsFile.TabIndex = 58
        Me.lblSettingsFile.Text = "Name und &Beschreibung der Einstellungen:§03221§"
        '
        'optEditPrivate
        '
        Me.optEditPrivate.AutoSize = True
        Me.optEditPrivate.BackColor = System.Drawing.SystemColors.Control
        Me.optEditPrivate.Checked = True
        Me.optEditPrivate.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEditPrivate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEditPrivate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEditPrivate.Location = New System.Drawing.Point(16, 26)
        Me.optEditPrivate.Name = "optEditPrivate"
        Me.optEditPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEditPrivate.Size = New System.Drawing.Size(527, 18)
        Me.optEditPrivate.TabIndex = 1
        Me.optEditPrivate.TabStop = True
        Me.optEditPrivate.Text = "Persönliche Einstellungen bearbeiten (persönliche Einstellungen überlagern Grunde" & _
            "instellungen)§06510§"
        Me.optEditPrivate.UseVisualStyleBackColor = False
        '
        'optEditCommon
        '
        Me.optEditCommon.AutoSize = True
        Me.optEditCommon.BackColor = System.Drawing.SystemColors.Control
        Me.optEditCommon.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEditCommon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.optEditCommon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEditCommon.Location = New System.Drawing.Point(16, 10)
        Me.optEditCommon.Name = "optEditCommon"
        Me.optEditCommon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEditCommon.Size = New System.Drawing.Size(425, 18)
        Me.optEditCommon.TabIndex = 0
        Me.optEditCommon.Text = "Grundeinstellungen für alle Anwender dieser V+datei bearbeiten§03223§"
        Me.optEditCommon.UseVisualStyleBackColor = False
        '
        'cmdLoadPrefs
        '
        Me.cmdLoadPrefs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoadPrefs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoadPrefs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoadPrefs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoadPrefs.Location = New System.Drawing.Point(236, 504)
        Me.cmdLoadPrefs.Name = "cmdLoadPrefs"
        Me.cmdLoadPrefs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoadPrefs.Size = New System.Drawing.Size(200, 25)
        Me.cmdLoadPrefs.TabIndex = 5
        Me.cmdLoadPrefs.Text = "Auf &Voreinstellungen setzen§03224§"
        Me.cmdLoadPrefs.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(128, 504)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(88, 25)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Text = "&Löschen§03225§"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(16, 504)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(104, 25)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "Hin&zufügen§03226§"
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'lstStyle
        '
        Me.lstStyle.BackColor = System.Drawing.SystemColors.Window
        Me.lstStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstStyle.FormattingEnabled = True
        Me.lstStyle.IntegralHeight = False
        Me.lstStyle.ItemHeight = 14
        Me.lstStyle.Location = New System.Drawing.Point(16, 52)
        Me.lstStyle.Name = "lstStyle"
        Me.lstStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstStyle.Size = New System.Drawing.Size(200, 444)
        Me.lstStyle.TabIndex = 2
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(693, 504)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Abbrechen§03227§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(589, 504)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(97, 25)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "&OK§03228§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmStyle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tabStyle)
        Me.Controls.Add(Me.optEditPrivate)
        Me.Controls.Add(Me.optEditCommon)
        Me.Controls.Add(Me.cmdLoadPrefs)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.lstStyle)
        Me.Controls.Add(Me.cmdDelete)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStyle"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tabStyle.ResumeLayout(False)
        Me.tpgStyle_0.ResumeLayout(False)
        Me.tpgStyle_0.PerformLayout()
        Me.pnlStyle.ResumeLayout(False)
        Me.pnlStyle.PerformLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAutoText.ResumeLayout(False)
        Me.pnlAutoText.PerformLayout()
        Me.pnlComposeFormat.ResumeLayout(False)
        Me.pnlComposeFormat.PerformLayout()
        Me.tpgStyle_1.ResumeLayout(False)
        Me.tpgStyle_1.PerformLayout()
        Me.tpgPic1.ResumeLayout(False)
        Me.tpgPic1.PerformLayout()
        Me.tpgPic2.ResumeLayout(False)
        Me.tpgPic2.PerformLayout()
        Me.tpgStyle_2.ResumeLayout(False)
        Me.tpgStyle_2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
