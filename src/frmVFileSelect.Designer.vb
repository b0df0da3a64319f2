<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVFileSelect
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
        Me.cmdExistingFile = New System.Windows.Forms.Button
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lstVFile = New System.Windows.Forms.ListBox
        Me.cboFolder = New System.Windows.Forms.ComboBox
        Me.lblFolder = New System.Windows.Forms.Label
        Me.lblExistingVFile = New System.Windows.Forms.Label
        Me.cmdNewVFile = New System.Windows.Forms.Button
        Me.lblVFile = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblNewVFile = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(24, 499)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(104, 25)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "&Abbrechen§08168§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdExistingFile
        '
        Me.cmdExistingFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExistingFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdExistingFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExistingFile.Enabled = False
        Me.cmdExistingFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExistingFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdExistingFile.Location = New System.Drawing.Point(136, 499)
        Me.cmdExistingFile.Name = "cmdExistingFile"
        Me.cmdExistingFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExistingFile.Size = New System.Drawing.Size(176, 25)
        Me.cmdExistingFile.TabIndex = 12
        Me.cmdExistingFile.Text = "Markierte V+datei ö&ffnen§08169§"
        Me.cmdExistingFile.UseVisualStyleBackColor = False
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInfo.Location = New System.Drawing.Point(24, 56)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(288, 64)
        Me.lblInfo.TabIndex = 23
        Me.lblInfo.Text = "Bitte bestimmen Sie, in welche (neue oder bestehende) V+datei Sie den neuen Lerni" & _
            "nhalt{{-}} aufnehmen möchten:§08170§"
        '
        'lstVFile
        '
        Me.lstVFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstVFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstVFile.FormattingEnabled = True
        Me.lstVFile.IntegralHeight = False
        Me.lstVFile.ItemHeight = 14
        Me.lstVFile.Location = New System.Drawing.Point(136, 264)
        Me.lstVFile.Name = "lstVFile"
        Me.lstVFile.Size = New System.Drawing.Size(176, 223)
        Me.lstVFile.TabIndex = 18
        '
        'cboFolder
        '
        Me.cboFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFolder.DropDownHeight = 480
        Me.cboFolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFolder.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboFolder.FormattingEnabled = True
        Me.cboFolder.IntegralHeight = False
        Me.cboFolder.Location = New System.Drawing.Point(136, 232)
        Me.cboFolder.Name = "cboFolder"
        Me.cboFolder.Size = New System.Drawing.Size(176, 22)
        Me.cboFolder.TabIndex = 25
        '
        'lblFolder
        '
        Me.lblFolder.AutoSize = True
        Me.lblFolder.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolder.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblFolder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFolder.Location = New System.Drawing.Point(24, 232)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolder.Size = New System.Drawing.Size(97, 14)
        Me.lblFolder.TabIndex = 24
        Me.lblFolder.Text = "S+ordner:§08171§"
        '
        'lblExistingVFile
        '
        Me.lblExistingVFile.AutoSize = True
        Me.lblExistingVFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblExistingVFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExistingVFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblExistingVFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblExistingVFile.Location = New System.Drawing.Point(24, 200)
        Me.lblExistingVFile.Name = "lblExistingVFile"
        Me.lblExistingVFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExistingVFile.Size = New System.Drawing.Size(172, 14)
        Me.lblExistingVFile.TabIndex = 26
        Me.lblExistingVFile.Text = "2. Bestehende V+datei§08172§"
        '
        'cmdNewVFile
        '
        Me.cmdNewVFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNewVFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdNewVFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNewVFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewVFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdNewVFile.Location = New System.Drawing.Point(24, 152)
        Me.cmdNewVFile.Name = "cmdNewVFile"
        Me.cmdNewVFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNewVFile.Size = New System.Drawing.Size(288, 25)
        Me.cmdNewVFile.TabIndex = 27
        Me.cmdNewVFile.Text = "&Neue Vokabeldatei erstellen ..."
        Me.cmdNewVFile.UseVisualStyleBackColor = False
        '
        'lblVFile
        '
        Me.lblVFile.AutoSize = True
        Me.lblVFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblVFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVFile.Location = New System.Drawing.Point(24, 264)
        Me.lblVFile.Name = "lblVFile"
        Me.lblVFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVFile.Size = New System.Drawing.Size(89, 14)
        Me.lblVFile.TabIndex = 28
        Me.lblVFile.Text = "V+datei:§08173§"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTitle.Location = New System.Drawing.Point(24, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(13, 14)
        Me.lblTitle.TabIndex = 29
        Me.lblTitle.Text = "#"
        '
        'lblNewVFile
        '
        Me.lblNewVFile.AutoSize = True
        Me.lblNewVFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewVFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewVFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNewVFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewVFile.Location = New System.Drawing.Point(24, 128)
        Me.lblNewVFile.Name = "lblNewVFile"
        Me.lblNewVFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewVFile.Size = New System.Drawing.Size(121, 14)
        Me.lblNewVFile.TabIndex = 30
        Me.lblNewVFile.Text = "1. Neue Vokabeldatei"
        '
        'frmVFileSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(338, 540)
        Me.Controls.Add(Me.lblNewVFile)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblVFile)
        Me.Controls.Add(Me.cmdNewVFile)
        Me.Controls.Add(Me.lblExistingVFile)
        Me.Controls.Add(Me.cboFolder)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lstVFile)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdExistingFile)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVFileSelect"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdExistingFile As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lstVFile As System.Windows.Forms.ListBox
    Friend WithEvents cboFolder As System.Windows.Forms.ComboBox
    Public WithEvents lblFolder As System.Windows.Forms.Label
    Public WithEvents lblExistingVFile As System.Windows.Forms.Label
    Public WithEvents cmdNewVFile As System.Windows.Forms.Button
    Public WithEvents lblVFile As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblNewVFile As System.Windows.Forms.Label
End Class
