<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMediaSelect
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
        Me.chkAllMedTypes = New System.Windows.Forms.CheckBox
        Me.chkAllISOLangs = New System.Windows.Forms.CheckBox
        Me.lstMedColls = New System.Windows.Forms.ListBox
        Me.optMedCollNew = New System.Windows.Forms.RadioButton
        Me.txtMedCollNew = New System.Windows.Forms.TextBox
        Me.optMedCollExisting = New System.Windows.Forms.RadioButton
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.chkSetDestForNew = New System.Windows.Forms.CheckBox
        Me.lblSettings = New System.Windows.Forms.Label
        Me.lblStandardInfo = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(200, 490)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "&Abbrechen§07883§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(96, 490)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "&OK§07884§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'chkAllMedTypes
        '
        Me.chkAllMedTypes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAllMedTypes.AutoSize = True
        Me.chkAllMedTypes.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAllMedTypes.Location = New System.Drawing.Point(32, 320)
        Me.chkAllMedTypes.Name = "chkAllMedTypes"
        Me.chkAllMedTypes.Size = New System.Drawing.Size(242, 18)
        Me.chkAllMedTypes.TabIndex = 6
        Me.chkAllMedTypes.Text = "Auch andere Media-Typen anzeigen§07885§"
        Me.chkAllMedTypes.UseVisualStyleBackColor = True
        '
        'chkAllISOLangs
        '
        Me.chkAllISOLangs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAllISOLangs.AutoSize = True
        Me.chkAllISOLangs.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAllISOLangs.Location = New System.Drawing.Point(32, 300)
        Me.chkAllISOLangs.Name = "chkAllISOLangs"
        Me.chkAllISOLangs.Size = New System.Drawing.Size(228, 18)
        Me.chkAllISOLangs.TabIndex = 5
        Me.chkAllISOLangs.Text = "Auch andere Sprachen anzeigen§07886§"
        Me.chkAllISOLangs.UseVisualStyleBackColor = True
        '
        'lstMedColls
        '
        Me.lstMedColls.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMedColls.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstMedColls.FormattingEnabled = True
        Me.lstMedColls.IntegralHeight = False
        Me.lstMedColls.ItemHeight = 14
        Me.lstMedColls.Location = New System.Drawing.Point(32, 136)
        Me.lstMedColls.Name = "lstMedColls"
        Me.lstMedColls.Size = New System.Drawing.Size(264, 156)
        Me.lstMedColls.TabIndex = 4
        '
        'optMedCollNew
        '
        Me.optMedCollNew.AutoSize = True
        Me.optMedCollNew.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optMedCollNew.Location = New System.Drawing.Point(16, 24)
        Me.optMedCollNew.Name = "optMedCollNew"
        Me.optMedCollNew.Size = New System.Drawing.Size(223, 18)
        Me.optMedCollNew.TabIndex = 0
        Me.optMedCollNew.Text = "Neue Media-Sammlung erstellen:§07887§"
        Me.optMedCollNew.UseVisualStyleBackColor = True
        '
        'txtMedCollNew
        '
        Me.txtMedCollNew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMedCollNew.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtMedCollNew.Location = New System.Drawing.Point(32, 72)
        Me.txtMedCollNew.Name = "txtMedCollNew"
        Me.txtMedCollNew.Size = New System.Drawing.Size(264, 20)
        Me.txtMedCollNew.TabIndex = 2
        '
        'optMedCollExisting
        '
        Me.optMedCollExisting.AutoSize = True
        Me.optMedCollExisting.Checked = True
        Me.optMedCollExisting.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optMedCollExisting.Location = New System.Drawing.Point(16, 112)
        Me.optMedCollExisting.Name = "optMedCollExisting"
        Me.optMedCollExisting.Size = New System.Drawing.Size(269, 18)
        Me.optMedCollExisting.TabIndex = 3
        Me.optMedCollExisting.TabStop = True
        Me.optMedCollExisting.Text = "Bestehende Media-Sammlung auswählen:§07888§"
        Me.optMedCollExisting.UseVisualStyleBackColor = True
        '
        'cboLocation
        '
        Me.cboLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(32, 48)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(264, 22)
        Me.cboLocation.TabIndex = 1
        '
        'chkSetDestForNew
        '
        Me.chkSetDestForNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSetDestForNew.AutoSize = True
        Me.chkSetDestForNew.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkSetDestForNew.Location = New System.Drawing.Point(16, 384)
        Me.chkSetDestForNew.Name = "chkSetDestForNew"
        Me.chkSetDestForNew.Size = New System.Drawing.Size(305, 18)
        Me.chkSetDestForNew.TabIndex = 8
        Me.chkSetDestForNew.Text = "Als Standard für neue Media-Dateien verwenden§07889§"
        Me.chkSetDestForNew.UseVisualStyleBackColor = True
        '
        'lblSettings
        '
        Me.lblSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSettings.AutoSize = True
        Me.lblSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettings.Location = New System.Drawing.Point(16, 360)
        Me.lblSettings.Name = "lblSettings"
        Me.lblSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettings.Size = New System.Drawing.Size(279, 14)
        Me.lblSettings.TabIndex = 7
        Me.lblSettings.Text = "Einstellungen für diese Media-Sammlung:§07890§"
        '
        'lblStandardInfo
        '
        Me.lblStandardInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStandardInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStandardInfo.Location = New System.Drawing.Point(16, 412)
        Me.lblStandardInfo.Name = "lblStandardInfo"
        Me.lblStandardInfo.Size = New System.Drawing.Size(296, 68)
        Me.lblStandardInfo.TabIndex = 9
        Me.lblStandardInfo.Text = "#"
        '
        'frmMediaSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(329, 530)
        Me.Controls.Add(Me.lblStandardInfo)
        Me.Controls.Add(Me.lblSettings)
        Me.Controls.Add(Me.chkSetDestForNew)
        Me.Controls.Add(Me.cboLocation)
        Me.Controls.Add(Me.optMedCollNew)
        Me.Controls.Add(Me.txtMedCollNew)
        Me.Controls.Add(Me.optMedCollExisting)
        Me.Controls.Add(Me.lstMedColls)
        Me.Controls.Add(Me.chkAllMedTypes)
        Me.Controls.Add(Me.chkAllISOLangs)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMediaSelect"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents chkAllMedTypes As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllISOLangs As System.Windows.Forms.CheckBox
    Friend WithEvents lstMedColls As System.Windows.Forms.ListBox
    Friend WithEvents optMedCollNew As System.Windows.Forms.RadioButton
    Friend WithEvents txtMedCollNew As System.Windows.Forms.TextBox
    Friend WithEvents optMedCollExisting As System.Windows.Forms.RadioButton
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents chkSetDestForNew As System.Windows.Forms.CheckBox
    Public WithEvents lblSettings As System.Windows.Forms.Label
    Friend WithEvents lblStandardInfo As System.Windows.Forms.Label
End Class
