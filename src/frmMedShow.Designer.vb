<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMedShow
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtPreview As System.Windows.Forms.TextBox
	Public WithEvents picAvi As System.Windows.Forms.PictureBox
	Public WithEvents picBitmap As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPreview = New System.Windows.Forms.TextBox
        Me.picAvi = New System.Windows.Forms.PictureBox
        Me.picBitmap = New System.Windows.Forms.PictureBox
        Me.rtfDisplay = New System.Windows.Forms.RichTextBox
        CType(Me.picAvi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBitmap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPreview
        '
        Me.txtPreview.AcceptsReturn = True
        Me.txtPreview.BackColor = System.Drawing.SystemColors.Window
        Me.txtPreview.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPreview.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPreview.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPreview.Location = New System.Drawing.Point(56, 8)
        Me.txtPreview.MaxLength = 0
        Me.txtPreview.Multiline = True
        Me.txtPreview.Name = "txtPreview"
        Me.txtPreview.ReadOnly = True
        Me.txtPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPreview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPreview.Size = New System.Drawing.Size(313, 185)
        Me.txtPreview.TabIndex = 2
        Me.txtPreview.Visible = False
        '
        'picAvi
        '
        Me.picAvi.BackColor = System.Drawing.SystemColors.Highlight
        Me.picAvi.Cursor = System.Windows.Forms.Cursors.Default
        Me.picAvi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picAvi.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.picAvi.Location = New System.Drawing.Point(40, 8)
        Me.picAvi.Name = "picAvi"
        Me.picAvi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picAvi.Size = New System.Drawing.Size(321, 185)
        Me.picAvi.TabIndex = 0
        Me.picAvi.TabStop = False
        '
        'picBitmap
        '
        Me.picBitmap.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBitmap.Location = New System.Drawing.Point(8, 8)
        Me.picBitmap.Name = "picBitmap"
        Me.picBitmap.Size = New System.Drawing.Size(316, 182)
        Me.picBitmap.TabIndex = 3
        Me.picBitmap.TabStop = False
        Me.picBitmap.Visible = False
        '
        'rtfDisplay
        '
        Me.rtfDisplay.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.rtfDisplay.Location = New System.Drawing.Point(24, 8)
        Me.rtfDisplay.Name = "rtfDisplay"
        Me.rtfDisplay.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfDisplay.Size = New System.Drawing.Size(312, 184)
        Me.rtfDisplay.TabIndex = 4
        Me.rtfDisplay.Text = ""
        '
        'frmMedShow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(387, 256)
        Me.Controls.Add(Me.txtPreview)
        Me.Controls.Add(Me.picAvi)
        Me.Controls.Add(Me.rtfDisplay)
        Me.Controls.Add(Me.picBitmap)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(76, 98)
        Me.Name = "frmMedShow"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "#"
        CType(Me.picAvi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBitmap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rtfDisplay As System.Windows.Forms.RichTextBox
#End Region 
End Class
