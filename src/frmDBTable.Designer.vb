<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBTable
#Region "Form overrides dispose to clean up the component list."
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

#Region "Windows Form Designer generated code"
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.lblSettingsFile = New System.Windows.Forms.Label
    Me.lblSettingsDescript = New System.Windows.Forms.Label
    Me.txtRowHeaders = New System.Windows.Forms.TextBox
    Me.txtColHeaders = New System.Windows.Forms.TextBox
    Me.cmdCancel = New System.Windows.Forms.Button
    Me.cmdOK = New System.Windows.Forms.Button
    Me.nudCols = New System.Windows.Forms.NumericUpDown
    Me.nudRows = New System.Windows.Forms.NumericUpDown
    Me.lblRows = New System.Windows.Forms.Label
    Me.lblCols = New System.Windows.Forms.Label
    Me.chkRowHeaders = New System.Windows.Forms.CheckBox
    Me.chkColHeaders = New System.Windows.Forms.CheckBox
    Me.pnlPreview = New System.Windows.Forms.Panel
    Me.vsbPreview = New System.Windows.Forms.VScrollBar
    Me.picPreview = New System.Windows.Forms.PictureBox
    Me.lblPreview = New System.Windows.Forms.Label
    Me.lblSettings = New System.Windows.Forms.Label
    Me.txtSettingsDescription = New System.Windows.Forms.TextBox
    Me.cmdSettingsStandard = New System.Windows.Forms.Button
    Me.cmdLoadSettings = New System.Windows.Forms.Button
    Me.txtSettingsFile = New System.Windows.Forms.TextBox
    Me.cmdSaveSettings = New System.Windows.Forms.Button
    Me.lstSettings = New System.Windows.Forms.ListBox
    Me.pnlSettings = New System.Windows.Forms.Panel
    Me.lblTitle = New System.Windows.Forms.Label
    Me.lblHeaderHint = New System.Windows.Forms.Label
    Me.chkVLinForHeaders = New System.Windows.Forms.CheckBox
    Me.chkVLinTypeForm = New System.Windows.Forms.CheckBox
    CType(Me.nudCols, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudRows, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnlPreview.SuspendLayout()
    CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnlSettings.SuspendLayout()
    Me.SuspendLayout()
    '
    'lblSettingsFile
    '
    Me.lblSettingsFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblSettingsFile.AutoSize = True
    Me.lblSettingsFile.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblSettingsFile.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblSettingsFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSettingsFile.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblSettingsFile.Location = New System.Drawing.Point(8, 260)
    Me.lblSettingsFile.Name = "lblSettingsFile"
    Me.lblSettingsFile.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblSettingsFile.Size = New System.Drawing.Size(118, 14)
    Me.lblSettingsFile.TabIndex = 4
    Me.lblSettingsFile.Text = "Speichern als:§08241§"
    Me.ToolTip1.SetToolTip(Me.lblSettingsFile, "Einstellungen speichern als:§08242§")
    '
    'lblSettingsDescript
    '
    Me.lblSettingsDescript.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblSettingsDescript.AutoSize = True
    Me.lblSettingsDescript.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblSettingsDescript.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblSettingsDescript.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSettingsDescript.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblSettingsDescript.Location = New System.Drawing.Point(8, 309)
    Me.lblSettingsDescript.Name = "lblSettingsDescript"
    Me.lblSettingsDescript.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblSettingsDescript.Size = New System.Drawing.Size(119, 14)
    Me.lblSettingsDescript.TabIndex = 7
    Me.lblSettingsDescript.Text = "Beschreibung:§08243§"
    Me.ToolTip1.SetToolTip(Me.lblSettingsDescript, "Beschreibung der Einstellungen:§08244§")
    '
    'txtRowHeaders
    '
    Me.txtRowHeaders.AcceptsReturn = True
    Me.txtRowHeaders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtRowHeaders.BackColor = System.Drawing.SystemColors.Window
    Me.txtRowHeaders.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtRowHeaders.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.txtRowHeaders.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtRowHeaders.Location = New System.Drawing.Point(160, 142)
    Me.txtRowHeaders.MaxLength = 0
    Me.txtRowHeaders.Name = "txtRowHeaders"
    Me.txtRowHeaders.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtRowHeaders.Size = New System.Drawing.Size(408, 20)
    Me.txtRowHeaders.TabIndex = 9
    Me.txtRowHeaders.Visible = False
    '
    'txtColHeaders
    '
    Me.txtColHeaders.AcceptsReturn = True
    Me.txtColHeaders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtColHeaders.BackColor = System.Drawing.SystemColors.Window
    Me.txtColHeaders.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtColHeaders.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.txtColHeaders.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtColHeaders.Location = New System.Drawing.Point(160, 118)
    Me.txtColHeaders.MaxLength = 0
    Me.txtColHeaders.Name = "txtColHeaders"
    Me.txtColHeaders.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtColHeaders.Size = New System.Drawing.Size(408, 20)
    Me.txtColHeaders.TabIndex = 7
    Me.txtColHeaders.Visible = False
    '
    'cmdCancel
    '
    Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdCancel.Location = New System.Drawing.Point(688, 498)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
    Me.cmdCancel.TabIndex = 15
    Me.cmdCancel.Text = "&Abbrechen§08245§"
    Me.cmdCancel.UseVisualStyleBackColor = False
    '
    'cmdOK
    '
    Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
    Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdOK.Location = New System.Drawing.Point(600, 498)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdOK.Size = New System.Drawing.Size(88, 25)
    Me.cmdOK.TabIndex = 14
    Me.cmdOK.Text = "&Einfügen§08246§"
    Me.cmdOK.UseVisualStyleBackColor = False
    '
    'nudCols
    '
    Me.nudCols.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.nudCols.InterceptArrowKeys = False
    Me.nudCols.Location = New System.Drawing.Point(88, 62)
    Me.nudCols.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
    Me.nudCols.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.nudCols.Name = "nudCols"
    Me.nudCols.Size = New System.Drawing.Size(40, 20)
    Me.nudCols.TabIndex = 2
    Me.nudCols.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.nudCols.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'nudRows
    '
    Me.nudRows.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.nudRows.InterceptArrowKeys = False
    Me.nudRows.Location = New System.Drawing.Point(88, 86)
    Me.nudRows.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
    Me.nudRows.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.nudRows.Name = "nudRows"
    Me.nudRows.Size = New System.Drawing.Size(40, 20)
    Me.nudRows.TabIndex = 4
    Me.nudRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.nudRows.Value = New Decimal(New Integer() {3, 0, 0, 0})
    '
    'lblRows
    '
    Me.lblRows.AutoSize = True
    Me.lblRows.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblRows.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblRows.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblRows.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblRows.Location = New System.Drawing.Point(24, 88)
    Me.lblRows.Name = "lblRows"
    Me.lblRows.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblRows.Size = New System.Drawing.Size(81, 14)
    Me.lblRows.TabIndex = 3
    Me.lblRows.Text = "&Zeilen:§08247§"
    '
    'lblCols
    '
    Me.lblCols.AutoSize = True
    Me.lblCols.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblCols.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblCols.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblCols.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblCols.Location = New System.Drawing.Point(24, 64)
    Me.lblCols.Name = "lblCols"
    Me.lblCols.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblCols.Size = New System.Drawing.Size(88, 14)
    Me.lblCols.TabIndex = 1
    Me.lblCols.Text = "&Spalten:§08248§"
    '
    'chkRowHeaders
    '
    Me.chkRowHeaders.AutoSize = True
    Me.chkRowHeaders.BackColor = System.Drawing.SystemColors.Highlight
    Me.chkRowHeaders.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkRowHeaders.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkRowHeaders.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.chkRowHeaders.Location = New System.Drawing.Point(24, 144)
    Me.chkRowHeaders.Name = "chkRowHeaders"
    Me.chkRowHeaders.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkRowHeaders.Size = New System.Drawing.Size(165, 18)
    Me.chkRowHeaders.TabIndex = 8
    Me.chkRowHeaders.Text = "Zeilentitel ergänzen:§08249§"
    Me.chkRowHeaders.UseVisualStyleBackColor = False
    '
    'chkColHeaders
    '
    Me.chkColHeaders.AutoSize = True
    Me.chkColHeaders.BackColor = System.Drawing.SystemColors.Highlight
    Me.chkColHeaders.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkColHeaders.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkColHeaders.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.chkColHeaders.Location = New System.Drawing.Point(24, 120)
    Me.chkColHeaders.Name = "chkColHeaders"
    Me.chkColHeaders.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkColHeaders.Size = New System.Drawing.Size(172, 18)
    Me.chkColHeaders.TabIndex = 6
    Me.chkColHeaders.Text = "Spaltentitel ergänzen:§08250§"
    Me.chkColHeaders.UseVisualStyleBackColor = False
    '
    'pnlPreview
    '
    Me.pnlPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnlPreview.BackColor = System.Drawing.SystemColors.Highlight
    Me.pnlPreview.Controls.Add(Me.vsbPreview)
    Me.pnlPreview.Controls.Add(Me.picPreview)
    Me.pnlPreview.Controls.Add(Me.lblPreview)
    Me.pnlPreview.Cursor = System.Windows.Forms.Cursors.Default
    Me.pnlPreview.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.pnlPreview.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.pnlPreview.Location = New System.Drawing.Point(16, 232)
    Me.pnlPreview.Name = "pnlPreview"
    Me.pnlPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.pnlPreview.Size = New System.Drawing.Size(568, 300)
    Me.pnlPreview.TabIndex = 12
    '
    'vsbPreview
    '
    Me.vsbPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.vsbPreview.Cursor = System.Windows.Forms.Cursors.Default
    Me.vsbPreview.LargeChange = 1
    Me.vsbPreview.Location = New System.Drawing.Point(548, 24)
    Me.vsbPreview.Maximum = 32767
    Me.vsbPreview.Name = "vsbPreview"
    Me.vsbPreview.Size = New System.Drawing.Size(13, 268)
    Me.vsbPreview.TabIndex = 1
    Me.vsbPreview.Visible = False
    '
    'picPreview
    '
    Me.picPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.picPreview.BackColor = System.Drawing.SystemColors.Window
    Me.picPreview.Cursor = System.Windows.Forms.Cursors.Default
    Me.picPreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.picPreview.ForeColor = System.Drawing.SystemColors.WindowText
    Me.picPreview.Location = New System.Drawing.Point(8, 24)
    Me.picPreview.Name = "picPreview"
    Me.picPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.picPreview.Size = New System.Drawing.Size(540, 268)
    Me.picPreview.TabIndex = 76
    Me.picPreview.TabStop = False
    '
    'lblPreview
    '
    Me.lblPreview.AutoSize = True
    Me.lblPreview.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblPreview.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPreview.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPreview.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblPreview.Location = New System.Drawing.Point(8, 0)
    Me.lblPreview.Name = "lblPreview"
    Me.lblPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPreview.Size = New System.Drawing.Size(115, 16)
    Me.lblPreview.TabIndex = 0
    Me.lblPreview.Text = "Vorschau§08251§"
    '
    'lblSettings
    '
    Me.lblSettings.AutoSize = True
    Me.lblSettings.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblSettings.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblSettings.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblSettings.Location = New System.Drawing.Point(8, 8)
    Me.lblSettings.Name = "lblSettings"
    Me.lblSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblSettings.Size = New System.Drawing.Size(192, 14)
    Me.lblSettings.TabIndex = 0
    Me.lblSettings.Text = "Ver&fügbare Einstellungen:§08252§"
    '
    'txtSettingsDescription
    '
    Me.txtSettingsDescription.AcceptsReturn = True
    Me.txtSettingsDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSettingsDescription.BackColor = System.Drawing.SystemColors.Window
    Me.txtSettingsDescription.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtSettingsDescription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtSettingsDescription.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtSettingsDescription.Location = New System.Drawing.Point(8, 329)
    Me.txtSettingsDescription.MaxLength = 0
    Me.txtSettingsDescription.Multiline = True
    Me.txtSettingsDescription.Name = "txtSettingsDescription"
    Me.txtSettingsDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtSettingsDescription.Size = New System.Drawing.Size(175, 116)
    Me.txtSettingsDescription.TabIndex = 8
    '
    'cmdSettingsStandard
    '
    Me.cmdSettingsStandard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdSettingsStandard.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdSettingsStandard.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdSettingsStandard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdSettingsStandard.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdSettingsStandard.Location = New System.Drawing.Point(8, 216)
    Me.cmdSettingsStandard.Name = "cmdSettingsStandard"
    Me.cmdSettingsStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdSettingsStandard.Size = New System.Drawing.Size(111, 25)
    Me.cmdSettingsStandard.TabIndex = 2
    Me.cmdSettingsStandard.Text = "Als Standard{{einstellung verwenden}}§08253§"
    Me.cmdSettingsStandard.UseVisualStyleBackColor = False
    '
    'cmdLoadSettings
    '
    Me.cmdLoadSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdLoadSettings.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdLoadSettings.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdLoadSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdLoadSettings.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdLoadSettings.Location = New System.Drawing.Point(119, 216)
    Me.cmdLoadSettings.Name = "cmdLoadSettings"
    Me.cmdLoadSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdLoadSettings.Size = New System.Drawing.Size(64, 25)
    Me.cmdLoadSettings.TabIndex = 3
    Me.cmdLoadSettings.Text = "&Laden§08254§"
    Me.cmdLoadSettings.UseVisualStyleBackColor = False
    '
    'txtSettingsFile
    '
    Me.txtSettingsFile.AcceptsReturn = True
    Me.txtSettingsFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSettingsFile.BackColor = System.Drawing.SystemColors.Window
    Me.txtSettingsFile.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtSettingsFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtSettingsFile.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtSettingsFile.Location = New System.Drawing.Point(8, 280)
    Me.txtSettingsFile.MaxLength = 0
    Me.txtSettingsFile.Name = "txtSettingsFile"
    Me.txtSettingsFile.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtSettingsFile.Size = New System.Drawing.Size(103, 20)
    Me.txtSettingsFile.TabIndex = 5
    '
    'cmdSaveSettings
    '
    Me.cmdSaveSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.Highlight
    Me.cmdSaveSettings.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdSaveSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.cmdSaveSettings.Location = New System.Drawing.Point(119, 278)
    Me.cmdSaveSettings.Name = "cmdSaveSettings"
    Me.cmdSaveSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdSaveSettings.Size = New System.Drawing.Size(65, 25)
    Me.cmdSaveSettings.TabIndex = 6
    Me.cmdSaveSettings.Text = "S&peichern§08255§"
    Me.cmdSaveSettings.UseVisualStyleBackColor = False
    '
    'lstSettings
    '
    Me.lstSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lstSettings.BackColor = System.Drawing.SystemColors.Window
    Me.lstSettings.Cursor = System.Windows.Forms.Cursors.Default
    Me.lstSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lstSettings.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lstSettings.FormattingEnabled = True
    Me.lstSettings.IntegralHeight = False
    Me.lstSettings.ItemHeight = 14
    Me.lstSettings.Location = New System.Drawing.Point(8, 32)
    Me.lstSettings.Name = "lstSettings"
    Me.lstSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lstSettings.Size = New System.Drawing.Size(175, 178)
    Me.lstSettings.TabIndex = 1
    '
    'pnlSettings
    '
    Me.pnlSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnlSettings.Controls.Add(Me.lblSettingsFile)
    Me.pnlSettings.Controls.Add(Me.lblSettings)
    Me.pnlSettings.Controls.Add(Me.txtSettingsDescription)
    Me.pnlSettings.Controls.Add(Me.cmdSettingsStandard)
    Me.pnlSettings.Controls.Add(Me.cmdLoadSettings)
    Me.pnlSettings.Controls.Add(Me.txtSettingsFile)
    Me.pnlSettings.Controls.Add(Me.lblSettingsDescript)
    Me.pnlSettings.Controls.Add(Me.cmdSaveSettings)
    Me.pnlSettings.Controls.Add(Me.lstSettings)
    Me.pnlSettings.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.pnlSettings.Location = New System.Drawing.Point(592, 16)
    Me.pnlSettings.Name = "pnlSettings"
    Me.pnlSettings.Size = New System.Drawing.Size(192, 452)
    Me.pnlSettings.TabIndex = 13
    '
    'lblTitle
    '
    Me.lblTitle.AutoSize = True
    Me.lblTitle.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTitle.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblTitle.Location = New System.Drawing.Point(24, 24)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblTitle.Size = New System.Drawing.Size(164, 16)
    Me.lblTitle.TabIndex = 0
    Me.lblTitle.Text = "Tabelle einfügen§08256§"
    '
    'lblHeaderHint
    '
    Me.lblHeaderHint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblHeaderHint.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblHeaderHint.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblHeaderHint.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblHeaderHint.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblHeaderHint.Location = New System.Drawing.Point(160, 80)
    Me.lblHeaderHint.Name = "lblHeaderHint"
    Me.lblHeaderHint.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblHeaderHint.Size = New System.Drawing.Size(408, 32)
    Me.lblHeaderHint.TabIndex = 5
    Me.lblHeaderHint.Text = "Hinweis: Bitte geben Sie die Titel der einzelnen Spalten und Zeilen mit Semikolon" & _
        " getrennt ein, z.B. ""Nom; Gen; Dat; Akk"" oder ""1; 2; 3; 4; 5"""
    '
    'chkVLinForHeaders
    '
    Me.chkVLinForHeaders.AutoSize = True
    Me.chkVLinForHeaders.BackColor = System.Drawing.SystemColors.Highlight
    Me.chkVLinForHeaders.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkVLinForHeaders.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkVLinForHeaders.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.chkVLinForHeaders.Location = New System.Drawing.Point(24, 192)
    Me.chkVLinForHeaders.Name = "chkVLinForHeaders"
    Me.chkVLinForHeaders.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkVLinForHeaders.Size = New System.Drawing.Size(503, 18)
    Me.chkVLinForHeaders.TabIndex = 11
    Me.chkVLinForHeaders.Text = "Zeilen- und Spaltentitel in eigene Eingabezeilen speichern (zum leichteren Nachbe" & _
        "arbeiten)§08257§"
    Me.chkVLinForHeaders.UseVisualStyleBackColor = False
    Me.chkVLinForHeaders.Visible = False
    '
    'chkVLinTypeForm
    '
    Me.chkVLinTypeForm.AutoSize = True
    Me.chkVLinTypeForm.BackColor = System.Drawing.SystemColors.Highlight
    Me.chkVLinTypeForm.Checked = True
    Me.chkVLinTypeForm.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkVLinTypeForm.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkVLinTypeForm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkVLinTypeForm.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.chkVLinTypeForm.Location = New System.Drawing.Point(24, 168)
    Me.chkVLinTypeForm.Name = "chkVLinTypeForm"
    Me.chkVLinTypeForm.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkVLinTypeForm.Size = New System.Drawing.Size(516, 18)
    Me.chkVLinTypeForm.TabIndex = 10
    Me.chkVLinTypeForm.Text = "Tabellenzellen als 'Formen' markieren (ermöglicht Abfrage{{-}} der Tabelle mit 'Fo" & _
        "rmentraining')§08258§"
    Me.chkVLinTypeForm.UseVisualStyleBackColor = False
    '
    'frmDBTable
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.SystemColors.Highlight
    Me.ClientSize = New System.Drawing.Size(794, 540)
    Me.Controls.Add(Me.chkVLinForHeaders)
    Me.Controls.Add(Me.chkVLinTypeForm)
    Me.Controls.Add(Me.txtColHeaders)
    Me.Controls.Add(Me.txtRowHeaders)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.lblHeaderHint)
    Me.Controls.Add(Me.lblTitle)
    Me.Controls.Add(Me.pnlSettings)
    Me.Controls.Add(Me.pnlPreview)
    Me.Controls.Add(Me.chkColHeaders)
    Me.Controls.Add(Me.chkRowHeaders)
    Me.Controls.Add(Me.nudCols)
    Me.Controls.Add(Me.nudRows)
    Me.Controls.Add(Me.lblRows)
    Me.Controls.Add(Me.lblCols)
    Me.Controls.Add(Me.cmdOK)
    Me.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.HelpButton = True
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmDBTable"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    CType(Me.nudCols, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudRows, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnlPreview.ResumeLayout(False)
    Me.pnlPreview.PerformLayout()
    CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnlSettings.ResumeLayout(False)
    Me.pnlSettings.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
