<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTutProgress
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

    'Hinweis: Die folgende Prozedur wird vom Windows Form Designer benötigt.
    'Das Bearbeiten ist mit dem Windows Form Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.txtBoxCapt = New System.Windows.Forms.TextBox
		Me.cboTutUnitCont = New System.Windows.Forms.ComboBox
		Me.picBox = New System.Windows.Forms.PictureBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtBoxCapt
		'
		Me.txtBoxCapt.AcceptsReturn = True
		Me.txtBoxCapt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtBoxCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.txtBoxCapt.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtBoxCapt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBoxCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBoxCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.txtBoxCapt.Location = New System.Drawing.Point(450, 16)
		Me.txtBoxCapt.MaxLength = 0
		Me.txtBoxCapt.Multiline = True
		Me.txtBoxCapt.Name = "txtBoxCapt"
		Me.txtBoxCapt.ReadOnly = True
		Me.txtBoxCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBoxCapt.Size = New System.Drawing.Size(176, 384)
		Me.txtBoxCapt.TabIndex = 1
		Me.txtBoxCapt.TabStop = False
		'
		'cboTutUnitCont
		'
		Me.cboTutUnitCont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboTutUnitCont.BackColor = System.Drawing.SystemColors.Window
		Me.cboTutUnitCont.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboTutUnitCont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboTutUnitCont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboTutUnitCont.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTutUnitCont.FormattingEnabled = True
		Me.cboTutUnitCont.Location = New System.Drawing.Point(8, 408)
		Me.cboTutUnitCont.Name = "cboTutUnitCont"
		Me.cboTutUnitCont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboTutUnitCont.Size = New System.Drawing.Size(434, 22)
		Me.cboTutUnitCont.TabIndex = 2
		Me.cboTutUnitCont.Visible = False
		'
		'picBox
		'
		Me.picBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.picBox.BackColor = System.Drawing.SystemColors.Highlight
		Me.picBox.Cursor = System.Windows.Forms.Cursors.Default
		Me.picBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picBox.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.picBox.Location = New System.Drawing.Point(16, 16)
		Me.picBox.Name = "picBox"
		Me.picBox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picBox.Size = New System.Drawing.Size(418, 416)
		Me.picBox.TabIndex = 27
		Me.picBox.TabStop = False
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdOK.Location = New System.Drawing.Point(464, 408)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(152, 24)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.Text = "Schließen§03616§"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'frmTutProgress
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Highlight
		Me.ClientSize = New System.Drawing.Size(634, 448)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.txtBoxCapt)
		Me.Controls.Add(Me.cboTutUnitCont)
		Me.Controls.Add(Me.picBox)
		Me.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmTutProgress"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = ""
		CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents txtBoxCapt As System.Windows.Forms.TextBox
	Public WithEvents cboTutUnitCont As System.Windows.Forms.ComboBox
	Public WithEvents picBox As System.Windows.Forms.PictureBox
	Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
