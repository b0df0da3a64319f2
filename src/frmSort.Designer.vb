<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSort
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose( disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdSuggest As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cboSort_1 As System.Windows.Forms.ComboBox
	Public WithEvents cboSort_2 As System.Windows.Forms.ComboBox
	Public WithEvents cboSort_3 As System.Windows.Forms.ComboBox
	Public WithEvents chkDesc_1 As System.Windows.Forms.CheckBox
	Public WithEvents chkDesc_2 As System.Windows.Forms.CheckBox
	Public WithEvents chkDesc_3 As System.Windows.Forms.CheckBox
	Public WithEvents picHint As System.Windows.Forms.PictureBox
	Public WithEvents lblThen_2 As System.Windows.Forms.Label
	Public WithEvents lblThen_1 As System.Windows.Forms.Label
	Public WithEvents lblSortCapt As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdSuggest = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cboSort_1 = New System.Windows.Forms.ComboBox
        Me.cboSort_2 = New System.Windows.Forms.ComboBox
        Me.cboSort_3 = New System.Windows.Forms.ComboBox
        Me.chkDesc_1 = New System.Windows.Forms.CheckBox
        Me.chkDesc_2 = New System.Windows.Forms.CheckBox
        Me.chkDesc_3 = New System.Windows.Forms.CheckBox
        Me.picHint = New System.Windows.Forms.PictureBox
        Me.lblThen_2 = New System.Windows.Forms.Label
        Me.lblThen_1 = New System.Windows.Forms.Label
        Me.lblSortCapt = New System.Windows.Forms.Label
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(120, 224)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(97, 25)
        Me.cmdOK.TabIndex = 11
        Me.cmdOK.Text = "&OK§03160§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdSuggest
        '
        Me.cmdSuggest.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSuggest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSuggest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSuggest.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSuggest.Location = New System.Drawing.Point(24, 192)
        Me.cmdSuggest.Name = "cmdSuggest"
        Me.cmdSuggest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSuggest.Size = New System.Drawing.Size(193, 25)
        Me.cmdSuggest.TabIndex = 9
        Me.cmdSuggest.Text = "&Einstellung vorschlagen§03161§"
        Me.cmdSuggest.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(24, 224)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(97, 25)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "&Abbrechen§03162§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cboSort_1
        '
        Me.cboSort_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboSort_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSort_1.DropDownHeight = 240
        Me.cboSort_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSort_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSort_1.IntegralHeight = False
        Me.cboSort_1.Location = New System.Drawing.Point(24, 56)
        Me.cboSort_1.Name = "cboSort_1"
        Me.cboSort_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSort_1.Size = New System.Drawing.Size(129, 22)
        Me.cboSort_1.TabIndex = 1
        '
        'cboSort_2
        '
        Me.cboSort_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboSort_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSort_2.DropDownHeight = 240
        Me.cboSort_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSort_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSort_2.IntegralHeight = False
        Me.cboSort_2.Location = New System.Drawing.Point(24, 104)
        Me.cboSort_2.Name = "cboSort_2"
        Me.cboSort_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSort_2.Size = New System.Drawing.Size(129, 22)
        Me.cboSort_2.TabIndex = 4
        '
        'cboSort_3
        '
        Me.cboSort_3.BackColor = System.Drawing.SystemColors.Window
        Me.cboSort_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSort_3.DropDownHeight = 240
        Me.cboSort_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSort_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSort_3.IntegralHeight = False
        Me.cboSort_3.Location = New System.Drawing.Point(24, 152)
        Me.cboSort_3.Name = "cboSort_3"
        Me.cboSort_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSort_3.Size = New System.Drawing.Size(129, 22)
        Me.cboSort_3.TabIndex = 7
        '
        'chkDesc_1
        '
        Me.chkDesc_1.AutoSize = True
        Me.chkDesc_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkDesc_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesc_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDesc_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkDesc_1.Location = New System.Drawing.Point(160, 58)
        Me.chkDesc_1.Name = "chkDesc_1"
        Me.chkDesc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesc_1.Size = New System.Drawing.Size(111, 18)
        Me.chkDesc_1.TabIndex = 2
        Me.chkDesc_1.Text = "{{Sortierung:}} Abwärts§03163§"
        Me.chkDesc_1.UseVisualStyleBackColor = False
        '
        'chkDesc_2
        '
        Me.chkDesc_2.AutoSize = True
        Me.chkDesc_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkDesc_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesc_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDesc_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkDesc_2.Location = New System.Drawing.Point(160, 106)
        Me.chkDesc_2.Name = "chkDesc_2"
        Me.chkDesc_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesc_2.Size = New System.Drawing.Size(111, 18)
        Me.chkDesc_2.TabIndex = 5
        Me.chkDesc_2.Text = "{{Sortierung:}} Abwärts§03164§"
        Me.chkDesc_2.UseVisualStyleBackColor = False
        '
        'chkDesc_3
        '
        Me.chkDesc_3.AutoSize = True
        Me.chkDesc_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkDesc_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesc_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDesc_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkDesc_3.Location = New System.Drawing.Point(160, 154)
        Me.chkDesc_3.Name = "chkDesc_3"
        Me.chkDesc_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesc_3.Size = New System.Drawing.Size(111, 18)
        Me.chkDesc_3.TabIndex = 8
        Me.chkDesc_3.Text = "{{Sortierung:}} Abwärts§03165§"
        Me.chkDesc_3.UseVisualStyleBackColor = False
        '
        'picHint
        '
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Location = New System.Drawing.Point(224, 0)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 12
        Me.picHint.TabStop = False
        '
        'lblThen_2
        '
        Me.lblThen_2.AutoSize = True
        Me.lblThen_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblThen_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThen_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThen_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblThen_2.Location = New System.Drawing.Point(24, 136)
        Me.lblThen_2.Name = "lblThen_2"
        Me.lblThen_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThen_2.Size = New System.Drawing.Size(100, 14)
        Me.lblThen_2.TabIndex = 6
        Me.lblThen_2.Text = "{{Sortieren nach X,}} dann nach {{Y}}§03166§"
        '
        'lblThen_1
        '
        Me.lblThen_1.AutoSize = True
        Me.lblThen_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblThen_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThen_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThen_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblThen_1.Location = New System.Drawing.Point(24, 88)
        Me.lblThen_1.Name = "lblThen_1"
        Me.lblThen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThen_1.Size = New System.Drawing.Size(100, 14)
        Me.lblThen_1.TabIndex = 3
        Me.lblThen_1.Text = "{{Sortieren nach X,}} dann nach {{Y}}§03167§"
        '
        'lblSortCapt
        '
        Me.lblSortCapt.AutoSize = True
        Me.lblSortCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSortCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSortCapt.Location = New System.Drawing.Point(24, 24)
        Me.lblSortCapt.Name = "lblSortCapt"
        Me.lblSortCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortCapt.Size = New System.Drawing.Size(216, 16)
        Me.lblSortCapt.TabIndex = 0
        Me.lblSortCapt.Text = "Einträge sortieren nach:§03168§"
        '
        'frmSort
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(241, 274)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdSuggest)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cboSort_1)
        Me.Controls.Add(Me.cboSort_2)
        Me.Controls.Add(Me.cboSort_3)
        Me.Controls.Add(Me.chkDesc_1)
        Me.Controls.Add(Me.chkDesc_2)
        Me.Controls.Add(Me.chkDesc_3)
        Me.Controls.Add(Me.picHint)
        Me.Controls.Add(Me.lblThen_2)
        Me.Controls.Add(Me.lblThen_1)
        Me.Controls.Add(Me.lblSortCapt)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSort"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
