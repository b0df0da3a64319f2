<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZAudioList
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblSource = New System.Windows.Forms.Label
        Me.lblDest = New System.Windows.Forms.Label
        Me.txtSource = New System.Windows.Forms.TextBox
        Me.txtDest = New System.Windows.Forms.TextBox
        Me.cmdBrowseSource = New System.Windows.Forms.Button
        Me.cmdBrowseDest = New System.Windows.Forms.Button
        Me.lblColumn = New System.Windows.Forms.Label
        Me.lblLang = New System.Windows.Forms.Label
        Me.lblDestPath = New System.Windows.Forms.Label
        Me.txtDestPath_1 = New System.Windows.Forms.TextBox
        Me.txtColumn_1 = New System.Windows.Forms.TextBox
        Me.cboLang_1 = New System.Windows.Forms.ComboBox
        Me.cmdBrowseDestPath_1 = New System.Windows.Forms.Button
        Me.cmdBrowseDestPath_2 = New System.Windows.Forms.Button
        Me.cboLang_2 = New System.Windows.Forms.ComboBox
        Me.txtColumn_2 = New System.Windows.Forms.TextBox
        Me.txtDestPath_2 = New System.Windows.Forms.TextBox
        Me.cmdBrowseDestPath_3 = New System.Windows.Forms.Button
        Me.cboLang_3 = New System.Windows.Forms.ComboBox
        Me.txtColumn_3 = New System.Windows.Forms.TextBox
        Me.txtDestPath_3 = New System.Windows.Forms.TextBox
        Me.cmdBrowseDestPath_4 = New System.Windows.Forms.Button
        Me.cboLang_4 = New System.Windows.Forms.ComboBox
        Me.txtColumn_4 = New System.Windows.Forms.TextBox
        Me.txtDestPath_4 = New System.Windows.Forms.TextBox
        Me.cmdStart = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.picProgress = New System.Windows.Forms.PictureBox
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(512, 307)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(112, 25)
        Me.cmdOK.TabIndex = 27
        Me.cmdOK.Text = "Schließen§04078§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblSource
        '
        Me.lblSource.AutoSize = True
        Me.lblSource.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSource.Location = New System.Drawing.Point(16, 16)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(99, 14)
        Me.lblSource.TabIndex = 0
        Me.lblSource.Text = "Quelldatei:§04079§"
        '
        'lblDest
        '
        Me.lblDest.AutoSize = True
        Me.lblDest.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDest.Location = New System.Drawing.Point(16, 48)
        Me.lblDest.Name = "lblDest"
        Me.lblDest.Size = New System.Drawing.Size(92, 14)
        Me.lblDest.TabIndex = 3
        Me.lblDest.Text = "Zieldatei:§04080§"
        '
        'txtSource
        '
        Me.txtSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSource.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtSource.Location = New System.Drawing.Point(88, 16)
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(496, 20)
        Me.txtSource.TabIndex = 1
        '
        'txtDest
        '
        Me.txtDest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDest.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDest.Location = New System.Drawing.Point(88, 48)
        Me.txtDest.Name = "txtDest"
        Me.txtDest.Size = New System.Drawing.Size(496, 20)
        Me.txtDest.TabIndex = 4
        '
        'cmdBrowseSource
        '
        Me.cmdBrowseSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseSource.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBrowseSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseSource.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseSource.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdBrowseSource.Location = New System.Drawing.Point(592, 13)
        Me.cmdBrowseSource.Name = "cmdBrowseSource"
        Me.cmdBrowseSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseSource.Size = New System.Drawing.Size(32, 25)
        Me.cmdBrowseSource.TabIndex = 2
        Me.cmdBrowseSource.Text = "..."
        Me.cmdBrowseSource.UseVisualStyleBackColor = False
        '
        'cmdBrowseDest
        '
        Me.cmdBrowseDest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseDest.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBrowseDest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDest.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdBrowseDest.Location = New System.Drawing.Point(592, 45)
        Me.cmdBrowseDest.Name = "cmdBrowseDest"
        Me.cmdBrowseDest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDest.Size = New System.Drawing.Size(32, 25)
        Me.cmdBrowseDest.TabIndex = 5
        Me.cmdBrowseDest.Text = "..."
        Me.cmdBrowseDest.UseVisualStyleBackColor = False
        '
        'lblColumn
        '
        Me.lblColumn.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblColumn.Location = New System.Drawing.Point(0, 104)
        Me.lblColumn.Name = "lblColumn"
        Me.lblColumn.Size = New System.Drawing.Size(72, 14)
        Me.lblColumn.TabIndex = 6
        Me.lblColumn.Text = "Spaltennr.§04081§"
        Me.lblColumn.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLang
        '
        Me.lblLang.AutoSize = True
        Me.lblLang.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLang.Location = New System.Drawing.Point(80, 104)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.Size = New System.Drawing.Size(90, 14)
        Me.lblLang.TabIndex = 7
        Me.lblLang.Text = "Sprache§04082§"
        '
        'lblDestPath
        '
        Me.lblDestPath.AutoSize = True
        Me.lblDestPath.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDestPath.Location = New System.Drawing.Point(208, 104)
        Me.lblDestPath.Name = "lblDestPath"
        Me.lblDestPath.Size = New System.Drawing.Size(186, 14)
        Me.lblDestPath.TabIndex = 8
        Me.lblDestPath.Text = "Zielordner für Audio-Dateien§04083§"
        '
        'txtDestPath_1
        '
        Me.txtDestPath_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestPath_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestPath_1.Location = New System.Drawing.Point(208, 128)
        Me.txtDestPath_1.Name = "txtDestPath_1"
        Me.txtDestPath_1.Size = New System.Drawing.Size(376, 20)
        Me.txtDestPath_1.TabIndex = 11
        '
        'txtColumn_1
        '
        Me.txtColumn_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtColumn_1.Location = New System.Drawing.Point(32, 128)
        Me.txtColumn_1.Name = "txtColumn_1"
        Me.txtColumn_1.Size = New System.Drawing.Size(40, 20)
        Me.txtColumn_1.TabIndex = 9
        Me.txtColumn_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboLang_1
        '
        Me.cboLang_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboLang_1.FormattingEnabled = True
        Me.cboLang_1.Location = New System.Drawing.Point(80, 128)
        Me.cboLang_1.Name = "cboLang_1"
        Me.cboLang_1.Size = New System.Drawing.Size(121, 22)
        Me.cboLang_1.TabIndex = 10
        '
        'cmdBrowseDestPath_1
        '
        Me.cmdBrowseDestPath_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseDestPath_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBrowseDestPath_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDestPath_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDestPath_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdBrowseDestPath_1.Location = New System.Drawing.Point(592, 125)
        Me.cmdBrowseDestPath_1.Name = "cmdBrowseDestPath_1"
        Me.cmdBrowseDestPath_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDestPath_1.Size = New System.Drawing.Size(32, 25)
        Me.cmdBrowseDestPath_1.TabIndex = 12
        Me.cmdBrowseDestPath_1.Text = "..."
        Me.cmdBrowseDestPath_1.UseVisualStyleBackColor = False
        '
        'cmdBrowseDestPath_2
        '
        Me.cmdBrowseDestPath_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseDestPath_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBrowseDestPath_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDestPath_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDestPath_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdBrowseDestPath_2.Location = New System.Drawing.Point(592, 157)
        Me.cmdBrowseDestPath_2.Name = "cmdBrowseDestPath_2"
        Me.cmdBrowseDestPath_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDestPath_2.Size = New System.Drawing.Size(32, 25)
        Me.cmdBrowseDestPath_2.TabIndex = 16
        Me.cmdBrowseDestPath_2.Text = "..."
        Me.cmdBrowseDestPath_2.UseVisualStyleBackColor = False
        '
        'cboLang_2
        '
        Me.cboLang_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboLang_2.FormattingEnabled = True
        Me.cboLang_2.Location = New System.Drawing.Point(80, 160)
        Me.cboLang_2.Name = "cboLang_2"
        Me.cboLang_2.Size = New System.Drawing.Size(121, 22)
        Me.cboLang_2.TabIndex = 14
        '
        'txtColumn_2
        '
        Me.txtColumn_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtColumn_2.Location = New System.Drawing.Point(32, 160)
        Me.txtColumn_2.Name = "txtColumn_2"
        Me.txtColumn_2.Size = New System.Drawing.Size(40, 20)
        Me.txtColumn_2.TabIndex = 13
        Me.txtColumn_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDestPath_2
        '
        Me.txtDestPath_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestPath_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestPath_2.Location = New System.Drawing.Point(208, 160)
        Me.txtDestPath_2.Name = "txtDestPath_2"
        Me.txtDestPath_2.Size = New System.Drawing.Size(376, 20)
        Me.txtDestPath_2.TabIndex = 15
        '
        'cmdBrowseDestPath_3
        '
        Me.cmdBrowseDestPath_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseDestPath_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBrowseDestPath_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDestPath_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDestPath_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdBrowseDestPath_3.Location = New System.Drawing.Point(592, 189)
        Me.cmdBrowseDestPath_3.Name = "cmdBrowseDestPath_3"
        Me.cmdBrowseDestPath_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDestPath_3.Size = New System.Drawing.Size(32, 25)
        Me.cmdBrowseDestPath_3.TabIndex = 20
        Me.cmdBrowseDestPath_3.Text = "..."
        Me.cmdBrowseDestPath_3.UseVisualStyleBackColor = False
        '
        'cboLang_3
        '
        Me.cboLang_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboLang_3.FormattingEnabled = True
        Me.cboLang_3.Location = New System.Drawing.Point(80, 192)
        Me.cboLang_3.Name = "cboLang_3"
        Me.cboLang_3.Size = New System.Drawing.Size(121, 22)
        Me.cboLang_3.TabIndex = 18
        '
        'txtColumn_3
        '
        Me.txtColumn_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtColumn_3.Location = New System.Drawing.Point(32, 192)
        Me.txtColumn_3.Name = "txtColumn_3"
        Me.txtColumn_3.Size = New System.Drawing.Size(40, 20)
        Me.txtColumn_3.TabIndex = 17
        Me.txtColumn_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDestPath_3
        '
        Me.txtDestPath_3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestPath_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestPath_3.Location = New System.Drawing.Point(208, 192)
        Me.txtDestPath_3.Name = "txtDestPath_3"
        Me.txtDestPath_3.Size = New System.Drawing.Size(376, 20)
        Me.txtDestPath_3.TabIndex = 19
        '
        'cmdBrowseDestPath_4
        '
        Me.cmdBrowseDestPath_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseDestPath_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBrowseDestPath_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDestPath_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDestPath_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdBrowseDestPath_4.Location = New System.Drawing.Point(592, 221)
        Me.cmdBrowseDestPath_4.Name = "cmdBrowseDestPath_4"
        Me.cmdBrowseDestPath_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDestPath_4.Size = New System.Drawing.Size(32, 25)
        Me.cmdBrowseDestPath_4.TabIndex = 24
        Me.cmdBrowseDestPath_4.Text = "..."
        Me.cmdBrowseDestPath_4.UseVisualStyleBackColor = False
        '
        'cboLang_4
        '
        Me.cboLang_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboLang_4.FormattingEnabled = True
        Me.cboLang_4.Location = New System.Drawing.Point(80, 224)
        Me.cboLang_4.Name = "cboLang_4"
        Me.cboLang_4.Size = New System.Drawing.Size(121, 22)
        Me.cboLang_4.TabIndex = 22
        '
        'txtColumn_4
        '
        Me.txtColumn_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtColumn_4.Location = New System.Drawing.Point(32, 224)
        Me.txtColumn_4.Name = "txtColumn_4"
        Me.txtColumn_4.Size = New System.Drawing.Size(40, 20)
        Me.txtColumn_4.TabIndex = 21
        Me.txtColumn_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDestPath_4
        '
        Me.txtDestPath_4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestPath_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestPath_4.Location = New System.Drawing.Point(208, 224)
        Me.txtDestPath_4.Name = "txtDestPath_4"
        Me.txtDestPath_4.Size = New System.Drawing.Size(376, 20)
        Me.txtDestPath_4.TabIndex = 23
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStart.Location = New System.Drawing.Point(512, 264)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(112, 25)
        Me.cmdStart.TabIndex = 26
        Me.cmdStart.Text = "Start§04084§"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdClear.Location = New System.Drawing.Point(16, 264)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(192, 25)
        Me.cmdClear.TabIndex = 25
        Me.cmdClear.Text = "Steuerelemente zurücksetzen§04085§"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'picProgress
        '
        Me.picProgress.BackColor = System.Drawing.SystemColors.Control
        Me.picProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.picProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picProgress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picProgress.Location = New System.Drawing.Point(16, 312)
        Me.picProgress.Name = "picProgress"
        Me.picProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picProgress.Size = New System.Drawing.Size(480, 19)
        Me.picProgress.TabIndex = 59
        Me.picProgress.TabStop = False
        Me.picProgress.Visible = False
        '
        'frmZAudioList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(647, 351)
        Me.Controls.Add(Me.picProgress)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.cmdBrowseDestPath_4)
        Me.Controls.Add(Me.cboLang_4)
        Me.Controls.Add(Me.txtColumn_4)
        Me.Controls.Add(Me.txtDestPath_4)
        Me.Controls.Add(Me.cmdBrowseDestPath_3)
        Me.Controls.Add(Me.cboLang_3)
        Me.Controls.Add(Me.txtColumn_3)
        Me.Controls.Add(Me.txtDestPath_3)
        Me.Controls.Add(Me.cmdBrowseDestPath_2)
        Me.Controls.Add(Me.cboLang_2)
        Me.Controls.Add(Me.txtColumn_2)
        Me.Controls.Add(Me.txtDestPath_2)
        Me.Controls.Add(Me.cmdBrowseDestPath_1)
        Me.Controls.Add(Me.cboLang_1)
        Me.Controls.Add(Me.txtColumn_1)
        Me.Controls.Add(Me.txtDestPath_1)
        Me.Controls.Add(Me.lblDestPath)
        Me.Controls.Add(Me.lblLang)
        Me.Controls.Add(Me.lblColumn)
        Me.Controls.Add(Me.cmdBrowseDest)
        Me.Controls.Add(Me.cmdBrowseSource)
        Me.Controls.Add(Me.txtDest)
        Me.Controls.Add(Me.txtSource)
        Me.Controls.Add(Me.lblDest)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZAudioList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents lblDest As System.Windows.Forms.Label
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents txtDest As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowseSource As System.Windows.Forms.Button
    Public WithEvents cmdBrowseDest As System.Windows.Forms.Button
    Friend WithEvents lblColumn As System.Windows.Forms.Label
    Friend WithEvents lblLang As System.Windows.Forms.Label
    Friend WithEvents lblDestPath As System.Windows.Forms.Label
    Friend WithEvents txtDestPath_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtColumn_1 As System.Windows.Forms.TextBox
    Friend WithEvents cboLang_1 As System.Windows.Forms.ComboBox
    Public WithEvents cmdBrowseDestPath_1 As System.Windows.Forms.Button
    Public WithEvents cmdBrowseDestPath_2 As System.Windows.Forms.Button
    Friend WithEvents cboLang_2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtColumn_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDestPath_2 As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowseDestPath_3 As System.Windows.Forms.Button
    Friend WithEvents cboLang_3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtColumn_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDestPath_3 As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowseDestPath_4 As System.Windows.Forms.Button
    Friend WithEvents cboLang_4 As System.Windows.Forms.ComboBox
    Friend WithEvents txtColumn_4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDestPath_4 As System.Windows.Forms.TextBox
    Public WithEvents cmdStart As System.Windows.Forms.Button
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents picProgress As System.Windows.Forms.PictureBox
#End Region 
End Class
