<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZDownload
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
        Me.lblInfo = New System.Windows.Forms.Label
        Me.cmdStart = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblFile = New System.Windows.Forms.Label
        Me.chkCompressAll = New System.Windows.Forms.CheckBox
        Me.chkCompressCopyDate = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSetCollDate = New System.Windows.Forms.CheckBox
        Me.chkCreatePreviewForAll = New System.Windows.Forms.CheckBox
        Me.cmdConvertPossSizes = New System.Windows.Forms.Button
        Me.cmdTestDataPackExtractVT3 = New System.Windows.Forms.Button
        Me.cmdCreatePreviewVT2 = New System.Windows.Forms.Button
        Me.cmdCreatePreviewVT1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInfo.Location = New System.Drawing.Point(16, 16)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(752, 48)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "#"
        '
        'cmdStart
        '
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdStart.Location = New System.Drawing.Point(16, 176)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(248, 24)
        Me.cmdStart.TabIndex = 1
        Me.cmdStart.Text = "Download-Dateien und -Seiten erstellen§§§§"
        Me.cmdStart.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatus.Location = New System.Drawing.Point(16, 216)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(752, 16)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.Text = "Bereit.§§§§"
        '
        'lblFile
        '
        Me.lblFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblFile.Location = New System.Drawing.Point(16, 232)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(752, 16)
        Me.lblFile.TabIndex = 3
        '
        'chkCompressAll
        '
        Me.chkCompressAll.AutoSize = True
        Me.chkCompressAll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkCompressAll.Location = New System.Drawing.Point(24, 112)
        Me.chkCompressAll.Name = "chkCompressAll"
        Me.chkCompressAll.Size = New System.Drawing.Size(194, 18)
        Me.chkCompressAll.TabIndex = 4
        Me.chkCompressAll.Text = "Alle Dateien neu komprimieren§§§§"
        Me.chkCompressAll.UseVisualStyleBackColor = True
        '
        'chkCompressCopyDate
        '
        Me.chkCompressCopyDate.AutoSize = True
        Me.chkCompressCopyDate.Checked = True
        Me.chkCompressCopyDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCompressCopyDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkCompressCopyDate.Location = New System.Drawing.Point(24, 72)
        Me.chkCompressCopyDate.Name = "chkCompressCopyDate"
        Me.chkCompressCopyDate.Size = New System.Drawing.Size(267, 18)
        Me.chkCompressCopyDate.TabIndex = 17
        Me.chkCompressCopyDate.Text = "Dateidatum in komprimierte Datei übernehmen§§§§"
        Me.chkCompressCopyDate.UseVisualStyleBackColor = True
        '
        'chkSetCollDate
        '
        Me.chkSetCollDate.AutoSize = True
        Me.chkSetCollDate.Checked = True
        Me.chkSetCollDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSetCollDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkSetCollDate.Location = New System.Drawing.Point(24, 92)
        Me.chkSetCollDate.Name = "chkSetCollDate"
        Me.chkSetCollDate.Size = New System.Drawing.Size(345, 18)
        Me.chkSetCollDate.TabIndex = 18
        Me.chkSetCollDate.Text = "Sammlungen erhalten Datum der aktuellsten enthaltenen Datei§§§§"
        Me.chkSetCollDate.UseVisualStyleBackColor = True
        '
        'chkCreatePreviewForAll
        '
        Me.chkCreatePreviewForAll.AutoSize = True
        Me.chkCreatePreviewForAll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkCreatePreviewForAll.Location = New System.Drawing.Point(24, 132)
        Me.chkCreatePreviewForAll.Name = "chkCreatePreviewForAll"
        Me.chkCreatePreviewForAll.Size = New System.Drawing.Size(238, 18)
        Me.chkCreatePreviewForAll.TabIndex = 19
        Me.chkCreatePreviewForAll.Text = "Vorschau für alle Dateien neu erstellen§§§§"
        Me.chkCreatePreviewForAll.UseVisualStyleBackColor = True
        '
        'cmdConvertPossSizes
        '
        Me.cmdConvertPossSizes.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdConvertPossSizes.Location = New System.Drawing.Point(416, 104)
        Me.cmdConvertPossSizes.Name = "cmdConvertPossSizes"
        Me.cmdConvertPossSizes.Size = New System.Drawing.Size(232, 40)
        Me.cmdConvertPossSizes.TabIndex = 20
        Me.cmdConvertPossSizes.Text = "Possible Sizes.txt: Download-Pfade aus Version 1 und 2 umwandeln§§§§"
        Me.cmdConvertPossSizes.UseVisualStyleBackColor = True
        Me.cmdConvertPossSizes.Visible = False
        '
        'cmdTestDataPackExtractVT3
        '
        Me.cmdTestDataPackExtractVT3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdTestDataPackExtractVT3.Location = New System.Drawing.Point(416, 72)
        Me.cmdTestDataPackExtractVT3.Name = "cmdTestDataPackExtractVT3"
        Me.cmdTestDataPackExtractVT3.Size = New System.Drawing.Size(232, 24)
        Me.cmdTestDataPackExtractVT3.TabIndex = 21
        Me.cmdTestDataPackExtractVT3.Text = "clsDataPack.ExtractVT3 testen§§§§"
        Me.cmdTestDataPackExtractVT3.UseVisualStyleBackColor = True
        Me.cmdTestDataPackExtractVT3.Visible = False
        '
        'cmdCreatePreviewVT2
        '
        Me.cmdCreatePreviewVT2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdCreatePreviewVT2.Location = New System.Drawing.Point(416, 176)
        Me.cmdCreatePreviewVT2.Name = "cmdCreatePreviewVT2"
        Me.cmdCreatePreviewVT2.Size = New System.Drawing.Size(232, 24)
        Me.cmdCreatePreviewVT2.TabIndex = 22
        Me.cmdCreatePreviewVT2.Text = "Vorschau-Seiten für Version 2 erstellen§§§§"
        Me.cmdCreatePreviewVT2.UseVisualStyleBackColor = True
        Me.cmdCreatePreviewVT2.Visible = False
        '
        'cmdCreatePreviewVT1
        '
        Me.cmdCreatePreviewVT1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdCreatePreviewVT1.Location = New System.Drawing.Point(416, 152)
        Me.cmdCreatePreviewVT1.Name = "cmdCreatePreviewVT1"
        Me.cmdCreatePreviewVT1.Size = New System.Drawing.Size(232, 24)
        Me.cmdCreatePreviewVT1.TabIndex = 23
        Me.cmdCreatePreviewVT1.Text = "Vorschau-Seiten für Version 1 erstellen§§§§"
        Me.cmdCreatePreviewVT1.UseVisualStyleBackColor = True
        Me.cmdCreatePreviewVT1.Visible = False
        '
        'frmZDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(794, 288)
        Me.Controls.Add(Me.cmdCreatePreviewVT1)
        Me.Controls.Add(Me.cmdCreatePreviewVT2)
        Me.Controls.Add(Me.cmdTestDataPackExtractVT3)
        Me.Controls.Add(Me.cmdConvertPossSizes)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.chkCreatePreviewForAll)
        Me.Controls.Add(Me.chkSetCollDate)
        Me.Controls.Add(Me.chkCompressCopyDate)
        Me.Controls.Add(Me.chkCompressAll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZDownload"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents chkCompressAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompressCopyDate As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkSetCollDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreatePreviewForAll As System.Windows.Forms.CheckBox
    Friend WithEvents cmdConvertPossSizes As System.Windows.Forms.Button
    Friend WithEvents cmdTestDataPackExtractVT3 As System.Windows.Forms.Button
    Friend WithEvents cmdCreatePreviewVT2 As System.Windows.Forms.Button
    Friend WithEvents cmdCreatePreviewVT1 As System.Windows.Forms.Button
End Class
