<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBEditOpt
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

    'Form-Designer benötigt diese Methode.
    'Die Methode kann mit dem Form-Designer verändert werden.
    'Ein Verändern mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblLayoutWrd = New System.Windows.Forms.Label()
        Me.lblRecord = New System.Windows.Forms.Label()
        Me.lblElements = New System.Windows.Forms.Label()
        Me.lblCorrect = New System.Windows.Forms.Label()
        Me.lblMisc = New System.Windows.Forms.Label()
        Me.lblExpMin = New System.Windows.Forms.Label()
        Me.lblExpMax_0 = New System.Windows.Forms.Label()
        Me.lblDbgFontSize = New System.Windows.Forms.Label()
        Me.chkPlayBackRecording = New System.Windows.Forms.CheckBox()
        Me.chkNoOverwriteCheck = New System.Windows.Forms.CheckBox()
        Me.chkShowImmediately = New System.Windows.Forms.CheckBox()
        Me.cboLayoutWrd = New System.Windows.Forms.ComboBox()
        Me.chkCorrectSGreek = New System.Windows.Forms.CheckBox()
        Me.chkCorrectSHebrew = New System.Windows.Forms.CheckBox()
        Me.chkCompressSave = New System.Windows.Forms.CheckBox()
        Me.chkViewWithInf = New System.Windows.Forms.CheckBox()
        Me.chkViewWithMed = New System.Windows.Forms.CheckBox()
        Me.chkViewWithRigWro = New System.Windows.Forms.CheckBox()
        Me.chkViewRefreshPerm = New System.Windows.Forms.CheckBox()
        Me.txtExpMax = New System.Windows.Forms.TextBox()
        Me.txtExpMin = New System.Windows.Forms.TextBox()
        Me.chkViewWithPuz = New System.Windows.Forms.CheckBox()
        Me.cboDbgFontSize = New System.Windows.Forms.ComboBox()
        Me.chkDelEmptyEntries = New System.Windows.Forms.CheckBox()
        Me.chkViewWithIPA = New System.Windows.Forms.CheckBox()
        Me.chkAdjustPhrYPos = New System.Windows.Forms.CheckBox()
        Me.lblInput = New System.Windows.Forms.Label()
        Me.chkTransferCatEntries = New System.Windows.Forms.CheckBox()
        Me.cboLayoutPhr = New System.Windows.Forms.ComboBox()
        Me.lblLayoutPhr = New System.Windows.Forms.Label()
        Me.chkViewWithAutoTextRigPuz = New System.Windows.Forms.CheckBox()
        Me.cboPasteImageName = New System.Windows.Forms.ComboBox()
        Me.lblPasteImageName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(207, 502)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(97, 24)
        Me.cmdOK.TabIndex = 33
        Me.cmdOK.Text = "OK§00774§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(311, 502)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(97, 24)
        Me.cmdCancel.TabIndex = 34
        Me.cmdCancel.Text = "Abbrechen§00775§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblLayoutWrd
        '
        Me.lblLayoutWrd.AutoSize = True
        Me.lblLayoutWrd.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLayoutWrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLayoutWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLayoutWrd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLayoutWrd.Location = New System.Drawing.Point(24, 400)
        Me.lblLayoutWrd.Name = "lblLayoutWrd"
        Me.lblLayoutWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLayoutWrd.Size = New System.Drawing.Size(263, 14)
        Me.lblLayoutWrd.TabIndex = 19
        Me.lblLayoutWrd.Text = "V+{{keyword}}-Eingabefelder Sprache 1 / 2:§08238§"
        '
        'lblRecord
        '
        Me.lblRecord.AutoSize = True
        Me.lblRecord.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRecord.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecord.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecord.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRecord.Location = New System.Drawing.Point(344, 88)
        Me.lblRecord.Name = "lblRecord"
        Me.lblRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecord.Size = New System.Drawing.Size(210, 16)
        Me.lblRecord.TabIndex = 30
        Me.lblRecord.Text = "Audio-Schnellaufnahme§00777§"
        Me.lblRecord.Visible = False
        '
        'lblElements
        '
        Me.lblElements.AutoSize = True
        Me.lblElements.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblElements.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblElements.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElements.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblElements.Location = New System.Drawing.Point(24, 84)
        Me.lblElements.Name = "lblElements"
        Me.lblElements.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblElements.Size = New System.Drawing.Size(115, 16)
        Me.lblElements.TabIndex = 2
        Me.lblElements.Text = "Vorschau§00778§"
        '
        'lblCorrect
        '
        Me.lblCorrect.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCorrect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCorrect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCorrect.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCorrect.Location = New System.Drawing.Point(344, 16)
        Me.lblCorrect.Name = "lblCorrect"
        Me.lblCorrect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCorrect.Size = New System.Drawing.Size(225, 17)
        Me.lblCorrect.TabIndex = 27
        Me.lblCorrect.Text = "Auto-Korrektur§00779§"
        Me.lblCorrect.Visible = False
        '
        'lblMisc
        '
        Me.lblMisc.AutoSize = True
        Me.lblMisc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMisc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMisc.Location = New System.Drawing.Point(24, 308)
        Me.lblMisc.Name = "lblMisc"
        Me.lblMisc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisc.Size = New System.Drawing.Size(118, 16)
        Me.lblMisc.TabIndex = 15
        Me.lblMisc.Text = "Sonstiges§00780§"
        '
        'lblExpMin
        '
        Me.lblExpMin.AutoSize = True
        Me.lblExpMin.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblExpMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpMin.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblExpMin.Location = New System.Drawing.Point(24, 272)
        Me.lblExpMin.Name = "lblExpMin"
        Me.lblExpMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpMin.Size = New System.Drawing.Size(161, 14)
        Me.lblExpMin.TabIndex = 11
        Me.lblExpMin.Text = "Standard-S&chriftgröße:§00781§"
        '
        'lblExpMax_0
        '
        Me.lblExpMax_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblExpMax_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpMax_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpMax_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblExpMax_0.Location = New System.Drawing.Point(186, 272)
        Me.lblExpMax_0.Name = "lblExpMax_0"
        Me.lblExpMax_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpMax_0.Size = New System.Drawing.Size(33, 17)
        Me.lblExpMax_0.TabIndex = 13
        Me.lblExpMax_0.Text = "{{10 Punkt}} bis {{12 Punkt Schriftgröße}}§00782§"
        Me.lblExpMax_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDbgFontSize
        '
        Me.lblDbgFontSize.AutoSize = True
        Me.lblDbgFontSize.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDbgFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDbgFontSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDbgFontSize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDbgFontSize.Location = New System.Drawing.Point(24, 448)
        Me.lblDbgFontSize.Name = "lblDbgFontSize"
        Me.lblDbgFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDbgFontSize.Size = New System.Drawing.Size(281, 14)
        Me.lblDbgFontSize.TabIndex = 23
        Me.lblDbgFontSize.Text = "Schriftgröße der V+tabellen und Zusatztabellen:§00783§"
        '
        'chkPlayBackRecording
        '
        Me.chkPlayBackRecording.AutoSize = True
        Me.chkPlayBackRecording.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPlayBackRecording.Checked = True
        Me.chkPlayBackRecording.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlayBackRecording.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlayBackRecording.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlayBackRecording.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPlayBackRecording.Location = New System.Drawing.Point(344, 112)
        Me.chkPlayBackRecording.Name = "chkPlayBackRecording"
        Me.chkPlayBackRecording.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlayBackRecording.Size = New System.Drawing.Size(284, 18)
        Me.chkPlayBackRecording.TabIndex = 31
        Me.chkPlayBackRecording.Text = "Aufnahme nach einer Sekunde wiedergeben§00784§"
        Me.chkPlayBackRecording.UseVisualStyleBackColor = False
        Me.chkPlayBackRecording.Visible = False
        '
        'chkNoOverwriteCheck
        '
        Me.chkNoOverwriteCheck.AutoSize = True
        Me.chkNoOverwriteCheck.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkNoOverwriteCheck.Checked = True
        Me.chkNoOverwriteCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNoOverwriteCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoOverwriteCheck.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoOverwriteCheck.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkNoOverwriteCheck.Location = New System.Drawing.Point(344, 132)
        Me.chkNoOverwriteCheck.Name = "chkNoOverwriteCheck"
        Me.chkNoOverwriteCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoOverwriteCheck.Size = New System.Drawing.Size(261, 18)
        Me.chkNoOverwriteCheck.TabIndex = 32
        Me.chkNoOverwriteCheck.Text = "Überschreiben ohne Sicherheitsabfrage§00785§"
        Me.chkNoOverwriteCheck.UseVisualStyleBackColor = False
        Me.chkNoOverwriteCheck.Visible = False
        '
        'chkShowImmediately
        '
        Me.chkShowImmediately.AutoSize = True
        Me.chkShowImmediately.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowImmediately.Checked = True
        Me.chkShowImmediately.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowImmediately.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowImmediately.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowImmediately.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowImmediately.Location = New System.Drawing.Point(24, 372)
        Me.chkShowImmediately.Name = "chkShowImmediately"
        Me.chkShowImmediately.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowImmediately.Size = New System.Drawing.Size(216, 18)
        Me.chkShowImmediately.TabIndex = 18
        Me.chkShowImmediately.Text = "Bildelemente sofort zuschalten§00786§"
        Me.chkShowImmediately.UseVisualStyleBackColor = False
        '
        'cboLayoutWrd
        '
        Me.cboLayoutWrd.BackColor = System.Drawing.SystemColors.Window
        Me.cboLayoutWrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLayoutWrd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayoutWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLayoutWrd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLayoutWrd.FormattingEnabled = True
        Me.cboLayoutWrd.Location = New System.Drawing.Point(264, 396)
        Me.cboLayoutWrd.Name = "cboLayoutWrd"
        Me.cboLayoutWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLayoutWrd.Size = New System.Drawing.Size(145, 22)
        Me.cboLayoutWrd.TabIndex = 20
        '
        'chkCorrectSGreek
        '
        Me.chkCorrectSGreek.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCorrectSGreek.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCorrectSGreek.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCorrectSGreek.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCorrectSGreek.Location = New System.Drawing.Point(344, 40)
        Me.chkCorrectSGreek.Name = "chkCorrectSGreek"
        Me.chkCorrectSGreek.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCorrectSGreek.Size = New System.Drawing.Size(241, 17)
        Me.chkCorrectSGreek.TabIndex = 28
        Me.chkCorrectSGreek.Text = "Akzentkorrektur beim Zeichensatz SGreek§00787§"
        Me.chkCorrectSGreek.UseVisualStyleBackColor = False
        Me.chkCorrectSGreek.Visible = False
        '
        'chkCorrectSHebrew
        '
        Me.chkCorrectSHebrew.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCorrectSHebrew.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCorrectSHebrew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCorrectSHebrew.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCorrectSHebrew.Location = New System.Drawing.Point(344, 60)
        Me.chkCorrectSHebrew.Name = "chkCorrectSHebrew"
        Me.chkCorrectSHebrew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCorrectSHebrew.Size = New System.Drawing.Size(241, 17)
        Me.chkCorrectSHebrew.TabIndex = 29
        Me.chkCorrectSHebrew.Text = "Autokorrektur beim Zeichensatz SHebrew§00788§"
        Me.chkCorrectSHebrew.UseVisualStyleBackColor = False
        Me.chkCorrectSHebrew.Visible = False
        '
        'chkCompressSave
        '
        Me.chkCompressSave.AutoSize = True
        Me.chkCompressSave.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCompressSave.Checked = True
        Me.chkCompressSave.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCompressSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCompressSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCompressSave.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCompressSave.Location = New System.Drawing.Point(24, 332)
        Me.chkCompressSave.Name = "chkCompressSave"
        Me.chkCompressSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCompressSave.Size = New System.Drawing.Size(305, 18)
        Me.chkCompressSave.TabIndex = 16
        Me.chkCompressSave.Text = "V+datei beim Verlassen des Editors komprimieren§00789§"
        Me.chkCompressSave.UseVisualStyleBackColor = False
        '
        'chkViewWithInf
        '
        Me.chkViewWithInf.AutoSize = True
        Me.chkViewWithInf.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkViewWithInf.Checked = True
        Me.chkViewWithInf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkViewWithInf.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkViewWithInf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkViewWithInf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkViewWithInf.Location = New System.Drawing.Point(24, 108)
        Me.chkViewWithInf.Name = "chkViewWithInf"
        Me.chkViewWithInf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkViewWithInf.Size = New System.Drawing.Size(179, 18)
        Me.chkViewWithInf.TabIndex = 3
        Me.chkViewWithInf.Text = "Lernhilfen mit anzeigen§00790§"
        Me.chkViewWithInf.UseVisualStyleBackColor = False
        '
        'chkViewWithMed
        '
        Me.chkViewWithMed.AutoSize = True
        Me.chkViewWithMed.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkViewWithMed.Checked = True
        Me.chkViewWithMed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkViewWithMed.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkViewWithMed.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkViewWithMed.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkViewWithMed.Location = New System.Drawing.Point(24, 188)
        Me.chkViewWithMed.Name = "chkViewWithMed"
        Me.chkViewWithMed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkViewWithMed.Size = New System.Drawing.Size(204, 18)
        Me.chkViewWithMed.TabIndex = 7
        Me.chkViewWithMed.Text = "Media-Symbole mit anzeigen§00791§"
        Me.chkViewWithMed.UseVisualStyleBackColor = False
        '
        'chkViewWithRigWro
        '
        Me.chkViewWithRigWro.AutoSize = True
        Me.chkViewWithRigWro.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkViewWithRigWro.Checked = True
        Me.chkViewWithRigWro.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkViewWithRigWro.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkViewWithRigWro.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkViewWithRigWro.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkViewWithRigWro.Location = New System.Drawing.Point(24, 128)
        Me.chkViewWithRigWro.Name = "chkViewWithRigWro"
        Me.chkViewWithRigWro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkViewWithRigWro.Size = New System.Drawing.Size(274, 18)
        Me.chkViewWithRigWro.TabIndex = 4
        Me.chkViewWithRigWro.Text = "Richtige / falsche Alternativen mit anzeigen§00792§"
        Me.chkViewWithRigWro.UseVisualStyleBackColor = False
        '
        'chkViewRefreshPerm
        '
        Me.chkViewRefreshPerm.AutoSize = True
        Me.chkViewRefreshPerm.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkViewRefreshPerm.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkViewRefreshPerm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkViewRefreshPerm.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkViewRefreshPerm.Location = New System.Drawing.Point(24, 228)
        Me.chkViewRefreshPerm.Name = "chkViewRefreshPerm"
        Me.chkViewRefreshPerm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkViewRefreshPerm.Size = New System.Drawing.Size(249, 18)
        Me.chkViewRefreshPerm.TabIndex = 9
        Me.chkViewRefreshPerm.Text = "Nach jedem Tastendruck aktualisieren§00793§"
        Me.chkViewRefreshPerm.UseVisualStyleBackColor = False
        '
        'txtExpMax
        '
        Me.txtExpMax.AcceptsReturn = True
        Me.txtExpMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtExpMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExpMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExpMax.Location = New System.Drawing.Point(219, 270)
        Me.txtExpMax.MaxLength = 0
        Me.txtExpMax.Name = "txtExpMax"
        Me.txtExpMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExpMax.Size = New System.Drawing.Size(33, 20)
        Me.txtExpMax.TabIndex = 14
        Me.txtExpMax.Text = "18 "
        Me.txtExpMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpMin
        '
        Me.txtExpMin.AcceptsReturn = True
        Me.txtExpMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtExpMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExpMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExpMin.Location = New System.Drawing.Point(152, 270)
        Me.txtExpMin.MaxLength = 0
        Me.txtExpMin.Name = "txtExpMin"
        Me.txtExpMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExpMin.Size = New System.Drawing.Size(33, 20)
        Me.txtExpMin.TabIndex = 12
        Me.txtExpMin.Text = "8 "
        Me.txtExpMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkViewWithPuz
        '
        Me.chkViewWithPuz.AutoSize = True
        Me.chkViewWithPuz.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkViewWithPuz.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkViewWithPuz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkViewWithPuz.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkViewWithPuz.Location = New System.Drawing.Point(24, 148)
        Me.chkViewWithPuz.Name = "chkViewWithPuz"
        Me.chkViewWithPuz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkViewWithPuz.Size = New System.Drawing.Size(185, 18)
        Me.chkViewWithPuz.TabIndex = 5
        Me.chkViewWithPuz.Text = "Rätseltexte mit anzeigen§00794§"
        Me.chkViewWithPuz.UseVisualStyleBackColor = False
        '
        'cboDbgFontSize
        '
        Me.cboDbgFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboDbgFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDbgFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDbgFontSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDbgFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDbgFontSize.FormattingEnabled = True
        Me.cboDbgFontSize.Location = New System.Drawing.Point(264, 444)
        Me.cboDbgFontSize.Name = "cboDbgFontSize"
        Me.cboDbgFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDbgFontSize.Size = New System.Drawing.Size(145, 22)
        Me.cboDbgFontSize.TabIndex = 24
        '
        'chkDelEmptyEntries
        '
        Me.chkDelEmptyEntries.AutoSize = True
        Me.chkDelEmptyEntries.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkDelEmptyEntries.Checked = True
        Me.chkDelEmptyEntries.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDelEmptyEntries.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDelEmptyEntries.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDelEmptyEntries.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkDelEmptyEntries.Location = New System.Drawing.Point(24, 352)
        Me.chkDelEmptyEntries.Name = "chkDelEmptyEntries"
        Me.chkDelEmptyEntries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDelEmptyEntries.Size = New System.Drawing.Size(359, 18)
        Me.chkDelEmptyEntries.TabIndex = 17
        Me.chkDelEmptyEntries.Text = "Leere V+einträge am Ende der Liste beim Verlassen löschen§00795§"
        Me.chkDelEmptyEntries.UseVisualStyleBackColor = False
        '
        'chkViewWithIPA
        '
        Me.chkViewWithIPA.AutoSize = True
        Me.chkViewWithIPA.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkViewWithIPA.Checked = True
        Me.chkViewWithIPA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkViewWithIPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkViewWithIPA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkViewWithIPA.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkViewWithIPA.Location = New System.Drawing.Point(24, 208)
        Me.chkViewWithIPA.Name = "chkViewWithIPA"
        Me.chkViewWithIPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkViewWithIPA.Size = New System.Drawing.Size(183, 18)
        Me.chkViewWithIPA.TabIndex = 8
        Me.chkViewWithIPA.Text = "Lautschrift mit anzeigen§00796§"
        Me.chkViewWithIPA.UseVisualStyleBackColor = False
        '
        'chkAdjustPhrYPos
        '
        Me.chkAdjustPhrYPos.AutoSize = True
        Me.chkAdjustPhrYPos.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAdjustPhrYPos.Checked = True
        Me.chkAdjustPhrYPos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAdjustPhrYPos.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAdjustPhrYPos.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAdjustPhrYPos.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAdjustPhrYPos.Location = New System.Drawing.Point(24, 248)
        Me.chkAdjustPhrYPos.Name = "chkAdjustPhrYPos"
        Me.chkAdjustPhrYPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAdjustPhrYPos.Size = New System.Drawing.Size(368, 18)
        Me.chkAdjustPhrYPos.TabIndex = 10
        Me.chkAdjustPhrYPos.Text = "Zusammengehörige Beispielsätze auf gleicher Höhe darstellen§06381§"
        Me.chkAdjustPhrYPos.UseVisualStyleBackColor = False
        '
        'lblInput
        '
        Me.lblInput.AutoSize = True
        Me.lblInput.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInput.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInput.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInput.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInput.Location = New System.Drawing.Point(24, 24)
        Me.lblInput.Name = "lblInput"
        Me.lblInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInput.Size = New System.Drawing.Size(109, 16)
        Me.lblInput.TabIndex = 0
        Me.lblInput.Text = "Eingabe§06382§"
        '
        'chkTransferCatEntries
        '
        Me.chkTransferCatEntries.AutoSize = True
        Me.chkTransferCatEntries.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkTransferCatEntries.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTransferCatEntries.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransferCatEntries.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkTransferCatEntries.Location = New System.Drawing.Point(24, 48)
        Me.chkTransferCatEntries.Name = "chkTransferCatEntries"
        Me.chkTransferCatEntries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTransferCatEntries.Size = New System.Drawing.Size(389, 18)
        Me.chkTransferCatEntries.TabIndex = 1
        Me.chkTransferCatEntries.Text = "Letzte Zusatzkategorie-Einstellungen in neuen Eintrag übernehmen§06383§"
        Me.chkTransferCatEntries.UseVisualStyleBackColor = False
        '
        'cboLayoutPhr
        '
        Me.cboLayoutPhr.BackColor = System.Drawing.SystemColors.Window
        Me.cboLayoutPhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLayoutPhr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayoutPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLayoutPhr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLayoutPhr.FormattingEnabled = True
        Me.cboLayoutPhr.Location = New System.Drawing.Point(264, 420)
        Me.cboLayoutPhr.Name = "cboLayoutPhr"
        Me.cboLayoutPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLayoutPhr.Size = New System.Drawing.Size(145, 22)
        Me.cboLayoutPhr.TabIndex = 22
        '
        'lblLayoutPhr
        '
        Me.lblLayoutPhr.AutoSize = True
        Me.lblLayoutPhr.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLayoutPhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLayoutPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLayoutPhr.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLayoutPhr.Location = New System.Drawing.Point(24, 424)
        Me.lblLayoutPhr.Name = "lblLayoutPhr"
        Me.lblLayoutPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLayoutPhr.Size = New System.Drawing.Size(212, 14)
        Me.lblLayoutPhr.TabIndex = 21
        Me.lblLayoutPhr.Text = "Satz-Eingabefelder Sprache 1 / 2:§08239§"
        '
        'chkViewWithAutoTextRigPuz
        '
        Me.chkViewWithAutoTextRigPuz.AutoSize = True
        Me.chkViewWithAutoTextRigPuz.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkViewWithAutoTextRigPuz.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkViewWithAutoTextRigPuz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkViewWithAutoTextRigPuz.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkViewWithAutoTextRigPuz.Location = New System.Drawing.Point(24, 168)
        Me.chkViewWithAutoTextRigPuz.Name = "chkViewWithAutoTextRigPuz"
        Me.chkViewWithAutoTextRigPuz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkViewWithAutoTextRigPuz.Size = New System.Drawing.Size(407, 18)
        Me.chkViewWithAutoTextRigPuz.TabIndex = 6
        Me.chkViewWithAutoTextRigPuz.Text = "Auch automatisch erstellte Richtige Alternativen / Rätseltexte anzeigen§09446§"
        Me.chkViewWithAutoTextRigPuz.UseVisualStyleBackColor = False
        Me.chkViewWithAutoTextRigPuz.Visible = False
        '
        'cboPasteImageName
        '
        Me.cboPasteImageName.BackColor = System.Drawing.SystemColors.Window
        Me.cboPasteImageName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPasteImageName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPasteImageName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPasteImageName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPasteImageName.FormattingEnabled = True
        Me.cboPasteImageName.Location = New System.Drawing.Point(264, 468)
        Me.cboPasteImageName.Name = "cboPasteImageName"
        Me.cboPasteImageName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPasteImageName.Size = New System.Drawing.Size(145, 22)
        Me.cboPasteImageName.TabIndex = 26
        '
        'lblPasteImageName
        '
        Me.lblPasteImageName.AutoSize = True
        Me.lblPasteImageName.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPasteImageName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasteImageName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasteImageName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPasteImageName.Location = New System.Drawing.Point(24, 472)
        Me.lblPasteImageName.Name = "lblPasteImageName"
        Me.lblPasteImageName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasteImageName.Size = New System.Drawing.Size(205, 14)
        Me.lblPasteImageName.TabIndex = 25
        Me.lblPasteImageName.Text = "Dateinamen beim Einfügen von Bildern:§09753§"
        '
        'frmDBEditOpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(432, 540)
        Me.Controls.Add(Me.cboPasteImageName)
        Me.Controls.Add(Me.lblPasteImageName)
        Me.Controls.Add(Me.chkViewWithAutoTextRigPuz)
        Me.Controls.Add(Me.cboLayoutPhr)
        Me.Controls.Add(Me.lblLayoutPhr)
        Me.Controls.Add(Me.chkTransferCatEntries)
        Me.Controls.Add(Me.lblInput)
        Me.Controls.Add(Me.chkAdjustPhrYPos)
        Me.Controls.Add(Me.lblExpMax_0)
        Me.Controls.Add(Me.txtExpMax)
        Me.Controls.Add(Me.txtExpMin)
        Me.Controls.Add(Me.cboLayoutWrd)
        Me.Controls.Add(Me.cboDbgFontSize)
        Me.Controls.Add(Me.chkViewWithIPA)
        Me.Controls.Add(Me.lblLayoutWrd)
        Me.Controls.Add(Me.lblRecord)
        Me.Controls.Add(Me.lblElements)
        Me.Controls.Add(Me.lblCorrect)
        Me.Controls.Add(Me.lblMisc)
        Me.Controls.Add(Me.lblDbgFontSize)
        Me.Controls.Add(Me.chkPlayBackRecording)
        Me.Controls.Add(Me.chkNoOverwriteCheck)
        Me.Controls.Add(Me.chkShowImmediately)
        Me.Controls.Add(Me.chkCorrectSGreek)
        Me.Controls.Add(Me.chkCorrectSHebrew)
        Me.Controls.Add(Me.chkCompressSave)
        Me.Controls.Add(Me.chkViewWithInf)
        Me.Controls.Add(Me.chkViewWithMed)
        Me.Controls.Add(Me.chkViewWithRigWro)
        Me.Controls.Add(Me.chkViewRefreshPerm)
        Me.Controls.Add(Me.chkViewWithPuz)
        Me.Controls.Add(Me.chkDelEmptyEntries)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblExpMin)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBEditOpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lblLayoutWrd As System.Windows.Forms.Label
    Public WithEvents lblRecord As System.Windows.Forms.Label
    Public WithEvents lblElements As System.Windows.Forms.Label
    Public WithEvents lblCorrect As System.Windows.Forms.Label
    Public WithEvents lblMisc As System.Windows.Forms.Label
    Public WithEvents lblExpMin As System.Windows.Forms.Label
    Public WithEvents lblExpMax_0 As System.Windows.Forms.Label
    Public WithEvents lblDbgFontSize As System.Windows.Forms.Label
    Public WithEvents chkPlayBackRecording As System.Windows.Forms.CheckBox
    Public WithEvents chkNoOverwriteCheck As System.Windows.Forms.CheckBox
    Public WithEvents chkShowImmediately As System.Windows.Forms.CheckBox
    Public WithEvents cboLayoutWrd As System.Windows.Forms.ComboBox
    Public WithEvents chkCorrectSGreek As System.Windows.Forms.CheckBox
    Public WithEvents chkCorrectSHebrew As System.Windows.Forms.CheckBox
    Public WithEvents chkCompressSave As System.Windows.Forms.CheckBox
    Public WithEvents chkViewWithInf As System.Windows.Forms.CheckBox
    Public WithEvents chkViewWithMed As System.Windows.Forms.CheckBox
    Public WithEvents chkViewWithRigWro As System.Windows.Forms.CheckBox
    Public WithEvents chkViewRefreshPerm As System.Windows.Forms.CheckBox
    Public WithEvents txtExpMax As System.Windows.Forms.TextBox
    Public WithEvents txtExpMin As System.Windows.Forms.TextBox
    Public WithEvents chkViewWithPuz As System.Windows.Forms.CheckBox
    Public WithEvents cboDbgFontSize As System.Windows.Forms.ComboBox
    Public WithEvents chkDelEmptyEntries As System.Windows.Forms.CheckBox
    Public WithEvents chkViewWithIPA As System.Windows.Forms.CheckBox
    Public WithEvents chkAdjustPhrYPos As System.Windows.Forms.CheckBox
    Public WithEvents lblInput As System.Windows.Forms.Label
    Public WithEvents chkTransferCatEntries As System.Windows.Forms.CheckBox
    Public WithEvents cboLayoutPhr As System.Windows.Forms.ComboBox
    Public WithEvents lblLayoutPhr As System.Windows.Forms.Label
    Public WithEvents chkViewWithAutoTextRigPuz As System.Windows.Forms.CheckBox
    Public WithEvents cboPasteImageName As System.Windows.Forms.ComboBox
    Public WithEvents lblPasteImageName As System.Windows.Forms.Label
End Class
