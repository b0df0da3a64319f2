Imports System.Windows.Forms
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrinter
#Region "Windows-Formular-Designer generierter Code "
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Erforderlich für den Windows-Formular-Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdPrintDlg As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdTestPage As System.Windows.Forms.Button
    Public WithEvents txtMarginB As System.Windows.Forms.TextBox
    Public WithEvents txtMarginT As System.Windows.Forms.TextBox
    Public WithEvents txtMarginR As System.Windows.Forms.TextBox
    Public WithEvents txtMarginL As System.Windows.Forms.TextBox
    Public WithEvents chkPrintInColor As System.Windows.Forms.CheckBox
    Public WithEvents picHint As System.Windows.Forms.PictureBox
    Public WithEvents lblMarginB As System.Windows.Forms.Label
    Public WithEvents lblMarginT As System.Windows.Forms.Label
    Public WithEvents lblMarginR As System.Windows.Forms.Label
    Public WithEvents lblMarginL As System.Windows.Forms.Label
    Public WithEvents lblMargin As System.Windows.Forms.Label
    'Hinweis: Die folgende Prozedur ist für den Windows-Formular-Designer erforderlich
    'Das Bearbeiten ist mit dem Windows-Formular-Designer möglich.
    'Das Bearbeiten ist mit dem Code-Editor nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdTestPage = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdPrintDlg = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtMarginB = New System.Windows.Forms.TextBox
        Me.txtMarginT = New System.Windows.Forms.TextBox
        Me.txtMarginR = New System.Windows.Forms.TextBox
        Me.txtMarginL = New System.Windows.Forms.TextBox
        Me.chkPrintInColor = New System.Windows.Forms.CheckBox
        Me.picHint = New System.Windows.Forms.PictureBox
        Me.lblMarginB = New System.Windows.Forms.Label
        Me.lblMarginT = New System.Windows.Forms.Label
        Me.lblMarginR = New System.Windows.Forms.Label
        Me.lblMarginL = New System.Windows.Forms.Label
        Me.lblMargin = New System.Windows.Forms.Label
        Me.lblMarginLUnit = New System.Windows.Forms.Label
        Me.lblMarginRUnit = New System.Windows.Forms.Label
        Me.lblMarginBUnit = New System.Windows.Forms.Label
        Me.lblMarginTUnit = New System.Windows.Forms.Label
        Me.pdoc = New System.Drawing.Printing.PrintDocument
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdTestPage
        '
        Me.cmdTestPage.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdTestPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTestPage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTestPage.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdTestPage.Location = New System.Drawing.Point(256, 48)
        Me.cmdTestPage.Name = "cmdTestPage"
        Me.cmdTestPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTestPage.Size = New System.Drawing.Size(73, 47)
        Me.cmdTestPage.TabIndex = 9
        Me.cmdTestPage.Text = "&Testseite drucken§03003§"
        Me.ToolTip1.SetToolTip(Me.cmdTestPage, "An der Testseite können Sie die Größe des nicht bedruckbaren Bereiches abmessen§0" & _
                "3004§")
        Me.cmdTestPage.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(256, 112)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "&Abbrechen§03005§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdPrintDlg
        '
        Me.cmdPrintDlg.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrintDlg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintDlg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintDlg.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrintDlg.Location = New System.Drawing.Point(24, 144)
        Me.cmdPrintDlg.Name = "cmdPrintDlg"
        Me.cmdPrintDlg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintDlg.Size = New System.Drawing.Size(176, 25)
        Me.cmdPrintDlg.TabIndex = 11
        Me.cmdPrintDlg.Text = "&Druckermenü anzeigen§03006§"
        Me.cmdPrintDlg.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(256, 144)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "&OK§03007§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'txtMarginB
        '
        Me.txtMarginB.AcceptsReturn = True
        Me.txtMarginB.BackColor = System.Drawing.SystemColors.Window
        Me.txtMarginB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMarginB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarginB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMarginB.Location = New System.Drawing.Point(168, 72)
        Me.txtMarginB.MaxLength = 0
        Me.txtMarginB.Name = "txtMarginB"
        Me.txtMarginB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMarginB.Size = New System.Drawing.Size(32, 20)
        Me.txtMarginB.TabIndex = 8
        '
        'txtMarginT
        '
        Me.txtMarginT.AcceptsReturn = True
        Me.txtMarginT.BackColor = System.Drawing.SystemColors.Window
        Me.txtMarginT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMarginT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarginT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMarginT.Location = New System.Drawing.Point(56, 73)
        Me.txtMarginT.MaxLength = 0
        Me.txtMarginT.Name = "txtMarginT"
        Me.txtMarginT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMarginT.Size = New System.Drawing.Size(32, 20)
        Me.txtMarginT.TabIndex = 6
        '
        'txtMarginR
        '
        Me.txtMarginR.AcceptsReturn = True
        Me.txtMarginR.BackColor = System.Drawing.SystemColors.Window
        Me.txtMarginR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMarginR.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarginR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMarginR.Location = New System.Drawing.Point(168, 48)
        Me.txtMarginR.MaxLength = 0
        Me.txtMarginR.Name = "txtMarginR"
        Me.txtMarginR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMarginR.Size = New System.Drawing.Size(32, 20)
        Me.txtMarginR.TabIndex = 4
        '
        'txtMarginL
        '
        Me.txtMarginL.AcceptsReturn = True
        Me.txtMarginL.BackColor = System.Drawing.SystemColors.Window
        Me.txtMarginL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMarginL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarginL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMarginL.Location = New System.Drawing.Point(56, 49)
        Me.txtMarginL.MaxLength = 0
        Me.txtMarginL.Name = "txtMarginL"
        Me.txtMarginL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMarginL.Size = New System.Drawing.Size(32, 20)
        Me.txtMarginL.TabIndex = 2
        '
        'chkPrintInColor
        '
        Me.chkPrintInColor.AutoSize = True
        Me.chkPrintInColor.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPrintInColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrintInColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintInColor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPrintInColor.Location = New System.Drawing.Point(24, 112)
        Me.chkPrintInColor.Name = "chkPrintInColor"
        Me.chkPrintInColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintInColor.Size = New System.Drawing.Size(186, 18)
        Me.chkPrintInColor.TabIndex = 10
        Me.chkPrintInColor.Text = "V+einträge farbig dru&cken§03008§"
        Me.chkPrintInColor.UseVisualStyleBackColor = False
        '
        'picHint
        '
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Location = New System.Drawing.Point(304, 0)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 14
        Me.picHint.TabStop = False
        '
        'lblMarginB
        '
        Me.lblMarginB.AutoSize = True
        Me.lblMarginB.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMarginB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarginB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarginB.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMarginB.Location = New System.Drawing.Point(128, 76)
        Me.lblMarginB.Name = "lblMarginB"
        Me.lblMarginB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarginB.Size = New System.Drawing.Size(77, 14)
        Me.lblMarginB.TabIndex = 7
        Me.lblMarginB.Text = "{{Nicht bedruckbarer Bereich:}} &Unten§03009§"
        '
        'lblMarginT
        '
        Me.lblMarginT.AutoSize = True
        Me.lblMarginT.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMarginT.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarginT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarginT.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMarginT.Location = New System.Drawing.Point(24, 76)
        Me.lblMarginT.Name = "lblMarginT"
        Me.lblMarginT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarginT.Size = New System.Drawing.Size(75, 14)
        Me.lblMarginT.TabIndex = 5
        Me.lblMarginT.Text = "{{Nicht bedruckbarer Bereich:}} O&ben§03010§"
        '
        'lblMarginR
        '
        Me.lblMarginR.AutoSize = True
        Me.lblMarginR.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMarginR.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarginR.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarginR.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMarginR.Location = New System.Drawing.Point(128, 52)
        Me.lblMarginR.Name = "lblMarginR"
        Me.lblMarginR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarginR.Size = New System.Drawing.Size(83, 14)
        Me.lblMarginR.TabIndex = 3
        Me.lblMarginR.Text = "{{Nicht bedruckbarer Bereich:}} &Rechts§03011§"
        '
        'lblMarginL
        '
        Me.lblMarginL.AutoSize = True
        Me.lblMarginL.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMarginL.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarginL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarginL.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMarginL.Location = New System.Drawing.Point(24, 52)
        Me.lblMarginL.Name = "lblMarginL"
        Me.lblMarginL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarginL.Size = New System.Drawing.Size(74, 14)
        Me.lblMarginL.TabIndex = 1
        Me.lblMarginL.Text = "{{Nicht bedruckbarer Bereich:}} &Links§03012§"
        '
        'lblMargin
        '
        Me.lblMargin.AutoSize = True
        Me.lblMargin.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMargin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMargin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMargin.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMargin.Location = New System.Drawing.Point(24, 24)
        Me.lblMargin.Name = "lblMargin"
        Me.lblMargin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMargin.Size = New System.Drawing.Size(235, 16)
        Me.lblMargin.TabIndex = 0
        Me.lblMargin.Text = "Nicht bedruckbarer Bereich:§03013§"
        '
        'lblMarginLUnit
        '
        Me.lblMarginLUnit.AutoSize = True
        Me.lblMarginLUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMarginLUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarginLUnit.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMarginLUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMarginLUnit.Location = New System.Drawing.Point(90, 52)
        Me.lblMarginLUnit.Name = "lblMarginLUnit"
        Me.lblMarginLUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarginLUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblMarginLUnit.TabIndex = 74
        Me.lblMarginLUnit.Text = "cm§03014§"
        Me.lblMarginLUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblMarginRUnit
        '
        Me.lblMarginRUnit.AutoSize = True
        Me.lblMarginRUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMarginRUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarginRUnit.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMarginRUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMarginRUnit.Location = New System.Drawing.Point(202, 52)
        Me.lblMarginRUnit.Name = "lblMarginRUnit"
        Me.lblMarginRUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarginRUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblMarginRUnit.TabIndex = 75
        Me.lblMarginRUnit.Text = "cm§03015§"
        Me.lblMarginRUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblMarginBUnit
        '
        Me.lblMarginBUnit.AutoSize = True
        Me.lblMarginBUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMarginBUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarginBUnit.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMarginBUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMarginBUnit.Location = New System.Drawing.Point(202, 76)
        Me.lblMarginBUnit.Name = "lblMarginBUnit"
        Me.lblMarginBUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarginBUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblMarginBUnit.TabIndex = 76
        Me.lblMarginBUnit.Text = "cm§03016§"
        Me.lblMarginBUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblMarginTUnit
        '
        Me.lblMarginTUnit.AutoSize = True
        Me.lblMarginTUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMarginTUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMarginTUnit.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMarginTUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMarginTUnit.Location = New System.Drawing.Point(90, 76)
        Me.lblMarginTUnit.Name = "lblMarginTUnit"
        Me.lblMarginTUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMarginTUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblMarginTUnit.TabIndex = 77
        Me.lblMarginTUnit.Text = "cm§03017§"
        Me.lblMarginTUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmPrinter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(355, 196)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdTestPage)
        Me.Controls.Add(Me.lblMarginBUnit)
        Me.Controls.Add(Me.lblMarginRUnit)
        Me.Controls.Add(Me.txtMarginB)
        Me.Controls.Add(Me.txtMarginR)
        Me.Controls.Add(Me.lblMarginB)
        Me.Controls.Add(Me.lblMarginR)
        Me.Controls.Add(Me.lblMarginTUnit)
        Me.Controls.Add(Me.lblMarginLUnit)
        Me.Controls.Add(Me.txtMarginT)
        Me.Controls.Add(Me.txtMarginL)
        Me.Controls.Add(Me.cmdPrintDlg)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.chkPrintInColor)
        Me.Controls.Add(Me.picHint)
        Me.Controls.Add(Me.lblMarginT)
        Me.Controls.Add(Me.lblMarginL)
        Me.Controls.Add(Me.lblMargin)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrinter"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMarginLUnit As System.Windows.Forms.Label
    Friend WithEvents lblMarginRUnit As System.Windows.Forms.Label
    Friend WithEvents lblMarginBUnit As System.Windows.Forms.Label
    Friend WithEvents lblMarginTUnit As System.Windows.Forms.Label
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
#End Region 
End Class
