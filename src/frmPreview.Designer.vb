<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreview
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboZoom = New System.Windows.Forms.ComboBox
        Me.cmdShowPage = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.optShowReverse = New System.Windows.Forms.RadioButton
        Me.optShowFront = New System.Windows.Forms.RadioButton
        Me.picHint = New System.Windows.Forms.PictureBox
        Me.lblZoom = New System.Windows.Forms.Label
        Me.lblPage = New System.Windows.Forms.Label
        Me.nudPage = New System.Windows.Forms.NumericUpDown
        Me.pprePreview = New System.Windows.Forms.PrintPreviewControl
        Me.pdocPreview = New System.Drawing.Printing.PrintDocument
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboZoom
        '
        Me.cboZoom.BackColor = System.Drawing.SystemColors.Window
        Me.cboZoom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboZoom.DropDownHeight = 240
        Me.cboZoom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboZoom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboZoom.FormattingEnabled = True
        Me.cboZoom.IntegralHeight = False
        Me.cboZoom.Location = New System.Drawing.Point(56, 8)
        Me.cboZoom.Name = "cboZoom"
        Me.cboZoom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboZoom.Size = New System.Drawing.Size(81, 22)
        Me.cboZoom.TabIndex = 1
        Me.cboZoom.Text = "cboZoom"
        '
        'cmdShowPage
        '
        Me.cmdShowPage.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdShowPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShowPage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowPage.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdShowPage.Location = New System.Drawing.Point(272, 8)
        Me.cmdShowPage.Name = "cmdShowPage"
        Me.cmdShowPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShowPage.Size = New System.Drawing.Size(64, 21)
        Me.cmdShowPage.TabIndex = 4
        Me.cmdShowPage.Text = "&Anzeigen§02721§"
        Me.cmdShowPage.UseVisualStyleBackColor = False
        Me.cmdShowPage.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(680, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 21)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Schließen§02722§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'optShowReverse
        '
        Me.optShowReverse.AutoSize = True
        Me.optShowReverse.BackColor = System.Drawing.SystemColors.Highlight
        Me.optShowReverse.Cursor = System.Windows.Forms.Cursors.Default
        Me.optShowReverse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optShowReverse.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optShowReverse.Location = New System.Drawing.Point(448, 8)
        Me.optShowReverse.Name = "optShowReverse"
        Me.optShowReverse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optShowReverse.Size = New System.Drawing.Size(114, 18)
        Me.optShowReverse.TabIndex = 6
        Me.optShowReverse.Text = "&Rückseite§02723§"
        Me.optShowReverse.UseVisualStyleBackColor = False
        '
        'optShowFront
        '
        Me.optShowFront.AutoSize = True
        Me.optShowFront.BackColor = System.Drawing.SystemColors.Highlight
        Me.optShowFront.Checked = True
        Me.optShowFront.Cursor = System.Windows.Forms.Cursors.Default
        Me.optShowFront.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optShowFront.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optShowFront.Location = New System.Drawing.Point(352, 8)
        Me.optShowFront.Name = "optShowFront"
        Me.optShowFront.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optShowFront.Size = New System.Drawing.Size(123, 18)
        Me.optShowFront.TabIndex = 5
        Me.optShowFront.TabStop = True
        Me.optShowFront.Text = "&Vorderseite§02724§"
        Me.optShowFront.UseVisualStyleBackColor = False
        '
        'picHint
        '
        Me.picHint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Location = New System.Drawing.Point(765, 3)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 12
        Me.picHint.TabStop = False
        '
        'lblZoom
        '
        Me.lblZoom.AutoSize = True
        Me.lblZoom.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblZoom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZoom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZoom.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblZoom.Location = New System.Drawing.Point(8, 10)
        Me.lblZoom.Name = "lblZoom"
        Me.lblZoom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZoom.Size = New System.Drawing.Size(79, 14)
        Me.lblZoom.TabIndex = 0
        Me.lblZoom.Text = "&Zoom:§02725§"
        '
        'lblPage
        '
        Me.lblPage.AutoSize = True
        Me.lblPage.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPage.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPage.Location = New System.Drawing.Point(152, 10)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPage.Size = New System.Drawing.Size(76, 14)
        Me.lblPage.TabIndex = 2
        Me.lblPage.Text = "&Seite:§02726§"
        '
        'nudPage
        '
        Me.nudPage.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.nudPage.InterceptArrowKeys = False
        Me.nudPage.Location = New System.Drawing.Point(200, 8)
        Me.nudPage.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudPage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPage.Name = "nudPage"
        Me.nudPage.Size = New System.Drawing.Size(56, 20)
        Me.nudPage.TabIndex = 3
        Me.nudPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPage.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'pprePreview
        '
        Me.pprePreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pprePreview.AutoZoom = False
        Me.pprePreview.BackColor = System.Drawing.SystemColors.Highlight
        Me.pprePreview.Document = Me.pdocPreview
        Me.pprePreview.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pprePreview.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pprePreview.Location = New System.Drawing.Point(8, 40)
        Me.pprePreview.Name = "pprePreview"
        Me.pprePreview.Size = New System.Drawing.Size(768, 484)
        Me.pprePreview.TabIndex = 8
        Me.pprePreview.Zoom = 0.3678357570573139
        '
        'frmPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(784, 530)
        Me.Controls.Add(Me.cmdShowPage)
        Me.Controls.Add(Me.optShowReverse)
        Me.Controls.Add(Me.optShowFront)
        Me.Controls.Add(Me.nudPage)
        Me.Controls.Add(Me.lblPage)
        Me.Controls.Add(Me.cboZoom)
        Me.Controls.Add(Me.pprePreview)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.picHint)
        Me.Controls.Add(Me.lblZoom)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 38)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "frmPreview"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cboZoom As System.Windows.Forms.ComboBox
    Public WithEvents cmdShowPage As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents optShowReverse As System.Windows.Forms.RadioButton
    Public WithEvents optShowFront As System.Windows.Forms.RadioButton
    Public WithEvents picHint As System.Windows.Forms.PictureBox
    Public WithEvents lblZoom As System.Windows.Forms.Label
    Public WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents nudPage As System.Windows.Forms.NumericUpDown
    Friend WithEvents pprePreview As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents pdocPreview As System.Drawing.Printing.PrintDocument
End Class
