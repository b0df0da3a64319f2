<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTutRemark
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtTutRemark As System.Windows.Forms.TextBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents picHint As System.Windows.Forms.PictureBox
    Public WithEvents picTutPic As System.Windows.Forms.PictureBox
    'Hinweis: Die folgende Prozedur wird vom Windows Form Designer benötigt.
    'Das Bearbeiten ist mit dem Windows Form Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtTutRemark = New System.Windows.Forms.TextBox
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.picHint = New System.Windows.Forms.PictureBox
		Me.picTutPic = New System.Windows.Forms.PictureBox
		CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picTutPic, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtTutRemark
		'
		Me.txtTutRemark.AcceptsReturn = True
		Me.txtTutRemark.BackColor = System.Drawing.SystemColors.Highlight
		Me.txtTutRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTutRemark.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTutRemark.Font = New System.Drawing.Font("Arial", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTutRemark.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.txtTutRemark.Location = New System.Drawing.Point(264, 24)
		Me.txtTutRemark.MaxLength = 0
		Me.txtTutRemark.Multiline = True
		Me.txtTutRemark.Name = "txtTutRemark"
		Me.txtTutRemark.ReadOnly = True
		Me.txtTutRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTutRemark.Size = New System.Drawing.Size(315, 289)
		Me.txtTutRemark.TabIndex = 1
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdCancel.Location = New System.Drawing.Point(480, 320)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(97, 33)
		Me.cmdCancel.TabIndex = 0
		Me.cmdCancel.Text = "&OK§03622§"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'picHint
		'
		Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
		Me.picHint.Location = New System.Drawing.Point(576, 0)
		Me.picHint.Name = "picHint"
		Me.picHint.Size = New System.Drawing.Size(16, 16)
		Me.picHint.TabIndex = 2
		Me.picHint.TabStop = False
		'
		'picTutPic
		'
		Me.picTutPic.Cursor = System.Windows.Forms.Cursors.Default
		Me.picTutPic.Location = New System.Drawing.Point(24, 16)
		Me.picTutPic.Name = "picTutPic"
		Me.picTutPic.Size = New System.Drawing.Size(217, 321)
		Me.picTutPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picTutPic.TabIndex = 3
		Me.picTutPic.TabStop = False
		'
		'frmTutRemark
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Highlight
		Me.ClientSize = New System.Drawing.Size(594, 363)
		Me.Controls.Add(Me.txtTutRemark)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.picHint)
		Me.Controls.Add(Me.picTutPic)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmTutRemark"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picTutPic, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
