<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctTitle
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.picTitle = New System.Windows.Forms.PictureBox
		CType(Me.picTitle, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'picTitle
		'
		Me.picTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.picTitle.Location = New System.Drawing.Point(0, 0)
		Me.picTitle.Name = "picTitle"
		Me.picTitle.Size = New System.Drawing.Size(840, 691)
		Me.picTitle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picTitle.TabIndex = 3
		Me.picTitle.TabStop = False
		'
		'uctTitle
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.picTitle)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "uctTitle"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Size = New System.Drawing.Size(840, 691)
		CType(Me.picTitle, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents picTitle As System.Windows.Forms.PictureBox

End Class
