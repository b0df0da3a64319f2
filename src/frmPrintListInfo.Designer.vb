<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintListInfo
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
    Public WithEvents picStatus As System.Windows.Forms.PictureBox
    Public WithEvents lblPrinting As System.Windows.Forms.Label
    Public WithEvents lblPagesPrinted As System.Windows.Forms.Label
    Public WithEvents lblVocsPrinted As System.Windows.Forms.Label
    Public WithEvents lblPages As System.Windows.Forms.Label
    Public WithEvents lblVocs As System.Windows.Forms.Label
    Public WithEvents pnlPrinting As System.Windows.Forms.Panel
    Public WithEvents txtToPage As System.Windows.Forms.TextBox
    Public WithEvents txtFromPage As System.Windows.Forms.TextBox
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents picHint As System.Windows.Forms.PictureBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblPageRange As System.Windows.Forms.Label
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlPrinting = New System.Windows.Forms.Panel
        Me.picStatus = New System.Windows.Forms.PictureBox
        Me.lblPagesPrinted = New System.Windows.Forms.Label
        Me.lblVocsPrinted = New System.Windows.Forms.Label
        Me.lblPages = New System.Windows.Forms.Label
        Me.lblVocs = New System.Windows.Forms.Label
        Me.lblPrinting = New System.Windows.Forms.Label
        Me.txtToPage = New System.Windows.Forms.TextBox
        Me.txtFromPage = New System.Windows.Forms.TextBox
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.picHint = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPageRange = New System.Windows.Forms.Label
        Me.pdocList = New System.Drawing.Printing.PrintDocument
        Me.pnlPrinting.SuspendLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlPrinting
        '
        Me.pnlPrinting.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlPrinting.Controls.Add(Me.picStatus)
        Me.pnlPrinting.Controls.Add(Me.lblPagesPrinted)
        Me.pnlPrinting.Controls.Add(Me.lblVocsPrinted)
        Me.pnlPrinting.Controls.Add(Me.lblPages)
        Me.pnlPrinting.Controls.Add(Me.lblVocs)
        Me.pnlPrinting.Controls.Add(Me.lblPrinting)
        Me.pnlPrinting.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlPrinting.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPrinting.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlPrinting.Location = New System.Drawing.Point(16, 80)
        Me.pnlPrinting.Name = "pnlPrinting"
        Me.pnlPrinting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlPrinting.Size = New System.Drawing.Size(321, 57)
        Me.pnlPrinting.TabIndex = 6
        Me.pnlPrinting.Visible = False
        '
        'picStatus
        '
        Me.picStatus.BackColor = System.Drawing.SystemColors.Window
        Me.picStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.picStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picStatus.Location = New System.Drawing.Point(0, 32)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picStatus.Size = New System.Drawing.Size(193, 17)
        Me.picStatus.TabIndex = 8
        Me.picStatus.TabStop = False
        '
        'lblPagesPrinted
        '
        Me.lblPagesPrinted.BackColor = System.Drawing.SystemColors.Window
        Me.lblPagesPrinted.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPagesPrinted.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPagesPrinted.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPagesPrinted.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPagesPrinted.Location = New System.Drawing.Point(264, 32)
        Me.lblPagesPrinted.Name = "lblPagesPrinted"
        Me.lblPagesPrinted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPagesPrinted.Size = New System.Drawing.Size(57, 17)
        Me.lblPagesPrinted.TabIndex = 12
        Me.lblPagesPrinted.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVocsPrinted
        '
        Me.lblVocsPrinted.BackColor = System.Drawing.SystemColors.Window
        Me.lblVocsPrinted.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVocsPrinted.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocsPrinted.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocsPrinted.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblVocsPrinted.Location = New System.Drawing.Point(200, 32)
        Me.lblVocsPrinted.Name = "lblVocsPrinted"
        Me.lblVocsPrinted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocsPrinted.Size = New System.Drawing.Size(57, 17)
        Me.lblVocsPrinted.TabIndex = 10
        Me.lblVocsPrinted.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPages
        '
        Me.lblPages.AutoSize = True
        Me.lblPages.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPages.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPages.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPages.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPages.Location = New System.Drawing.Point(264, 14)
        Me.lblPages.Name = "lblPages"
        Me.lblPages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPages.Size = New System.Drawing.Size(82, 14)
        Me.lblPages.TabIndex = 11
        Me.lblPages.Text = "Seiten:§02992§"
        '
        'lblVocs
        '
        Me.lblVocs.AutoSize = True
        Me.lblVocs.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocs.Location = New System.Drawing.Point(200, 14)
        Me.lblVocs.Name = "lblVocs"
        Me.lblVocs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocs.Size = New System.Drawing.Size(13, 14)
        Me.lblVocs.TabIndex = 9
        Me.lblVocs.Text = "#"
        '
        'lblPrinting
        '
        Me.lblPrinting.AutoSize = True
        Me.lblPrinting.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPrinting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrinting.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrinting.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPrinting.Location = New System.Drawing.Point(0, 16)
        Me.lblPrinting.Name = "lblPrinting"
        Me.lblPrinting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrinting.Size = New System.Drawing.Size(92, 14)
        Me.lblPrinting.TabIndex = 7
        Me.lblPrinting.Text = "Drucken:§02994§"
        '
        'txtToPage
        '
        Me.txtToPage.AcceptsReturn = True
        Me.txtToPage.BackColor = System.Drawing.SystemColors.Window
        Me.txtToPage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtToPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToPage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtToPage.Location = New System.Drawing.Point(96, 48)
        Me.txtToPage.MaxLength = 0
        Me.txtToPage.Name = "txtToPage"
        Me.txtToPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtToPage.Size = New System.Drawing.Size(57, 22)
        Me.txtToPage.TabIndex = 3
        Me.txtToPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFromPage
        '
        Me.txtFromPage.AcceptsReturn = True
        Me.txtFromPage.BackColor = System.Drawing.SystemColors.Window
        Me.txtFromPage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFromPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFromPage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFromPage.Location = New System.Drawing.Point(16, 48)
        Me.txtFromPage.MaxLength = 0
        Me.txtFromPage.Name = "txtFromPage"
        Me.txtFromPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFromPage.Size = New System.Drawing.Size(57, 22)
        Me.txtFromPage.TabIndex = 1
        Me.txtFromPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrint.Location = New System.Drawing.Point(168, 48)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(80, 25)
        Me.cmdPrint.TabIndex = 4
        Me.cmdPrint.Text = "&Drucken§02995§"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(256, 48)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 25)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "S&chließen§02996§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(256, 48)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Abbrechen§02997§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.cmdCancel.Visible = False
        '
        'picHint
        '
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Location = New System.Drawing.Point(336, 0)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 14
        Me.picHint.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label2.Location = New System.Drawing.Point(72, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(25, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "-"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPageRange
        '
        Me.lblPageRange.AutoSize = True
        Me.lblPageRange.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPageRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPageRange.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPageRange.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPageRange.Location = New System.Drawing.Point(16, 16)
        Me.lblPageRange.Name = "lblPageRange"
        Me.lblPageRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPageRange.Size = New System.Drawing.Size(183, 19)
        Me.lblPageRange.TabIndex = 0
        Me.lblPageRange.Text = "&Seitenbereich:§02998§"
        '
        'frmPrintListInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(354, 154)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.pnlPrinting)
        Me.Controls.Add(Me.txtToPage)
        Me.Controls.Add(Me.txtFromPage)
        Me.Controls.Add(Me.picHint)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblPageRange)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(93, 198)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintListInfo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.pnlPrinting.ResumeLayout(False)
        Me.pnlPrinting.PerformLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pdocList As System.Drawing.Printing.PrintDocument
End Class
