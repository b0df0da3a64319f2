<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioPrint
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
        Me.components = New System.ComponentModel.Container()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtColumns = New System.Windows.Forms.TextBox()
        Me.lblColumns = New System.Windows.Forms.Label()
        Me.txtFontSizeText = New System.Windows.Forms.TextBox()
        Me.lblFontSizeText = New System.Windows.Forms.Label()
        Me.chkDrawMarks = New System.Windows.Forms.CheckBox()
        Me.txtParAddText = New System.Windows.Forms.TextBox()
        Me.lblParAddText = New System.Windows.Forms.Label()
        Me.lblSettings = New System.Windows.Forms.Label()
        Me.lblStatusAll = New System.Windows.Forms.Label()
        Me.picProgressAll = New System.Windows.Forms.PictureBox()
        Me.pnlProgress = New System.Windows.Forms.Panel()
        Me.lblStatusCur = New System.Windows.Forms.Label()
        Me.picProgressCur = New System.Windows.Forms.PictureBox()
        Me.pdocAudioList = New System.Drawing.Printing.PrintDocument()
        Me.txtFontSizeTitle = New System.Windows.Forms.TextBox()
        Me.lblFontSizeTitle = New System.Windows.Forms.Label()
        Me.optPortrait = New System.Windows.Forms.RadioButton()
        Me.optLandscape = New System.Windows.Forms.RadioButton()
        Me.lblOrientation = New System.Windows.Forms.Label()
        Me.cmdCancelPrint = New System.Windows.Forms.Button()
        Me.cmdPrefs = New System.Windows.Forms.Button()
        Me.cmdPreview = New System.Windows.Forms.Button()
        CType(Me.picProgressAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlProgress.SuspendLayout()
        CType(Me.picProgressCur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(360, 304)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "S&chließen§06263§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrint.Location = New System.Drawing.Point(32, 304)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(128, 25)
        Me.cmdPrint.TabIndex = 15
        Me.cmdPrint.Text = "Liste(n) &drucken§06264§"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'txtColumns
        '
        Me.txtColumns.AcceptsReturn = True
        Me.txtColumns.BackColor = System.Drawing.SystemColors.Window
        Me.txtColumns.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtColumns.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColumns.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtColumns.Location = New System.Drawing.Point(192, 53)
        Me.txtColumns.MaxLength = 0
        Me.txtColumns.Name = "txtColumns"
        Me.txtColumns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtColumns.Size = New System.Drawing.Size(41, 20)
        Me.txtColumns.TabIndex = 2
        Me.txtColumns.Text = "2"
        Me.txtColumns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblColumns
        '
        Me.lblColumns.AutoSize = True
        Me.lblColumns.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColumns.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColumns.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumns.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColumns.Location = New System.Drawing.Point(24, 56)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColumns.Size = New System.Drawing.Size(114, 14)
        Me.lblColumns.TabIndex = 1
        Me.lblColumns.Text = "Anzahl der Spalten:§06265§"
        '
        'txtFontSizeText
        '
        Me.txtFontSizeText.AcceptsReturn = True
        Me.txtFontSizeText.BackColor = System.Drawing.SystemColors.Window
        Me.txtFontSizeText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFontSizeText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFontSizeText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFontSizeText.Location = New System.Drawing.Point(192, 109)
        Me.txtFontSizeText.MaxLength = 0
        Me.txtFontSizeText.Name = "txtFontSizeText"
        Me.txtFontSizeText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFontSizeText.Size = New System.Drawing.Size(40, 20)
        Me.txtFontSizeText.TabIndex = 6
        Me.txtFontSizeText.Text = "13"
        Me.txtFontSizeText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFontSizeText
        '
        Me.lblFontSizeText.AutoSize = True
        Me.lblFontSizeText.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFontSizeText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontSizeText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontSizeText.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFontSizeText.Location = New System.Drawing.Point(24, 112)
        Me.lblFontSizeText.Name = "lblFontSizeText"
        Me.lblFontSizeText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontSizeText.Size = New System.Drawing.Size(146, 14)
        Me.lblFontSizeText.TabIndex = 5
        Me.lblFontSizeText.Text = "Schriftgröße Text (Times New Roman):§06266§"
        '
        'chkDrawMarks
        '
        Me.chkDrawMarks.AutoSize = True
        Me.chkDrawMarks.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkDrawMarks.Checked = True
        Me.chkDrawMarks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDrawMarks.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDrawMarks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDrawMarks.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkDrawMarks.Location = New System.Drawing.Point(264, 136)
        Me.chkDrawMarks.Name = "chkDrawMarks"
        Me.chkDrawMarks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDrawMarks.Size = New System.Drawing.Size(174, 18)
        Me.chkDrawMarks.TabIndex = 12
        Me.chkDrawMarks.Text = "Orientierungshilfen am Rand§06267§"
        Me.chkDrawMarks.UseVisualStyleBackColor = False
        '
        'txtParAddText
        '
        Me.txtParAddText.AcceptsReturn = True
        Me.txtParAddText.BackColor = System.Drawing.SystemColors.Window
        Me.txtParAddText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParAddText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParAddText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParAddText.Location = New System.Drawing.Point(192, 137)
        Me.txtParAddText.MaxLength = 0
        Me.txtParAddText.Name = "txtParAddText"
        Me.txtParAddText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParAddText.Size = New System.Drawing.Size(41, 20)
        Me.txtParAddText.TabIndex = 8
        Me.txtParAddText.Text = "0,3"
        Me.txtParAddText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblParAddText
        '
        Me.lblParAddText.AutoSize = True
        Me.lblParAddText.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblParAddText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParAddText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParAddText.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblParAddText.Location = New System.Drawing.Point(24, 140)
        Me.lblParAddText.Name = "lblParAddText"
        Me.lblParAddText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParAddText.Size = New System.Drawing.Size(159, 14)
        Me.lblParAddText.TabIndex = 7
        Me.lblParAddText.Text = "Zusätzlicher Absatzabstand:§06268§"
        '
        'lblSettings
        '
        Me.lblSettings.AutoSize = True
        Me.lblSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettings.Location = New System.Drawing.Point(24, 24)
        Me.lblSettings.Name = "lblSettings"
        Me.lblSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettings.Size = New System.Drawing.Size(170, 14)
        Me.lblSettings.TabIndex = 0
        Me.lblSettings.Text = "Einstellungen zum Drucken§06269§"
        '
        'lblStatusAll
        '
        Me.lblStatusAll.AutoSize = True
        Me.lblStatusAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatusAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatusAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatusAll.Location = New System.Drawing.Point(8, 8)
        Me.lblStatusAll.Name = "lblStatusAll"
        Me.lblStatusAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatusAll.Size = New System.Drawing.Size(50, 14)
        Me.lblStatusAll.TabIndex = 0
        Me.lblStatusAll.Text = "Bereit.§06270§"
        '
        'picProgressAll
        '
        Me.picProgressAll.BackColor = System.Drawing.SystemColors.Control
        Me.picProgressAll.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProgressAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.picProgressAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picProgressAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picProgressAll.Location = New System.Drawing.Point(8, 32)
        Me.picProgressAll.Name = "picProgressAll"
        Me.picProgressAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picProgressAll.Size = New System.Drawing.Size(408, 19)
        Me.picProgressAll.TabIndex = 61
        Me.picProgressAll.TabStop = False
        '
        'pnlProgress
        '
        Me.pnlProgress.Controls.Add(Me.lblStatusCur)
        Me.pnlProgress.Controls.Add(Me.picProgressCur)
        Me.pnlProgress.Controls.Add(Me.lblStatusAll)
        Me.pnlProgress.Controls.Add(Me.picProgressAll)
        Me.pnlProgress.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlProgress.Location = New System.Drawing.Point(24, 176)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(424, 116)
        Me.pnlProgress.TabIndex = 14
        Me.pnlProgress.Visible = False
        '
        'lblStatusCur
        '
        Me.lblStatusCur.AutoSize = True
        Me.lblStatusCur.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatusCur.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatusCur.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusCur.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatusCur.Location = New System.Drawing.Point(8, 60)
        Me.lblStatusCur.Name = "lblStatusCur"
        Me.lblStatusCur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatusCur.Size = New System.Drawing.Size(50, 14)
        Me.lblStatusCur.TabIndex = 1
        Me.lblStatusCur.Text = "Bereit.§06271§"
        '
        'picProgressCur
        '
        Me.picProgressCur.BackColor = System.Drawing.SystemColors.Control
        Me.picProgressCur.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProgressCur.Cursor = System.Windows.Forms.Cursors.Default
        Me.picProgressCur.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picProgressCur.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picProgressCur.Location = New System.Drawing.Point(8, 80)
        Me.picProgressCur.Name = "picProgressCur"
        Me.picProgressCur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picProgressCur.Size = New System.Drawing.Size(408, 19)
        Me.picProgressCur.TabIndex = 63
        Me.picProgressCur.TabStop = False
        '
        'pdocAudioList
        '
        '
        'txtFontSizeTitle
        '
        Me.txtFontSizeTitle.AcceptsReturn = True
        Me.txtFontSizeTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtFontSizeTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFontSizeTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFontSizeTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFontSizeTitle.Location = New System.Drawing.Point(192, 81)
        Me.txtFontSizeTitle.MaxLength = 0
        Me.txtFontSizeTitle.Name = "txtFontSizeTitle"
        Me.txtFontSizeTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFontSizeTitle.Size = New System.Drawing.Size(40, 20)
        Me.txtFontSizeTitle.TabIndex = 4
        Me.txtFontSizeTitle.Text = "12"
        Me.txtFontSizeTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFontSizeTitle
        '
        Me.lblFontSizeTitle.AutoSize = True
        Me.lblFontSizeTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFontSizeTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontSizeTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontSizeTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFontSizeTitle.Location = New System.Drawing.Point(24, 84)
        Me.lblFontSizeTitle.Name = "lblFontSizeTitle"
        Me.lblFontSizeTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontSizeTitle.Size = New System.Drawing.Size(138, 14)
        Me.lblFontSizeTitle.TabIndex = 3
        Me.lblFontSizeTitle.Text = "Schriftgröße Titel (Arial):§06272§"
        '
        'optPortrait
        '
        Me.optPortrait.AutoSize = True
        Me.optPortrait.Checked = True
        Me.optPortrait.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optPortrait.Location = New System.Drawing.Point(264, 80)
        Me.optPortrait.Name = "optPortrait"
        Me.optPortrait.Size = New System.Drawing.Size(82, 18)
        Me.optPortrait.TabIndex = 10
        Me.optPortrait.TabStop = True
        Me.optPortrait.Text = "Hochkant§06273§"
        Me.optPortrait.UseVisualStyleBackColor = True
        '
        'optLandscape
        '
        Me.optLandscape.AutoSize = True
        Me.optLandscape.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optLandscape.Location = New System.Drawing.Point(264, 100)
        Me.optLandscape.Name = "optLandscape"
        Me.optLandscape.Size = New System.Drawing.Size(61, 18)
        Me.optLandscape.TabIndex = 11
        Me.optLandscape.Text = "Quer§06274§"
        Me.optLandscape.UseVisualStyleBackColor = True
        '
        'lblOrientation
        '
        Me.lblOrientation.AutoSize = True
        Me.lblOrientation.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOrientation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOrientation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrientation.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOrientation.Location = New System.Drawing.Point(264, 56)
        Me.lblOrientation.Name = "lblOrientation"
        Me.lblOrientation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOrientation.Size = New System.Drawing.Size(81, 14)
        Me.lblOrientation.TabIndex = 9
        Me.lblOrientation.Text = "Ausrichtung:§06275§"
        '
        'cmdCancelPrint
        '
        Me.cmdCancelPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelPrint.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancelPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelPrint.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancelPrint.Location = New System.Drawing.Point(168, 304)
        Me.cmdCancelPrint.Name = "cmdCancelPrint"
        Me.cmdCancelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelPrint.Size = New System.Drawing.Size(112, 25)
        Me.cmdCancelPrint.TabIndex = 16
        Me.cmdCancelPrint.Text = "&Abbrechen§06276§"
        Me.cmdCancelPrint.UseVisualStyleBackColor = False
        Me.cmdCancelPrint.Visible = False
        '
        'cmdPrefs
        '
        Me.cmdPrefs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrefs.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrefs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrefs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrefs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrefs.Location = New System.Drawing.Point(256, 304)
        Me.cmdPrefs.Name = "cmdPrefs"
        Me.cmdPrefs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrefs.Size = New System.Drawing.Size(96, 25)
        Me.cmdPrefs.TabIndex = 17
        Me.cmdPrefs.Text = "Zurücksetzen§06277§"
        Me.cmdPrefs.UseVisualStyleBackColor = False
        '
        'cmdPreview
        '
        Me.cmdPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPreview.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPreview.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPreview.Location = New System.Drawing.Point(168, 304)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPreview.Size = New System.Drawing.Size(80, 25)
        Me.cmdPreview.TabIndex = 64
        Me.cmdPreview.Text = "Vorschau§06278§"
        Me.cmdPreview.UseVisualStyleBackColor = False
        '
        'frmAudioPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(458, 344)
        Me.Controls.Add(Me.cmdPreview)
        Me.Controls.Add(Me.cmdPrefs)
        Me.Controls.Add(Me.cmdCancelPrint)
        Me.Controls.Add(Me.lblOrientation)
        Me.Controls.Add(Me.optLandscape)
        Me.Controls.Add(Me.optPortrait)
        Me.Controls.Add(Me.txtFontSizeTitle)
        Me.Controls.Add(Me.lblFontSizeTitle)
        Me.Controls.Add(Me.pnlProgress)
        Me.Controls.Add(Me.lblSettings)
        Me.Controls.Add(Me.txtParAddText)
        Me.Controls.Add(Me.lblParAddText)
        Me.Controls.Add(Me.chkDrawMarks)
        Me.Controls.Add(Me.txtFontSizeText)
        Me.Controls.Add(Me.lblFontSizeText)
        Me.Controls.Add(Me.txtColumns)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdPrint)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAudioPrint"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picProgressAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlProgress.ResumeLayout(False)
        Me.pnlProgress.PerformLayout()
        CType(Me.picProgressCur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtColumns As System.Windows.Forms.TextBox
    Public WithEvents lblColumns As System.Windows.Forms.Label
    Public WithEvents txtFontSizeText As System.Windows.Forms.TextBox
    Public WithEvents lblFontSizeText As System.Windows.Forms.Label
    Public WithEvents chkDrawMarks As System.Windows.Forms.CheckBox
    Public WithEvents txtParAddText As System.Windows.Forms.TextBox
    Public WithEvents lblParAddText As System.Windows.Forms.Label
    Public WithEvents lblSettings As System.Windows.Forms.Label
    Public WithEvents lblStatusAll As System.Windows.Forms.Label
    Public WithEvents picProgressAll As System.Windows.Forms.PictureBox
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Public WithEvents lblStatusCur As System.Windows.Forms.Label
    Public WithEvents picProgressCur As System.Windows.Forms.PictureBox
    Friend WithEvents pdocAudioList As System.Drawing.Printing.PrintDocument
    Public WithEvents txtFontSizeTitle As System.Windows.Forms.TextBox
    Public WithEvents lblFontSizeTitle As System.Windows.Forms.Label
    Friend WithEvents optPortrait As System.Windows.Forms.RadioButton
    Friend WithEvents optLandscape As System.Windows.Forms.RadioButton
    Public WithEvents lblOrientation As System.Windows.Forms.Label
    Public WithEvents cmdCancelPrint As System.Windows.Forms.Button
    Public WithEvents cmdPrefs As System.Windows.Forms.Button
    Public WithEvents cmdPreview As System.Windows.Forms.Button
End Class