#End Region
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents nudCols As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudRows As System.Windows.Forms.NumericUpDown
    Public WithEvents lblRows As System.Windows.Forms.Label
    Public WithEvents lblCols As System.Windows.Forms.Label
    Public WithEvents chkRowHeaders As System.Windows.Forms.CheckBox
    Public WithEvents chkColHeaders As System.Windows.Forms.CheckBox
    Public WithEvents pnlPreview As System.Windows.Forms.Panel
    Public WithEvents vsbPreview As System.Windows.Forms.VScrollBar
    Public WithEvents picPreview As System.Windows.Forms.PictureBox
    Public WithEvents lblPreview As System.Windows.Forms.Label
    Public WithEvents lblSettingsFile As System.Windows.Forms.Label
    Public WithEvents lblSettings As System.Windows.Forms.Label
    Public WithEvents txtSettingsDescription As System.Windows.Forms.TextBox
    Public WithEvents cmdSettingsStandard As System.Windows.Forms.Button
    Public WithEvents cmdLoadSettings As System.Windows.Forms.Button
    Public WithEvents txtSettingsFile As System.Windows.Forms.TextBox
    Public WithEvents lblSettingsDescript As System.Windows.Forms.Label
    Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Public WithEvents lstSettings As System.Windows.Forms.ListBox
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents txtRowHeaders As System.Windows.Forms.TextBox
    Public WithEvents txtColHeaders As System.Windows.Forms.TextBox
    Public WithEvents lblHeaderHint As System.Windows.Forms.Label
    Public WithEvents chkVLinForHeaders As System.Windows.Forms.CheckBox
    Public WithEvents chkVLinTypeForm As System.Windows.Forms.CheckBox
End Class
