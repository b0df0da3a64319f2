<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCrosswordCreate
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Public WithEvents picPreview As System.Windows.Forms.PictureBox
    Public WithEvents lblCalc As System.Windows.Forms.Label
    Public WithEvents lblColBest As System.Windows.Forms.Label
    Public WithEvents lblColCur As System.Windows.Forms.Label
    Public WithEvents lblCrossingsBest As System.Windows.Forms.Label
    Public WithEvents lblFieldCountBest As System.Windows.Forms.Label
    Public WithEvents lblAttemptBest As System.Windows.Forms.Label
    Public WithEvents lblEnteredBest As System.Windows.Forms.Label
    Public WithEvents lblCalcInfo As System.Windows.Forms.Label
    Public WithEvents lblEnteredCur As System.Windows.Forms.Label
    Public WithEvents lblAttemptCapt As System.Windows.Forms.Label
    Public WithEvents lblAttemptCur As System.Windows.Forms.Label
    Public WithEvents lblFieldCountCur As System.Windows.Forms.Label
    Public WithEvents lblFieldCountCapt As System.Windows.Forms.Label
    Public WithEvents lblCrossingsCur As System.Windows.Forms.Label
    Public WithEvents lblCrossingsCapt As System.Windows.Forms.Label
    Public WithEvents lblEnteredCapt As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents bgwCrossword As System.ComponentModel.BackgroundWorker
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.picPreview = New System.Windows.Forms.PictureBox
        Me.lblCalc = New System.Windows.Forms.Label
        Me.lblColBest = New System.Windows.Forms.Label
        Me.lblColCur = New System.Windows.Forms.Label
        Me.lblCrossingsBest = New System.Windows.Forms.Label
        Me.lblFieldCountBest = New System.Windows.Forms.Label
        Me.lblAttemptBest = New System.Windows.Forms.Label
        Me.lblEnteredBest = New System.Windows.Forms.Label
        Me.lblCalcInfo = New System.Windows.Forms.Label
        Me.lblEnteredCur = New System.Windows.Forms.Label
        Me.lblAttemptCapt = New System.Windows.Forms.Label
        Me.lblAttemptCur = New System.Windows.Forms.Label
        Me.lblFieldCountCur = New System.Windows.Forms.Label
        Me.lblFieldCountCapt = New System.Windows.Forms.Label
        Me.lblCrossingsCur = New System.Windows.Forms.Label
        Me.lblCrossingsCapt = New System.Windows.Forms.Label
        Me.lblEnteredCapt = New System.Windows.Forms.Label
        Me.cmdStart = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.bgwCrossword = New System.ComponentModel.BackgroundWorker
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picPreview
        '
        Me.picPreview.BackColor = System.Drawing.SystemColors.Highlight
        Me.picPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picPreview.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.picPreview.Location = New System.Drawing.Point(280, 16)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPreview.Size = New System.Drawing.Size(184, 208)
        Me.picPreview.TabIndex = 106
        Me.picPreview.TabStop = False
        '
        'lblCalc
        '
        Me.lblCalc.AutoSize = True
        Me.lblCalc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCalc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalc.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCalc.Location = New System.Drawing.Point(16, 16)
        Me.lblCalc.Name = "lblCalc"
        Me.lblCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalc.Size = New System.Drawing.Size(276, 21)
        Me.lblCalc.TabIndex = 0
        Me.lblCalc.Text = "Berechnung des Rätsels§00471§"
        '
        'lblColBest
        '
        Me.lblColBest.AutoSize = True
        Me.lblColBest.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColBest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColBest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColBest.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColBest.Location = New System.Drawing.Point(216, 56)
        Me.lblColBest.Name = "lblColBest"
        Me.lblColBest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColBest.Size = New System.Drawing.Size(160, 16)
        Me.lblColBest.TabIndex = 2
        Me.lblColBest.Text = "bester {{Versuch}}§00472§"
        '
        'lblColCur
        '
        Me.lblColCur.AutoSize = True
        Me.lblColCur.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColCur.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColCur.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColCur.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColCur.Location = New System.Drawing.Point(152, 56)
        Me.lblColCur.Name = "lblColCur"
        Me.lblColCur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColCur.Size = New System.Drawing.Size(173, 16)
        Me.lblColCur.TabIndex = 1
        Me.lblColCur.Text = "aktuell{{er Versuch}}§00473§"
        '
        'lblCrossingsBest
        '
        Me.lblCrossingsBest.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrossingsBest.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrossingsBest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCrossingsBest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrossingsBest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrossingsBest.Location = New System.Drawing.Point(216, 128)
        Me.lblCrossingsBest.Name = "lblCrossingsBest"
        Me.lblCrossingsBest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCrossingsBest.Size = New System.Drawing.Size(57, 19)
        Me.lblCrossingsBest.TabIndex = 11
        Me.lblCrossingsBest.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFieldCountBest
        '
        Me.lblFieldCountBest.BackColor = System.Drawing.SystemColors.Control
        Me.lblFieldCountBest.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFieldCountBest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFieldCountBest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFieldCountBest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldCountBest.Location = New System.Drawing.Point(216, 152)
        Me.lblFieldCountBest.Name = "lblFieldCountBest"
        Me.lblFieldCountBest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFieldCountBest.Size = New System.Drawing.Size(57, 19)
        Me.lblFieldCountBest.TabIndex = 14
        Me.lblFieldCountBest.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAttemptBest
        '
        Me.lblAttemptBest.BackColor = System.Drawing.SystemColors.Control
        Me.lblAttemptBest.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAttemptBest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAttemptBest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttemptBest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAttemptBest.Location = New System.Drawing.Point(216, 80)
        Me.lblAttemptBest.Name = "lblAttemptBest"
        Me.lblAttemptBest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAttemptBest.Size = New System.Drawing.Size(57, 19)
        Me.lblAttemptBest.TabIndex = 5
        Me.lblAttemptBest.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEnteredBest
        '
        Me.lblEnteredBest.BackColor = System.Drawing.SystemColors.Control
        Me.lblEnteredBest.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEnteredBest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEnteredBest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnteredBest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEnteredBest.Location = New System.Drawing.Point(216, 104)
        Me.lblEnteredBest.Name = "lblEnteredBest"
        Me.lblEnteredBest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnteredBest.Size = New System.Drawing.Size(57, 19)
        Me.lblEnteredBest.TabIndex = 8
        Me.lblEnteredBest.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCalcInfo
        '
        Me.lblCalcInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCalcInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalcInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCalcInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCalcInfo.Location = New System.Drawing.Point(16, 232)
        Me.lblCalcInfo.Name = "lblCalcInfo"
        Me.lblCalcInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalcInfo.Size = New System.Drawing.Size(448, 48)
        Me.lblCalcInfo.TabIndex = 15
        Me.lblCalcInfo.Text = "#"
        Me.lblCalcInfo.Visible = False
        '
        'lblEnteredCur
        '
        Me.lblEnteredCur.BackColor = System.Drawing.SystemColors.Control
        Me.lblEnteredCur.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEnteredCur.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEnteredCur.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnteredCur.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEnteredCur.Location = New System.Drawing.Point(152, 104)
        Me.lblEnteredCur.Name = "lblEnteredCur"
        Me.lblEnteredCur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnteredCur.Size = New System.Drawing.Size(57, 19)
        Me.lblEnteredCur.TabIndex = 7
        Me.lblEnteredCur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAttemptCapt
        '
        Me.lblAttemptCapt.AutoSize = True
        Me.lblAttemptCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAttemptCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAttemptCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttemptCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAttemptCapt.Location = New System.Drawing.Point(16, 80)
        Me.lblAttemptCapt.Name = "lblAttemptCapt"
        Me.lblAttemptCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAttemptCapt.Size = New System.Drawing.Size(168, 16)
        Me.lblAttemptCapt.TabIndex = 3
        Me.lblAttemptCapt.Text = "Versuchs-Nummer:§00474§"
        '
        'lblAttemptCur
        '
        Me.lblAttemptCur.BackColor = System.Drawing.SystemColors.Control
        Me.lblAttemptCur.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAttemptCur.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAttemptCur.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttemptCur.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAttemptCur.Location = New System.Drawing.Point(152, 80)
        Me.lblAttemptCur.Name = "lblAttemptCur"
        Me.lblAttemptCur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAttemptCur.Size = New System.Drawing.Size(57, 19)
        Me.lblAttemptCur.TabIndex = 4
        Me.lblAttemptCur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFieldCountCur
        '
        Me.lblFieldCountCur.BackColor = System.Drawing.SystemColors.Control
        Me.lblFieldCountCur.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFieldCountCur.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFieldCountCur.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFieldCountCur.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldCountCur.Location = New System.Drawing.Point(152, 152)
        Me.lblFieldCountCur.Name = "lblFieldCountCur"
        Me.lblFieldCountCur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFieldCountCur.Size = New System.Drawing.Size(57, 19)
        Me.lblFieldCountCur.TabIndex = 13
        Me.lblFieldCountCur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFieldCountCapt
        '
        Me.lblFieldCountCapt.AutoSize = True
        Me.lblFieldCountCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFieldCountCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFieldCountCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFieldCountCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFieldCountCapt.Location = New System.Drawing.Point(16, 152)
        Me.lblFieldCountCapt.Name = "lblFieldCountCapt"
        Me.lblFieldCountCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFieldCountCapt.Size = New System.Drawing.Size(120, 16)
        Me.lblFieldCountCapt.TabIndex = 12
        Me.lblFieldCountCapt.Text = "Feldgröße:§00475§"
        '
        'lblCrossingsCur
        '
        Me.lblCrossingsCur.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrossingsCur.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrossingsCur.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCrossingsCur.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrossingsCur.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrossingsCur.Location = New System.Drawing.Point(152, 128)
        Me.lblCrossingsCur.Name = "lblCrossingsCur"
        Me.lblCrossingsCur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCrossingsCur.Size = New System.Drawing.Size(57, 19)
        Me.lblCrossingsCur.TabIndex = 10
        Me.lblCrossingsCur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCrossingsCapt
        '
        Me.lblCrossingsCapt.AutoSize = True
        Me.lblCrossingsCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCrossingsCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCrossingsCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrossingsCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCrossingsCapt.Location = New System.Drawing.Point(16, 128)
        Me.lblCrossingsCapt.Name = "lblCrossingsCapt"
        Me.lblCrossingsCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCrossingsCapt.Size = New System.Drawing.Size(168, 16)
        Me.lblCrossingsCapt.TabIndex = 9
        Me.lblCrossingsCapt.Text = "Überschneidungen:§00476§"
        '
        'lblEnteredCapt
        '
        Me.lblEnteredCapt.AutoSize = True
        Me.lblEnteredCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEnteredCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEnteredCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnteredCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEnteredCapt.Location = New System.Drawing.Point(16, 104)
        Me.lblEnteredCapt.Name = "lblEnteredCapt"
        Me.lblEnteredCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnteredCapt.Size = New System.Drawing.Size(171, 16)
        Me.lblEnteredCapt.TabIndex = 6
        Me.lblEnteredCapt.Text = "Wörter eingetragen:§00477§"
        '
        'cmdStart
        '
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Location = New System.Drawing.Point(312, 288)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(152, 24)
        Me.cmdStart.TabIndex = 17
        Me.cmdStart.Text = "Rätsel anzeigen§00478§"
        Me.cmdStart.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(16, 288)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(128, 24)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "Abbrechen§00488§"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'bgwCrossword
        '
        Me.bgwCrossword.WorkerReportsProgress = True
        Me.bgwCrossword.WorkerSupportsCancellation = True
        '
        'frmCrosswordCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(477, 323)
        Me.Controls.Add(Me.picPreview)
        Me.Controls.Add(Me.lblColBest)
        Me.Controls.Add(Me.lblCrossingsBest)
        Me.Controls.Add(Me.lblFieldCountBest)
        Me.Controls.Add(Me.lblAttemptBest)
        Me.Controls.Add(Me.lblEnteredBest)
        Me.Controls.Add(Me.lblCrossingsCur)
        Me.Controls.Add(Me.lblFieldCountCur)
        Me.Controls.Add(Me.lblEnteredCur)
        Me.Controls.Add(Me.lblAttemptCur)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.lblCalc)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblColCur)
        Me.Controls.Add(Me.lblEnteredCapt)
        Me.Controls.Add(Me.lblCrossingsCapt)
        Me.Controls.Add(Me.lblFieldCountCapt)
        Me.Controls.Add(Me.lblCalcInfo)
        Me.Controls.Add(Me.lblAttemptCapt)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCrosswordCreate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
