<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrgInfo
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As ToolTip
    Public WithEvents tmrSierpinski As Timer
    Public WithEvents hsbAngle As VScrollBar
    Public WithEvents txtShadowY As TextBox
    Public WithEvents txtShadowX As TextBox
    Public WithEvents cmdStart As Button
    Public WithEvents lblTitle_4 As Label
    Public WithEvents lblTitle_3 As Label
    Public WithEvents lblTitle_2 As Label
    Public WithEvents lblShadowY As Label
    Public WithEvents lblShadowX As Label
    Public WithEvents lblTitle_1 As Label
    Public WithEvents picLogo As PictureBox
    Public WithEvents lblVersion As Label
    Public WithEvents lblAng As Label
    Public WithEvents lblAngle As Label
    Public WithEvents lblShpOval As Label
    Friend WithEvents txtCopyright As TextBox

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrSierpinski = New System.Windows.Forms.Timer(Me.components)
        Me.hsbAngle = New System.Windows.Forms.VScrollBar()
        Me.txtShadowY = New System.Windows.Forms.TextBox()
        Me.txtShadowX = New System.Windows.Forms.TextBox()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.lblTitle_4 = New System.Windows.Forms.Label()
        Me.lblTitle_3 = New System.Windows.Forms.Label()
        Me.lblTitle_2 = New System.Windows.Forms.Label()
        Me.lblShadowY = New System.Windows.Forms.Label()
        Me.lblShadowX = New System.Windows.Forms.Label()
        Me.lblTitle_1 = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblAng = New System.Windows.Forms.Label()
        Me.lblAngle = New System.Windows.Forms.Label()
        Me.lblShpOval = New System.Windows.Forms.Label()
        Me.txtCopyright = New System.Windows.Forms.TextBox()
        Me.picSierpinski = New System.Windows.Forms.PictureBox()
        Me.lblShpFrame = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSierpinski, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrSierpinski
        '
        Me.tmrSierpinski.Interval = 1
        '
        'hsbAngle
        '
        Me.hsbAngle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.hsbAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.hsbAngle.Location = New System.Drawing.Point(8, 152)
        Me.hsbAngle.Maximum = 189
        Me.hsbAngle.Minimum = -180
        Me.hsbAngle.Name = "hsbAngle"
        Me.hsbAngle.Size = New System.Drawing.Size(17, 359)
        Me.hsbAngle.TabIndex = 9
        Me.hsbAngle.TabStop = True
        Me.hsbAngle.Value = 67
        Me.hsbAngle.Visible = False
        '
        'txtShadowY
        '
        Me.txtShadowY.AcceptsReturn = True
        Me.txtShadowY.BackColor = System.Drawing.SystemColors.Window
        Me.txtShadowY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtShadowY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtShadowY.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShadowY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtShadowY.Location = New System.Drawing.Point(80, 32)
        Me.txtShadowY.MaxLength = 0
        Me.txtShadowY.Name = "txtShadowY"
        Me.txtShadowY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtShadowY.Size = New System.Drawing.Size(49, 13)
        Me.txtShadowY.TabIndex = 13
        Me.txtShadowY.Text = ".65"
        Me.txtShadowY.Visible = False
        '
        'txtShadowX
        '
        Me.txtShadowX.AcceptsReturn = True
        Me.txtShadowX.BackColor = System.Drawing.SystemColors.Window
        Me.txtShadowX.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtShadowX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtShadowX.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShadowX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtShadowX.Location = New System.Drawing.Point(80, 8)
        Me.txtShadowX.MaxLength = 0
        Me.txtShadowX.Name = "txtShadowX"
        Me.txtShadowX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtShadowX.Size = New System.Drawing.Size(49, 13)
        Me.txtShadowX.TabIndex = 11
        Me.txtShadowX.Text = ".53"
        Me.txtShadowX.Visible = False
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStart.Location = New System.Drawing.Point(8, 80)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(121, 25)
        Me.cmdStart.TabIndex = 16
        Me.cmdStart.Text = "&Start§02728§"
        Me.cmdStart.UseVisualStyleBackColor = False
        Me.cmdStart.Visible = False
        '
        'lblTitle_4
        '
        Me.lblTitle_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle_4.AutoSize = True
        Me.lblTitle_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle_4.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTitle_4.Location = New System.Drawing.Point(568, 112)
        Me.lblTitle_4.Name = "lblTitle_4"
        Me.lblTitle_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle_4.Size = New System.Drawing.Size(0, 22)
        Me.lblTitle_4.TabIndex = 3
        '
        'lblTitle_3
        '
        Me.lblTitle_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle_3.AutoSize = True
        Me.lblTitle_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle_3.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTitle_3.Location = New System.Drawing.Point(568, 80)
        Me.lblTitle_3.Name = "lblTitle_3"
        Me.lblTitle_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle_3.Size = New System.Drawing.Size(0, 22)
        Me.lblTitle_3.TabIndex = 2
        '
        'lblTitle_2
        '
        Me.lblTitle_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle_2.AutoSize = True
        Me.lblTitle_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle_2.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTitle_2.Location = New System.Drawing.Point(568, 48)
        Me.lblTitle_2.Name = "lblTitle_2"
        Me.lblTitle_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle_2.Size = New System.Drawing.Size(0, 22)
        Me.lblTitle_2.TabIndex = 1
        '
        'lblShadowY
        '
        Me.lblShadowY.AutoSize = True
        Me.lblShadowY.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblShadowY.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShadowY.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShadowY.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblShadowY.Location = New System.Drawing.Point(8, 32)
        Me.lblShadowY.Name = "lblShadowY"
        Me.lblShadowY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShadowY.Size = New System.Drawing.Size(105, 14)
        Me.lblShadowY.TabIndex = 12
        Me.lblShadowY.Text = "Schatten &Y:§02729§"
        Me.lblShadowY.Visible = False
        '
        'lblShadowX
        '
        Me.lblShadowX.AutoSize = True
        Me.lblShadowX.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblShadowX.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShadowX.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShadowX.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblShadowX.Location = New System.Drawing.Point(8, 8)
        Me.lblShadowX.Name = "lblShadowX"
        Me.lblShadowX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShadowX.Size = New System.Drawing.Size(105, 14)
        Me.lblShadowX.TabIndex = 10
        Me.lblShadowX.Text = "Schatten &X:§02730§"
        Me.lblShadowX.Visible = False
        '
        'lblTitle_1
        '
        Me.lblTitle_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle_1.AutoSize = True
        Me.lblTitle_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle_1.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTitle_1.Location = New System.Drawing.Point(568, 16)
        Me.lblTitle_1.Name = "lblTitle_1"
        Me.lblTitle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle_1.Size = New System.Drawing.Size(21, 22)
        Me.lblTitle_1.TabIndex = 0
        Me.lblTitle_1.Text = "#"
        '
        'picLogo
        '
        Me.picLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.picLogo.Location = New System.Drawing.Point(504, 16)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(44, 44)
        Me.picLogo.TabIndex = 16
        Me.picLogo.TabStop = False
        Me.picLogo.Visible = False
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVersion.Location = New System.Drawing.Point(504, 256)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersion.Size = New System.Drawing.Size(139, 21)
        Me.lblVersion.TabIndex = 4
        Me.lblVersion.Text = "Version§02732§"
        '
        'lblAng
        '
        Me.lblAng.BackColor = System.Drawing.SystemColors.Window
        Me.lblAng.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAng.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAng.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAng.Location = New System.Drawing.Point(80, 56)
        Me.lblAng.Name = "lblAng"
        Me.lblAng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAng.Size = New System.Drawing.Size(49, 17)
        Me.lblAng.TabIndex = 15
        Me.lblAng.Visible = False
        '
        'lblAngle
        '
        Me.lblAngle.AutoSize = True
        Me.lblAngle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAngle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAngle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAngle.Location = New System.Drawing.Point(8, 56)
        Me.lblAngle.Name = "lblAngle"
        Me.lblAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAngle.Size = New System.Drawing.Size(83, 14)
        Me.lblAngle.TabIndex = 14
        Me.lblAngle.Text = "&Winkel:§02733§"
        Me.lblAngle.Visible = False
        '
        'lblShpOval
        '
        Me.lblShpOval.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblShpOval.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblShpOval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShpOval.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShpOval.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShpOval.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblShpOval.Location = New System.Drawing.Point(8, 200)
        Me.lblShpOval.Name = "lblShpOval"
        Me.lblShpOval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShpOval.Size = New System.Drawing.Size(473, 348)
        Me.lblShpOval.TabIndex = 8
        Me.lblShpOval.Visible = False
        '
        'txtCopyright
        '
        Me.txtCopyright.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCopyright.BackColor = System.Drawing.SystemColors.Control
        Me.txtCopyright.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopyright.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCopyright.Location = New System.Drawing.Point(488, 288)
        Me.txtCopyright.Multiline = True
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.ReadOnly = True
        Me.txtCopyright.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCopyright.Size = New System.Drawing.Size(288, 160)
        Me.txtCopyright.TabIndex = 5
        Me.txtCopyright.Visible = False
        '
        'picSierpinski
        '
        Me.picSierpinski.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSierpinski.BackColor = System.Drawing.SystemColors.Highlight
        Me.picSierpinski.Location = New System.Drawing.Point(0, 0)
        Me.picSierpinski.Name = "picSierpinski"
        Me.picSierpinski.Size = New System.Drawing.Size(784, 532)
        Me.picSierpinski.TabIndex = 18
        Me.picSierpinski.TabStop = False
        '
        'lblShpFrame
        '
        Me.lblShpFrame.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblShpFrame.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblShpFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShpFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShpFrame.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShpFrame.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblShpFrame.Location = New System.Drawing.Point(0, 0)
        Me.lblShpFrame.Name = "lblShpFrame"
        Me.lblShpFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShpFrame.Size = New System.Drawing.Size(489, 530)
        Me.lblShpFrame.TabIndex = 7
        Me.lblShpFrame.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(664, 500)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(104, 25)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "&Schließen§02734§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmPrgInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(784, 530)
        Me.Controls.Add(Me.txtShadowY)
        Me.Controls.Add(Me.txtShadowX)
        Me.Controls.Add(Me.lblAng)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtCopyright)
        Me.Controls.Add(Me.hsbAngle)
        Me.Controls.Add(Me.lblTitle_1)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.lblTitle_4)
        Me.Controls.Add(Me.lblTitle_3)
        Me.Controls.Add(Me.lblTitle_2)
        Me.Controls.Add(Me.lblShadowY)
        Me.Controls.Add(Me.lblShadowX)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.lblAngle)
        Me.Controls.Add(Me.lblShpOval)
        Me.Controls.Add(Me.lblShpFrame)
        Me.Controls.Add(Me.picSierpinski)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrgInfo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSierpinski, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picSierpinski As PictureBox
    Friend WithEvents lblShpFrame As Label
    Public WithEvents cmdOK As Button
End Class
