<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZCreateHelp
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
      Me.cmdCreateHelpV4 = New System.Windows.Forms.Button
      Me.lblInfo = New System.Windows.Forms.Label
      Me.chkCopyCHMToSetup = New System.Windows.Forms.CheckBox
      Me.chkCopyHTMLToWebsite = New System.Windows.Forms.CheckBox
      Me.cmdCreateHelpV5 = New System.Windows.Forms.Button
      Me.cmdCancel = New System.Windows.Forms.Button
      Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.cmdCreateHelpV6 = New System.Windows.Forms.Button
      Me.SuspendLayout()
      '
      'cmdCreateHelpV4
      '
      Me.cmdCreateHelpV4.Font = New System.Drawing.Font("Arial", 8.25!)
      Me.cmdCreateHelpV4.Location = New System.Drawing.Point(20, 98)
      Me.cmdCreateHelpV4.Name = "cmdCreateHelpV4"
      Me.cmdCreateHelpV4.Size = New System.Drawing.Size(216, 23)
      Me.cmdCreateHelpV4.TabIndex = 3
      Me.cmdCreateHelpV4.Text = "Version 4: HTML-Hilfe erstellen§§§§"
      Me.cmdCreateHelpV4.UseVisualStyleBackColor = True
      '
      'lblInfo
      '
      Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!)
      Me.lblInfo.Location = New System.Drawing.Point(20, 17)
      Me.lblInfo.Name = "lblInfo"
      Me.lblInfo.Size = New System.Drawing.Size(696, 32)
      Me.lblInfo.TabIndex = 0
      Me.lblInfo.Text = "#"
      '
      'chkCopyCHMToSetup
      '
      Me.chkCopyCHMToSetup.AutoSize = True
      Me.chkCopyCHMToSetup.Checked = True
      Me.chkCopyCHMToSetup.CheckState = System.Windows.Forms.CheckState.Checked
      Me.chkCopyCHMToSetup.Font = New System.Drawing.Font("Arial", 8.25!)
      Me.chkCopyCHMToSetup.Location = New System.Drawing.Point(20, 52)
      Me.chkCopyCHMToSetup.Name = "chkCopyCHMToSetup"
      Me.chkCopyCHMToSetup.Size = New System.Drawing.Size(299, 18)
      Me.chkCopyCHMToSetup.TabIndex = 1
      Me.chkCopyCHMToSetup.Text = "Ergebnis-CHM-Datei zu Setup-Quelldateien kopieren§§§§"
      Me.chkCopyCHMToSetup.UseVisualStyleBackColor = True
      '
      'chkCopyHTMLToWebsite
      '
      Me.chkCopyHTMLToWebsite.AutoSize = True
      Me.chkCopyHTMLToWebsite.Checked = True
      Me.chkCopyHTMLToWebsite.CheckState = System.Windows.Forms.CheckState.Checked
      Me.chkCopyHTMLToWebsite.Font = New System.Drawing.Font("Arial", 8.25!)
      Me.chkCopyHTMLToWebsite.Location = New System.Drawing.Point(20, 75)
      Me.chkCopyHTMLToWebsite.Name = "chkCopyHTMLToWebsite"
      Me.chkCopyHTMLToWebsite.Size = New System.Drawing.Size(295, 18)
      Me.chkCopyHTMLToWebsite.TabIndex = 2
      Me.chkCopyHTMLToWebsite.Text = "Ergebnis-HTML-Dateien nach beispiel.example kopieren§§§§"
      Me.chkCopyHTMLToWebsite.UseVisualStyleBackColor = True
      '
      'cmdCreateHelpV5
      '
      Me.cmdCreateHelpV5.Font = New System.Drawing.Font("Arial", 8.25!)
      Me.cmdCreateHelpV5.Location = New System.Drawing.Point(20, 127)
      Me.cmdCreateHelpV5.Name = "cmdCreateHelpV5"
      Me.cmdCreateHelpV5.Size = New System.Drawing.Size(216, 23)
      Me.cmdCreateHelpV5.TabIndex = 4
      Me.cmdCreateHelpV5.Text = "Version 5: HTML-Hilfe erstellen§§§§"
      Me.cmdCreateHelpV5.UseVisualStyleBackColor = True
      '
      'cmdCancel
      '
      Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!)
      Me.cmdCancel.Location = New System.Drawing.Point(588, 158)
      Me.cmdCancel.Name = "cmdCancel"
      Me.cmdCancel.Size = New System.Drawing.Size(122, 23)
      Me.cmdCancel.TabIndex = 5
      Me.cmdCancel.Text = "S&chließen§§§§"
      Me.cmdCancel.UseVisualStyleBackColor = True
      '
      'cmdCreateHelpV6
      '
      Me.cmdCreateHelpV6.Font = New System.Drawing.Font("Arial", 8.25!)
      Me.cmdCreateHelpV6.Location = New System.Drawing.Point(20, 156)
      Me.cmdCreateHelpV6.Name = "cmdCreateHelpV6"
      Me.cmdCreateHelpV6.Size = New System.Drawing.Size(216, 23)
      Me.cmdCreateHelpV6.TabIndex = 6
      Me.cmdCreateHelpV6.Text = "Version 6: HTML-Hilfe erstellen§§§§"
      Me.cmdCreateHelpV6.UseVisualStyleBackColor = True
      '
      'frmZCreateHelp
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(730, 201)
      Me.Controls.Add(Me.cmdCreateHelpV6)
      Me.Controls.Add(Me.cmdCancel)
      Me.Controls.Add(Me.cmdCreateHelpV5)
      Me.Controls.Add(Me.chkCopyHTMLToWebsite)
      Me.Controls.Add(Me.chkCopyCHMToSetup)
      Me.Controls.Add(Me.lblInfo)
      Me.Controls.Add(Me.cmdCreateHelpV4)
      Me.Name = "frmZCreateHelp"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents cmdCreateHelpV4 As System.Windows.Forms.Button
   Friend WithEvents lblInfo As System.Windows.Forms.Label
   Friend WithEvents chkCopyCHMToSetup As System.Windows.Forms.CheckBox
   Friend WithEvents chkCopyHTMLToWebsite As System.Windows.Forms.CheckBox
   Friend WithEvents cmdCreateHelpV5 As System.Windows.Forms.Button
   Friend WithEvents cmdCancel As System.Windows.Forms.Button
   Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
   Friend WithEvents cmdCreateHelpV6 As System.Windows.Forms.Button
End Class
