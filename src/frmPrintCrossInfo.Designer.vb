<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintCrossInfo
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDataTransfer = New System.Windows.Forms.Label
        Me.picStatus = New System.Windows.Forms.PictureBox
        Me.cmdPrintQuestions = New System.Windows.Forms.Button
        Me.cmdPrintField = New System.Windows.Forms.Button
        Me.lblPagesVocsPrinted = New System.Windows.Forms.Label
        Me.cmdCancelPrint = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.pdocQuestions = New System.Drawing.Printing.PrintDocument
        Me.pdocField = New System.Drawing.Printing.PrintDocument
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDataTransfer
        '
        Me.lblDataTransfer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDataTransfer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataTransfer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataTransfer.ForeColor = System.Drawing.Color.White
        Me.lblDataTransfer.Location = New System.Drawing.Point(16, 128)
        Me.lblDataTransfer.Name = "lblDataTransfer"
        Me.lblDataTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataTransfer.Size = New System.Drawing.Size(304, 48)
        Me.lblDataTransfer.TabIndex = 4
        Me.lblDataTransfer.Text = "#"
        Me.lblDataTransfer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDataTransfer.Visible = False
        '
        'picStatus
        '
        Me.picStatus.BackColor = System.Drawing.SystemColors.Control
        Me.picStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.picStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picStatus.Location = New System.Drawing.Point(16, 64)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picStatus.Size = New System.Drawing.Size(200, 25)
        Me.picStatus.TabIndex = 185
        Me.picStatus.TabStop = False
        Me.picStatus.Visible = False
        '
        'cmdPrintQuestions
        '
        Me.cmdPrintQuestions.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrintQuestions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintQuestions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintQuestions.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrintQuestions.Location = New System.Drawing.Point(176, 16)
        Me.cmdPrintQuestions.Name = "cmdPrintQuestions"
        Me.cmdPrintQuestions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintQuestions.Size = New System.Drawing.Size(144, 33)
        Me.cmdPrintQuestions.TabIndex = 1
        Me.cmdPrintQuestions.Text = "Fragen &drucken§02932§"
        Me.cmdPrintQuestions.UseVisualStyleBackColor = False
        '
        'cmdPrintField
        '
        Me.cmdPrintField.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrintField.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintField.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintField.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrintField.Location = New System.Drawing.Point(16, 16)
        Me.cmdPrintField.Name = "cmdPrintField"
        Me.cmdPrintField.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintField.Size = New System.Drawing.Size(152, 32)
        Me.cmdPrintField.TabIndex = 0
        Me.cmdPrintField.Text = "&Rätsel drucken§02933§"
        Me.cmdPrintField.UseVisualStyleBackColor = False
        '
        'lblPagesVocsPrinted
        '
        Me.lblPagesVocsPrinted.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPagesVocsPrinted.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPagesVocsPrinted.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPagesVocsPrinted.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPagesVocsPrinted.Location = New System.Drawing.Point(16, 96)
        Me.lblPagesVocsPrinted.Name = "lblPagesVocsPrinted"
        Me.lblPagesVocsPrinted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPagesVocsPrinted.Size = New System.Drawing.Size(200, 17)
        Me.lblPagesVocsPrinted.TabIndex = 3
        '
        'cmdCancelPrint
        '
        Me.cmdCancelPrint.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancelPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelPrint.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancelPrint.Location = New System.Drawing.Point(224, 64)
        Me.cmdCancelPrint.Name = "cmdCancelPrint"
        Me.cmdCancelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelPrint.Size = New System.Drawing.Size(96, 24)
        Me.cmdCancelPrint.TabIndex = 2
        Me.cmdCancelPrint.Text = "&Abbrechen§02934§"
        Me.cmdCancelPrint.UseVisualStyleBackColor = False
        Me.cmdCancelPrint.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(224, 96)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 24)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "S&chließen§02935§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmPrintCrossInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(347, 195)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblDataTransfer)
        Me.Controls.Add(Me.picStatus)
        Me.Controls.Add(Me.cmdPrintQuestions)
        Me.Controls.Add(Me.cmdPrintField)
        Me.Controls.Add(Me.lblPagesVocsPrinted)
        Me.Controls.Add(Me.cmdCancelPrint)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintCrossInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblDataTransfer As System.Windows.Forms.Label
    Friend WithEvents picStatus As System.Windows.Forms.PictureBox
    Friend WithEvents cmdPrintQuestions As System.Windows.Forms.Button
    Friend WithEvents cmdPrintField As System.Windows.Forms.Button
    Friend WithEvents lblPagesVocsPrinted As System.Windows.Forms.Label
    Friend WithEvents cmdCancelPrint As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents pdocQuestions As System.Drawing.Printing.PrintDocument
    Friend WithEvents pdocField As System.Drawing.Printing.PrintDocument
End Class
