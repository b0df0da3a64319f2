Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmConvertVT2
#Region "Vom Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Erforderlich für den Windows Form-Designer
	Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lblVoc As System.Windows.Forms.Label
    Public WithEvents cmdConvertVoc As System.Windows.Forms.Button
    Public WithEvents optPublicVF As System.Windows.Forms.RadioButton
    Public WithEvents optPrivateVF As System.Windows.Forms.RadioButton
    Public WithEvents lblPrivateVFInfo As System.Windows.Forms.Label
    Public WithEvents lblPublicVFInfo As System.Windows.Forms.Label
    Public WithEvents pnlOptions As System.Windows.Forms.Panel
    Public WithEvents cmdCancelConvertVoc As System.Windows.Forms.Button
    Public WithEvents lblPublic As System.Windows.Forms.Label
    Public WithEvents chkPublicVF As System.Windows.Forms.CheckBox
    Public WithEvents chkPublicData As System.Windows.Forms.CheckBox
    Public WithEvents chkPrivateTraining As System.Windows.Forms.CheckBox
    Public WithEvents chkPublicMedia As System.Windows.Forms.CheckBox
    Public WithEvents chkPrivateText As System.Windows.Forms.CheckBox
    Public WithEvents cmdConvertData As System.Windows.Forms.Button
    Public WithEvents cmdCancelConvertData As System.Windows.Forms.Button
    Public WithEvents chkPrivateVF As System.Windows.Forms.CheckBox
    Public WithEvents tabConvert As System.Windows.Forms.TabControl
    Public WithEvents lblEnterPath As System.Windows.Forms.Label
    Public WithEvents tpgVF As System.Windows.Forms.TabPage
    Public WithEvents tpgData As System.Windows.Forms.TabPage
    Friend WithEvents cboPublicMediaAction As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrivate As System.Windows.Forms.Label
    Friend WithEvents chkPrivateData As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrivateMedia As System.Windows.Forms.CheckBox
    Friend WithEvents cboPrivateMediaAction As System.Windows.Forms.ComboBox
    Friend WithEvents lstAccounts As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblAccountInfo As System.Windows.Forms.Label
    Friend WithEvents lblInfoData As System.Windows.Forms.Label
    Friend WithEvents lstVoc As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdAllAccounts As System.Windows.Forms.Button
    Friend WithEvents cmdNoAccounts As System.Windows.Forms.Button
    Friend WithEvents cmdNoVFs As System.Windows.Forms.Button
    Friend WithEvents cmdAllVFs As System.Windows.Forms.Button
    Friend WithEvents lblConvertDataInfo As System.Windows.Forms.Label
    Friend WithEvents lblConvertVocInfo As System.Windows.Forms.Label
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents chkRemoveOldAudPhoData As System.Windows.Forms.CheckBox
    Public WithEvents chkRemoveOldAudPhoVF As System.Windows.Forms.CheckBox
    Public WithEvents picProgress As System.Windows.Forms.PictureBox
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents cmdMainPath As System.Windows.Forms.Button
    Friend WithEvents txtMainPath As System.Windows.Forms.TextBox
    Public WithEvents cmdVocPath As System.Windows.Forms.Button
    Friend WithEvents txtVocPath As System.Windows.Forms.TextBox
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optPublicVF = New System.Windows.Forms.RadioButton
        Me.optPrivateVF = New System.Windows.Forms.RadioButton
        Me.chkRemoveOldAudPhoData = New System.Windows.Forms.CheckBox
        Me.chkRemoveOldAudPhoVF = New System.Windows.Forms.CheckBox
        Me.cmdMainPath = New System.Windows.Forms.Button
        Me.tabConvert = New System.Windows.Forms.TabControl
        Me.tpgData = New System.Windows.Forms.TabPage
        Me.lblConvertDataInfo = New System.Windows.Forms.Label
        Me.cmdNoAccounts = New System.Windows.Forms.Button
        Me.cmdAllAccounts = New System.Windows.Forms.Button
        Me.lblInfoData = New System.Windows.Forms.Label
        Me.lblAccountInfo = New System.Windows.Forms.Label
        Me.lstAccounts = New System.Windows.Forms.CheckedListBox
        Me.cboPrivateMediaAction = New System.Windows.Forms.ComboBox
        Me.chkPrivateData = New System.Windows.Forms.CheckBox
        Me.chkPrivateMedia = New System.Windows.Forms.CheckBox
        Me.cboPublicMediaAction = New System.Windows.Forms.ComboBox
        Me.lblPrivate = New System.Windows.Forms.Label
        Me.lblPublic = New System.Windows.Forms.Label
        Me.chkPublicVF = New System.Windows.Forms.CheckBox
        Me.chkPublicData = New System.Windows.Forms.CheckBox
        Me.chkPrivateTraining = New System.Windows.Forms.CheckBox
        Me.chkPublicMedia = New System.Windows.Forms.CheckBox
        Me.chkPrivateText = New System.Windows.Forms.CheckBox
        Me.cmdConvertData = New System.Windows.Forms.Button
        Me.cmdCancelConvertData = New System.Windows.Forms.Button
        Me.chkPrivateVF = New System.Windows.Forms.CheckBox
        Me.tpgVF = New System.Windows.Forms.TabPage
        Me.cmdVocPath = New System.Windows.Forms.Button
        Me.txtVocPath = New System.Windows.Forms.TextBox
        Me.lblConvertVocInfo = New System.Windows.Forms.Label
        Me.cmdNoVFs = New System.Windows.Forms.Button
        Me.cmdAllVFs = New System.Windows.Forms.Button
        Me.lstVoc = New System.Windows.Forms.CheckedListBox
        Me.lblVoc = New System.Windows.Forms.Label
        Me.cmdConvertVoc = New System.Windows.Forms.Button
        Me.pnlOptions = New System.Windows.Forms.Panel
        Me.lblPrivateVFInfo = New System.Windows.Forms.Label
        Me.lblPublicVFInfo = New System.Windows.Forms.Label
        Me.cmdCancelConvertVoc = New System.Windows.Forms.Button
        Me.lblEnterPath = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.picProgress = New System.Windows.Forms.PictureBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtMainPath = New System.Windows.Forms.TextBox
        Me.tabConvert.SuspendLayout()
        Me.tpgData.SuspendLayout()
        Me.tpgVF.SuspendLayout()
        Me.pnlOptions.SuspendLayout()
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optPublicVF
        '
        Me.optPublicVF.AutoSize = True
        Me.optPublicVF.BackColor = System.Drawing.SystemColors.Highlight
        Me.optPublicVF.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPublicVF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPublicVF.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optPublicVF.Location = New System.Drawing.Point(0, -1)
        Me.optPublicVF.Name = "optPublicVF"
        Me.optPublicVF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPublicVF.Size = New System.Drawing.Size(189, 18)
        Me.optPublicVF.TabIndex = 0
        Me.optPublicVF.Text = "Als &öffentliche V+dateien§00331§"
        Me.ToolTip1.SetToolTip(Me.optPublicVF, "Öffentliche V+dateien sind allen Anwendern auf diesem System zugänglich§00332§")
        Me.optPublicVF.UseVisualStyleBackColor = False
        '
        'optPrivateVF
        '
        Me.optPrivateVF.AutoSize = True
        Me.optPrivateVF.BackColor = System.Drawing.SystemColors.Highlight
        Me.optPrivateVF.Checked = True
        Me.optPrivateVF.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrivateVF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrivateVF.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optPrivateVF.Location = New System.Drawing.Point(0, 48)
        Me.optPrivateVF.Name = "optPrivateVF"
        Me.optPrivateVF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrivateVF.Size = New System.Drawing.Size(194, 18)
        Me.optPrivateVF.TabIndex = 2
        Me.optPrivateVF.TabStop = True
        Me.optPrivateVF.Text = "Als &persönliche V+dateien§00333§"
        Me.ToolTip1.SetToolTip(Me.optPrivateVF, "Persönliche V+dateien werden unter Ihrem Kürzel gespeichert und sind daher nur Ih" & _
        "nen zugänglich§00334§")
        Me.optPrivateVF.UseVisualStyleBackColor = False
        '
        'chkRemoveOldAudPhoData
        '
        Me.chkRemoveOldAudPhoData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkRemoveOldAudPhoData.AutoSize = True
        Me.chkRemoveOldAudPhoData.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkRemoveOldAudPhoData.Checked = True
        Me.chkRemoveOldAudPhoData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRemoveOldAudPhoData.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRemoveOldAudPhoData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemoveOldAudPhoData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkRemoveOldAudPhoData.Location = New System.Drawing.Point(24, 376)
        Me.chkRemoveOldAudPhoData.Name = "chkRemoveOldAudPhoData"
        Me.chkRemoveOldAudPhoData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRemoveOldAudPhoData.Size = New System.Drawing.Size(293, 18)
        Me.chkRemoveOldAudPhoData.TabIndex = 12
        Me.chkRemoveOldAudPhoData.Text = "Auf neue Media-Dateien umstellen (empfohlen)§00335§"
        Me.ToolTip1.SetToolTip(Me.chkRemoveOldAudPhoData, "Entfernt beim Umwandeln von V+dateien alle Verweise auf alte Vertonungs-Dateien, z" & _
        "u denen eine neue (in dieser Version mitgelieferte) Vertonung vorliegt§00336§")
        Me.chkRemoveOldAudPhoData.UseVisualStyleBackColor = False
        '
        'chkRemoveOldAudPhoVF
        '
        Me.chkRemoveOldAudPhoVF.AutoSize = True
        Me.chkRemoveOldAudPhoVF.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkRemoveOldAudPhoVF.Checked = True
        Me.chkRemoveOldAudPhoVF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRemoveOldAudPhoVF.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRemoveOldAudPhoVF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemoveOldAudPhoVF.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkRemoveOldAudPhoVF.Location = New System.Drawing.Point(280, 192)
        Me.chkRemoveOldAudPhoVF.Name = "chkRemoveOldAudPhoVF"
        Me.chkRemoveOldAudPhoVF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRemoveOldAudPhoVF.Size = New System.Drawing.Size(293, 18)
        Me.chkRemoveOldAudPhoVF.TabIndex = 7
        Me.chkRemoveOldAudPhoVF.Text = "Auf neue Media-Dateien umstellen (empfohlen)§06980§"
        Me.ToolTip1.SetToolTip(Me.chkRemoveOldAudPhoVF, "Entfernt beim Umwandeln alle Verweise auf alte Vertonungs-Dateien, zu denen eine n" & _
        "eue (in dieser Version mitgelieferte) Vertonung vorliegt§00338§")
        Me.chkRemoveOldAudPhoVF.UseVisualStyleBackColor = False
        '
        'cmdMainPath
        '
        Me.cmdMainPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMainPath.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMainPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMainPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMainPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMainPath.Location = New System.Drawing.Point(736, 31)
        Me.cmdMainPath.Name = "cmdMainPath"
        Me.cmdMainPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMainPath.Size = New System.Drawing.Size(32, 22)
        Me.cmdMainPath.TabIndex = 2
        Me.cmdMainPath.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdMainPath, "Dateiordner einstellen§06981§")
        Me.cmdMainPath.UseVisualStyleBackColor = False
        '
        'tabConvert
        '
        Me.tabConvert.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabConvert.Controls.Add(Me.tpgData)
        Me.tabConvert.Controls.Add(Me.tpgVF)
        Me.tabConvert.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabConvert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabConvert.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabConvert.Location = New System.Drawing.Point(24, 64)
        Me.tabConvert.Name = "tabConvert"
        Me.tabConvert.SelectedIndex = 0
        Me.tabConvert.Size = New System.Drawing.Size(752, 428)
        Me.tabConvert.TabIndex = 3
        Me.tabConvert.Visible = False
        '
        'tpgData
        '
        Me.tpgData.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgData.Controls.Add(Me.chkRemoveOldAudPhoData)
        Me.tpgData.Controls.Add(Me.lblConvertDataInfo)
        Me.tpgData.Controls.Add(Me.cmdNoAccounts)
        Me.tpgData.Controls.Add(Me.cmdAllAccounts)
        Me.tpgData.Controls.Add(Me.lblInfoData)
        Me.tpgData.Controls.Add(Me.lblAccountInfo)
        Me.tpgData.Controls.Add(Me.lstAccounts)
        Me.tpgData.Controls.Add(Me.cboPrivateMediaAction)
        Me.tpgData.Controls.Add(Me.chkPrivateData)
        Me.tpgData.Controls.Add(Me.chkPrivateMedia)
        Me.tpgData.Controls.Add(Me.cboPublicMediaAction)
        Me.tpgData.Controls.Add(Me.lblPrivate)
        Me.tpgData.Controls.Add(Me.lblPublic)
        Me.tpgData.Controls.Add(Me.chkPublicVF)
        Me.tpgData.Controls.Add(Me.chkPublicData)
        Me.tpgData.Controls.Add(Me.chkPrivateTraining)
        Me.tpgData.Controls.Add(Me.chkPublicMedia)
        Me.tpgData.Controls.Add(Me.chkPrivateText)
        Me.tpgData.Controls.Add(Me.cmdConvertData)
        Me.tpgData.Controls.Add(Me.cmdCancelConvertData)
        Me.tpgData.Controls.Add(Me.chkPrivateVF)
        Me.tpgData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgData.Location = New System.Drawing.Point(4, 22)
        Me.tpgData.Name = "tpgData"
        Me.tpgData.Size = New System.Drawing.Size(744, 402)
        Me.tpgData.TabIndex = 1
        Me.tpgData.Text = "&Alle Daten übertragen§00339§"
        '
        'lblConvertDataInfo
        '
        Me.lblConvertDataInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblConvertDataInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblConvertDataInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConvertDataInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConvertDataInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblConvertDataInfo.Location = New System.Drawing.Point(408, 316)
        Me.lblConvertDataInfo.Name = "lblConvertDataInfo"
        Me.lblConvertDataInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConvertDataInfo.Size = New System.Drawing.Size(320, 37)
        Me.lblConvertDataInfo.TabIndex = 18
        Me.lblConvertDataInfo.Text = "Die ausgewählten Daten werden umgewandelt. Das kann mehrere Minuten dauern; bitte" & _
        " haben Sie etwas Geduld.§00340§"
        Me.lblConvertDataInfo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.lblConvertDataInfo.Visible = False
        '
        'cmdNoAccounts
        '
        Me.cmdNoAccounts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNoAccounts.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdNoAccounts.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNoAccounts.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNoAccounts.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdNoAccounts.Location = New System.Drawing.Point(192, 172)
        Me.cmdNoAccounts.Name = "cmdNoAccounts"
        Me.cmdNoAccounts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNoAccounts.Size = New System.Drawing.Size(160, 25)
        Me.cmdNoAccounts.TabIndex = 4
        Me.cmdNoAccounts.Text = "Kein Anwenderkonto§07697§"
        Me.cmdNoAccounts.UseVisualStyleBackColor = False
        '
        'cmdAllAccounts
        '
        Me.cmdAllAccounts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAllAccounts.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAllAccounts.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAllAccounts.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAllAccounts.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAllAccounts.Location = New System.Drawing.Point(24, 172)
        Me.cmdAllAccounts.Name = "cmdAllAccounts"
        Me.cmdAllAccounts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAllAccounts.Size = New System.Drawing.Size(160, 25)
        Me.cmdAllAccounts.TabIndex = 3
        Me.cmdAllAccounts.Text = "Alle Anwenderkonten§07698§"
        Me.cmdAllAccounts.UseVisualStyleBackColor = False
        '
        'lblInfoData
        '
        Me.lblInfoData.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoData.Location = New System.Drawing.Point(24, 12)
        Me.lblInfoData.Name = "lblInfoData"
        Me.lblInfoData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoData.Size = New System.Drawing.Size(704, 36)
        Me.lblInfoData.TabIndex = 0
        Me.lblInfoData.Text = "#"
        '
        'lblAccountInfo
        '
        Me.lblAccountInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAccountInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAccountInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAccountInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccountInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAccountInfo.Location = New System.Drawing.Point(24, 200)
        Me.lblAccountInfo.Name = "lblAccountInfo"
        Me.lblAccountInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAccountInfo.Size = New System.Drawing.Size(328, 72)
        Me.lblAccountInfo.TabIndex = 5
        Me.lblAccountInfo.Text = "#"
        '
        'lstAccounts
        '
        Me.lstAccounts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstAccounts.CheckOnClick = True
        Me.lstAccounts.ColumnWidth = 120
        Me.lstAccounts.FormattingEnabled = True
        Me.lstAccounts.IntegralHeight = False
        Me.lstAccounts.Location = New System.Drawing.Point(24, 88)
        Me.lstAccounts.MultiColumn = True
        Me.lstAccounts.Name = "lstAccounts"
        Me.lstAccounts.Size = New System.Drawing.Size(328, 81)
        Me.lstAccounts.Sorted = True
        Me.lstAccounts.TabIndex = 2
        '
        'cboPrivateMediaAction
        '
        Me.cboPrivateMediaAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboPrivateMediaAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrivateMediaAction.FormattingEnabled = True
        Me.cboPrivateMediaAction.Location = New System.Drawing.Point(234, 294)
        Me.cboPrivateMediaAction.Name = "cboPrivateMediaAction"
        Me.cboPrivateMediaAction.Size = New System.Drawing.Size(104, 22)
        Me.cboPrivateMediaAction.TabIndex = 8
        '
        'chkPrivateData
        '
        Me.chkPrivateData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrivateData.AutoSize = True
        Me.chkPrivateData.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPrivateData.Checked = True
        Me.chkPrivateData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrivateData.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrivateData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrivateData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPrivateData.Location = New System.Drawing.Point(24, 336)
        Me.chkPrivateData.Name = "chkPrivateData"
        Me.chkPrivateData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrivateData.Size = New System.Drawing.Size(336, 18)
        Me.chkPrivateData.TabIndex = 10
        Me.chkPrivateData.Text = "Einstellungen (Lernsysteme, Tutorsysteme, Menüs etc.)§00344§"
        Me.chkPrivateData.UseVisualStyleBackColor = False
        '
        'chkPrivateMedia
        '
        Me.chkPrivateMedia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrivateMedia.AutoSize = True
        Me.chkPrivateMedia.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPrivateMedia.Checked = True
        Me.chkPrivateMedia.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrivateMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrivateMedia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrivateMedia.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPrivateMedia.Location = New System.Drawing.Point(24, 296)
        Me.chkPrivateMedia.Name = "chkPrivateMedia"
        Me.chkPrivateMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrivateMedia.Size = New System.Drawing.Size(136, 18)
        Me.chkPrivateMedia.TabIndex = 7
        Me.chkPrivateMedia.Text = "Media-Dateien§00345§"
        Me.chkPrivateMedia.UseVisualStyleBackColor = False
        '
        'cboPublicMediaAction
        '
        Me.cboPublicMediaAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPublicMediaAction.FormattingEnabled = True
        Me.cboPublicMediaAction.Location = New System.Drawing.Point(624, 104)
        Me.cboPublicMediaAction.Name = "cboPublicMediaAction"
        Me.cboPublicMediaAction.Size = New System.Drawing.Size(104, 22)
        Me.cboPublicMediaAction.TabIndex = 16
        '
        'lblPrivate
        '
        Me.lblPrivate.AutoSize = True
        Me.lblPrivate.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPrivate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrivate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrivate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPrivate.Location = New System.Drawing.Point(24, 64)
        Me.lblPrivate.Name = "lblPrivate"
        Me.lblPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrivate.Size = New System.Drawing.Size(152, 14)
        Me.lblPrivate.TabIndex = 1
        Me.lblPrivate.Text = "Persönliche Daten:§00346§"
        '
        'lblPublic
        '
        Me.lblPublic.AutoSize = True
        Me.lblPublic.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPublic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPublic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPublic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPublic.Location = New System.Drawing.Point(408, 64)
        Me.lblPublic.Name = "lblPublic"
        Me.lblPublic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPublic.Size = New System.Drawing.Size(146, 14)
        Me.lblPublic.TabIndex = 13
        Me.lblPublic.Text = "Öffentliche Daten:§00347§"
        '
        'chkPublicVF
        '
        Me.chkPublicVF.AutoSize = True
        Me.chkPublicVF.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPublicVF.Checked = True
        Me.chkPublicVF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPublicVF.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPublicVF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPublicVF.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPublicVF.Location = New System.Drawing.Point(408, 88)
        Me.chkPublicVF.Name = "chkPublicVF"
        Me.chkPublicVF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPublicVF.Size = New System.Drawing.Size(117, 18)
        Me.chkPublicVF.TabIndex = 14
        Me.chkPublicVF.Text = "V+dateien§00350§"
        Me.chkPublicVF.UseVisualStyleBackColor = False
        '
        'chkPublicData
        '
        Me.chkPublicData.AutoSize = True
        Me.chkPublicData.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPublicData.Checked = True
        Me.chkPublicData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPublicData.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPublicData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPublicData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPublicData.Location = New System.Drawing.Point(408, 128)
        Me.chkPublicData.Name = "chkPublicData"
        Me.chkPublicData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPublicData.Size = New System.Drawing.Size(285, 18)
        Me.chkPublicData.TabIndex = 17
        Me.chkPublicData.Text = "Wörterbücher, Spracherkenner und Musiktitel§00351§"
        Me.chkPublicData.UseVisualStyleBackColor = False
        '
        'chkPrivateTraining
        '
        Me.chkPrivateTraining.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrivateTraining.AutoSize = True
        Me.chkPrivateTraining.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPrivateTraining.Checked = True
        Me.chkPrivateTraining.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrivateTraining.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrivateTraining.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrivateTraining.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPrivateTraining.Location = New System.Drawing.Point(24, 316)
        Me.chkPrivateTraining.Name = "chkPrivateTraining"
        Me.chkPrivateTraining.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrivateTraining.Size = New System.Drawing.Size(325, 18)
        Me.chkPrivateTraining.TabIndex = 9
        Me.chkPrivateTraining.Text = "Lernergebnisse, Tutorien und gespeicherte Lektionen§00352§"
        Me.chkPrivateTraining.UseVisualStyleBackColor = False
        '
        'chkPublicMedia
        '
        Me.chkPublicMedia.AutoSize = True
        Me.chkPublicMedia.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPublicMedia.Checked = True
        Me.chkPublicMedia.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPublicMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPublicMedia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPublicMedia.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPublicMedia.Location = New System.Drawing.Point(408, 108)
        Me.chkPublicMedia.Name = "chkPublicMedia"
        Me.chkPublicMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPublicMedia.Size = New System.Drawing.Size(136, 18)
        Me.chkPublicMedia.TabIndex = 15
        Me.chkPublicMedia.Text = "Media-Dateien§00353§"
        Me.chkPublicMedia.UseVisualStyleBackColor = False
        '
        'chkPrivateText
        '
        Me.chkPrivateText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrivateText.AutoSize = True
        Me.chkPrivateText.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPrivateText.Checked = True
        Me.chkPrivateText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrivateText.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrivateText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrivateText.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPrivateText.Location = New System.Drawing.Point(24, 356)
        Me.chkPrivateText.Name = "chkPrivateText"
        Me.chkPrivateText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrivateText.Size = New System.Drawing.Size(123, 18)
        Me.chkPrivateText.TabIndex = 11
        Me.chkPrivateText.Text = "Textdateien§00354§"
        Me.chkPrivateText.UseVisualStyleBackColor = False
        Me.chkPrivateText.Visible = False
        '
        'cmdConvertData
        '
        Me.cmdConvertData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdConvertData.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdConvertData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConvertData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConvertData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdConvertData.Location = New System.Drawing.Point(528, 364)
        Me.cmdConvertData.Name = "cmdConvertData"
        Me.cmdConvertData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConvertData.Size = New System.Drawing.Size(192, 25)
        Me.cmdConvertData.TabIndex = 20
        Me.cmdConvertData.Text = "&Übertragung beginnen§00355§"
        Me.cmdConvertData.UseVisualStyleBackColor = False
        '
        'cmdCancelConvertData
        '
        Me.cmdCancelConvertData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelConvertData.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancelConvertData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelConvertData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelConvertData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancelConvertData.Location = New System.Drawing.Point(408, 364)
        Me.cmdCancelConvertData.Name = "cmdCancelConvertData"
        Me.cmdCancelConvertData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelConvertData.Size = New System.Drawing.Size(120, 25)
        Me.cmdCancelConvertData.TabIndex = 19
        Me.cmdCancelConvertData.Text = "&Abbrechen§00356§"
        Me.cmdCancelConvertData.UseVisualStyleBackColor = False
        Me.cmdCancelConvertData.Visible = False
        '
        'chkPrivateVF
        '
        Me.chkPrivateVF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrivateVF.AutoSize = True
        Me.chkPrivateVF.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPrivateVF.Checked = True
        Me.chkPrivateVF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrivateVF.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrivateVF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrivateVF.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPrivateVF.Location = New System.Drawing.Point(24, 276)
        Me.chkPrivateVF.Name = "chkPrivateVF"
        Me.chkPrivateVF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrivateVF.Size = New System.Drawing.Size(176, 18)
        Me.chkPrivateVF.TabIndex = 6
        Me.chkPrivateVF.Text = "Persönliche V+dateien§00357§"
        Me.chkPrivateVF.UseVisualStyleBackColor = False
        '
        'tpgVF
        '
        Me.tpgVF.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgVF.Controls.Add(Me.cmdVocPath)
        Me.tpgVF.Controls.Add(Me.txtVocPath)
        Me.tpgVF.Controls.Add(Me.chkRemoveOldAudPhoVF)
        Me.tpgVF.Controls.Add(Me.lblConvertVocInfo)
        Me.tpgVF.Controls.Add(Me.cmdNoVFs)
        Me.tpgVF.Controls.Add(Me.cmdAllVFs)
        Me.tpgVF.Controls.Add(Me.lstVoc)
        Me.tpgVF.Controls.Add(Me.lblVoc)
        Me.tpgVF.Controls.Add(Me.cmdConvertVoc)
        Me.tpgVF.Controls.Add(Me.pnlOptions)
        Me.tpgVF.Controls.Add(Me.cmdCancelConvertVoc)
        Me.tpgVF.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgVF.Location = New System.Drawing.Point(4, 22)
        Me.tpgVF.Name = "tpgVF"
        Me.tpgVF.Size = New System.Drawing.Size(744, 402)
        Me.tpgVF.TabIndex = 0
        Me.tpgVF.Text = "&Einzelne V+dateien übertragen§00358§"
        '
        'cmdVocPath
        '
        Me.cmdVocPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVocPath.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVocPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVocPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVocPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVocPath.Location = New System.Drawing.Point(688, 39)
        Me.cmdVocPath.Name = "cmdVocPath"
        Me.cmdVocPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVocPath.Size = New System.Drawing.Size(32, 22)
        Me.cmdVocPath.TabIndex = 2
        Me.cmdVocPath.Text = "..."
        Me.cmdVocPath.UseVisualStyleBackColor = False
        '
        'txtVocPath
        '
        Me.txtVocPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVocPath.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtVocPath.Location = New System.Drawing.Point(24, 40)
        Me.txtVocPath.Name = "txtVocPath"
        Me.txtVocPath.ReadOnly = True
        Me.txtVocPath.Size = New System.Drawing.Size(656, 20)
        Me.txtVocPath.TabIndex = 1
        '
        'lblConvertVocInfo
        '
        Me.lblConvertVocInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblConvertVocInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblConvertVocInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConvertVocInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConvertVocInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblConvertVocInfo.Location = New System.Drawing.Point(408, 276)
        Me.lblConvertVocInfo.Name = "lblConvertVocInfo"
        Me.lblConvertVocInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConvertVocInfo.Size = New System.Drawing.Size(304, 72)
        Me.lblConvertVocInfo.TabIndex = 8
        Me.lblConvertVocInfo.Text = "Die ausgewählten V+dateien werden umgewandelt. Das kann mehrere Minuten dauern; b" & _
        "itte haben Sie etwas Geduld.§00359§"
        Me.lblConvertVocInfo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.lblConvertVocInfo.Visible = False
        '
        'cmdNoVFs
        '
        Me.cmdNoVFs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNoVFs.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdNoVFs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNoVFs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNoVFs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdNoVFs.Location = New System.Drawing.Point(144, 364)
        Me.cmdNoVFs.Name = "cmdNoVFs"
        Me.cmdNoVFs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNoVFs.Size = New System.Drawing.Size(120, 25)
        Me.cmdNoVFs.TabIndex = 5
        Me.cmdNoVFs.Text = "Nichts markieren§06984§"
        Me.cmdNoVFs.UseVisualStyleBackColor = False
        '
        'cmdAllVFs
        '
        Me.cmdAllVFs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAllVFs.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAllVFs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAllVFs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAllVFs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAllVFs.Location = New System.Drawing.Point(24, 364)
        Me.cmdAllVFs.Name = "cmdAllVFs"
        Me.cmdAllVFs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAllVFs.Size = New System.Drawing.Size(120, 25)
        Me.cmdAllVFs.TabIndex = 4
        Me.cmdAllVFs.Text = "Alles markieren§06985§"
        Me.cmdAllVFs.UseVisualStyleBackColor = False
        '
        'lstVoc
        '
        Me.lstVoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstVoc.CheckOnClick = True
        Me.lstVoc.FormattingEnabled = True
        Me.lstVoc.IntegralHeight = False
        Me.lstVoc.Location = New System.Drawing.Point(24, 72)
        Me.lstVoc.Name = "lstVoc"
        Me.lstVoc.Size = New System.Drawing.Size(240, 284)
        Me.lstVoc.Sorted = True
        Me.lstVoc.TabIndex = 3
        '
        'lblVoc
        '
        Me.lblVoc.AutoSize = True
        Me.lblVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVoc.Location = New System.Drawing.Point(24, 16)
        Me.lblVoc.Name = "lblVoc"
        Me.lblVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVoc.Size = New System.Drawing.Size(385, 14)
        Me.lblVoc.TabIndex = 0
        Me.lblVoc.Text = "Markierte V+dateien werden in die neue Version übertragen:§00362§"
        Me.lblVoc.Visible = False
        '
        'cmdConvertVoc
        '
        Me.cmdConvertVoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdConvertVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdConvertVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConvertVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConvertVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdConvertVoc.Location = New System.Drawing.Point(528, 364)
        Me.cmdConvertVoc.Name = "cmdConvertVoc"
        Me.cmdConvertVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConvertVoc.Size = New System.Drawing.Size(192, 25)
        Me.cmdConvertVoc.TabIndex = 10
        Me.cmdConvertVoc.Text = "&Übertragung beginnen§00364§"
        Me.cmdConvertVoc.UseVisualStyleBackColor = False
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlOptions.Controls.Add(Me.optPublicVF)
        Me.pnlOptions.Controls.Add(Me.optPrivateVF)
        Me.pnlOptions.Controls.Add(Me.lblPrivateVFInfo)
        Me.pnlOptions.Controls.Add(Me.lblPublicVFInfo)
        Me.pnlOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlOptions.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlOptions.Location = New System.Drawing.Point(280, 72)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlOptions.Size = New System.Drawing.Size(448, 104)
        Me.pnlOptions.TabIndex = 6
        Me.pnlOptions.Visible = False
        '
        'lblPrivateVFInfo
        '
        Me.lblPrivateVFInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrivateVFInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPrivateVFInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrivateVFInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrivateVFInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPrivateVFInfo.Location = New System.Drawing.Point(16, 65)
        Me.lblPrivateVFInfo.Name = "lblPrivateVFInfo"
        Me.lblPrivateVFInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrivateVFInfo.Size = New System.Drawing.Size(424, 31)
        Me.lblPrivateVFInfo.TabIndex = 3
        Me.lblPrivateVFInfo.Text = "(nur unter Ihrem Kürzel zugänglich)§00365§"
        '
        'lblPublicVFInfo
        '
        Me.lblPublicVFInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPublicVFInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPublicVFInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPublicVFInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPublicVFInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPublicVFInfo.Location = New System.Drawing.Point(16, 16)
        Me.lblPublicVFInfo.Name = "lblPublicVFInfo"
        Me.lblPublicVFInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPublicVFInfo.Size = New System.Drawing.Size(424, 31)
        Me.lblPublicVFInfo.TabIndex = 1
        Me.lblPublicVFInfo.Text = "(allen Anwendern auf diesem System zugänglich)§00366§"
        '
        'cmdCancelConvertVoc
        '
        Me.cmdCancelConvertVoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelConvertVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancelConvertVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelConvertVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelConvertVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancelConvertVoc.Location = New System.Drawing.Point(408, 364)
        Me.cmdCancelConvertVoc.Name = "cmdCancelConvertVoc"
        Me.cmdCancelConvertVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelConvertVoc.Size = New System.Drawing.Size(120, 25)
        Me.cmdCancelConvertVoc.TabIndex = 9
        Me.cmdCancelConvertVoc.Text = "&Abbrechen§00367§"
        Me.cmdCancelConvertVoc.UseVisualStyleBackColor = False
        Me.cmdCancelConvertVoc.Visible = False
        '
        'lblEnterPath
        '
        Me.lblEnterPath.AutoSize = True
        Me.lblEnterPath.BackColor = System.Drawing.SystemColors.Control
        Me.lblEnterPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEnterPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEnterPath.Location = New System.Drawing.Point(24, 16)
        Me.lblEnterPath.Name = "lblEnterPath"
        Me.lblEnterPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnterPath.Size = New System.Drawing.Size(13, 14)
        Me.lblEnterPath.TabIndex = 0
        Me.lblEnterPath.Text = "#"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(640, 504)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(104, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Schließen§00369§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'picProgress
        '
        Me.picProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picProgress.BackColor = System.Drawing.SystemColors.Control
        Me.picProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.picProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picProgress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picProgress.Location = New System.Drawing.Point(24, 520)
        Me.picProgress.Name = "picProgress"
        Me.picProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picProgress.Size = New System.Drawing.Size(608, 16)
        Me.picProgress.TabIndex = 23
        Me.picProgress.TabStop = False
        Me.picProgress.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(24, 500)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(608, 17)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "Dateiname§06986§"
        Me.lblStatus.Visible = False
        '
        'txtMainPath
        '
        Me.txtMainPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMainPath.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtMainPath.Location = New System.Drawing.Point(24, 32)
        Me.txtMainPath.Name = "txtMainPath"
        Me.txtMainPath.ReadOnly = True
        Me.txtMainPath.Size = New System.Drawing.Size(704, 20)
        Me.txtMainPath.TabIndex = 1
        '
        'frmConvertVT2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.cmdMainPath)
        Me.Controls.Add(Me.txtMainPath)
        Me.Controls.Add(Me.picProgress)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.tabConvert)
        Me.Controls.Add(Me.lblEnterPath)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConvertVT2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tabConvert.ResumeLayout(False)
        Me.tpgData.ResumeLayout(False)
        Me.tpgData.PerformLayout()
        Me.tpgVF.ResumeLayout(False)
        Me.tpgVF.PerformLayout()
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlOptions.PerformLayout()
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
