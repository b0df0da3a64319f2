<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZWavList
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
    Public WithEvents cmdEnd As System.Windows.Forms.Button
    Public WithEvents cmdStart As System.Windows.Forms.Button
    Public WithEvents txtDestPathFile As System.Windows.Forms.TextBox
    Public WithEvents txtSrcPathFile As System.Windows.Forms.TextBox
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents lblTask As System.Windows.Forms.Label
    Public WithEvents lblDestPathFile As System.Windows.Forms.Label
    Public WithEvents lblSrcPathFile As System.Windows.Forms.Label
    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdEnd = New System.Windows.Forms.Button
        Me.cmdStart = New System.Windows.Forms.Button
        Me.txtDestPathFile = New System.Windows.Forms.TextBox
        Me.txtSrcPathFile = New System.Windows.Forms.TextBox
        Me.lblPerc = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblTask = New System.Windows.Forms.Label
        Me.lblDestPathFile = New System.Windows.Forms.Label
        Me.lblSrcPathFile = New System.Windows.Forms.Label
        Me.SuspendLayout()

        '
        'cmdEnd
        '
        Me.cmdEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEnd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEnd.Location = New System.Drawing.Point(280, 80)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEnd.Size = New System.Drawing.Size(161, 25)
        Me.cmdEnd.TabIndex = 5
        Me.cmdEnd.Text = "Programm be&enden§§§§"
        Me.cmdEnd.UseVisualStyleBackColor = False
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Location = New System.Drawing.Point(88, 80)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(161, 25)
        Me.cmdStart.TabIndex = 4
        Me.cmdStart.Text = "Umwandlung &starten§§§§"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'txtDestPathFile
        '
        Me.txtDestPathFile.AcceptsReturn = True
        Me.txtDestPathFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtDestPathFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDestPathFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDestPathFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDestPathFile.Location = New System.Drawing.Point(88, 48)
        Me.txtDestPathFile.MaxLength = 0
        Me.txtDestPathFile.Name = "txtDestPathFile"
        Me.txtDestPathFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDestPathFile.Size = New System.Drawing.Size(353, 20)
        Me.txtDestPathFile.TabIndex = 2
        Me.txtDestPathFile.Text = "d:\Vokabeltrainer\Arbeit\Wortschätze\Vertonungen\WavList.dat"
        '
        'txtSrcPathFile
        '
        Me.txtSrcPathFile.AcceptsReturn = True
        Me.txtSrcPathFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtSrcPathFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSrcPathFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSrcPathFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSrcPathFile.Location = New System.Drawing.Point(88, 24)
        Me.txtSrcPathFile.MaxLength = 0
        Me.txtSrcPathFile.Name = "txtSrcPathFile"
        Me.txtSrcPathFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSrcPathFile.Size = New System.Drawing.Size(353, 20)
        Me.txtSrcPathFile.TabIndex = 0
        Me.txtSrcPathFile.Text = "d:\Vokabeltrainer\Arbeit\Wortschätze\Vertonungen\Vertonungen.txt"
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.SystemColors.Control
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPerc.Location = New System.Drawing.Point(400, 120)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(41, 17)
        Me.lblPerc.TabIndex = 8
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(312, 120)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(73, 17)
        Me.lblStatus.TabIndex = 7
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTask
        '
        Me.lblTask.BackColor = System.Drawing.SystemColors.Control
        Me.lblTask.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTask.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTask.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTask.Location = New System.Drawing.Point(88, 120)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTask.Size = New System.Drawing.Size(209, 17)
        Me.lblTask.TabIndex = 6
        Me.lblTask.Text = "Bereit.§§§§"
        '
        'lblDestPathFile
        '
        Me.lblDestPathFile.AutoSize = True
        Me.lblDestPathFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblDestPathFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestPathFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDestPathFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDestPathFile.Location = New System.Drawing.Point(16, 48)
        Me.lblDestPathFile.Name = "lblDestPathFile"
        Me.lblDestPathFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestPathFile.Size = New System.Drawing.Size(74, 14)
        Me.lblDestPathFile.TabIndex = 3
        Me.lblDestPathFile.Text = "Zieldatei:§§§§"
        '
        'lblSrcPathFile
        '
        Me.lblSrcPathFile.AutoSize = True
        Me.lblSrcPathFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblSrcPathFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSrcPathFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrcPathFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSrcPathFile.Location = New System.Drawing.Point(16, 24)
        Me.lblSrcPathFile.Name = "lblSrcPathFile"
        Me.lblSrcPathFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSrcPathFile.Size = New System.Drawing.Size(81, 14)
        Me.lblSrcPathFile.TabIndex = 1
        Me.lblSrcPathFile.Text = "Quelldatei:§§§§"
        '
        'frmZWavList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(466, 149)
        Me.Controls.Add(txtDestPathFile)
        Me.Controls.Add(txtSrcPathFile)
        Me.Controls.Add(cmdEnd)
        Me.Controls.Add(cmdStart)
        Me.Controls.Add(lblPerc)
        Me.Controls.Add(lblStatus)
        Me.Controls.Add(lblTask)
        Me.Controls.Add(lblDestPathFile)
        Me.Controls.Add(lblSrcPathFile)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmZWavList"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
