<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctExportSwap
    Inherits System.Windows.Forms.UserControl

    'UserControl-Überschreibungen setzen die Dispose-Methode außer Kraft, um die Komponentenliste zu bereinigen.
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
        Me.txtF2DestFileName = New System.Windows.Forms.TextBox
        Me.txtF1DestFileName = New System.Windows.Forms.TextBox
        Me.txtF2Lang1Capt = New System.Windows.Forms.TextBox
        Me.txtF2Lang2Capt = New System.Windows.Forms.TextBox
        Me.cmdStandard = New System.Windows.Forms.Button
        Me.cboF2EntriesWithoutAddInf = New System.Windows.Forms.ComboBox
        Me.lblF2EntriesWithoutAddInf = New System.Windows.Forms.Label
        Me.cboF1EntriesWithoutAddInf = New System.Windows.Forms.ComboBox
        Me.lblF1EntriesWithoutAddInf = New System.Windows.Forms.Label
        Me.cboF2Lang2Dest = New System.Windows.Forms.ComboBox
        Me.lblF2Lang2Dest = New System.Windows.Forms.Label
        Me.cboF1LinesWithoutAddInf = New System.Windows.Forms.ComboBox
        Me.lblF1LinesWithoutAddInf = New System.Windows.Forms.Label
        Me.lblF2DestFileName = New System.Windows.Forms.Label
        Me.lblF1DestFileName = New System.Windows.Forms.Label
        Me.chkOverwrite = New System.Windows.Forms.CheckBox
        Me.chkF2Create = New System.Windows.Forms.CheckBox
        Me.chkF1Create = New System.Windows.Forms.CheckBox
        Me.tabFiles = New System.Windows.Forms.TabControl
        Me.tpgVariants = New System.Windows.Forms.TabPage
        Me.chkPhrTwisted = New System.Windows.Forms.CheckBox
        Me.cboF2MultipleAddInf = New System.Windows.Forms.ComboBox
        Me.lblF2MultipleAddInf = New System.Windows.Forms.Label
        Me.cboF1MultipleAddInf = New System.Windows.Forms.ComboBox
        Me.lblF1MultipleAddInf = New System.Windows.Forms.Label
        Me.lblF2Lang2Capt = New System.Windows.Forms.Label
        Me.lblF2Lang1Capt = New System.Windows.Forms.Label
        Me.tabFiles.SuspendLayout()
        Me.tpgVariants.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtF2DestFileName
        '
        Me.txtF2DestFileName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtF2DestFileName.Location = New System.Drawing.Point(184, 174)
        Me.txtF2DestFileName.Name = "txtF2DestFileName"
        Me.txtF2DestFileName.Size = New System.Drawing.Size(192, 20)
        Me.txtF2DestFileName.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtF2DestFileName, "(* = Dateiname der Quelldatei)§08461§")
        '
        'txtF1DestFileName
        '
        Me.txtF1DestFileName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtF1DestFileName.Location = New System.Drawing.Point(184, 41)
        Me.txtF1DestFileName.Name = "txtF1DestFileName"
        Me.txtF1DestFileName.Size = New System.Drawing.Size(192, 20)
        Me.txtF1DestFileName.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtF1DestFileName, "(* = Dateiname der Quelldatei)§08462§")
        '
        'txtF2Lang1Capt
        '
        Me.txtF2Lang1Capt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtF2Lang1Capt.Location = New System.Drawing.Point(184, 270)
        Me.txtF2Lang1Capt.Name = "txtF2Lang1Capt"
        Me.txtF2Lang1Capt.Size = New System.Drawing.Size(192, 20)
        Me.txtF2Lang1Capt.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.txtF2Lang1Capt, "(* = Dateiname der Quelldatei)§08463§")
        '
        'txtF2Lang2Capt
        '
        Me.txtF2Lang2Capt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtF2Lang2Capt.Location = New System.Drawing.Point(184, 294)
        Me.txtF2Lang2Capt.Name = "txtF2Lang2Capt"
        Me.txtF2Lang2Capt.Size = New System.Drawing.Size(192, 20)
        Me.txtF2Lang2Capt.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.txtF2Lang2Capt, "(* = Dateiname der Quelldatei)§08464§")
        '
        'cmdStandard
        '
        Me.cmdStandard.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStandard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStandard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStandard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStandard.Location = New System.Drawing.Point(304, 352)
        Me.cmdStandard.Name = "cmdStandard"
        Me.cmdStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStandard.Size = New System.Drawing.Size(153, 25)
        Me.cmdStandard.TabIndex = 24
        Me.cmdStandard.Text = "Standardeinstellungen§08465§"
        Me.ToolTip1.SetToolTip(Me.cmdStandard, "Standardeinstellungen setzen§08466§")
        Me.cmdStandard.UseVisualStyleBackColor = False
        '
        'cboF2EntriesWithoutAddInf
        '
        Me.cboF2EntriesWithoutAddInf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboF2EntriesWithoutAddInf.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboF2EntriesWithoutAddInf.FormattingEnabled = True
        Me.cboF2EntriesWithoutAddInf.Location = New System.Drawing.Point(184, 221)
        Me.cboF2EntriesWithoutAddInf.Name = "cboF2EntriesWithoutAddInf"
        Me.cboF2EntriesWithoutAddInf.Size = New System.Drawing.Size(192, 22)
        Me.cboF2EntriesWithoutAddInf.TabIndex = 15
        '
        'lblF2EntriesWithoutAddInf
        '
        Me.lblF2EntriesWithoutAddInf.AutoSize = True
        Me.lblF2EntriesWithoutAddInf.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblF2EntriesWithoutAddInf.Location = New System.Drawing.Point(32, 224)
        Me.lblF2EntriesWithoutAddInf.Name = "lblF2EntriesWithoutAddInf"
        Me.lblF2EntriesWithoutAddInf.Size = New System.Drawing.Size(163, 14)
        Me.lblF2EntriesWithoutAddInf.TabIndex = 14
        Me.lblF2EntriesWithoutAddInf.Text = "Einträge ohne Lernhilfe:§08467§"
        '
        'cboF1EntriesWithoutAddInf
        '
        Me.cboF1EntriesWithoutAddInf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboF1EntriesWithoutAddInf.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboF1EntriesWithoutAddInf.FormattingEnabled = True
        Me.cboF1EntriesWithoutAddInf.Location = New System.Drawing.Point(184, 88)
        Me.cboF1EntriesWithoutAddInf.Name = "cboF1EntriesWithoutAddInf"
        Me.cboF1EntriesWithoutAddInf.Size = New System.Drawing.Size(192, 22)
        Me.cboF1EntriesWithoutAddInf.TabIndex = 6
        '
        'lblF1EntriesWithoutAddInf
        '
        Me.lblF1EntriesWithoutAddInf.AutoSize = True
        Me.lblF1EntriesWithoutAddInf.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblF1EntriesWithoutAddInf.Location = New System.Drawing.Point(32, 91)
        Me.lblF1EntriesWithoutAddInf.Name = "lblF1EntriesWithoutAddInf"
        Me.lblF1EntriesWithoutAddInf.Size = New System.Drawing.Size(163, 14)
        Me.lblF1EntriesWithoutAddInf.TabIndex = 5
        Me.lblF1EntriesWithoutAddInf.Text = "Einträge ohne Lernhilfe:§08468§"
        '
        'cboF2Lang2Dest
        '
        Me.cboF2Lang2Dest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboF2Lang2Dest.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboF2Lang2Dest.FormattingEnabled = True
        Me.cboF2Lang2Dest.Location = New System.Drawing.Point(184, 197)
        Me.cboF2Lang2Dest.Name = "cboF2Lang2Dest"
        Me.cboF2Lang2Dest.Size = New System.Drawing.Size(192, 22)
        Me.cboF2Lang2Dest.TabIndex = 13
        '
        'lblF2Lang2Dest
        '
        Me.lblF2Lang2Dest.AutoSize = True
        Me.lblF2Lang2Dest.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblF2Lang2Dest.Location = New System.Drawing.Point(32, 200)
        Me.lblF2Lang2Dest.Name = "lblF2Lang2Dest"
        Me.lblF2Lang2Dest.Size = New System.Drawing.Size(102, 14)
        Me.lblF2Lang2Dest.TabIndex = 12
        Me.lblF2Lang2Dest.Text = "Sprache 2:§08469§"
        '
        'cboF1LinesWithoutAddInf
        '
        Me.cboF1LinesWithoutAddInf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboF1LinesWithoutAddInf.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboF1LinesWithoutAddInf.FormattingEnabled = True
        Me.cboF1LinesWithoutAddInf.Location = New System.Drawing.Point(184, 64)
        Me.cboF1LinesWithoutAddInf.Name = "cboF1LinesWithoutAddInf"
        Me.cboF1LinesWithoutAddInf.Size = New System.Drawing.Size(192, 22)
        Me.cboF1LinesWithoutAddInf.TabIndex = 4
        '
        'lblF1LinesWithoutAddInf
        '
        Me.lblF1LinesWithoutAddInf.AutoSize = True
        Me.lblF1LinesWithoutAddInf.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblF1LinesWithoutAddInf.Location = New System.Drawing.Point(32, 67)
        Me.lblF1LinesWithoutAddInf.Name = "lblF1LinesWithoutAddInf"
        Me.lblF1LinesWithoutAddInf.Size = New System.Drawing.Size(111, 14)
        Me.lblF1LinesWithoutAddInf.TabIndex = 3
        Me.lblF1LinesWithoutAddInf.Text = "Zeilen ohne Lernhilfe:"
        '
        'lblF2DestFileName
        '
        Me.lblF2DestFileName.AutoSize = True
        Me.lblF2DestFileName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblF2DestFileName.Location = New System.Drawing.Point(32, 176)
        Me.lblF2DestFileName.Name = "lblF2DestFileName"
        Me.lblF2DestFileName.Size = New System.Drawing.Size(181, 14)
        Me.lblF2DestFileName.TabIndex = 10
        Me.lblF2DestFileName.Text = "Dateiname der neuen Datei:§08470§"
        '
        'lblF1DestFileName
        '
        Me.lblF1DestFileName.AutoSize = True
        Me.lblF1DestFileName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblF1DestFileName.Location = New System.Drawing.Point(32, 43)
        Me.lblF1DestFileName.Name = "lblF1DestFileName"
        Me.lblF1DestFileName.Size = New System.Drawing.Size(181, 14)
        Me.lblF1DestFileName.TabIndex = 1
        Me.lblF1DestFileName.Text = "Dateiname der neuen Datei:§08471§"
        '
        'chkOverwrite
        '
        Me.chkOverwrite.AutoSize = True
        Me.chkOverwrite.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkOverwrite.Location = New System.Drawing.Point(16, 348)
        Me.chkOverwrite.Name = "chkOverwrite"
        Me.chkOverwrite.Size = New System.Drawing.Size(258, 18)
        Me.chkOverwrite.TabIndex = 23
        Me.chkOverwrite.Text = "Dateien ohne Nachfrage überschreiben§08472§"
        Me.chkOverwrite.UseVisualStyleBackColor = True
        '
        'chkF2Create
        '
        Me.chkF2Create.AutoSize = True
        Me.chkF2Create.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkF2Create.Location = New System.Drawing.Point(16, 152)
        Me.chkF2Create.Name = "chkF2Create"
        Me.chkF2Create.Size = New System.Drawing.Size(176, 18)
        Me.chkF2Create.TabIndex = 9
        Me.chkF2Create.Text = "Variante B erstellen§08473§"
        Me.chkF2Create.UseVisualStyleBackColor = True
        '
        'chkF1Create
        '
        Me.chkF1Create.AutoSize = True
        Me.chkF1Create.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkF1Create.Location = New System.Drawing.Point(16, 19)
        Me.chkF1Create.Name = "chkF1Create"
        Me.chkF1Create.Size = New System.Drawing.Size(177, 18)
        Me.chkF1Create.TabIndex = 0
        Me.chkF1Create.Text = "Variante A erstellen§08474§"
        Me.chkF1Create.UseVisualStyleBackColor = True
        '
        'tabFiles
        '
        Me.tabFiles.Controls.Add(Me.tpgVariants)
        Me.tabFiles.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabFiles.Location = New System.Drawing.Point(12, 12)
        Me.tabFiles.Name = "tabFiles"
        Me.tabFiles.SelectedIndex = 0
        Me.tabFiles.Size = New System.Drawing.Size(480, 416)
        Me.tabFiles.TabIndex = 0
        '
        'tpgVariants
        '
        Me.tpgVariants.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgVariants.Controls.Add(Me.cboF2MultipleAddInf)
        Me.tpgVariants.Controls.Add(Me.cboF1MultipleAddInf)
        Me.tpgVariants.Controls.Add(Me.txtF2Lang2Capt)
        Me.tpgVariants.Controls.Add(Me.txtF2Lang1Capt)
        Me.tpgVariants.Controls.Add(Me.cboF2EntriesWithoutAddInf)
        Me.tpgVariants.Controls.Add(Me.cboF1EntriesWithoutAddInf)
        Me.tpgVariants.Controls.Add(Me.cboF2Lang2Dest)
        Me.tpgVariants.Controls.Add(Me.txtF1DestFileName)
        Me.tpgVariants.Controls.Add(Me.cboF1LinesWithoutAddInf)
        Me.tpgVariants.Controls.Add(Me.txtF2DestFileName)
        Me.tpgVariants.Controls.Add(Me.chkPhrTwisted)
        Me.tpgVariants.Controls.Add(Me.lblF2MultipleAddInf)
        Me.tpgVariants.Controls.Add(Me.lblF1MultipleAddInf)
        Me.tpgVariants.Controls.Add(Me.cmdStandard)
        Me.tpgVariants.Controls.Add(Me.lblF2Lang2Capt)
        Me.tpgVariants.Controls.Add(Me.lblF2Lang1Capt)
        Me.tpgVariants.Controls.Add(Me.chkF1Create)
        Me.tpgVariants.Controls.Add(Me.chkF2Create)
        Me.tpgVariants.Controls.Add(Me.lblF2EntriesWithoutAddInf)
        Me.tpgVariants.Controls.Add(Me.chkOverwrite)
        Me.tpgVariants.Controls.Add(Me.lblF1EntriesWithoutAddInf)
        Me.tpgVariants.Controls.Add(Me.lblF1DestFileName)
        Me.tpgVariants.Controls.Add(Me.lblF2DestFileName)
        Me.tpgVariants.Controls.Add(Me.lblF2Lang2Dest)
        Me.tpgVariants.Controls.Add(Me.lblF1LinesWithoutAddInf)
        Me.tpgVariants.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgVariants.Location = New System.Drawing.Point(4, 23)
        Me.tpgVariants.Name = "tpgVariants"
        Me.tpgVariants.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgVariants.Size = New System.Drawing.Size(472, 389)
        Me.tpgVariants.TabIndex = 0
        Me.tpgVariants.Text = "Varianten§08475§"
        '
        'chkPhrTwisted
        '
        Me.chkPhrTwisted.AutoSize = True
        Me.chkPhrTwisted.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkPhrTwisted.Location = New System.Drawing.Point(16, 328)
        Me.chkPhrTwisted.Name = "chkPhrTwisted"
        Me.chkPhrTwisted.Size = New System.Drawing.Size(443, 18)
        Me.chkPhrTwisted.TabIndex = 22
        Me.chkPhrTwisted.Text = "Sätze und Satz-Lernhilfen nicht (Var. A) bzw. zusätzlich (Var. B) vertauschen§084" & _
            "80§"
        Me.chkPhrTwisted.UseVisualStyleBackColor = True
        '
        'cboF2MultipleAddInf
        '
        Me.cboF2MultipleAddInf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboF2MultipleAddInf.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboF2MultipleAddInf.FormattingEnabled = True
        Me.cboF2MultipleAddInf.Location = New System.Drawing.Point(184, 245)
        Me.cboF2MultipleAddInf.Name = "cboF2MultipleAddInf"
        Me.cboF2MultipleAddInf.Size = New System.Drawing.Size(192, 22)
        Me.cboF2MultipleAddInf.TabIndex = 17
        '
        'lblF2MultipleAddInf
        '
        Me.lblF2MultipleAddInf.AutoSize = True
        Me.lblF2MultipleAddInf.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblF2MultipleAddInf.Location = New System.Drawing.Point(32, 248)
        Me.lblF2MultipleAddInf.Name = "lblF2MultipleAddInf"
        Me.lblF2MultipleAddInf.Size = New System.Drawing.Size(159, 14)
        Me.lblF2MultipleAddInf.TabIndex = 16
        Me.lblF2MultipleAddInf.Text = "Zusätzliche Lernhilfen:§08476§"
        '
        'cboF1MultipleAddInf
        '
        Me.cboF1MultipleAddInf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboF1MultipleAddInf.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboF1MultipleAddInf.FormattingEnabled = True
        Me.cboF1MultipleAddInf.Location = New System.Drawing.Point(184, 112)
        Me.cboF1MultipleAddInf.Name = "cboF1MultipleAddInf"
        Me.cboF1MultipleAddInf.Size = New System.Drawing.Size(192, 22)
        Me.cboF1MultipleAddInf.TabIndex = 8
        '
        'lblF1MultipleAddInf
        '
        Me.lblF1MultipleAddInf.AutoSize = True
        Me.lblF1MultipleAddInf.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblF1MultipleAddInf.Location = New System.Drawing.Point(32, 115)
        Me.lblF1MultipleAddInf.Name = "lblF1MultipleAddInf"
        Me.lblF1MultipleAddInf.Size = New System.Drawing.Size(159, 14)
        Me.lblF1MultipleAddInf.TabIndex = 7
        Me.lblF1MultipleAddInf.Text = "Zusätzliche Lernhilfen:§08477§"
        '
        'lblF2Lang2Capt
        '
        Me.lblF2Lang2Capt.AutoSize = True
        Me.lblF2Lang2Capt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblF2Lang2Capt.Location = New System.Drawing.Point(32, 296)
        Me.lblF2Lang2Capt.Name = "lblF2Lang2Capt"
        Me.lblF2Lang2Capt.Size = New System.Drawing.Size(181, 14)
        Me.lblF2Lang2Capt.TabIndex = 20
        Me.lblF2Lang2Capt.Text = "Neuer Name für Sprache 2:§08478§"
        '
        'lblF2Lang1Capt
        '
        Me.lblF2Lang1Capt.AutoSize = True
        Me.lblF2Lang1Capt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblF2Lang1Capt.Location = New System.Drawing.Point(32, 272)
        Me.lblF2Lang1Capt.Name = "lblF2Lang1Capt"
        Me.lblF2Lang1Capt.Size = New System.Drawing.Size(181, 14)
        Me.lblF2Lang1Capt.TabIndex = 18
        Me.lblF2Lang1Capt.Text = "Neuer Name für Sprache 1:§08479§"
        '
        'uctExportSwap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.tabFiles)
        Me.Name = "uctExportSwap"
        Me.Size = New System.Drawing.Size(506, 439)
        Me.tabFiles.ResumeLayout(False)
        Me.tpgVariants.ResumeLayout(False)
        Me.tpgVariants.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboF2EntriesWithoutAddInf As System.Windows.Forms.ComboBox
    Friend WithEvents lblF2EntriesWithoutAddInf As System.Windows.Forms.Label
    Friend WithEvents cboF1EntriesWithoutAddInf As System.Windows.Forms.ComboBox
    Friend WithEvents lblF1EntriesWithoutAddInf As System.Windows.Forms.Label
    Friend WithEvents cboF2Lang2Dest As System.Windows.Forms.ComboBox
    Friend WithEvents lblF2Lang2Dest As System.Windows.Forms.Label
    Friend WithEvents cboF1LinesWithoutAddInf As System.Windows.Forms.ComboBox
    Friend WithEvents lblF1LinesWithoutAddInf As System.Windows.Forms.Label
    Friend WithEvents txtF2DestFileName As System.Windows.Forms.TextBox
    Friend WithEvents txtF1DestFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblF2DestFileName As System.Windows.Forms.Label
    Friend WithEvents lblF1DestFileName As System.Windows.Forms.Label
    Friend WithEvents chkOverwrite As System.Windows.Forms.CheckBox
    Friend WithEvents chkF2Create As System.Windows.Forms.CheckBox
    Friend WithEvents chkF1Create As System.Windows.Forms.CheckBox
    Friend WithEvents tabFiles As System.Windows.Forms.TabControl
    Friend WithEvents tpgVariants As System.Windows.Forms.TabPage
    Friend WithEvents lblF2Lang2Capt As System.Windows.Forms.Label
    Friend WithEvents txtF2Lang2Capt As System.Windows.Forms.TextBox
    Friend WithEvents lblF2Lang1Capt As System.Windows.Forms.Label
    Friend WithEvents txtF2Lang1Capt As System.Windows.Forms.TextBox
    Public WithEvents cmdStandard As System.Windows.Forms.Button
    Friend WithEvents cboF1MultipleAddInf As System.Windows.Forms.ComboBox
    Friend WithEvents lblF1MultipleAddInf As System.Windows.Forms.Label
    Friend WithEvents cboF2MultipleAddInf As System.Windows.Forms.ComboBox
    Friend WithEvents lblF2MultipleAddInf As System.Windows.Forms.Label
    Friend WithEvents chkPhrTwisted As System.Windows.Forms.CheckBox

End Class
