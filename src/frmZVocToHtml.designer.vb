<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZVocToHtml
#Region "Vom Windows Form Designer generierter Code"

    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.cmdStartWebDir = New System.Windows.Forms.Button
        Me.cmdEnd = New System.Windows.Forms.Button
        Me.cmdStart = New System.Windows.Forms.Button
        Me.chkContinue = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblLin1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblnVoc = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblStatusCapt = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblFileName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdVocFolder = New System.Windows.Forms.Button
        Me.txtVocFolder = New System.Windows.Forms.TextBox
        Me.lblVocFolder = New System.Windows.Forms.Label
        Me.lstVoc = New System.Windows.Forms.ListBox
        Me.lstWebDir = New System.Windows.Forms.ListBox
        Me.cmdWebDirPath = New System.Windows.Forms.Button
        Me.txtWebDirPath = New System.Windows.Forms.TextBox
        Me.lblWebDirPath = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cboLocation
        '
        Me.cboLocation.BackColor = System.Drawing.SystemColors.Window
        Me.cboLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLocation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLocation.Location = New System.Drawing.Point(504, 464)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLocation.Size = New System.Drawing.Size(185, 22)
        Me.cboLocation.TabIndex = 20
        '
        'cmdStartWebDir
        '
        Me.cmdStartWebDir.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStartWebDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartWebDir.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStartWebDir.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStartWebDir.Location = New System.Drawing.Point(504, 496)
        Me.cmdStartWebDir.Name = "cmdStartWebDir"
        Me.cmdStartWebDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStartWebDir.Size = New System.Drawing.Size(185, 33)
        Me.cmdStartWebDir.TabIndex = 21
        Me.cmdStartWebDir.Text = "webdir.dat erstellen§§§§"
        Me.cmdStartWebDir.UseVisualStyleBackColor = False
        '
        'cmdEnd
        '
        Me.cmdEnd.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEnd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdEnd.Location = New System.Drawing.Point(504, 216)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEnd.Size = New System.Drawing.Size(185, 33)
        Me.cmdEnd.TabIndex = 12
        Me.cmdEnd.Text = "Programm beenden§§§§"
        Me.cmdEnd.UseVisualStyleBackColor = False
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStart.Location = New System.Drawing.Point(504, 176)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(185, 33)
        Me.cmdStart.TabIndex = 11
        Me.cmdStart.Text = "Umwandlung beginnen§§§§"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'chkContinue
        '
        Me.chkContinue.AutoSize = True
        Me.chkContinue.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkContinue.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkContinue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkContinue.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkContinue.Location = New System.Drawing.Point(504, 144)
        Me.chkContinue.Name = "chkContinue"
        Me.chkContinue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkContinue.Size = New System.Drawing.Size(204, 18)
        Me.chkContinue.TabIndex = 10
        Me.chkContinue.Text = "Automatisch zur nächsten Datei§§§§"
        Me.chkContinue.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label4.Location = New System.Drawing.Point(504, 440)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(222, 14)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Speicherort der vp2-Dateien im Internet:§§§§"
        '
        'lblLin1
        '
        Me.lblLin1.BackColor = System.Drawing.SystemColors.HighlightText
        Me.lblLin1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLin1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLin1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblLin1.Location = New System.Drawing.Point(24, 264)
        Me.lblLin1.Name = "lblLin1"
        Me.lblLin1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLin1.Size = New System.Drawing.Size(664, 1)
        Me.lblLin1.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label3.Location = New System.Drawing.Point(24, 280)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(507, 14)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "webdir.dat erstellen (Verzeichnis muss .vt2- und .vp2-Dateien enthalten; außerdem" & _
            " ""Data\DpM.txt"")§§§§"
        '
        'lblnVoc
        '
        Me.lblnVoc.BackColor = System.Drawing.SystemColors.Window
        Me.lblnVoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblnVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblnVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnVoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblnVoc.Location = New System.Drawing.Point(504, 88)
        Me.lblnVoc.Name = "lblnVoc"
        Me.lblnVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblnVoc.Size = New System.Drawing.Size(89, 17)
        Me.lblnVoc.TabIndex = 7
        Me.lblnVoc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Window
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(600, 88)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(89, 17)
        Me.lblStatus.TabIndex = 9
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStatusCapt
        '
        Me.lblStatusCapt.AutoSize = True
        Me.lblStatusCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatusCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatusCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatusCapt.Location = New System.Drawing.Point(600, 72)
        Me.lblStatusCapt.Name = "lblStatusCapt"
        Me.lblStatusCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatusCapt.Size = New System.Drawing.Size(65, 14)
        Me.lblStatusCapt.TabIndex = 8
        Me.lblStatusCapt.Text = "Status:§§§§"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label2.Location = New System.Drawing.Point(504, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(92, 14)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Vokabelzahl:§§§§"
        '
        'lblFileName
        '
        Me.lblFileName.BackColor = System.Drawing.SystemColors.Window
        Me.lblFileName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFileName.Location = New System.Drawing.Point(504, 48)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileName.Size = New System.Drawing.Size(185, 17)
        Me.lblFileName.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label1.Location = New System.Drawing.Point(504, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(84, 14)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Dateiname:§§§§"
        '
        'cmdVocFolder
        '
        Me.cmdVocFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVocFolder.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdVocFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVocFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVocFolder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdVocFolder.Location = New System.Drawing.Point(456, 23)
        Me.cmdVocFolder.Name = "cmdVocFolder"
        Me.cmdVocFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVocFolder.Size = New System.Drawing.Size(32, 22)
        Me.cmdVocFolder.TabIndex = 2
        Me.cmdVocFolder.Text = "..."
        Me.cmdVocFolder.UseVisualStyleBackColor = False
        '
        'txtVocFolder
        '
        Me.txtVocFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVocFolder.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtVocFolder.Location = New System.Drawing.Point(96, 24)
        Me.txtVocFolder.Name = "txtVocFolder"
        Me.txtVocFolder.Size = New System.Drawing.Size(352, 20)
        Me.txtVocFolder.TabIndex = 1
        '
        'lblVocFolder
        '
        Me.lblVocFolder.AutoSize = True
        Me.lblVocFolder.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblVocFolder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocFolder.Location = New System.Drawing.Point(24, 24)
        Me.lblVocFolder.Name = "lblVocFolder"
        Me.lblVocFolder.Size = New System.Drawing.Size(86, 14)
        Me.lblVocFolder.TabIndex = 0
        Me.lblVocFolder.Text = "Ordner:§07224§"
        '
        'lstVoc
        '
        Me.lstVoc.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstVoc.FormattingEnabled = True
        Me.lstVoc.ItemHeight = 14
        Me.lstVoc.Location = New System.Drawing.Point(96, 48)
        Me.lstVoc.Name = "lstVoc"
        Me.lstVoc.Size = New System.Drawing.Size(224, 200)
        Me.lstVoc.TabIndex = 3
        '
        'lstWebDir
        '
        Me.lstWebDir.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstWebDir.FormattingEnabled = True
        Me.lstWebDir.ItemHeight = 14
        Me.lstWebDir.Location = New System.Drawing.Point(96, 328)
        Me.lstWebDir.Name = "lstWebDir"
        Me.lstWebDir.Size = New System.Drawing.Size(224, 200)
        Me.lstWebDir.TabIndex = 18
        '
        'cmdWebDirPath
        '
        Me.cmdWebDirPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdWebDirPath.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdWebDirPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWebDirPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWebDirPath.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdWebDirPath.Location = New System.Drawing.Point(456, 303)
        Me.cmdWebDirPath.Name = "cmdWebDirPath"
        Me.cmdWebDirPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWebDirPath.Size = New System.Drawing.Size(32, 22)
        Me.cmdWebDirPath.TabIndex = 17
        Me.cmdWebDirPath.Text = "..."
        Me.cmdWebDirPath.UseVisualStyleBackColor = False
        '
        'txtWebDirPath
        '
        Me.txtWebDirPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWebDirPath.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtWebDirPath.Location = New System.Drawing.Point(96, 304)
        Me.txtWebDirPath.Name = "txtWebDirPath"
        Me.txtWebDirPath.Size = New System.Drawing.Size(352, 20)
        Me.txtWebDirPath.TabIndex = 16
        '
        'lblWebDirPath
        '
        Me.lblWebDirPath.AutoSize = True
        Me.lblWebDirPath.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblWebDirPath.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWebDirPath.Location = New System.Drawing.Point(24, 304)
        Me.lblWebDirPath.Name = "lblWebDirPath"
        Me.lblWebDirPath.Size = New System.Drawing.Size(86, 14)
        Me.lblWebDirPath.TabIndex = 15
        Me.lblWebDirPath.Text = "Ordner:§07225§"
        '
        'frmZVocToHtml
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(716, 540)
        Me.Controls.Add(Me.lstWebDir)
        Me.Controls.Add(Me.cmdWebDirPath)
        Me.Controls.Add(Me.txtWebDirPath)
        Me.Controls.Add(Me.lblWebDirPath)
        Me.Controls.Add(Me.lstVoc)
        Me.Controls.Add(Me.cmdVocFolder)
        Me.Controls.Add(Me.txtVocFolder)
        Me.Controls.Add(Me.lblVocFolder)
        Me.Controls.Add(Me.cboLocation)
        Me.Controls.Add(Me.cmdStartWebDir)
        Me.Controls.Add(Me.cmdEnd)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.chkContinue)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblLin1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblnVoc)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblStatusCapt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZVocToHtml"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cboLocation As System.Windows.Forms.ComboBox
    Public WithEvents cmdStartWebDir As System.Windows.Forms.Button
    Public WithEvents cmdEnd As System.Windows.Forms.Button
    Public WithEvents cmdStart As System.Windows.Forms.Button
    Public WithEvents chkContinue As System.Windows.Forms.CheckBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents lblLin1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblnVoc As System.Windows.Forms.Label
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents lblStatusCapt As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblFileName As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmdVocFolder As System.Windows.Forms.Button
    Friend WithEvents txtVocFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblVocFolder As System.Windows.Forms.Label
    Friend WithEvents lstVoc As System.Windows.Forms.ListBox
    Friend WithEvents lstWebDir As System.Windows.Forms.ListBox
    Public WithEvents cmdWebDirPath As System.Windows.Forms.Button
    Friend WithEvents txtWebDirPath As System.Windows.Forms.TextBox
    Friend WithEvents lblWebDirPath As System.Windows.Forms.Label
#End Region
End Class
