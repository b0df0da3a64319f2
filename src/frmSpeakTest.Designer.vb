<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpeakTest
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
        Me.cmdPitchSmoothenCurve = New System.Windows.Forms.Button
        Me.chkPitchSmoothenCurve = New System.Windows.Forms.CheckBox
        Me.cmdPitchSmoothe = New System.Windows.Forms.Button
        Me.chkPitchSmoothe = New System.Windows.Forms.CheckBox
        Me.chkSmoothenImmed = New System.Windows.Forms.CheckBox
        Me.cmdSmoothen = New System.Windows.Forms.Button
        Me.lstWav = New System.Windows.Forms.ListBox
        Me.picWav_1 = New System.Windows.Forms.PictureBox
        CType(Me.picWav_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'cmdPitchSmoothenCurve
        Me.cmdPitchSmoothenCurve.Location = New System.Drawing.Point(232, 376)
        Me.cmdPitchSmoothenCurve.Name = "cmdPitchSmoothenCurve"
        Me.cmdPitchSmoothenCurve.Size = New System.Drawing.Size(160, 24)
        Me.cmdPitchSmoothenCurve.TabIndex = 16
        Me.cmdPitchSmoothenCurve.Text = "Frequenzkurve glätten§§§§"
        Me.cmdPitchSmoothenCurve.UseVisualStyleBackColor = True
        'chkPitchSmoothenCurve
        Me.chkPitchSmoothenCurve.AutoSize = True
        Me.chkPitchSmoothenCurve.Checked = True
        Me.chkPitchSmoothenCurve.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPitchSmoothenCurve.Location = New System.Drawing.Point(232, 408)
        Me.chkPitchSmoothenCurve.Name = "chkPitchSmoothenCurve"
        Me.chkPitchSmoothenCurve.Size = New System.Drawing.Size(185, 17)
        Me.chkPitchSmoothenCurve.TabIndex = 15
        Me.chkPitchSmoothenCurve.Text = "Frequenzkurve sofort glätten§§§§"
        Me.chkPitchSmoothenCurve.UseVisualStyleBackColor = True
        'cmdPitchSmoothe
        Me.cmdPitchSmoothe.Location = New System.Drawing.Point(232, 320)
        Me.cmdPitchSmoothe.Name = "cmdPitchSmoothe"
        Me.cmdPitchSmoothe.Size = New System.Drawing.Size(160, 24)
        Me.cmdPitchSmoothe.TabIndex = 14
        Me.cmdPitchSmoothe.Text = "Sprünge reduzieren§§§§"
        Me.cmdPitchSmoothe.UseVisualStyleBackColor = True
        'chkPitchSmoothe
        Me.chkPitchSmoothe.AutoSize = True
        Me.chkPitchSmoothe.Checked = True
        Me.chkPitchSmoothe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPitchSmoothe.Location = New System.Drawing.Point(232, 352)
        Me.chkPitchSmoothe.Name = "chkPitchSmoothe"
        Me.chkPitchSmoothe.Size = New System.Drawing.Size(171, 17)
        Me.chkPitchSmoothe.TabIndex = 13
        Me.chkPitchSmoothe.Text = "Sprünge sofort reduzieren§§§§"
        Me.chkPitchSmoothe.UseVisualStyleBackColor = True
        'chkSmoothenImmed
        Me.chkSmoothenImmed.AutoSize = True
        Me.chkSmoothenImmed.Checked = True
        Me.chkSmoothenImmed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSmoothenImmed.Location = New System.Drawing.Point(232, 288)
        Me.chkSmoothenImmed.Name = "chkSmoothenImmed"
        Me.chkSmoothenImmed.Size = New System.Drawing.Size(113, 17)
        Me.chkSmoothenImmed.TabIndex = 12
        Me.chkSmoothenImmed.Text = "Sofort glätten§§§§"
        Me.chkSmoothenImmed.UseVisualStyleBackColor = True
        'cmdSmoothen
        Me.cmdSmoothen.Location = New System.Drawing.Point(232, 256)
        Me.cmdSmoothen.Name = "cmdSmoothen"
        Me.cmdSmoothen.Size = New System.Drawing.Size(160, 24)
        Me.cmdSmoothen.TabIndex = 11
        Me.cmdSmoothen.Text = "Glätten§§§§"
        Me.cmdSmoothen.UseVisualStyleBackColor = True
        'lstWav
        Me.lstWav.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstWav.FormattingEnabled = True
        Me.lstWav.Location = New System.Drawing.Point(40, 256)
        Me.lstWav.Name = "lstWav"
        Me.lstWav.Size = New System.Drawing.Size(184, 264)
        Me.lstWav.TabIndex = 10
        'picWav_1
        Me.picWav_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picWav_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picWav_1.Location = New System.Drawing.Point(16, 16)
        Me.picWav_1.Name = "picWav_1"
        Me.picWav_1.Size = New System.Drawing.Size(754, 232)
        Me.picWav_1.TabIndex = 9
        Me.picWav_1.TabStop = False
        'frmSpeakTest
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 530)
        Me.Controls.Add(Me.cmdPitchSmoothenCurve)
        Me.Controls.Add(Me.chkPitchSmoothenCurve)
        Me.Controls.Add(Me.cmdPitchSmoothe)
        Me.Controls.Add(Me.chkPitchSmoothe)
        Me.Controls.Add(Me.chkSmoothenImmed)
        Me.Controls.Add(Me.cmdSmoothen)
        Me.Controls.Add(Me.lstWav)
        Me.Controls.Add(Me.picWav_1)
        Me.Name = "frmSpeakTest"
        CType(Me.picWav_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdPitchSmoothenCurve As System.Windows.Forms.Button
    Friend WithEvents chkPitchSmoothenCurve As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPitchSmoothe As System.Windows.Forms.Button
    Friend WithEvents chkPitchSmoothe As System.Windows.Forms.CheckBox
    Friend WithEvents chkSmoothenImmed As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSmoothen As System.Windows.Forms.Button
    Friend WithEvents lstWav As System.Windows.Forms.ListBox
    Friend WithEvents picWav_1 As System.Windows.Forms.PictureBox
End Class
