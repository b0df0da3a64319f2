<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintCardHeader
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblText = New System.Windows.Forms.Label
        Me.lblElement = New System.Windows.Forms.Label
        Me.txtText = New System.Windows.Forms.TextBox
        Me.cboElement = New System.Windows.Forms.ComboBox
        Me.lblFontCapt = New System.Windows.Forms.Label
        Me.cmdFont = New System.Windows.Forms.Button
        Me.lblFont = New System.Windows.Forms.Label
        Me.cboMultiLine = New System.Windows.Forms.ComboBox
        Me.lblMultiLine = New System.Windows.Forms.Label
        Me.lblMinWidth = New System.Windows.Forms.Label
        Me.lblMinWidthUnit = New System.Windows.Forms.Label
        Me.txtMinWidth = New System.Windows.Forms.TextBox
        Me.lblColor = New System.Windows.Forms.Label
        Me.cmdColor = New System.Windows.Forms.Button
        Me.lblColorCapt = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(408, 249)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
        Me.cmdCancel.TabIndex = 17
        Me.cmdCancel.Text = "&Abbrechen§09583§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(312, 249)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(88, 25)
        Me.cmdOK.TabIndex = 16
        Me.cmdOK.Text = "&OK§09584§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(24, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(15, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "#"
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblText.Location = New System.Drawing.Point(24, 98)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(47, 14)
        Me.lblText.TabIndex = 3
        Me.lblText.Text = "Inhalt:§09585§"
        '
        'lblElement
        '
        Me.lblElement.AutoSize = True
        Me.lblElement.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblElement.Location = New System.Drawing.Point(24, 72)
        Me.lblElement.Name = "lblElement"
        Me.lblElement.Size = New System.Drawing.Size(117, 14)
        Me.lblElement.TabIndex = 1
        Me.lblElement.Text = "Platzhalter einfügen:§09586§"
        '
        'txtText
        '
        Me.txtText.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtText.HideSelection = False
        Me.txtText.Location = New System.Drawing.Point(144, 95)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(352, 20)
        Me.txtText.TabIndex = 4
        '
        'cboElement
        '
        Me.cboElement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboElement.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboElement.FormattingEnabled = True
        Me.cboElement.Location = New System.Drawing.Point(144, 67)
        Me.cboElement.Name = "cboElement"
        Me.cboElement.Size = New System.Drawing.Size(184, 22)
        Me.cboElement.TabIndex = 2
        '
        'lblFontCapt
        '
        Me.lblFontCapt.AutoSize = True
        Me.lblFontCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblFontCapt.Location = New System.Drawing.Point(24, 204)
        Me.lblFontCapt.Name = "lblFontCapt"
        Me.lblFontCapt.Size = New System.Drawing.Size(67, 14)
        Me.lblFontCapt.TabIndex = 13
        Me.lblFontCapt.Text = "Schriftart:§09587§"
        '
        'cmdFont
        '
        Me.cmdFont.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFont.Location = New System.Drawing.Point(352, 199)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFont.Size = New System.Drawing.Size(144, 25)
        Me.cmdFont.TabIndex = 15
        Me.cmdFont.Text = "Schriftart ändern ...§09588§"
        Me.cmdFont.UseVisualStyleBackColor = False
        '
        'lblFont
        '
        Me.lblFont.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblFont.Location = New System.Drawing.Point(144, 204)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(202, 42)
        Me.lblFont.TabIndex = 14
        Me.lblFont.Text = "#"
        '
        'cboMultiLine
        '
        Me.cboMultiLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMultiLine.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboMultiLine.FormattingEnabled = True
        Me.cboMultiLine.Location = New System.Drawing.Point(144, 121)
        Me.cboMultiLine.Name = "cboMultiLine"
        Me.cboMultiLine.Size = New System.Drawing.Size(352, 22)
        Me.cboMultiLine.TabIndex = 6
        '
        'lblMultiLine
        '
        Me.lblMultiLine.AutoSize = True
        Me.lblMultiLine.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMultiLine.Location = New System.Drawing.Point(24, 124)
        Me.lblMultiLine.Name = "lblMultiLine"
        Me.lblMultiLine.Size = New System.Drawing.Size(76, 14)
        Me.lblMultiLine.TabIndex = 5
        Me.lblMultiLine.Text = "Darstellung:§09589§"
        '
        'lblMinWidth
        '
        Me.lblMinWidth.AutoSize = True
        Me.lblMinWidth.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMinWidth.Location = New System.Drawing.Point(24, 152)
        Me.lblMinWidth.Name = "lblMinWidth"
        Me.lblMinWidth.Size = New System.Drawing.Size(86, 14)
        Me.lblMinWidth.TabIndex = 7
        Me.lblMinWidth.Text = "Mindestbreite:§09590§"
        '
        'lblMinWidthUnit
        '
        Me.lblMinWidthUnit.AutoSize = True
        Me.lblMinWidthUnit.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMinWidthUnit.Location = New System.Drawing.Point(189, 152)
        Me.lblMinWidthUnit.Name = "lblMinWidthUnit"
        Me.lblMinWidthUnit.Size = New System.Drawing.Size(145, 14)
        Me.lblMinWidthUnit.TabIndex = 9
        Me.lblMinWidthUnit.Text = "{{X}}% der Kärtchenbreite§09591§"
        '
        'txtMinWidth
        '
        Me.txtMinWidth.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtMinWidth.Location = New System.Drawing.Point(144, 149)
        Me.txtMinWidth.Name = "txtMinWidth"
        Me.txtMinWidth.Size = New System.Drawing.Size(39, 20)
        Me.txtMinWidth.TabIndex = 8
        Me.txtMinWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblColor
        '
        Me.lblColor.BackColor = System.Drawing.Color.Black
        Me.lblColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColor.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblColor.Location = New System.Drawing.Point(144, 175)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(42, 20)
        Me.lblColor.TabIndex = 11
        '
        'cmdColor
        '
        Me.cmdColor.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdColor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdColor.Location = New System.Drawing.Point(352, 173)
        Me.cmdColor.Name = "cmdColor"
        Me.cmdColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColor.Size = New System.Drawing.Size(144, 25)
        Me.cmdColor.TabIndex = 12
        Me.cmdColor.Text = "Farbe ändern ...§09592§"
        Me.cmdColor.UseVisualStyleBackColor = False
        '
        'lblColorCapt
        '
        Me.lblColorCapt.AutoSize = True
        Me.lblColorCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblColorCapt.Location = New System.Drawing.Point(24, 178)
        Me.lblColorCapt.Name = "lblColorCapt"
        Me.lblColorCapt.Size = New System.Drawing.Size(80, 14)
        Me.lblColorCapt.TabIndex = 10
        Me.lblColorCapt.Text = "Schriftfarbe:§09593§"
        '
        'frmPrintCardHeader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(520, 295)
        Me.Controls.Add(Me.lblColor)
        Me.Controls.Add(Me.cmdColor)
        Me.Controls.Add(Me.lblColorCapt)
        Me.Controls.Add(Me.txtMinWidth)
        Me.Controls.Add(Me.lblMinWidthUnit)
        Me.Controls.Add(Me.lblMinWidth)
        Me.Controls.Add(Me.cboMultiLine)
        Me.Controls.Add(Me.lblMultiLine)
        Me.Controls.Add(Me.lblFont)
        Me.Controls.Add(Me.cmdFont)
        Me.Controls.Add(Me.lblFontCapt)
        Me.Controls.Add(Me.cboElement)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.lblElement)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintCardHeader"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents lblElement As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents cboElement As System.Windows.Forms.ComboBox
    Friend WithEvents lblFontCapt As System.Windows.Forms.Label
    Public WithEvents cmdFont As System.Windows.Forms.Button
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents cboMultiLine As System.Windows.Forms.ComboBox
    Friend WithEvents lblMultiLine As System.Windows.Forms.Label
    Friend WithEvents lblMinWidth As System.Windows.Forms.Label
    Friend WithEvents lblMinWidthUnit As System.Windows.Forms.Label
    Friend WithEvents txtMinWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Public WithEvents cmdColor As System.Windows.Forms.Button
    Friend WithEvents lblColorCapt As System.Windows.Forms.Label
End Class
