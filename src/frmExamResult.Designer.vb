Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmExamResult
#Region "Windows Form Designer generated code "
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblPointsCapt As System.Windows.Forms.Label
    Public WithEvents lblPoints As System.Windows.Forms.Label
    Public WithEvents lblResult As System.Windows.Forms.Label
    Public WithEvents lblResultTitle As System.Windows.Forms.Label
    Public WithEvents lblResultCapt As System.Windows.Forms.Label
    Public WithEvents lblMarkAvg As System.Windows.Forms.Label
    Public WithEvents lblMarkAvgCapt As System.Windows.Forms.Label
    Public WithEvents lblProgress As System.Windows.Forms.Label
    Public WithEvents lblProgressCapt As System.Windows.Forms.Label
    Public WithEvents lblTasks As System.Windows.Forms.Label
    Public WithEvents lblTasksCapt As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.lblPointsCapt = New System.Windows.Forms.Label()
		Me.lblPoints = New System.Windows.Forms.Label()
		Me.lblResult = New System.Windows.Forms.Label()
		Me.lblResultTitle = New System.Windows.Forms.Label()
		Me.lblResultCapt = New System.Windows.Forms.Label()
		Me.lblMarkAvg = New System.Windows.Forms.Label()
		Me.lblMarkAvgCapt = New System.Windows.Forms.Label()
		Me.lblProgress = New System.Windows.Forms.Label()
		Me.lblProgressCapt = New System.Windows.Forms.Label()
		Me.lblTasks = New System.Windows.Forms.Label()
		Me.lblTasksCapt = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdCancel.Location = New System.Drawing.Point(224, 200)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 33)
		Me.cmdCancel.TabIndex = 0
		Me.cmdCancel.Text = "&OK§01202§"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'lblPointsCapt
		'
		Me.lblPointsCapt.AutoSize = True
		Me.lblPointsCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPointsCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPointsCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPointsCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPointsCapt.Location = New System.Drawing.Point(24, 144)
		Me.lblPointsCapt.Name = "lblPointsCapt"
		Me.lblPointsCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPointsCapt.Size = New System.Drawing.Size(224, 16)
		Me.lblPointsCapt.TabIndex = 8
		Me.lblPointsCapt.Text = "Punktzahl für diese Prüfung:§01203§"
		'
		'lblPoints
		'
		Me.lblPoints.BackColor = System.Drawing.SystemColors.Window
		Me.lblPoints.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPoints.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPoints.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPoints.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPoints.Location = New System.Drawing.Point(232, 142)
		Me.lblPoints.Name = "lblPoints"
		Me.lblPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPoints.Size = New System.Drawing.Size(65, 21)
		Me.lblPoints.TabIndex = 9
		Me.lblPoints.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblResult
		'
		Me.lblResult.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblResult.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblResult.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblResult.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblResult.Location = New System.Drawing.Point(104, 184)
		Me.lblResult.Name = "lblResult"
		Me.lblResult.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblResult.Size = New System.Drawing.Size(118, 41)
		Me.lblResult.TabIndex = 11
		Me.lblResult.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblResultTitle
		'
		Me.lblResultTitle.AutoSize = True
		Me.lblResultTitle.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblResultTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblResultTitle.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblResultTitle.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblResultTitle.Location = New System.Drawing.Point(24, 24)
		Me.lblResultTitle.Name = "lblResultTitle"
		Me.lblResultTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblResultTitle.Size = New System.Drawing.Size(227, 21)
		Me.lblResultTitle.TabIndex = 1
		Me.lblResultTitle.Text = "Prüfungsergebnis§01204§"
		'
		'lblResultCapt
		'
		Me.lblResultCapt.AutoSize = True
		Me.lblResultCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblResultCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblResultCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblResultCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblResultCapt.Location = New System.Drawing.Point(24, 168)
		Me.lblResultCapt.Name = "lblResultCapt"
		Me.lblResultCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblResultCapt.Size = New System.Drawing.Size(136, 16)
		Me.lblResultCapt.TabIndex = 10
		Me.lblResultCapt.Text = "Gesamtnote:§01205§"
		'
		'lblMarkAvg
		'
		Me.lblMarkAvg.BackColor = System.Drawing.SystemColors.Window
		Me.lblMarkAvg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblMarkAvg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMarkAvg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMarkAvg.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblMarkAvg.Location = New System.Drawing.Point(232, 118)
		Me.lblMarkAvg.Name = "lblMarkAvg"
		Me.lblMarkAvg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMarkAvg.Size = New System.Drawing.Size(65, 21)
		Me.lblMarkAvg.TabIndex = 7
		Me.lblMarkAvg.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblMarkAvgCapt
		'
		Me.lblMarkAvgCapt.AutoSize = True
		Me.lblMarkAvgCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMarkAvgCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMarkAvgCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMarkAvgCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMarkAvgCapt.Location = New System.Drawing.Point(24, 120)
		Me.lblMarkAvgCapt.Name = "lblMarkAvgCapt"
		Me.lblMarkAvgCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMarkAvgCapt.Size = New System.Drawing.Size(210, 16)
		Me.lblMarkAvgCapt.TabIndex = 6
		Me.lblMarkAvgCapt.Text = "Anteil richtiger Antworten:§01206§"
		'
		'lblProgress
		'
		Me.lblProgress.BackColor = System.Drawing.SystemColors.Window
		Me.lblProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblProgress.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProgress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProgress.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblProgress.Location = New System.Drawing.Point(232, 94)
		Me.lblProgress.Name = "lblProgress"
		Me.lblProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProgress.Size = New System.Drawing.Size(65, 21)
		Me.lblProgress.TabIndex = 5
		Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblProgressCapt
		'
		Me.lblProgressCapt.AutoSize = True
		Me.lblProgressCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblProgressCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProgressCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProgressCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblProgressCapt.Location = New System.Drawing.Point(24, 96)
		Me.lblProgressCapt.Name = "lblProgressCapt"
		Me.lblProgressCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProgressCapt.Size = New System.Drawing.Size(206, 16)
		Me.lblProgressCapt.TabIndex = 4
		Me.lblProgressCapt.Text = "Davon wurden bearbeitet:§01207§"
		'
		'lblTasks
		'
		Me.lblTasks.BackColor = System.Drawing.SystemColors.Window
		Me.lblTasks.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblTasks.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTasks.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTasks.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblTasks.Location = New System.Drawing.Point(232, 70)
		Me.lblTasks.Name = "lblTasks"
		Me.lblTasks.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTasks.Size = New System.Drawing.Size(65, 21)
		Me.lblTasks.TabIndex = 3
		Me.lblTasks.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblTasksCapt
		'
		Me.lblTasksCapt.AutoSize = True
		Me.lblTasksCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTasksCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTasksCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTasksCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTasksCapt.Location = New System.Drawing.Point(24, 72)
		Me.lblTasksCapt.Name = "lblTasksCapt"
		Me.lblTasksCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTasksCapt.Size = New System.Drawing.Size(185, 16)
		Me.lblTasksCapt.TabIndex = 2
		Me.lblTasksCapt.Text = "Anzahl der Aufgaben:§01208§"
		'
		'frmExamResult
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Highlight
		Me.ClientSize = New System.Drawing.Size(325, 256)
		Me.Controls.Add(lblPoints)
		Me.Controls.Add(lblMarkAvg)
		Me.Controls.Add(lblProgress)
		Me.Controls.Add(lblTasks)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(lblPointsCapt)
		Me.Controls.Add(lblResult)
		Me.Controls.Add(lblResultTitle)
		Me.Controls.Add(lblResultCapt)
		Me.Controls.Add(lblMarkAvgCapt)
		Me.Controls.Add(lblProgressCapt)
		Me.Controls.Add(lblTasksCapt)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmExamResult"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = ""
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
