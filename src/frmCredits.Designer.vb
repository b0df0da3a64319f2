<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCredits
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#Region "Windows-Form-Designer"
    'Hinweis: Die folgende Prozedur ist für den Windows-Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows-Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picMenger = New System.Windows.Forms.PictureBox
        Me.lblPeople = New System.Windows.Forms.Label
        Me.lblThanks = New System.Windows.Forms.Label
        Me.tmrMenger = New System.Windows.Forms.Timer(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        CType(Me.picMenger, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picMenger
        '
        Me.picMenger.BackColor = System.Drawing.SystemColors.Control
        Me.picMenger.Cursor = System.Windows.Forms.Cursors.Default
        Me.picMenger.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picMenger.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picMenger.Location = New System.Drawing.Point(80, 26)
        Me.picMenger.Name = "picMenger"
        Me.picMenger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picMenger.Size = New System.Drawing.Size(409, 457)
        Me.picMenger.TabIndex = 0
        Me.picMenger.TabStop = False
        '
        'lblPeople
        '
        Me.lblPeople.AutoSize = True
        Me.lblPeople.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPeople.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeople.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPeople.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeople.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPeople.Location = New System.Drawing.Point(512, 82)
        Me.lblPeople.Name = "lblPeople"
        Me.lblPeople.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPeople.Size = New System.Drawing.Size(15, 16)
        Me.lblPeople.TabIndex = 2
        Me.lblPeople.Text = "#"
        '
        'lblThanks
        '
        Me.lblThanks.AutoSize = True
        Me.lblThanks.BackColor = System.Drawing.SystemColors.Control
        Me.lblThanks.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThanks.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThanks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThanks.Location = New System.Drawing.Point(504, 50)
        Me.lblThanks.Name = "lblThanks"
        Me.lblThanks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThanks.Size = New System.Drawing.Size(226, 21)
        Me.lblThanks.TabIndex = 1
        Me.lblThanks.Text = "Vielen Dank an...§00403§"
        '
        'tmrMenger
        '
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(674, 504)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(104, 25)
        Me.cmdOK.TabIndex = 23
        Me.cmdOK.Text = "&Schließen§00404§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmCredits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.picMenger)
        Me.Controls.Add(Me.lblPeople)
        Me.Controls.Add(Me.lblThanks)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCredits"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.picMenger, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents picMenger As System.Windows.Forms.PictureBox
    Public WithEvents lblPeople As System.Windows.Forms.Label
    Public WithEvents lblThanks As System.Windows.Forms.Label
    Friend WithEvents tmrMenger As System.Windows.Forms.Timer
    Public WithEvents cmdOK As System.Windows.Forms.Button
#End Region 
End Class
