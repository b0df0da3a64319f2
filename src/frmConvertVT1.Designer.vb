<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmConvertVT1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optPrivate_0 = New System.Windows.Forms.RadioButton()
        Me.optPrivate_1 = New System.Windows.Forms.RadioButton()
        Me.cmdMainPath = New System.Windows.Forms.Button()
        Me.tabConvert = New System.Windows.Forms.TabControl()
        Me.tpgConvert_0 = New System.Windows.Forms.TabPage()
        Me.lstVoc = New System.Windows.Forms.CheckedListBox()
        Me.cmdNoVFs = New System.Windows.Forms.Button()
        Me.cmdAllVFs = New System.Windows.Forms.Button()
        Me.cmdVocPath = New System.Windows.Forms.Button()
        Me.txtVocPath = New System.Windows.Forms.TextBox()
        Me.lblSelectVoc = New System.Windows.Forms.Label()
        Me.lblStatusVoc = New System.Windows.Forms.Label()
        Me.cmdConvertVoc = New System.Windows.Forms.Button()
        Me.picStatus = New System.Windows.Forms.PictureBox()
        Me.pnlOptions = New System.Windows.Forms.Panel()
        Me.chkShowOptions = New System.Windows.Forms.CheckBox()
        Me.chkResults = New System.Windows.Forms.CheckBox()
        Me.lblPrivate_1 = New System.Windows.Forms.Label()
        Me.lblPrivate_0 = New System.Windows.Forms.Label()
        Me.pnlOptions2 = New System.Windows.Forms.Panel()
        Me.lblLearnHelp = New System.Windows.Forms.Label()
        Me.chkNoSepInBrack = New System.Windows.Forms.CheckBox()
        Me.chkSepAt_2 = New System.Windows.Forms.CheckBox()
        Me.chkSepAt_1 = New System.Windows.Forms.CheckBox()
        Me.chkSepAt_0 = New System.Windows.Forms.CheckBox()
        Me.cboLearnHelp = New System.Windows.Forms.ComboBox()
        Me.lblSepAt = New System.Windows.Forms.Label()
        Me.cmdCancelConvertVoc = New System.Windows.Forms.Button()
        Me.tpgConvert_1 = New System.Windows.Forms.TabPage()
        Me.lblDataInfo = New System.Windows.Forms.Label()
        Me.lblSelectData = New System.Windows.Forms.Label()
        Me.lblStatusData = New System.Windows.Forms.Label()
        Me.lblStatusFile = New System.Windows.Forms.Label()
        Me.chkUser = New System.Windows.Forms.CheckBox()
        Me.chkLearnOwn = New System.Windows.Forms.CheckBox()
        Me.chkLearnGiven = New System.Windows.Forms.CheckBox()
        Me.chkFolderConvert_0 = New System.Windows.Forms.CheckBox()
        Me.chkFolderConvert_1 = New System.Windows.Forms.CheckBox()
        Me.cmdConvertData = New System.Windows.Forms.Button()
        Me.cmdCancelConvertData = New System.Windows.Forms.Button()
        Me.chkPrinter = New System.Windows.Forms.CheckBox()
        Me.pnlFolderOpt_0 = New System.Windows.Forms.Panel()
        Me.txtFolderDest_0 = New System.Windows.Forms.TextBox()
        Me.optFolderCopy_0 = New System.Windows.Forms.RadioButton()
        Me.optFolderMove_0 = New System.Windows.Forms.RadioButton()
        Me.pnlFolderOpt_1 = New System.Windows.Forms.Panel()
        Me.txtFolderDest_1 = New System.Windows.Forms.TextBox()
        Me.optFolderMove_1 = New System.Windows.Forms.RadioButton()
        Me.optFolderCopy_1 = New System.Windows.Forms.RadioButton()
        Me.lblEnterPath = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtMainPath = New System.Windows.Forms.TextBox()
        Me.tabConvert.SuspendLayout()
        Me.tpgConvert_0.SuspendLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOptions.SuspendLayout()
        Me.pnlOptions2.SuspendLayout()
        Me.tpgConvert_1.SuspendLayout()
        Me.pnlFolderOpt_0.SuspendLayout()
        Me.pnlFolderOpt_1.SuspendLayout()
        Me.SuspendLayout()
        '
        'optPrivate_0
        '
        Me.optPrivate_0.AutoSize = True
        Me.optPrivate_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.optPrivate_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrivate_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrivate_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optPrivate_0.Location = New System.Drawing.Point(0, 0)
        Me.optPrivate_0.Name = "optPrivate_0"
        Me.optPrivate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrivate_0.Size = New System.Drawing.Size(189, 18)
        Me.optPrivate_0.TabIndex = 0
        Me.optPrivate_0.Text = "Als &öffentliche V+dateien§00257§"
        Me.ToolTip1.SetToolTip(Me.optPrivate_0, "Öffentliche V+dateien sind allen Anwendern auf diesem System zugänglich§00258§")
        Me.optPrivate_0.UseVisualStyleBackColor = False
        '
        'optPrivate_1
        '
        Me.optPrivate_1.AutoSize = True
        Me.optPrivate_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.optPrivate_1.Checked = True
        Me.optPrivate_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrivate_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrivate_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optPrivate_1.Location = New System.Drawing.Point(0, 40)
        Me.optPrivate_1.Name = "optPrivate_1"
        Me.optPrivate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrivate_1.Size = New System.Drawing.Size(194, 18)
        Me.optPrivate_1.TabIndex = 2
        Me.optPrivate_1.TabStop = True
        Me.optPrivate_1.Text = "Als &persönliche V+dateien§00259§"
        Me.ToolTip1.SetToolTip(Me.optPrivate_1, "Persönliche V+dateien werden unter Ihrem Kürzel gespeichert und sind daher nur Ih" & _
                "nen zugänglich§00260§")
        Me.optPrivate_1.UseVisualStyleBackColor = False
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
        Me.ToolTip1.SetToolTip(Me.cmdMainPath, "Dateiordner einstellen§06979§")
        Me.cmdMainPath.UseVisualStyleBackColor = False
        '
        'tabConvert
        '
        Me.tabConvert.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabConvert.Controls.Add(Me.tpgConvert_0)
        Me.tabConvert.Controls.Add(Me.tpgConvert_1)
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
        'tpgConvert_0
        '
        Me.tpgConvert_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgConvert_0.Controls.Add(Me.lstVoc)
        Me.tpgConvert_0.Controls.Add(Me.cmdNoVFs)
        Me.tpgConvert_0.Controls.Add(Me.cmdAllVFs)
        Me.tpgConvert_0.Controls.Add(Me.cmdVocPath)
        Me.tpgConvert_0.Controls.Add(Me.txtVocPath)
        Me.tpgConvert_0.Controls.Add(Me.lblSelectVoc)
        Me.tpgConvert_0.Controls.Add(Me.lblStatusVoc)
        Me.tpgConvert_0.Controls.Add(Me.cmdConvertVoc)
        Me.tpgConvert_0.Controls.Add(Me.picStatus)
        Me.tpgConvert_0.Controls.Add(Me.pnlOptions)
        Me.tpgConvert_0.Controls.Add(Me.pnlOptions2)
        Me.tpgConvert_0.Controls.Add(Me.cmdCancelConvertVoc)
        Me.tpgConvert_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgConvert_0.Location = New System.Drawing.Point(4, 22)
        Me.tpgConvert_0.Name = "tpgConvert_0"
        Me.tpgConvert_0.Size = New System.Drawing.Size(744, 402)
        Me.tpgConvert_0.TabIndex = 0
        Me.tpgConvert_0.Text = "&V+dateien übertragen§00261§"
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
        Me.cmdNoVFs.Text = "nichts markieren§00360§"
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
        Me.cmdAllVFs.Text = "alles markieren§00361§"
        Me.cmdAllVFs.UseVisualStyleBackColor = False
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
        'lblSelectVoc
        '
        Me.lblSelectVoc.AutoSize = True
        Me.lblSelectVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelectVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelectVoc.Location = New System.Drawing.Point(24, 16)
        Me.lblSelectVoc.Name = "lblSelectVoc"
        Me.lblSelectVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectVoc.Size = New System.Drawing.Size(385, 14)
        Me.lblSelectVoc.TabIndex = 0
        Me.lblSelectVoc.Text = "Markierte V+dateien werden in die neue Version übertragen:§00262§"
        Me.lblSelectVoc.Visible = False
        '
        'lblStatusVoc
        '
        Me.lblStatusVoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatusVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatusVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatusVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatusVoc.Location = New System.Drawing.Point(408, 292)
        Me.lblStatusVoc.Name = "lblStatusVoc"
        Me.lblStatusVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatusVoc.Size = New System.Drawing.Size(312, 32)
        Me.lblStatusVoc.TabIndex = 8
        Me.lblStatusVoc.Text = "Status§00263§"
        Me.lblStatusVoc.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.lblStatusVoc.Visible = False
        '
        'cmdConvertVoc
        '
        Me.cmdConvertVoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConvertVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdConvertVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConvertVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConvertVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdConvertVoc.Location = New System.Drawing.Point(528, 364)
        Me.cmdConvertVoc.Name = "cmdConvertVoc"
        Me.cmdConvertVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConvertVoc.Size = New System.Drawing.Size(192, 25)
        Me.cmdConvertVoc.TabIndex = 10
        Me.cmdConvertVoc.Text = "&Übertragung beginnen§00264§"
        Me.cmdConvertVoc.UseVisualStyleBackColor = False
        '
        'picStatus
        '
        Me.picStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picStatus.BackColor = System.Drawing.SystemColors.Control
        Me.picStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.picStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picStatus.Location = New System.Drawing.Point(408, 332)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picStatus.Size = New System.Drawing.Size(312, 19)
        Me.picStatus.TabIndex = 21
        Me.picStatus.TabStop = False
        Me.picStatus.Visible = False
        '
        'pnlOptions
        '
        Me.pnlOptions.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlOptions.Controls.Add(Me.chkShowOptions)
        Me.pnlOptions.Controls.Add(Me.optPrivate_0)
        Me.pnlOptions.Controls.Add(Me.optPrivate_1)
        Me.pnlOptions.Controls.Add(Me.chkResults)
        Me.pnlOptions.Controls.Add(Me.lblPrivate_1)
        Me.pnlOptions.Controls.Add(Me.lblPrivate_0)
        Me.pnlOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlOptions.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlOptions.Location = New System.Drawing.Point(280, 72)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlOptions.Size = New System.Drawing.Size(448, 121)
        Me.pnlOptions.TabIndex = 6
        Me.pnlOptions.Visible = False
        '
        'chkShowOptions
        '
        Me.chkShowOptions.AutoSize = True
        Me.chkShowOptions.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowOptions.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowOptions.Location = New System.Drawing.Point(0, 100)
        Me.chkShowOptions.Name = "chkShowOptions"
        Me.chkShowOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowOptions.Size = New System.Drawing.Size(198, 18)
        Me.chkShowOptions.TabIndex = 5
        Me.chkShowOptions.Text = "&Weitere Optionen anzeigen§00265§"
        Me.chkShowOptions.UseVisualStyleBackColor = False
        '
        'chkResults
        '
        Me.chkResults.AutoSize = True
        Me.chkResults.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkResults.Checked = True
        Me.chkResults.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResults.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResults.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResults.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkResults.Location = New System.Drawing.Point(0, 84)
        Me.chkResults.Name = "chkResults"
        Me.chkResults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResults.Size = New System.Drawing.Size(271, 18)
        Me.chkResults.TabIndex = 4
        Me.chkResults.Text = "&Lernergebnisse (Smileys) mit übernehmen§00266§"
        Me.chkResults.UseVisualStyleBackColor = False
        '
        'lblPrivate_1
        '
        Me.lblPrivate_1.AutoSize = True
        Me.lblPrivate_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPrivate_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrivate_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrivate_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPrivate_1.Location = New System.Drawing.Point(16, 57)
        Me.lblPrivate_1.Name = "lblPrivate_1"
        Me.lblPrivate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrivate_1.Size = New System.Drawing.Size(219, 14)
        Me.lblPrivate_1.TabIndex = 3
        Me.lblPrivate_1.Text = "(nur unter Ihrem Kürzel zugänglich)§00267§"
        '
        'lblPrivate_0
        '
        Me.lblPrivate_0.AutoSize = True
        Me.lblPrivate_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPrivate_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrivate_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrivate_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPrivate_0.Location = New System.Drawing.Point(16, 17)
        Me.lblPrivate_0.Name = "lblPrivate_0"
        Me.lblPrivate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrivate_0.Size = New System.Drawing.Size(289, 14)
        Me.lblPrivate_0.TabIndex = 1
        Me.lblPrivate_0.Text = "(allen Anwendern auf diesem System zugänglich)§00268§"
        '
        'pnlOptions2
        '
        Me.pnlOptions2.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlOptions2.Controls.Add(Me.lblLearnHelp)
        Me.pnlOptions2.Controls.Add(Me.chkNoSepInBrack)
        Me.pnlOptions2.Controls.Add(Me.chkSepAt_2)
        Me.pnlOptions2.Controls.Add(Me.chkSepAt_1)
        Me.pnlOptions2.Controls.Add(Me.chkSepAt_0)
        Me.pnlOptions2.Controls.Add(Me.cboLearnHelp)
        Me.pnlOptions2.Controls.Add(Me.lblSepAt)
        Me.pnlOptions2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlOptions2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlOptions2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlOptions2.Location = New System.Drawing.Point(280, 204)
        Me.pnlOptions2.Name = "pnlOptions2"
        Me.pnlOptions2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlOptions2.Size = New System.Drawing.Size(448, 88)
        Me.pnlOptions2.TabIndex = 7
        '
        'lblLearnHelp
        '
        Me.lblLearnHelp.AutoSize = True
        Me.lblLearnHelp.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLearnHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLearnHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLearnHelp.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLearnHelp.Location = New System.Drawing.Point(192, 0)
        Me.lblLearnHelp.Name = "lblLearnHelp"
        Me.lblLearnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLearnHelp.Size = New System.Drawing.Size(187, 14)
        Me.lblLearnHelp.TabIndex = 5
        Me.lblLearnHelp.Text = "Umwandlung von Lernhilfen:§00274§"
        '
        'chkNoSepInBrack
        '
        Me.chkNoSepInBrack.AutoSize = True
        Me.chkNoSepInBrack.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkNoSepInBrack.Checked = True
        Me.chkNoSepInBrack.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNoSepInBrack.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoSepInBrack.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoSepInBrack.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkNoSepInBrack.Location = New System.Drawing.Point(0, 64)
        Me.chkNoSepInBrack.Name = "chkNoSepInBrack"
        Me.chkNoSepInBrack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoSepInBrack.Size = New System.Drawing.Size(229, 18)
        Me.chkNoSepInBrack.TabIndex = 4
        Me.chkNoSepInBrack.Text = "In runden Klammern nicht trennen§00269§"
        Me.chkNoSepInBrack.UseVisualStyleBackColor = False
        Me.chkNoSepInBrack.Visible = False
        '
        'chkSepAt_2
        '
        Me.chkSepAt_2.AutoSize = True
        Me.chkSepAt_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepAt_2.Checked = True
        Me.chkSepAt_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepAt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepAt_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepAt_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepAt_2.Location = New System.Drawing.Point(0, 48)
        Me.chkSepAt_2.Name = "chkSepAt_2"
        Me.chkSepAt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepAt_2.Size = New System.Drawing.Size(143, 18)
        Me.chkSepAt_2.TabIndex = 3
        Me.chkSepAt_2.Text = "&Zeilenvorschub§00270§"
        Me.chkSepAt_2.UseVisualStyleBackColor = False
        '
        'chkSepAt_1
        '
        Me.chkSepAt_1.AutoSize = True
        Me.chkSepAt_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepAt_1.Checked = True
        Me.chkSepAt_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepAt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepAt_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepAt_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepAt_1.Location = New System.Drawing.Point(0, 32)
        Me.chkSepAt_1.Name = "chkSepAt_1"
        Me.chkSepAt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepAt_1.Size = New System.Drawing.Size(116, 18)
        Me.chkSepAt_1.TabIndex = 2
        Me.chkSepAt_1.Text = "&Semikolon§00271§"
        Me.chkSepAt_1.UseVisualStyleBackColor = False
        '
        'chkSepAt_0
        '
        Me.chkSepAt_0.AutoSize = True
        Me.chkSepAt_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepAt_0.Checked = True
        Me.chkSepAt_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSepAt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepAt_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepAt_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepAt_0.Location = New System.Drawing.Point(0, 16)
        Me.chkSepAt_0.Name = "chkSepAt_0"
        Me.chkSepAt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepAt_0.Size = New System.Drawing.Size(103, 18)
        Me.chkSepAt_0.TabIndex = 1
        Me.chkSepAt_0.Text = "&Komma§00272§"
        Me.chkSepAt_0.UseVisualStyleBackColor = False
        '
        'cboLearnHelp
        '
        Me.cboLearnHelp.BackColor = System.Drawing.SystemColors.Window
        Me.cboLearnHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLearnHelp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLearnHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLearnHelp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLearnHelp.FormattingEnabled = True
        Me.cboLearnHelp.Location = New System.Drawing.Point(192, 24)
        Me.cboLearnHelp.Name = "cboLearnHelp"
        Me.cboLearnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLearnHelp.Size = New System.Drawing.Size(249, 22)
        Me.cboLearnHelp.TabIndex = 6
        '
        'lblSepAt
        '
        Me.lblSepAt.AutoSize = True
        Me.lblSepAt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSepAt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSepAt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSepAt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSepAt.Location = New System.Drawing.Point(0, 0)
        Me.lblSepAt.Name = "lblSepAt"
        Me.lblSepAt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSepAt.Size = New System.Drawing.Size(206, 14)
        Me.lblSepAt.TabIndex = 0
        Me.lblSepAt.Text = "Stichwörter sind getrennt durch:§00273§"
        '
        'cmdCancelConvertVoc
        '
        Me.cmdCancelConvertVoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelConvertVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancelConvertVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelConvertVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelConvertVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancelConvertVoc.Location = New System.Drawing.Point(408, 364)
        Me.cmdCancelConvertVoc.Name = "cmdCancelConvertVoc"
        Me.cmdCancelConvertVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelConvertVoc.Size = New System.Drawing.Size(120, 25)
        Me.cmdCancelConvertVoc.TabIndex = 9
        Me.cmdCancelConvertVoc.Text = "&Abbrechen§00275§"
        Me.cmdCancelConvertVoc.UseVisualStyleBackColor = False
        Me.cmdCancelConvertVoc.Visible = False
        '
        'tpgConvert_1
        '
        Me.tpgConvert_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgConvert_1.Controls.Add(Me.lblDataInfo)
        Me.tpgConvert_1.Controls.Add(Me.lblSelectData)
        Me.tpgConvert_1.Controls.Add(Me.lblStatusData)
        Me.tpgConvert_1.Controls.Add(Me.lblStatusFile)
        Me.tpgConvert_1.Controls.Add(Me.chkUser)
        Me.tpgConvert_1.Controls.Add(Me.chkLearnOwn)
        Me.tpgConvert_1.Controls.Add(Me.chkLearnGiven)
        Me.tpgConvert_1.Controls.Add(Me.chkFolderConvert_0)
        Me.tpgConvert_1.Controls.Add(Me.chkFolderConvert_1)
        Me.tpgConvert_1.Controls.Add(Me.cmdConvertData)
        Me.tpgConvert_1.Controls.Add(Me.cmdCancelConvertData)
        Me.tpgConvert_1.Controls.Add(Me.chkPrinter)
        Me.tpgConvert_1.Controls.Add(Me.pnlFolderOpt_0)
        Me.tpgConvert_1.Controls.Add(Me.pnlFolderOpt_1)
        Me.tpgConvert_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgConvert_1.Location = New System.Drawing.Point(4, 22)
        Me.tpgConvert_1.Name = "tpgConvert_1"
        Me.tpgConvert_1.Size = New System.Drawing.Size(744, 402)
        Me.tpgConvert_1.TabIndex = 1
        Me.tpgConvert_1.Text = "&Daten übertragen§00276§"
        '
        'lblDataInfo
        '
        Me.lblDataInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDataInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDataInfo.Location = New System.Drawing.Point(360, 48)
        Me.lblDataInfo.Name = "lblDataInfo"
        Me.lblDataInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataInfo.Size = New System.Drawing.Size(368, 104)
        Me.lblDataInfo.TabIndex = 11
        Me.lblDataInfo.Text = "#"
        '
        'lblSelectData
        '
        Me.lblSelectData.AutoSize = True
        Me.lblSelectData.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelectData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelectData.Location = New System.Drawing.Point(24, 16)
        Me.lblSelectData.Name = "lblSelectData"
        Me.lblSelectData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectData.Size = New System.Drawing.Size(361, 14)
        Me.lblSelectData.TabIndex = 0
        Me.lblSelectData.Text = "Markierte Daten werden in die neue Version übertragen:§00277§"
        '
        'lblStatusData
        '
        Me.lblStatusData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatusData.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatusData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatusData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatusData.Location = New System.Drawing.Point(32, 340)
        Me.lblStatusData.Name = "lblStatusData"
        Me.lblStatusData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatusData.Size = New System.Drawing.Size(704, 17)
        Me.lblStatusData.TabIndex = 10
        Me.lblStatusData.Text = "Status§00278§"
        Me.lblStatusData.Visible = False
        '
        'lblStatusFile
        '
        Me.lblStatusFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatusFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatusFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatusFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatusFile.Location = New System.Drawing.Point(32, 316)
        Me.lblStatusFile.Name = "lblStatusFile"
        Me.lblStatusFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatusFile.Size = New System.Drawing.Size(704, 17)
        Me.lblStatusFile.TabIndex = 9
        Me.lblStatusFile.Text = "Dateiname§00279§"
        Me.lblStatusFile.Visible = False
        '
        'chkUser
        '
        Me.chkUser.AutoSize = True
        Me.chkUser.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkUser.Checked = True
        Me.chkUser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUser.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkUser.Location = New System.Drawing.Point(32, 48)
        Me.chkUser.Name = "chkUser"
        Me.chkUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUser.Size = New System.Drawing.Size(147, 18)
        Me.chkUser.TabIndex = 1
        Me.chkUser.Text = "Anwenderdaten§00280§"
        Me.chkUser.UseVisualStyleBackColor = False
        '
        'chkLearnOwn
        '
        Me.chkLearnOwn.AutoSize = True
        Me.chkLearnOwn.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkLearnOwn.Checked = True
        Me.chkLearnOwn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLearnOwn.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLearnOwn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLearnOwn.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkLearnOwn.Location = New System.Drawing.Point(32, 92)
        Me.chkLearnOwn.Name = "chkLearnOwn"
        Me.chkLearnOwn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLearnOwn.Size = New System.Drawing.Size(267, 18)
        Me.chkLearnOwn.TabIndex = 3
        Me.chkLearnOwn.Text = "Lernsysteme Nr. 11 - ...  (eigene Eingabe)§00281§"
        Me.chkLearnOwn.UseVisualStyleBackColor = False
        '
        'chkLearnGiven
        '
        Me.chkLearnGiven.AutoSize = True
        Me.chkLearnGiven.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkLearnGiven.Checked = True
        Me.chkLearnGiven.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLearnGiven.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLearnGiven.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLearnGiven.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkLearnGiven.Location = New System.Drawing.Point(32, 70)
        Me.chkLearnGiven.Name = "chkLearnGiven"
        Me.chkLearnGiven.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLearnGiven.Size = New System.Drawing.Size(259, 18)
        Me.chkLearnGiven.TabIndex = 2
        Me.chkLearnGiven.Text = "Lernsysteme Nr. 1 - 10   (vorgegebene)§00282§"
        Me.chkLearnGiven.UseVisualStyleBackColor = False
        '
        'chkFolderConvert_0
        '
        Me.chkFolderConvert_0.AutoSize = True
        Me.chkFolderConvert_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFolderConvert_0.Checked = True
        Me.chkFolderConvert_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFolderConvert_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFolderConvert_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFolderConvert_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFolderConvert_0.Location = New System.Drawing.Point(32, 136)
        Me.chkFolderConvert_0.Name = "chkFolderConvert_0"
        Me.chkFolderConvert_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFolderConvert_0.Size = New System.Drawing.Size(136, 18)
        Me.chkFolderConvert_0.TabIndex = 5
        Me.chkFolderConvert_0.Text = "Media-Dateien§00283§"
        Me.chkFolderConvert_0.UseVisualStyleBackColor = False
        '
        'chkFolderConvert_1
        '
        Me.chkFolderConvert_1.AutoSize = True
        Me.chkFolderConvert_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFolderConvert_1.Checked = True
        Me.chkFolderConvert_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFolderConvert_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFolderConvert_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFolderConvert_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFolderConvert_1.Location = New System.Drawing.Point(32, 228)
        Me.chkFolderConvert_1.Name = "chkFolderConvert_1"
        Me.chkFolderConvert_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFolderConvert_1.Size = New System.Drawing.Size(123, 18)
        Me.chkFolderConvert_1.TabIndex = 7
        Me.chkFolderConvert_1.Text = "Textdateien§00284§"
        Me.chkFolderConvert_1.UseVisualStyleBackColor = False
        Me.chkFolderConvert_1.Visible = False
        '
        'cmdConvertData
        '
        Me.cmdConvertData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConvertData.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdConvertData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConvertData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConvertData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdConvertData.Location = New System.Drawing.Point(528, 364)
        Me.cmdConvertData.Name = "cmdConvertData"
        Me.cmdConvertData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConvertData.Size = New System.Drawing.Size(192, 25)
        Me.cmdConvertData.TabIndex = 13
        Me.cmdConvertData.Text = "&Übertragung beginnen§00285§"
        Me.cmdConvertData.UseVisualStyleBackColor = False
        '
        'cmdCancelConvertData
        '
        Me.cmdCancelConvertData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelConvertData.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancelConvertData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelConvertData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelConvertData.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancelConvertData.Location = New System.Drawing.Point(408, 364)
        Me.cmdCancelConvertData.Name = "cmdCancelConvertData"
        Me.cmdCancelConvertData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelConvertData.Size = New System.Drawing.Size(120, 25)
        Me.cmdCancelConvertData.TabIndex = 12
        Me.cmdCancelConvertData.Text = "&Abbrechen§00286§"
        Me.cmdCancelConvertData.UseVisualStyleBackColor = False
        Me.cmdCancelConvertData.Visible = False
        '
        'chkPrinter
        '
        Me.chkPrinter.AutoSize = True
        Me.chkPrinter.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPrinter.Checked = True
        Me.chkPrinter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrinter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrinter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPrinter.Location = New System.Drawing.Point(32, 114)
        Me.chkPrinter.Name = "chkPrinter"
        Me.chkPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrinter.Size = New System.Drawing.Size(169, 18)
        Me.chkPrinter.TabIndex = 4
        Me.chkPrinter.Text = "Druckereinstellungen§00287§"
        Me.chkPrinter.UseVisualStyleBackColor = False
        '
        'pnlFolderOpt_0
        '
        Me.pnlFolderOpt_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlFolderOpt_0.Controls.Add(Me.txtFolderDest_0)
        Me.pnlFolderOpt_0.Controls.Add(Me.optFolderCopy_0)
        Me.pnlFolderOpt_0.Controls.Add(Me.optFolderMove_0)
        Me.pnlFolderOpt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlFolderOpt_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFolderOpt_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlFolderOpt_0.Location = New System.Drawing.Point(48, 158)
        Me.pnlFolderOpt_0.Name = "pnlFolderOpt_0"
        Me.pnlFolderOpt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlFolderOpt_0.Size = New System.Drawing.Size(465, 65)
        Me.pnlFolderOpt_0.TabIndex = 6
        '
        'txtFolderDest_0
        '
        Me.txtFolderDest_0.AcceptsReturn = True
        Me.txtFolderDest_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.txtFolderDest_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFolderDest_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolderDest_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolderDest_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.txtFolderDest_0.Location = New System.Drawing.Point(0, 36)
        Me.txtFolderDest_0.MaxLength = 0
        Me.txtFolderDest_0.Name = "txtFolderDest_0"
        Me.txtFolderDest_0.ReadOnly = True
        Me.txtFolderDest_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolderDest_0.Size = New System.Drawing.Size(457, 13)
        Me.txtFolderDest_0.TabIndex = 2
        '
        'optFolderCopy_0
        '
        Me.optFolderCopy_0.AutoSize = True
        Me.optFolderCopy_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.optFolderCopy_0.Checked = True
        Me.optFolderCopy_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFolderCopy_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFolderCopy_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optFolderCopy_0.Location = New System.Drawing.Point(0, 16)
        Me.optFolderCopy_0.Name = "optFolderCopy_0"
        Me.optFolderCopy_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFolderCopy_0.Size = New System.Drawing.Size(236, 18)
        Me.optFolderCopy_0.TabIndex = 1
        Me.optFolderCopy_0.TabStop = True
        Me.optFolderCopy_0.Text = "Kopie der Media-Dateien anfertigen§00288§"
        Me.optFolderCopy_0.UseVisualStyleBackColor = False
        '
        'optFolderMove_0
        '
        Me.optFolderMove_0.AutoSize = True
        Me.optFolderMove_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.optFolderMove_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFolderMove_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFolderMove_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optFolderMove_0.Location = New System.Drawing.Point(0, 0)
        Me.optFolderMove_0.Name = "optFolderMove_0"
        Me.optFolderMove_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFolderMove_0.Size = New System.Drawing.Size(338, 18)
        Me.optFolderMove_0.TabIndex = 0
        Me.optFolderMove_0.Text = "Media-Dateien verschieben (und aus Version 1 löschen)§00289§"
        Me.optFolderMove_0.UseVisualStyleBackColor = False
        '
        'pnlFolderOpt_1
        '
        Me.pnlFolderOpt_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlFolderOpt_1.Controls.Add(Me.txtFolderDest_1)
        Me.pnlFolderOpt_1.Controls.Add(Me.optFolderMove_1)
        Me.pnlFolderOpt_1.Controls.Add(Me.optFolderCopy_1)
        Me.pnlFolderOpt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlFolderOpt_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFolderOpt_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlFolderOpt_1.Location = New System.Drawing.Point(48, 250)
        Me.pnlFolderOpt_1.Name = "pnlFolderOpt_1"
        Me.pnlFolderOpt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlFolderOpt_1.Size = New System.Drawing.Size(465, 57)
        Me.pnlFolderOpt_1.TabIndex = 8
        Me.pnlFolderOpt_1.Visible = False
        '
        'txtFolderDest_1
        '
        Me.txtFolderDest_1.AcceptsReturn = True
        Me.txtFolderDest_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.txtFolderDest_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFolderDest_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolderDest_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolderDest_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.txtFolderDest_1.Location = New System.Drawing.Point(0, 36)
        Me.txtFolderDest_1.MaxLength = 0
        Me.txtFolderDest_1.Name = "txtFolderDest_1"
        Me.txtFolderDest_1.ReadOnly = True
        Me.txtFolderDest_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolderDest_1.Size = New System.Drawing.Size(457, 13)
        Me.txtFolderDest_1.TabIndex = 2
        '
        'optFolderMove_1
        '
        Me.optFolderMove_1.AutoSize = True
        Me.optFolderMove_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.optFolderMove_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFolderMove_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFolderMove_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optFolderMove_1.Location = New System.Drawing.Point(0, 0)
        Me.optFolderMove_1.Name = "optFolderMove_1"
        Me.optFolderMove_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFolderMove_1.Size = New System.Drawing.Size(325, 18)
        Me.optFolderMove_1.TabIndex = 0
        Me.optFolderMove_1.Text = "Textdateien verschieben (und aus Version 1 löschen)§00290§"
        Me.optFolderMove_1.UseVisualStyleBackColor = False
        '
        'optFolderCopy_1
        '
        Me.optFolderCopy_1.AutoSize = True
        Me.optFolderCopy_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.optFolderCopy_1.Checked = True
        Me.optFolderCopy_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFolderCopy_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFolderCopy_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optFolderCopy_1.Location = New System.Drawing.Point(0, 16)
        Me.optFolderCopy_1.Name = "optFolderCopy_1"
        Me.optFolderCopy_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFolderCopy_1.Size = New System.Drawing.Size(223, 18)
        Me.optFolderCopy_1.TabIndex = 1
        Me.optFolderCopy_1.TabStop = True
        Me.optFolderCopy_1.Text = "Kopie der Textdateien anfertigen§00291§"
        Me.optFolderCopy_1.UseVisualStyleBackColor = False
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
        Me.cmdCancel.Location = New System.Drawing.Point(640, 500)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(104, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Schließen§00293§"
        Me.cmdCancel.UseVisualStyleBackColor = False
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
        'frmConvertVT1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.cmdMainPath)
        Me.Controls.Add(Me.txtMainPath)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.tabConvert)
        Me.Controls.Add(Me.lblEnterPath)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConvertVT1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tabConvert.ResumeLayout(False)
        Me.tpgConvert_0.ResumeLayout(False)
        Me.tpgConvert_0.PerformLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlOptions.PerformLayout()
        Me.pnlOptions2.ResumeLayout(False)
        Me.pnlOptions2.PerformLayout()
        Me.tpgConvert_1.ResumeLayout(False)
        Me.tpgConvert_1.PerformLayout()
        Me.pnlFolderOpt_0.ResumeLayout(False)
        Me.pnlFolderOpt_0.PerformLayout()
        Me.pnlFolderOpt_1.ResumeLayout(False)
        Me.pnlFolderOpt_1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lblSelectVoc As System.Windows.Forms.Label
    Public WithEvents lblStatusVoc As System.Windows.Forms.Label
    Public WithEvents cmdConvertVoc As System.Windows.Forms.Button
    Public WithEvents picStatus As System.Windows.Forms.PictureBox
    Public WithEvents chkShowOptions As System.Windows.Forms.CheckBox
    Public WithEvents optPrivate_0 As System.Windows.Forms.RadioButton
    Public WithEvents optPrivate_1 As System.Windows.Forms.RadioButton
    Public WithEvents chkResults As System.Windows.Forms.CheckBox
    Public WithEvents lblPrivate_1 As System.Windows.Forms.Label
    Public WithEvents lblPrivate_0 As System.Windows.Forms.Label
    Public WithEvents pnlOptions As System.Windows.Forms.Panel
    Public WithEvents chkNoSepInBrack As System.Windows.Forms.CheckBox
    Public WithEvents chkSepAt_2 As System.Windows.Forms.CheckBox
    Public WithEvents chkSepAt_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkSepAt_0 As System.Windows.Forms.CheckBox
    Public WithEvents cboLearnHelp As System.Windows.Forms.ComboBox
    Public WithEvents lblSepAt As System.Windows.Forms.Label
    Public WithEvents lblLearnHelp As System.Windows.Forms.Label
    Public WithEvents pnlOptions2 As System.Windows.Forms.Panel
    Public WithEvents cmdCancelConvertVoc As System.Windows.Forms.Button
    Public WithEvents lblSelectData As System.Windows.Forms.Label
    Public WithEvents lblStatusData As System.Windows.Forms.Label
    Public WithEvents lblStatusFile As System.Windows.Forms.Label
    Public WithEvents lblDataInfo As System.Windows.Forms.Label
    Public WithEvents chkUser As System.Windows.Forms.CheckBox
    Public WithEvents chkLearnOwn As System.Windows.Forms.CheckBox
    Public WithEvents chkLearnGiven As System.Windows.Forms.CheckBox
    Public WithEvents chkFolderConvert_0 As System.Windows.Forms.CheckBox
    Public WithEvents chkFolderConvert_1 As System.Windows.Forms.CheckBox
    Public WithEvents cmdConvertData As System.Windows.Forms.Button
    Public WithEvents cmdCancelConvertData As System.Windows.Forms.Button
    Public WithEvents chkPrinter As System.Windows.Forms.CheckBox
    Public WithEvents txtFolderDest_0 As System.Windows.Forms.TextBox
    Public WithEvents optFolderCopy_0 As System.Windows.Forms.RadioButton
    Public WithEvents optFolderMove_0 As System.Windows.Forms.RadioButton
    Public WithEvents pnlFolderOpt_0 As System.Windows.Forms.Panel
    Public WithEvents txtFolderDest_1 As System.Windows.Forms.TextBox
    Public WithEvents optFolderMove_1 As System.Windows.Forms.RadioButton
    Public WithEvents optFolderCopy_1 As System.Windows.Forms.RadioButton
    Public WithEvents pnlFolderOpt_1 As System.Windows.Forms.Panel
    Public WithEvents tabConvert As System.Windows.Forms.TabControl
    Public WithEvents lblEnterPath As System.Windows.Forms.Label
    Public WithEvents tpgConvert_0 As System.Windows.Forms.TabPage
    Public WithEvents tpgConvert_1 As System.Windows.Forms.TabPage
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdMainPath As System.Windows.Forms.Button
    Friend WithEvents txtMainPath As System.Windows.Forms.TextBox
    Public WithEvents cmdVocPath As System.Windows.Forms.Button
    Friend WithEvents txtVocPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdNoVFs As System.Windows.Forms.Button
    Friend WithEvents cmdAllVFs As System.Windows.Forms.Button
    Friend WithEvents lstVoc As System.Windows.Forms.CheckedListBox
End Class
